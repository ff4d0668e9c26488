' Builds one of two transport reports as an Excel workbook with GemBox.Spreadsheet and opens the
' saved file, choosing the report by the code passed in through RptName before the form loads.
' Load uses that code to set up the date pickers, fills the company label and the branch list, and
' pins the branch choice. btnPreview turns the picker values into strings through CV and calls the
' matching generator. Each generator queries a Report object, lays out headers, data rows and
' formats on a single worksheet, saves it under REPORT_EXCEL beside the executable, and records
' its outcome in the shared result field.
Imports System
Imports System.IO

Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports Excel = Microsoft.Office.Interop.Excel 'Microsoft Excel v14.0 Object Library
Imports System.Runtime.InteropServices
Imports GemBox.Spreadsheet
Public Class frmReportTransportSummary_Month
    ''' <summary>
    ''' Report code that selects the layout, matched case-insensitively against "7O2" and "7O3"; it
    ''' must be set before Load runs, because Load calls ToUpper on it.
    ''' </summary>
    Dim _rptname As String
    Dim CompanyObj As New Company
    Dim BranchObj As New Branch
    Dim dsBranch As New DataSet
    ''' <summary>
    ''' Outcome flag shared by both generators: each resets it to False on entry and sets it to True
    ''' only after the workbook has been saved.
    ''' </summary>
    Dim result As Boolean = False

    ''' <summary>
    ''' Write-only, so the form's code is the only reader of the code a caller passes in.
    ''' </summary>
    Friend WriteOnly Property RptName() As String
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    ''' <summary>
    ''' Runs once when the form opens, so the report code decides the picker layout for the whole
    ''' life of this form.
    ''' </summary>
    Private Sub frmReportTransportSummary_Month_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        ' Forces en-US on the UI thread, so the month names that later go into the worksheet
        ' titles and the date strings passed to CV are formatted the same way on every machine.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Call LanguageRM.Set_Language(Me)

        ' For "7O2" only the month matters, so the to-date picker and its label are hidden and the
        ' from-date picker shows month and year only.
        If _rptname.ToUpper.Equals("7O2") Then
            Me.Label2.Enabled = False
            Me.dtToDate.Enabled = False

            Me.Label2.Visible = False
            Me.dtToDate.Visible = False
            dtFromDate.CustomFormat = "MMMM yyyy"

        ElseIf _rptname.ToUpper.Equals("7O3") Then
            Me.Label2.Enabled = True
            Me.dtToDate.Enabled = True

            Me.Label2.Visible = True
            Me.dtToDate.Visible = True

        End If
        ' Company must load before the branch list; both helpers catch their own errors, so Load
        ' carries on even if either query fails.
        Call Show_Company()
        Call Show_Branch()
        ' Index 0 is the entry that btnPreview rejects as invalid, so the form selects the entry
        ' at index 1 and locks the box. This needs the Branch table to hold at least two rows,
        ' because the call is outside any Try.
        Me.cboBranch.SelectedIndex = 1
        Me.cboBranch.Enabled = False

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Validates the branch, derives the date strings, then calls the generator for the current
    ''' report code. The Boolean that the generator returns is not read here.
    ''' </summary>
    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        If btnPreview.Enabled = True Then


            If cboBranch.SelectedIndex = 0 Then
                MessageBox.Show(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cboBranch.Focus()
                Exit Sub
            End If

            ' Both buttons stay disabled while a report builds, because the generators call
            ' Application.DoEvents; otherwise the user could start a second report or close the
            ' dialog partway through.
            btnPreview.Enabled = False
            Cancel_Button.Enabled = False

            ' The branch name is read from the selected BranchCode value, which is the ValueMember
            ' set in Show_Branch.
            Dim BranchName As String = BranchObj.GetBranchName(cboBranch.SelectedValue.ToString)
            ' The same from-date is converted twice: once into a year-month value for the monthly
            ' report, and once as a full date for the range report.
            Dim xYYYYMM As String = CV.StringDateEN(dtFromDate.Value)
            xYYYYMM = CV.StringYYYYMM(xYYYYMM)
            Dim xFrom As String = CV.StringDateEN(dtFromDate.Value)
            Dim xTo As String = CV.StringDateEN(dtToDate.Value)

            ' Only one generator runs. xYYYYMM and the branch are used only by 7O2, and xFrom/xTo
            ' only by 7O3.
            If _rptname.ToUpper.Equals("7O2") Then
                Call generate_7O2_Excel_Report(pgbWork, lblWork, cboBranch.SelectedValue.ToString, BranchName, xYYYYMM)

            ElseIf _rptname.ToUpper.Equals("7O3") Then
                Call generate_7O3_Excel_Report(pgbWork, lblWork, xFrom, xTo)

            End If

            btnPreview.Enabled = True
            Cancel_Button.Enabled = True
        End If

    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click


    End Sub

    ''' <summary>
    ''' Setting DialogResult closes a modally shown form and returns Cancel to the caller.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Shows the company name for the ID that CompanyObj reports as current. On failure the message
    ''' is shown and the label keeps its previous text.
    ''' </summary>
    Private Sub Show_Company()
        Try
            lblCompany.Text = CompanyObj.Get_CompanyName(CompanyObj.Get_CompanyID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Company", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Reloads the branch list into dsBranch and binds the combo to the table's DefaultView,
    ''' showing BranchName and returning BranchCode.
    ''' </summary>
    Private Sub Show_Branch()
        Try
            ' On the first call the Branch table does not exist yet, so Tables("Branch") returns
            ' Nothing and the resulting exception is swallowed on purpose.
            dsBranch.Tables("Branch").Clear()
        Catch ex As Exception

        End Try
        Try
            BranchObj.Select_Branch_Combobox_Select(dsBranch)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                ' Starts on index 0. Load then moves the selection to index 1.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Monthly summary with one row per transport company, for one branch and one year-month.
    ''' Returns result, which is True only when the save succeeded. The progress bar advances once
    ''' per data row.
    ''' </summary>
    Private Function generate_7O2_Excel_Report(ByRef progress As ProgressBar, ByRef work As Label, xBranchCode As String, xBranchName As String, xYYYYMM As String) As Boolean
        ' Cleared first so that a True left over from an earlier run cannot leak into this one.
        result = False
        Dim objRpt As New Report
        Try

            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
            Dim excelFile As ExcelFile
            excelFile = New ExcelFile
            ' Raises GemBox's limit on how many cells one range operation may touch, since
            ' whole-range style assignments below cover every data row.
            excelFile.GroupMethodsAffectedCellsLimit = 200000
            excelFile.DefaultFontName = "Tahoma"
            ' GemBox font sizes are in twips (1/20 point), so 280 is 14 pt.
            excelFile.DefaultFontSize = 280

            Dim cellStyleHead As CellStyle
            cellStyleHead = New CellStyle

            With cellStyleHead
                .Font.Weight = ExcelFont.BoldWeight
                .Font.Size = 280
            End With
            Dim cellStyleHead2 As CellStyle
            cellStyleHead2 = New CellStyle

            With cellStyleHead2
                .Font.Weight = ExcelFont.BoldWeight

            End With

            ' Header style: bold, centred both ways, with thin black borders around and between
            ' cells. The other bordered styles differ only in weight and horizontal alignment.
            Dim cellStyleTh As CellStyle
            cellStyleTh = New CellStyle
            With cellStyleTh
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim cellStyle As CellStyle
            cellStyle = New CellStyle
            With cellStyle
                .Font.Weight = ExcelFont.NormalWeight
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim cellStyleCenter As CellStyle
            cellStyleCenter = New CellStyle
            With cellStyleCenter
                .Font.Weight = ExcelFont.NormalWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim cellStyleBoldNo As CellStyle
            cellStyleBoldNo = New CellStyle
            With cellStyleBoldNo
                .Font.Weight = ExcelFont.BoldWeight
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim cellStyleBoldCenter As CellStyle
            cellStyleBoldCenter = New CellStyle
            With cellStyleBoldCenter
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With
            Dim dsRep As New DataSet
            ' Fills table "Transport_Summary". Each of its rows becomes one worksheet row, and the
            ' row count sets the progress bar's range.
            objRpt.Select_Transport_Summary(dsRep, xBranchCode, xYYYYMM)
            progress.Maximum = dsRep.Tables("Transport_Summary").Rows.Count
            progress.Value = 0

            Dim worksheet As ExcelWorksheet
            worksheet = excelFile.Worksheets.Add("Summary")


            ' Rows 0 and 1 hold the title and the month line. The month line uses the en-US month
            ' name set in Load.
            worksheet.Cells(0, 0).Value = "รายงานสรุปการจัดส่งน้ำดื่มให้กับลูกค้าในแต่ละบริษัท "
            worksheet.Cells(1, 0).Value = "ประจำเดือน " & dtFromDate.Value.ToString("MMMM yyyy")

            worksheet.Cells(0, 0).Style = cellStyleHead
            worksheet.Cells(1, 0).Style = cellStyleHead

            ' The header spans two rows, 3 and 4 (zero-based), which is why data starts at row 5.
            Dim sheetRow As Short = 3
            Dim j As Short = 0
            worksheet.Cells(sheetRow, j).Value = "ลำดับ"
            worksheet.Cells(sheetRow, j + 1).Value = "ชื่อบริษัทจัดส่ง"
            worksheet.Cells(sheetRow, j + 2).Value = "จำนวน Order (แพ็ค)"
            worksheet.Cells(sheetRow, j + 3).Value = "ค่าขนส่ง"
            worksheet.Cells(sheetRow, j + 4).Value = "จำนวนรถที่ใช้ (คัน)"
            worksheet.Cells(sheetRow, j + 5).Value = "จำนวนเที่ยวทั้งหมด/เดือน"
            worksheet.Cells(sheetRow, j + 6).Value = "% การจัดส่ง"
            worksheet.Cells(sheetRow, j + 7).Value = "จำนวนเที่ยวจัดส่งสินค้า"
            ' The second header row splits the delivery-trips group into two 3-column blocks:
            ' columns 7-9 and columns 10-12.
            worksheet.Cells(sheetRow + 1, j + 7).Value = "<= 3 วัน(%)"
            worksheet.Cells(sheetRow + 1, j + 10).Value = "> 3 วัน(%)"

            ' Columns 0-6 are each merged down both header rows, because they have no sub-heading.
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j, sheetRow + 1, j).Merged = True

            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 1, sheetRow + 1, j + 1).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 2, sheetRow + 1, j + 2).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 3, sheetRow + 1, j + 3).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 4, sheetRow + 1, j + 4).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 5, sheetRow + 1, j + 5).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 6, sheetRow + 1, j + 6).Merged = True
            ' Column 7 of row 3 is merged across 7-12 to head both blocks; the next two merges
            ' make the sub-headings under it.
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 7, sheetRow, j + 12).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow + 1, j + 7, sheetRow + 1, j + 9).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow + 1, j + 10, sheetRow + 1, j + 12).Merged = True

            ' Applies the header style to the whole 2 x 13 block at once, including merged cells.
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j, sheetRow + 1, j + 12).Style = cellStyleTh

            Dim seqNo As Integer = 1
            Dim orderQty As Integer = 0
            ' The data starts directly below the two-row header. StartRow keeps this first data
            ' row so the SUM ranges and the styling can refer back to it.
            sheetRow = 5
            j = 0
            Dim StartRow As Short = sheetRow
            For Each row As DataRow In dsRep.Tables("Transport_Summary").Rows
                ' Order quantity comes from a separate per-company query keyed by TransportCode,
                ' written into orderQty and placed in column 2.
                objRpt.Get_Detail_Qty_Class1(orderQty, xBranchCode, xYYYYMM, CV.String(row("TransportCode")))
                worksheet.Cells(sheetRow, j).Value = seqNo.ToString
                worksheet.Cells(sheetRow, j + 1).Value = CV.String(row("Description"))
                worksheet.Cells(sheetRow, j + 2).Value = orderQty
                worksheet.Cells(sheetRow, j + 3).Value = CV.Double(row("Amount"))
                worksheet.Cells(sheetRow, j + 4).Value = CV.Integer(row("Qty"))
                worksheet.Cells(sheetRow, j + 5).Value = CV.Integer(row("Qty_T"))
                ' Left blank for now; the share-of-trips formula is filled in after the loop, once
                ' the total row's position is known.
                worksheet.Cells(sheetRow, j + 6).Value = ""
                worksheet.Cells(sheetRow, j + 7).Value = CV.Integer(row("Diff_3"))
                ' Columns 8 and 11 hold a literal "=" text between each count and its ratio. This
                ' is a text value, not a formula.
                worksheet.Cells(sheetRow, j + 8).Value = "="
                ' The ratio is written as a formula built from constants, for example Diff_3 = 6
                ' and Qty_T = 20 give "=(6/20)", which is 0.3 and shows as 30.00%. When Qty_T is 0
                ' a plain 0 is written instead, so there is no division.
                If CV.Integer(row("Qty_T")) > 0 Then
                    worksheet.Cells(sheetRow, j + 9).Formula = "=(" & CV.Integer(row("Diff_3")) & "/" & CV.Integer(row("Qty_T")) & ")"
                Else
                    worksheet.Cells(sheetRow, j + 9).Value = 0
                End If
                worksheet.Cells(sheetRow, j + 10).Value = CV.Integer(row("Diff_Over3"))
                worksheet.Cells(sheetRow, j + 11).Value = "="
                If CV.Integer(row("Qty_T")) > 0 Then
                    worksheet.Cells(sheetRow, j + 12).Formula = "=(" & CV.Integer(row("Diff_Over3")) & "/" & CV.Integer(row("Qty_T")) & ")"
                Else
                    worksheet.Cells(sheetRow, j + 12).Value = 0
                End If

                seqNo = seqNo + 1
                sheetRow += 1

                progress.Value += 1
                ' Lets the form repaint the progress bar between rows, since this loop runs on the
                ' UI thread.
                Application.DoEvents()

            Next


            ' The total row sits directly below the last data row, and its SUM ranges end at sheetRow -
            ' 1.
            worksheet.Cells(sheetRow, j).Value = "รวม"
            worksheet.Cells(sheetRow, j + 2).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 2, sheetRow - 1, j + 2).ToString() & ")"
            worksheet.Cells(sheetRow, j + 3).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 3, sheetRow - 1, j + 3).ToString() & ")"
            worksheet.Cells(sheetRow, j + 4).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 4, sheetRow - 1, j + 4).ToString() & ")"
            worksheet.Cells(sheetRow, j + 5).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 5, sheetRow - 1, j + 5).ToString() & ")"
            worksheet.Cells(sheetRow, j + 6).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 6, sheetRow - 1, j + 6).ToString() & ")"
            worksheet.Cells(sheetRow, j + 7).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 7, sheetRow - 1, j + 7).ToString() & ")"
            worksheet.Cells(sheetRow, j + 8).Value = "="
            ' The total ratios are recomputed from the total row's own sums rather than summing
            ' the row ratios, for example 30 trips within 3 days out of 120 total gives 25.00%.
            ' The IF returns 0 when total trips are 0.
            worksheet.Cells(sheetRow, j + 9).Formula = "=IF(" & worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 5, sheetRow, j + 5).ToString() & ">0,(" & worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 7, sheetRow, j + 7).ToString() & "/" & worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 5, sheetRow, j + 5).ToString() & "),0)"
            worksheet.Cells(sheetRow, j + 10).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 10, sheetRow - 1, j + 10).ToString() & ")"
            worksheet.Cells(sheetRow, j + 11).Value = "="
            worksheet.Cells(sheetRow, j + 12).Formula = "=IF(" & worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 5, sheetRow, j + 5).ToString() & ">0,(" & worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 10, sheetRow, j + 10).ToString() & "/" & worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 5, sheetRow, j + 5).ToString() & "),0)"

            ' Styles are applied in order: bordered normal style on the whole data block, then
            ' centring for the two "=" columns, then the per-cell number formats in the loop
            ' below.
            worksheet.Cells.GetSubrangeAbsolute(StartRow, 0, sheetRow - 1, j + 12).Style = cellStyle
            worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 8, sheetRow - 1, j + 8).Style = cellStyleCenter
            worksheet.Cells.GetSubrangeAbsolute(StartRow, j + 11, sheetRow - 1, j + 11).Style = cellStyleCenter
            For i As Integer = StartRow To sheetRow - 1
                ' Each company's share of all trips is its Qty_T divided by the total row's Qty_T,
                ' for example 20 of 80 gives 25.00%. This has to wait until the total row's
                ' position, sheetRow, is fixed.
                worksheet.Cells(i, j + 6).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(i, j + 5, i, j + 5).ToString() & "/" & worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 5, sheetRow, j + 5).ToString() & ")"

                worksheet.Cells(i, j + 2).Style.NumberFormat = "#,##0"
                worksheet.Cells(i, j + 3).Style.NumberFormat = "#,##0.00"
                worksheet.Cells(i, j + 4).Style.NumberFormat = "#,##0"
                worksheet.Cells(i, j + 5).Style.NumberFormat = "#,##0"
                worksheet.Cells(i, j + 6).Style.NumberFormat = "##0.00%"
                worksheet.Cells(i, j + 7).Style.NumberFormat = "#,##0"
                worksheet.Cells(i, j + 9).Style.NumberFormat = "##0.00%"
                worksheet.Cells(i, j + 10).Style.NumberFormat = "#,##0"
                worksheet.Cells(i, j + 12).Style.NumberFormat = "##0.00%"
                Application.DoEvents()
            Next

            ' The "total" label is merged over columns 0-1 and centred; the numeric totals are
            ' bold, and the "=" columns are again centred.
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j, sheetRow, j + 1).Merged = True
            worksheet.Cells(sheetRow, j).Style = cellStyleBoldCenter
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 2, sheetRow, j + 12).Style = cellStyleBoldNo
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 8, sheetRow, j + 8).Style = cellStyleCenter
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 11, sheetRow, j + 11).Style = cellStyleCenter
            ' The total row gets the same number formats as the data rows, set after its styles so
            ' that they are applied last.
            worksheet.Cells(sheetRow, j + 2).Style.NumberFormat = "#,##0"
            worksheet.Cells(sheetRow, j + 3).Style.NumberFormat = "#,##0.00"
            worksheet.Cells(sheetRow, j + 4).Style.NumberFormat = "#,##0"
            worksheet.Cells(sheetRow, j + 5).Style.NumberFormat = "#,##0"
            worksheet.Cells(sheetRow, j + 6).Style.NumberFormat = "##0.00%"
            worksheet.Cells(sheetRow, j + 7).Style.NumberFormat = "#,##0"
            worksheet.Cells(sheetRow, j + 9).Style.NumberFormat = "##0.00%"
            worksheet.Cells(sheetRow, j + 10).Style.NumberFormat = "#,##0"
            worksheet.Cells(sheetRow, j + 12).Style.NumberFormat = "##0.00%"
            j = 0
            ' Column widths are in GemBox's width units. The trailing comments give each value as
            ' a multiple of 128.
            worksheet.Columns.Item(j).Width = ((1280)) '10*128
            worksheet.Columns.Item(j + 1).Width = ((10240)) '80*128
            worksheet.Columns.Item(j + 2).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 3).Width = ((3840)) '30*128
            worksheet.Columns.Item(j + 4).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 5).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 6).Width = ((3840)) '30*128
            worksheet.Columns.Item(j + 7).Width = ((2560)) '20*128

            worksheet.Columns.Item(j + 8).Width = ((1280)) '10*128
            worksheet.Columns.Item(j + 9).Width = ((2560)) '20*128
            worksheet.Columns.Item(j + 10).Width = ((2560)) '20*128
            worksheet.Columns.Item(j + 11).Width = ((1280)) '10*128
            worksheet.Columns.Item(j + 12).Width = ((2560)) '20*128

            ' Reports are written to a REPORT_EXCEL folder under the application's startup path,
            ' which is created on first use.
            If Not Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' The name combines the report code, the year-month with any "/" removed, and a
            ' second-resolution timestamp, so runs are unlikely to overwrite each other.
            Dim filename As String = "7O2_" & xYYYYMM.Replace("/", "") & "_" & Now.ToString("yyyyMMdd_HHmmss") & ".xlsx"
            Try
                ' Save errors are caught here, so that a locked or unwritable file reports its own
                ' message instead of the outer one.
                excelFile.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\" & filename)
                MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                result = True
            Catch ex As Exception
                result = False
                MessageBox.Show(ex.Message, "excelFile.SaveXlsx", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The workbook is opened with the shell's default handler only after a successful
                ' save.
                If result = True Then
                    System.Diagnostics.Process.Start(Application.StartupPath & "\REPORT_EXCEL\" & filename)
                End If
            End Try
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "generate_7O2_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Every error path above has already shown a message box, so callers get only this flag.
        Return result
    End Function

    ''' <summary>
    ''' Detail report with one row per order in the date range, and one quantity column per product
    ''' between the fixed columns. It uses the same styles, save path and result handling as the 7O2
    ''' report.
    ''' </summary>
    Private Function generate_7O3_Excel_Report(ByRef progress As ProgressBar, ByRef work As Label, xFromDate As String, xToDate As String) As Boolean
        result = False
        Dim objRpt As New Report
        Try

            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
            Dim excelFile As ExcelFile
            excelFile = New ExcelFile
            excelFile.GroupMethodsAffectedCellsLimit = 200000
            excelFile.DefaultFontName = "Tahoma"
            excelFile.DefaultFontSize = 280

            Dim cellStyleHead As CellStyle
            cellStyleHead = New CellStyle

            With cellStyleHead
                .Font.Weight = ExcelFont.BoldWeight
                .Font.Size = 280
            End With
            Dim cellStyleHead2 As CellStyle
            cellStyleHead2 = New CellStyle

            With cellStyleHead2
                .Font.Weight = ExcelFont.BoldWeight

            End With

            Dim cellStyleTh As CellStyle
            cellStyleTh = New CellStyle
            With cellStyleTh
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim cellStyle As CellStyle
            cellStyle = New CellStyle
            With cellStyle
                .Font.Weight = ExcelFont.NormalWeight
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim cellStyleCenter As CellStyle
            cellStyleCenter = New CellStyle
            With cellStyleCenter
                .Font.Weight = ExcelFont.NormalWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim cellStyleBoldNo As CellStyle
            cellStyleBoldNo = New CellStyle
            With cellStyleBoldNo
                .Font.Weight = ExcelFont.BoldWeight
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim cellStyleBoldCenter As CellStyle
            cellStyleBoldCenter = New CellStyle
            With cellStyleBoldCenter
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Inside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' The product list drives the layout. Its row count N fixes the quantity columns at 3
            ' to 3+N-1, and every column after them shifts right by N.
            Dim dsProduct As New DataSet
            objRpt.Select_Products_Class1(dsProduct)

            Dim dsRep As New DataSet
            ' Fills table "Transport_7O3" for the from/to strings built in btnPreview, one row per
            ' order.
            objRpt.Select_Transport_7O3(dsRep, xFromDate, xToDate)
            progress.Maximum = dsRep.Tables("Transport_7O3").Rows.Count
            progress.Value = 0

            Dim worksheet As ExcelWorksheet
            worksheet = excelFile.Worksheets.Add("Summary")


            worksheet.Cells(0, 0).Value = "รายงานรายละเอียดการจัดส่งน้ำดื่มให้กับลูกค้าแต่ละราย Order "
            ' The date line uses both pickers, formatted with the en-US day and month names.
            worksheet.Cells(1, 0).Value = "วันที่ " & dtFromDate.Value.ToString("dd MMMM yyyy") & " ถึง " & dtToDate.Value.ToString("dd MMMM yyyy")

            worksheet.Cells(0, 0).Style = cellStyleHead
            worksheet.Cells(1, 0).Style = cellStyleHead

            Dim sheetRow As Short = 3
            Dim j As Short = 0
            worksheet.Cells(sheetRow, j).Value = "ลำดับ"
            worksheet.Cells(sheetRow, j + 1).Value = "ชื่อลูกค้า"
            worksheet.Cells(sheetRow, j + 2).Value = "ที่อยู่ (อำเภอ/จังหวัด)"
            worksheet.Cells(sheetRow, j + 3).Value = "จำนวน"

            ' Product names go into header row 4, starting at column 3, one column per product in
            ' table order.
            j = j + 3
            For Each row As DataRow In dsProduct.Tables("Products").Rows
                worksheet.Cells(sheetRow + 1, j).Value = CV.String(row("itemdesc"))
                j = j + 1
                Application.DoEvents()
            Next
            ' After the product loop, j equals 3+N, so the seven trailing headings start there.
            ' With 4 products they fill columns 7 to 13.
            worksheet.Cells(sheetRow, j).Value = "เลขที่สั่งซื้อ IV"
            worksheet.Cells(sheetRow, j + 1).Value = "วันที่รับน้ำลูกค้าระบุ"
            worksheet.Cells(sheetRow, j + 2).Value = "วันที่ขึ้นน้ำ (Admin ขนส่งระบุ)"
            worksheet.Cells(sheetRow, j + 3).Value = "วันที่โรงงานขึ้นน้ำจริง"
            worksheet.Cells(sheetRow, j + 4).Value = "วันที่ลูกค้าได้รับน้ำจริง"
            worksheet.Cells(sheetRow, j + 5).Value = "ประเภทรถขนส่ง"
            worksheet.Cells(sheetRow, j + 6).Value = "ชื่อบริษัทขนส่ง"

            j = 0
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j, sheetRow + 1, j).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 1, sheetRow + 1, j + 1).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 2, sheetRow + 1, j + 2).Merged = True
            j = j + 3
            ' The quantity heading in row 3 is merged across all N product columns, and only these
            ' columns use the second header row.
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j, sheetRow, j + dsProduct.Tables("Products").Rows.Count - 1).Merged = True
            j = j + dsProduct.Tables("Products").Rows.Count
            ' The seven trailing columns, like columns 0-2, are each merged down both header rows.
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j, sheetRow + 1, j).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 1, sheetRow + 1, j + 1).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 2, sheetRow + 1, j + 2).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 3, sheetRow + 1, j + 3).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 4, sheetRow + 1, j + 4).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 5, sheetRow + 1, j + 5).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, j + 6, sheetRow + 1, j + 6).Merged = True

            ' Styles the full header block, ending at the last trailing column 3+N+6.
            worksheet.Cells.GetSubrangeAbsolute(sheetRow, 0, sheetRow + 1, j + 6).Style = cellStyleTh

            Dim seqNo As Integer = 1
            sheetRow = 5
            j = 0
            Dim StartRow As Short = sheetRow
            ' j is reset for each order, because the product loop moves it across the sheet.
            For Each row As DataRow In dsRep.Tables("Transport_7O3").Rows
                Dim num As Integer
                Dim qty As Integer
                j = 0
                worksheet.Cells(sheetRow, j).Value = seqNo.ToString
                worksheet.Cells(sheetRow, j + 1).Value = CV.String(row("CustName"))
                worksheet.Cells(sheetRow, j + 2).Value = CV.String(row("amphurdesc")) & "/" & CV.String(row("provdesc"))
                j = j + 3
                For Each prow As DataRow In dsProduct.Tables("Products").Rows
                    ' Quantity is looked up per order number (th_docno) and per ItemCode, so this
                    ' makes one query for every order-and-product pair.
                    objRpt.Get_Quantity(qty, 0, "", CV.String(row("th_docno")), CV.String(prow("ItemCode")))

                    If qty > 0 Then
                        ' Integer division by the product's default unit factor gives whole units,
                        ' for example qty 30 with factor 12 gives 2. Only this quotient is written
                        ' to the cell.
                        Dim qtyctn As Integer = qty \ CV.Double(prow("UnitFactor_Default"))
                        Dim qtypack As Integer = qty Mod CV.Double(prow("UnitFactor_Default"))
                        worksheet.Cells(sheetRow, j).Value = qtyctn
                    Else
                        num = 0
                        ' A zero or negative quantity leaves the cell empty rather than showing 0.
                        worksheet.Cells(sheetRow, j).Value = ""
                    End If

                    j += 1
                    Application.DoEvents()
                Next

                ' The trailing values are written as strings from CV.String, so the date columns
                ' hold text as the query returned it.
                worksheet.Cells(sheetRow, j).Value = CV.String(row("th_docno"))
                worksheet.Cells(sheetRow, j + 1).Value = CV.String(row("ShipDate"))
                worksheet.Cells(sheetRow, j + 2).Value = CV.String(row("PickupDate"))
                worksheet.Cells(sheetRow, j + 3).Value = CV.String(row("FinishDate"))
                worksheet.Cells(sheetRow, j + 4).Value = CV.String(row("FinishDateCustomer"))
                worksheet.Cells(sheetRow, j + 5).Value = CV.String(row("Car1Desc"))
                worksheet.Cells(sheetRow, j + 6).Value = CV.String(row("TransportDesc"))

                seqNo = seqNo + 1
                sheetRow += 1

                progress.Value += 1
                Application.DoEvents()

            Next

            ' Here j is still 3+N from the last data row, so the bordered style covers every
            ' column through the transport company name.
            worksheet.Cells.GetSubrangeAbsolute(StartRow, 0, sheetRow - 1, j + 6).Style = cellStyle
            j = 0
            ' The number format is applied cell by cell down each product column only, starting at
            ' column 3.
            j = j + 3
            For Each prow As DataRow In dsProduct.Tables("Products").Rows
                For Irow As Integer = StartRow To sheetRow - 1
                    worksheet.Cells(Irow, j).Style.NumberFormat = "#,##0"
                    Application.DoEvents()
                Next
                j = j + 1
                Application.DoEvents()
            Next

            j = 0
            worksheet.Columns.Item(j).Width = ((1280)) '10*128
            worksheet.Columns.Item(j + 1).Width = ((10240)) '80*128
            worksheet.Columns.Item(j + 2).Width = ((10240)) '80*128
            j = j + 3
            ' Every product column gets the same width. The loop leaves j at 3+N, ready for the
            ' trailing columns.
            For Each prow As DataRow In dsProduct.Tables("Products").Rows
                worksheet.Columns.Item(j).Width = ((3840)) '30*128
                j = j + 1
                Application.DoEvents()
            Next
            worksheet.Columns.Item(j).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 1).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 2).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 3).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 4).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 5).Width = ((5120)) '40*128
            worksheet.Columns.Item(j + 6).Width = ((10240)) '80*128

            If Not Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' The name combines both date strings with "/" removed, joined by "-", plus a
            ' timestamp.
            Dim filename As String = "7O3_" & xFromDate.Replace("/", "") & "-" & xToDate.Replace("/", "") & "_" & Now.ToString("yyyyMMdd_HHmmss") & ".xlsx"
            Try
                excelFile.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\" & filename)
                MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                result = True
            Catch ex As Exception
                result = False
                MessageBox.Show(ex.Message, "excelFile.SaveXlsx", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If result = True Then
                    System.Diagnostics.Process.Start(Application.StartupPath & "\REPORT_EXCEL\" & filename)
                End If
            End Try
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "generate_7O3_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The save outcome, shared through the result field as in the monthly report.
        Return result
    End Function

    ''' <summary>
    ''' Releases a COM reference held through Excel interop and then forces a garbage collection.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            ' ReleaseComObject decrements the runtime-callable wrapper's reference count. Setting
            ' obj to Nothing affects only this ByVal copy, not the caller's variable.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Runs whether or not the release threw, so a collection always follows the attempt.
            GC.Collect()
        End Try
    End Sub

End Class
