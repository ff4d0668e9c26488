' Dialog form that collects report filters (branch, general manager, manager, supervisor,
' salesperson, date range) and produces the report named by RptName. On load it sets every filter
' label to the language's "all" word and builds comma-separated code lists from lookup tables.
' Each lookup button replaces one label and resets every filter below it in the chain branch, GM,
' manager, supervisor, salesperson. Preview and Print both go through Print_Report, which rebuilds
' the branch and sales lists. It then either fills formula fields of an .rpt template and previews
' it, or, for the shop-type report, writes a GemBox workbook and/or an iTextSharp PDF with one
' sheet or page per salesperson and opens the file.
Imports System.IO
Imports itextsharp.text
Imports itextsharp.text.pdf



Public Class frmReport

    ''' <summary>
    ''' Set by the caller before the form is shown; frmReport_Load and Print_Report compare it with
    ''' "Sales By ShopType", "Summary Invoice" and "GPS Approved", and any other name produces no
    ''' output.
    ''' </summary>
    Friend WriteOnly Property RptName() As String
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
    Private _rptname As String

    ''' <summary>
    ''' Helper objects created with the form and reused on every click; ReportUTLObj holds one
    ''' report document that Print_Report closes and reloads each time.
    ''' </summary>
    Dim ReportUTLObj As New ReportUtility
    Dim ReportObj As New Report
    Dim SalesObj As New Sales
    Dim ShopTypeObj As New ShopType
    Dim BranchObj As New Branch
    Dim EmployeeObj As New Employee
    Dim RangeObj As New Range

    ''' <summary>
    ''' Scratch table shared by every lookup loader and by Print_Report; each call replaces it, so
    ''' no method can rely on its contents after calling another.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' Comma-separated code lists with each code passed through CSQ; they feed report formula
    ''' fields, the data queries and the Branch/Salesman header lines.
    ''' </summary>
    Private _StringBranchCode As String = ""
    Private _StringSalesNo As String = ""
    Private _LP_Branch_Chk As Boolean
    Private _LP_GM_Chk As Boolean
    Private _LP_MGR_Chk As Boolean
    Private _LP_SUP_Chk As Boolean
    Private _LP_SALES_Chk As Boolean
    ''' <summary>
    ''' Word shown in a filter label when no specific code is chosen; Print_Report tests label text
    ''' against both the English and Thai forms to detect this state.
    ''' </summary>
    Private sALL As String

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Print_Report(False)
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Print_Report(True)
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult lets a caller that opened this form with ShowDialog see that the
        ' user cancelled.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Wait cursor covers the five lookup queries below and is restored at the end of the
        ' handler.
        Cursor.Current = Cursors.WaitCursor

        'Clear Data
        Call DataModule.ClearDataInForm(Me, "lb*")

        'Set Language 
        Call LanguageRM.Set_Language(Me)
        ' The "all" word follows the session language so the labels read naturally; both spellings
        ' are checked later.
        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        ' Every filter starts unselected, shown as the "all" word.
        lbBranchCode.Text = sALL
        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL
        lbSup.Text = sALL
        lbSalesCode.Text = sALL

        ' Each loader fills its own shared list independently, so every list holds a full set
        ' before the user picks anything.
        Call LoadBranchShow()
        Call LoadGMShowShow()
        Call LoadMGRShow()
        Call LoadSupervisorShow()
        Call LoadSalesShow()

        ' Output folder is created up front; Generate_Excel_ShopType checks again before saving.
        If Not (Directory.Exists(Application.StartupPath + "\REPORT_EXCEL")) Then
            Directory.CreateDirectory(Application.StartupPath + "\REPORT_EXCEL")
        End If

        pnlGPSApproved.Visible = False

        ' Summary Invoice and GPS Approved hide Panel1; for GPS Approved the GPS panel is also
        ' moved onto Panel1's position while it stays hidden.
        If _rptname = "Summary Invoice" Then
            Panel1.Visible = False
        End If
        If _rptname = "GPS Approved" Then
            Panel1.Visible = False
            pnlGPSApproved.Visible = False
            pnlGPSApproved.Location = Panel1.Location
        End If


        ' Progress bar starts empty; the generators set its maximum to the number of salespeople.
        pgbWork.Value = 0
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds Lp_BranchCode from every branch row, e.g. rows B01 and B02 give CSQ(B01) + "," +
    ''' CSQ(B02) after the trailing comma is cut.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim cntRow, RowNum As Integer
        Dim lpBranchCode As String
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()
        For RowNum = 0 To dt.Rows.Count - 1 Step 1
            lpBranchCode = dt.Rows(RowNum).Item("BranchCode")
            Lp_BranchCode = Lp_BranchCode + CSQ(lpBranchCode) + ","
        Next
        ' With zero rows the string stays empty and the trim is skipped, since Substring(0, -1)
        ' would throw.
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
        ' Also copied into the form's branch list so it is ready before any branch is picked.
        _StringBranchCode = Lp_BranchCode
    End Sub
    ''' <summary>
    ''' Same build pattern as LoadBranchShow over the GM lookup into Lp_GMCode; the result is not
    ''' copied into a form field.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Dim cntRow, RowNum As Integer
        Dim lpEmpCode As String
        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr()
        For RowNum = 0 To dt.Rows.Count - 1 Step 1
            lpEmpCode = dt.Rows(RowNum).Item("EmpCode")
            Lp_GMCode = Lp_GMCode + CSQ(lpEmpCode) + ","
        Next
        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If
    End Sub
    Private Sub LoadMGRShow()
        Dim cntRow, RowNum As Integer
        Dim lpEmpCode As String
        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup()
        For RowNum = 0 To dt.Rows.Count - 1 Step 1
            lpEmpCode = dt.Rows(RowNum).Item("EmpCode")
            Lp_MGRCode = Lp_MGRCode + CSQ(lpEmpCode) + ","
        Next
        ' An entry built from CSQ("") is appended after the loop, so the manager list always holds
        ' that entry even when the lookup returns no rows.
        Lp_MGRCode = Lp_MGRCode + CSQ("") + ","
        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSupervisorShow()
        Dim cntRow, RowNum As Integer
        Dim lpEmpCode As String
        Lp_SupCode = ""
        ' Lp_SupCode is read later by Print_Report to fetch the salespeople under these
        ' supervisors when the sales filter is "all".
        dt = EmployeeObj.Select_EmployeeLookupSupervisor()
        For RowNum = 0 To dt.Rows.Count - 1 Step 1
            lpEmpCode = dt.Rows(RowNum).Item("EmpCode")
            Lp_SupCode = Lp_SupCode + CSQ(lpEmpCode) + ","
        Next
        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSalesShow()
        Dim cntRow, RowNum As Integer
        Dim lpEmpCode As String
        Lp_SalesCode = ""
        ' Same build pattern over the sales lookup; the result is also copied into _StringSalesNo,
        ' the list the shop-type generators query with.
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For RowNum = 0 To dt.Rows.Count - 1 Step 1
            lpEmpCode = dt.Rows(RowNum).Item("EmpCode")
            Lp_SalesCode = Lp_SalesCode + CSQ(lpEmpCode) + ","
        Next
        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If
        _StringSalesNo = Lp_SalesCode
    End Sub
    Private Function Print_Report(ByVal iPreview As Boolean) As Boolean
        Dim bResult As Boolean
        Dim sStore As String = ""
        Try
            ' Closes the document from the previous click before any case reloads a template.
            ReportUTLObj.Report.Close()

            'Check All Branch
            If lbBranchCode.Text.Trim = "ALL" Or lbBranchCode.Text = "ทั้งหมด" Then
                dt = BranchObj.Select_BranchLookup
                _StringBranchCode = ""
                For Each dr As DataRow In dt.Rows
                    _StringBranchCode += CSQ(CV.String(dr("BranchCode")))
                    _StringBranchCode += ","
                Next
                If _StringBranchCode.EndsWith(",") Then
                    _StringBranchCode = _StringBranchCode.Substring(0, _StringBranchCode.Length - 1)
                End If
            End If

            'Check All Sales
            If lbSalesCode.Text.Trim = "ALL" Or lbSalesCode.Text.Trim = "ทั้งหมด" Then
                ' When sales is "all", the list is rebuilt from salespeople under the supervisor
                ' codes in Lp_SupCode; otherwise the list from LoadSalesShow is used.
                dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode) '"Load Sales Code Supervisor"
                _StringSalesNo = ""
                For Each dr As DataRow In dt.Rows
                    _StringSalesNo += CSQ(CV.String(dr("EmpCode")))
                    _StringSalesNo += ","
                Next
                If _StringSalesNo.EndsWith(",") Then
                    _StringSalesNo = _StringSalesNo.Substring(0, _StringSalesNo.Length - 1)
                End If
            Else
                _StringSalesNo = Lp_SalesCode
            End If


            'Load Branch
            _StringBranchCode = Lp_BranchCode
            Select Case _rptname
                Case "Sales By ShopType"

                    ' Excel and PDF are independent checkboxes; when both are ticked the workbook
                    ' is built first, then the PDF, each querying the data separately.
                    If chkExcelRpt.Checked = True Then
                        Call Generate_Excel_ShopType()
                    End If

                    If chkPDFRpt.Checked = True Then
                        If Not (Directory.Exists(Application.StartupPath + "\REPORT_PDF")) Then
                            Directory.CreateDirectory(Application.StartupPath + "\REPORT_PDF")
                        End If
                        Call Generate_PDF_ShopType()
                    End If

                Case "Summary Invoice"

                    ' Summary Invoice stops with a warning and returns False before loading
                    ' anything when the range check fails.
                    If RangeObj.Exists_Range = False Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range "), "Range", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Return False
                    End If

                    ' The template must be loaded before its FormulaFields can be addressed; each
                    ' Item name must exist in the .rpt or the lookup throws into the Catch.
                    ReportUTLObj.Report.Load(Application.StartupPath + "\REPORT\P2\SummaryInvoice.rpt")
                    ' Quote characters are stripped from the sales list before it goes through CSQ
                    ' as one formula value; xSalesman gets the label text for display.
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("SalesCode").Text = CSQ(_StringSalesNo.Replace("'", ""))
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("xSalesman").Text = CSQ(lbSalesCode.Text)
                    ' Each date is converted with ConvertDateFormat and reused through sStore for
                    ' the matching formula field.
                    sStore = ConvertDateFormat(dtFromDate.Value)
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(sStore)
                    sStore = ConvertDateFormat(dtToDate.Value)
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(sStore)
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(xpcReportName.Text)
                    ' Connection details are applied after the formulas are set, just before
                    ' preview.
                    ReportUTLObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
                    ReportUTLObj.PreviewReport()


                Case "GPS Approved"
                    ReportUTLObj.Report.Load(Application.StartupPath + "\REPORT\P2\GPSApproved.rpt")
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(xpcReportName.Text)
                    sStore = ConvertDateFormat(dtFromDate.Value)
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(sStore)
                    sStore = ConvertDateFormat(dtToDate.Value)
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(sStore)
                    ' FromBranchNo receives the full list as a value, while DP_Branch gets display
                    ' text: "[ ALL ]" or the codes with quotes removed inside brackets.
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("FromBranchNo").Text = CSQ(_StringBranchCode)
                    If lbBranchCode.Text.Trim = "ALL" OrElse lbBranchCode.Text = "ทั้งหมด" Then
                        ReportUTLObj.Report.DataDefinition.FormulaFields.Item("DP_Branch").Text = CSQ("[ ALL ]")
                    Else
                        ReportUTLObj.Report.DataDefinition.FormulaFields.Item("DP_Branch").Text = CSQ("[ " + _StringBranchCode.Replace("'", "") + " ]")
                    End If

                    ' Sales uses the same split: FromSalesNo holds the list, DP_SalesNo the
                    ' bracketed display text.
                    ReportUTLObj.Report.DataDefinition.FormulaFields.Item("FromSalesNo").Text = CSQ(_StringSalesNo)
                    If lbSalesCode.Text.Trim = "ALL" OrElse lbSalesCode.Text.Trim = "ทั้งหมด" Then
                        ReportUTLObj.Report.DataDefinition.FormulaFields.Item("DP_SalesNo").Text = CSQ("[ ALL ]")
                    Else
                        ReportUTLObj.Report.DataDefinition.FormulaFields.Item("DP_SalesNo").Text = CSQ("[ " + _StringSalesNo.Replace("'", "") + " ]")
                    End If

                    ' Both boxes ticked sends "ALL" and exactly one sends "TRUE" or "FALSE"; with
                    ' neither ticked the field is not assigned and keeps the template's own value.
                    If chbApproved.Checked = True AndAlso chbNotApproved.Checked = True Then
                        ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GPSApproved").Text = CSQ("ALL")
                    Else
                        If chbApproved.Checked = True Then
                            ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GPSApproved").Text = CSQ("TRUE")
                        End If
                        If chbNotApproved.Checked = True Then
                            ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GPSApproved").Text = CSQ("FALSE")
                        End If

                    End If

                    ReportUTLObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
                    ReportUTLObj.PreviewReport()
            End Select

        Catch ex As Exception
            ' Any failure in loading, field lookup or generation lands here; the message is shown
            ' and the function returns False.
            bResult = False
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Builds one worksheet per salesperson with a six-column shop-type table (customers, orders,
    ''' orders per customer, amount, amount per order) and saves and opens a fixed-name .xlsx.
    ''' </summary>
    Private Function Generate_Excel_ShopType() As Boolean
        Dim ds As New DataSet
        Dim ds_ShopType As New DataSet
        Dim _SalesNo As String = ""
        Dim _ShopTypeCode As String = ""
        Dim _ShopTypeName As String = ""
        Dim rowIndex As Integer = 0
        Dim tableStartRowIndex As Integer = 0
        Dim ColStart As Integer = 0
        Dim sFormula As String = ""
        Dim cellStyle As GemBox.Spreadsheet.CellStyle

        Try

            ' The GemBox license is registered before the first ExcelFile is created.
            GemBox.Spreadsheet.SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")

            Dim ef As New GemBox.Spreadsheet.ExcelFile
            ef.DefaultFontName = "Tahoma"
            ef.DefaultFontSize = 400
            Dim ws As GemBox.Spreadsheet.ExcelWorksheet

            ' Both dates are formatted once and reused for the header lines and every
            ' per-shop-type query.
            Dim _FromDate As String = CV.StringDateEN(dtFromDate.Value)
            Dim _ToDate As String = CV.StringDateEN(dtToDate.Value)

            ' Select_Sales_RPT fills a "Sales" table for the codes in _StringSalesNo;
            ' Select_ShopType_RPT fills a "ShopType" table; both names are read below.
            Call SalesObj.Select_Sales_RPT(ds, _StringSalesNo)
            Call ShopTypeObj.Select_ShopType_RPT(ds_ShopType)

            ' One progress step per salesperson, advanced at the end of each sheet.
            pgbWork.Maximum = ds.Tables("Sales").Rows.Count
            pgbWork.Value = 0

            For Each dr As DataRow In ds.Tables("Sales").Rows

                _SalesNo = CV.String(dr("SalesNo"))
                _ShopTypeName = CV.String(dr("SalesName"))

                ' Each salesperson gets a sheet named by SalesNo.
                ws = ef.Worksheets.Add(_SalesNo)
                ws.PrintOptions.Portrait = False

                rowIndex = 0
                ColStart = 0
                tableStartRowIndex = rowIndex

                ' Rows 0 to 5 hold the print stamp, title, date range and filter lists; row 6 is
                ' blank and the table header starts at row 7.
                ws.Cells(0, ColStart).Value = "Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")
                ws.Cells(1, ColStart).Value = xpcReportName.Text & "  [Excluding Credit Note] "
                ws.Cells(2, ColStart).Value = " "
                ws.Cells(3, ColStart).Value = "Date : " & CV.StringDDMMMYYYY(_FromDate, " ") & " to " & CV.StringDDMMMYYYY(_ToDate, " ")
                ws.Cells(4, ColStart).Value = "Branch : " & _StringBranchCode.Replace("'", "")
                ws.Cells(5, ColStart).Value = "Salesman : " & _StringSalesNo.Replace("'", "")

                cellStyle = New GemBox.Spreadsheet.CellStyle
                cellStyle.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight

                ws.Cells(0, ColStart).Style = cellStyle

                rowIndex = 7
                ColStart = 0
                tableStartRowIndex = rowIndex

                ws.Cells(tableStartRowIndex, 0).Value = "ShopType"
                ws.Cells(tableStartRowIndex, 1).Value = "Number of Customer"
                ws.Cells(tableStartRowIndex, 2).Value = "Number of Sales Order"
                ws.Cells(tableStartRowIndex, 3).Value = "% ShopType"
                ws.Cells(tableStartRowIndex, 4).Value = "Sales Amount"
                ws.Cells(tableStartRowIndex, 5).Value = "Average per Bill"

                cellStyle = New GemBox.Spreadsheet.CellStyle
                cellStyle.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
                cellStyle.Borders.SetBorders(GemBox.Spreadsheet.MultipleBorders.Outside, Color.Black, GemBox.Spreadsheet.LineStyle.Thin)

                ' GetSubrangeRelative takes row, column, width, height, so this range is the six
                ' header cells of row 7, bolded and outlined.
                ws.Cells.GetSubrangeRelative(rowIndex, 0, 6, 1).Style = cellStyle

                ' Column 0 gets a fixed width for the shop-type names; the others are auto-fitted
                ' here, when only header text is in them.
                ws.Columns(0).Width = 200 * 64

                ws.Columns(1).AutoFit()
                ws.Columns(2).AutoFit()
                ws.Columns(3).AutoFit()
                ws.Columns(4).AutoFit()
                ws.Columns(5).AutoFit()

                ' Data rows start at 8; rowIndex stays fixed there as the first data row, while
                ' tableStartRowIndex walks down one row per shop type.
                rowIndex = 8
                ColStart = 0
                tableStartRowIndex = rowIndex
                For Each dr_ShopType As DataRow In ds_ShopType.Tables("ShopType").Rows

                    _ShopTypeCode = CV.String(dr_ShopType("ShopTypeCode"))
                    _ShopTypeName = CV.String(dr_ShopType("ShopTypeName"))

                    ws.Cells(tableStartRowIndex, 0).Value = _ShopTypeCode & " " & _ShopTypeName
                    ' Three queries per shop type per salesperson, so a run costs salespeople ×
                    ' shop types × 3 database calls.
                    ws.Cells(tableStartRowIndex, 1).Value = ReportObj.Get_TotalCustomer(_SalesNo, _ShopTypeCode, _FromDate, _ToDate)
                    ws.Cells(tableStartRowIndex, 2).Value = ReportObj.Get_TotalOrder(_SalesNo, _ShopTypeCode, _FromDate, _ToDate)

                    ' Column 3 holds a formula dividing column C by column B on the same row,
                    ' giving 0 when B is 0; e.g. 4 customers and 10 orders give 2.5, shown as
                    ' 2.50.
                    sFormula = "=" & "IF(" & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 1, 1, 1).ToString & "=0,0," & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 2, 1, 1).ToString & "/" & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 1, 1, 1).ToString & ")"
                    ws.Cells(tableStartRowIndex, 3).Formula = sFormula

                    ws.Cells(tableStartRowIndex, 4).Value = ReportObj.Get_NetTotal(_SalesNo, _ShopTypeCode, _FromDate, _ToDate)

                    ' Column 5 divides amount by orders, e.g. 10,500 over 10 orders gives 1050,
                    ' and 0 when there are no orders.
                    sFormula = "=" & "IF(" & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 2, 1, 1).ToString & "=0,0," & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 4, 1, 1).ToString & "/" & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 2, 1, 1).ToString & ")"
                    ws.Cells(tableStartRowIndex, 5).Formula = sFormula

                    tableStartRowIndex += 1
                Next

                ' Totals row follows the last shop type; with five shop types the data sits in
                ' rows 8 to 12 and the totals land in row 13.
                ws.Cells(tableStartRowIndex, 0).Value = "Total"
                ' The SUM height is tableStartRowIndex minus rowIndex, 13 - 8 = 5 in that example,
                ' so it covers exactly the data rows.
                sFormula = "=SUM(" & ws.Cells.GetSubrangeRelative(rowIndex, 1, 1, tableStartRowIndex - rowIndex).ToString & ")"
                ws.Cells(tableStartRowIndex, 1).Formula = sFormula
                sFormula = "=SUM(" & ws.Cells.GetSubrangeRelative(rowIndex, 2, 1, tableStartRowIndex - rowIndex).ToString & ")"
                ws.Cells(tableStartRowIndex, 2).Formula = sFormula
                ' The total ratios are recomputed from the total cells rather than summed from row
                ' ratios, e.g. 20 customers and 30 orders give 1.5.
                sFormula = "=" & "IF(" & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 1, 1, 1).ToString & "=0,0," & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 2, 1, 1).ToString & "/" & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 1, 1, 1).ToString & ")"
                ws.Cells(tableStartRowIndex, 3).Formula = sFormula
                sFormula = "=SUM(" & ws.Cells.GetSubrangeRelative(rowIndex, 4, 1, tableStartRowIndex - rowIndex).ToString & ")"
                ws.Cells(tableStartRowIndex, 4).Formula = sFormula
                sFormula = "=" & "IF(" & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 2, 1, 1).ToString & "=0,0," & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 4, 1, 1).ToString & "/" & ws.Cells.GetSubrangeRelative(tableStartRowIndex, 2, 1, 1).ToString & ")"
                ws.Cells(tableStartRowIndex, 5).Formula = sFormula

                ' Moves past the totals row so the height used for styling, 14 - 8 = 6 in the
                ' example, includes it.
                tableStartRowIndex += 1

                cellStyle = New GemBox.Spreadsheet.CellStyle
                cellStyle.Borders.SetBorders(GemBox.Spreadsheet.MultipleBorders.Outside, Color.Black, GemBox.Spreadsheet.LineStyle.Thin)

                ' Outlines the whole block of data and totals rows across all six columns.
                ws.Cells.GetSubrangeRelative(rowIndex, 0, 6, tableStartRowIndex - rowIndex).Style = cellStyle

                cellStyle = New GemBox.Spreadsheet.CellStyle
                cellStyle.NumberFormat = "##0.00"
                cellStyle.Borders.SetBorders(GemBox.Spreadsheet.MultipleBorders.Outside, Color.Black, GemBox.Spreadsheet.LineStyle.Thin)

                ' Assigning a new style to columns 3 and 4 replaces the earlier one for those
                ' cells, so the border is set again alongside the two-decimal format.
                ws.Cells.GetSubrangeRelative(rowIndex, 3, 1, tableStartRowIndex - rowIndex).Style = cellStyle

                cellStyle = New GemBox.Spreadsheet.CellStyle
                cellStyle.NumberFormat = "##0.00"
                cellStyle.Borders.SetBorders(GemBox.Spreadsheet.MultipleBorders.Outside, Color.Black, GemBox.Spreadsheet.LineStyle.Thin)

                ws.Cells.GetSubrangeRelative(rowIndex, 4, 1, tableStartRowIndex - rowIndex).Style = cellStyle

                Me.pgbWork.Value += 1

                ' DoEvents lets the progress bar repaint between sheets, since the loop runs on
                ' the UI thread.
                Application.DoEvents()

            Next

            If Not (Directory.Exists(Application.StartupPath + "\REPORT_EXCEL")) Then
                Directory.CreateDirectory(Application.StartupPath + "\REPORT_EXCEL")
            End If

            ' The same file name is written on every run, overwriting the last workbook; if saving
            ' fails the Catch reports it.
            ef.SaveXlsx(Application.StartupPath + "\REPORT_EXCEL\SalesByShopType.xlsx")

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            ' Opens the saved workbook with whatever program the system associates with .xlsx.
            System.Diagnostics.Process.Start(Application.StartupPath + "\REPORT_EXCEL\SalesByShopType.xlsx")

            Return True

        Catch ex As Exception
            Generate_Excel_ShopType = False
            ' ChooseRpt_Excel is cleared on failure along with the False result.
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_ShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Branch is the top of the filter chain; a confirmed pick resets GM, manager, supervisor and
    ''' sales to "all" and reloads their lists.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Try
            Dim Frm As New frmLookupBranch_New
            ' The lookup form returns its choice through _BrancCode, cleared first so an earlier
            ' pick cannot reappear.
            _BrancCode = ""
            If Frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                _LP_Branch_Chk = True
                lbBranchCode.Text = _BrancCode

                ' TAB moves focus to the next control after the lookup closes.
                SendKeys.Send("{TAB}")

                lbGMgrCode.Text = sALL
                lbMgr.Text = sALL
                lbSup.Text = sALL
                lbSalesCode.Text = sALL

                Call LoadGMShowShow()
                Call LoadMGRShow()
                Call LoadSupervisorShow()
                Call LoadSalesShow()

            End If
            Frm.Dispose()
            Frm.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' A confirmed GM pick resets only the filters below it: manager, supervisor and sales.
    ''' </summary>
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Try
            Dim Frm As New frmLookupGM_New
            _GMCode = ""
            If Frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                lbGMgrCode.Text = _GMCode
                SendKeys.Send("{TAB}")
                lbMgr.Text = sALL
                lbSup.Text = sALL
                lbSalesCode.Text = sALL

                Call LoadMGRShow()
                Call LoadSupervisorShow()
                Call LoadSalesShow()

            End If
            Frm.Dispose()
            Frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchGM", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' A confirmed manager pick resets supervisor and sales and reloads both lists.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Try
            Dim Frm As New frmLookupMGR_New
            _MGRCode = ""
            If Frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                lbMgr.Text = _MGRCode
                SendKeys.Send("{TAB}")
                lbSup.Text = sALL
                lbSalesCode.Text = sALL
                Call LoadSupervisorShow()
                Call LoadSalesShow()
            End If
            Frm.Dispose()
            Frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchGM", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' A confirmed supervisor pick resets only sales and reloads that list.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Try
            Dim Frm As New frmLookupSup_New
            _SupCode = ""
            If Frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                lbSup.Text = _SupCode
                SendKeys.Send("{TAB}")
                lbSalesCode.Text = sALL
                Call LoadSalesShow()
            End If
            Frm.Dispose()
            Frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchSup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Sales is the last link in the chain, so a pick changes only its own label and resets
    ''' nothing.
    ''' </summary>
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Try
            Dim Frm As New frmLookupSales_New
            _SalesCode = ""
            If Frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                _LP_SALES_Chk = True
                lbSalesCode.Text = _SalesCode
                SendKeys.Send("{TAB}")
            End If
            Frm.Dispose()
            Frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#Region "Generate Summary Of Invoice_PDF By Itextsharp"
    ''' <summary>
    ''' Writes the same per-salesperson shop-type table as the Excel path into one PDF, each
    ''' salesperson on its own page, computing ratios in code instead of formulas.
    ''' </summary>
    Private Function Generate_PDF_ShopType() As Boolean
        Dim ds As New DataSet
        Dim ds_ShopType As New DataSet
        ' Tahoma is loaded from the Windows Fonts folder; if it is absent, CreateFont throws into
        ' the Catch.
        Dim strFont As String = Environment.GetFolderPath(Environment.SpecialFolder.Fonts) & "\Tahoma.TTF"

        Dim _FromDate As String = CV.StringDateEN(dtFromDate.Value)
        Dim _ToDate As String = CV.StringDateEN(dtToDate.Value)

        Dim _SalesNo As String = ""
        Dim _SalesName As String = ""

        Dim _ShopTypeCode As String = ""
        Dim _ShopTypeName As String = ""


        Dim fs As FileStream = Nothing
        Try

            Dim doc As New Document
            ' Identity-H encoding with embedding lets Thai and other non-Latin text render in the
            ' PDF.
            Dim bfTahoma As BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont(strFont, "Identity-H", True)
            Dim fTahoma08 As New iTextSharp.text.Font(bfTahoma, 8, 0, iTextSharp.text.BaseColor.BLACK)
            Dim fTahoma08B As New iTextSharp.text.Font(bfTahoma, 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
            Dim fTahoma09 As New iTextSharp.text.Font(bfTahoma, 9, 0, iTextSharp.text.BaseColor.BLACK)
            Dim fTahoma09B As New iTextSharp.text.Font(bfTahoma, 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
            Dim fTahoma10B As New iTextSharp.text.Font(bfTahoma, 10, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.BLACK)
            Dim fTahoma12B As New iTextSharp.text.Font(bfTahoma, 12, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.BLACK)
            Dim fTahoma08_2 As New iTextSharp.text.Font(bfTahoma, 8, 0, iTextSharp.text.BaseColor.BLACK)
            Dim fTahoma08B_2 As New iTextSharp.text.Font(bfTahoma, 8, 1, iTextSharp.text.BaseColor.BLACK)

            Dim countLine As Integer

            If Not (Directory.Exists(Application.StartupPath + "\REPORT_PDF")) Then
                Directory.CreateDirectory(Application.StartupPath + "\REPORT_PDF")
            End If

            ' FileMode.Create overwrites the previous PDF; the stream is closed in Finally whether
            ' or not generation succeeds.
            fs = New FileStream(Application.StartupPath + "\REPORT_PDF\SalesByShopType.PDF", FileMode.Create)
            ' The writer must be attached to the document before Open, or nothing is written to
            ' the stream.
            PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.ResetPageCount()

            Call SalesObj.Select_Sales_RPT(ds, _StringSalesNo)
            Call ShopTypeObj.Select_ShopType_RPT(ds_ShopType)

            pgbWork.Maximum = ds.Tables("Sales").Rows.Count
            pgbWork.Value = 0

            For Each dr As DataRow In ds.Tables("Sales").Rows
                _SalesNo = CV.String(dr("SalesNo"))
                _SalesName = CV.String(dr("SalesName"))

                ' The header block repeats at the top of every salesperson's page.
                doc.Add(New Paragraph("Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ").ToString & " " & CV.StringTimeHHMM(Now, ":"), fTahoma08))
                doc.Add(New Paragraph(" ", fTahoma09))
                doc.Add(New Paragraph(xpcReportName.Text & "  [Excluding Credit Note] ", fTahoma12B))
                doc.Add(New Paragraph("Date : " & CV.StringDDMMMYYYY(_FromDate, " ") & " to " & CV.StringDDMMMYYYY(_ToDate, " "), fTahoma09))
                doc.Add(New Paragraph("Branch : " & _StringBranchCode.Replace("'", ""), fTahoma09))
                doc.Add(New Paragraph("Salesman : " & _StringSalesNo.Replace("'", ""), fTahoma09))
                doc.Add(New Paragraph(" ", fTahoma09))
                doc.Add(New Paragraph(" ", fTahoma09))

                doc.Add(New Paragraph("SalesNo. :  " & _SalesNo & "  " & _SalesName, fTahoma08_2))

                doc.Add(New Paragraph(" ", fTahoma09))

                ' Six-column table matching the Excel layout.
                Dim shopTypeTable As New PdfPTable(6)
                shopTypeTable.DefaultCell.Padding = 3
                ' Widths are relative, so the name column takes 20 of 70 parts and each number
                ' column 10.
                Dim shopTypeWidths() As Single = New Single() {20, 10, 10, 10, 10, 10}
                shopTypeTable.SetWidths(shopTypeWidths)
                shopTypeTable.WidthPercentage = 100
                shopTypeTable.DefaultCell.BorderWidth = 1
                ' DefaultCell alignment is read when each AddCell runs, so it is switched just
                ' before the cells it should apply to.
                shopTypeTable.DefaultCell.HorizontalAlignment = Element.ALIGN_CENTER
                'Row1
                shopTypeTable.AddCell(New iTextSharp.text.Phrase("ShopType", fTahoma08B_2))
                shopTypeTable.DefaultCell.HorizontalAlignment = Element.ALIGN_RIGHT
                shopTypeTable.AddCell(New iTextSharp.text.Phrase("Number of Customer", fTahoma08B_2))
                shopTypeTable.AddCell(New iTextSharp.text.Phrase("Number of Sales Order", fTahoma08B_2))
                shopTypeTable.AddCell(New iTextSharp.text.Phrase("% ShopType", fTahoma08B_2))
                shopTypeTable.AddCell(New iTextSharp.text.Phrase("Sales Amount", fTahoma08B_2))
                shopTypeTable.AddCell(New iTextSharp.text.Phrase("Average per Bill", fTahoma08B_2))
                ' Marks the first row as a header, repeated if a table spills onto another page.
                shopTypeTable.HeaderRows = 1
                shopTypeTable.DefaultCell.BorderWidth = 1

                ' Totals are declared inside the salesperson loop, so they start at zero for each
                ' page.
                Dim TotalCustomer As Double = 0, TotalOrder As Double = 0, TotalAmtBill As Double = 0
                Dim TotalAmtBillPCent, Average As Double

                Dim _Customer, _Order, _Amt, _GrandPercentShopType, _GrandAverageBill As Double

                For Each dr_ShopType As DataRow In ds_ShopType.Tables("ShopType").Rows

                    _ShopTypeCode = CV.String(dr_ShopType("ShopTypeCode"))
                    _ShopTypeName = CV.String(dr_ShopType("ShopTypeName"))

                    _Customer = ReportObj.Get_TotalCustomer(_SalesNo, _ShopTypeCode, _FromDate, _ToDate)
                    _Order = ReportObj.Get_TotalOrder(_SalesNo, _ShopTypeCode, _FromDate, _ToDate)
                    _Amt = ReportObj.Get_NetTotal(_SalesNo, _ShopTypeCode, _FromDate, _ToDate)
                    ' IIf evaluates both arguments, but Double division by zero gives Infinity or
                    ' NaN rather than throwing, and the 0 branch is returned.
                    TotalAmtBillPCent = IIf(_Customer = 0, 0, (_Order / _Customer))
                    Average = IIf(_Order = 0, 0, (_Amt / _Order))

                    shopTypeTable.DefaultCell.HorizontalAlignment = Element.ALIGN_LEFT
                    shopTypeTable.AddCell(New iTextSharp.text.Phrase(_ShopTypeCode & "  " & _ShopTypeName, fTahoma08_2))
                    shopTypeTable.DefaultCell.HorizontalAlignment = Element.ALIGN_RIGHT
                    shopTypeTable.AddCell(New iTextSharp.text.Phrase(_Customer.ToString("#,##0"), fTahoma08_2))
                    shopTypeTable.AddCell(New iTextSharp.text.Phrase(_Order.ToString("#,##0"), fTahoma08_2))
                    ' The percent format multiplies by 100, so 10 orders over 4 customers prints
                    ' as 250%.
                    shopTypeTable.AddCell(New iTextSharp.text.Phrase(TotalAmtBillPCent.ToString("###0%"), fTahoma08_2))

                    shopTypeTable.AddCell(New iTextSharp.text.Phrase(_Amt.ToString("#,##0.00"), fTahoma08_2))
                    ' Rounded to a whole number, e.g. 10,500.00 over 10 orders prints 1050.
                    shopTypeTable.AddCell(New iTextSharp.text.Phrase(Average.ToString("###0"), fTahoma08_2))

                    TotalCustomer += _Customer
                    TotalOrder += _Order
                    TotalAmtBill += _Amt

                Next

                'Grand Total Percent
                _GrandPercentShopType = IIf(TotalCustomer = 0, 0, (TotalOrder / TotalCustomer))
                'Grand Total Average
                _GrandAverageBill = IIf(TotalOrder = 0, 0, (TotalAmtBill / TotalOrder))

                shopTypeTable.DefaultCell.HorizontalAlignment = Element.ALIGN_CENTER
                shopTypeTable.AddCell(New iTextSharp.text.Phrase("TOTAL", fTahoma08B_2))
                shopTypeTable.DefaultCell.HorizontalAlignment = Element.ALIGN_RIGHT
                shopTypeTable.AddCell(New iTextSharp.text.Phrase(TotalCustomer.ToString("#,##0"), fTahoma08_2))
                shopTypeTable.AddCell(New iTextSharp.text.Phrase(TotalOrder.ToString("#,##0"), fTahoma08_2))
                shopTypeTable.AddCell(New iTextSharp.text.Phrase(_GrandPercentShopType.ToString("###0%"), fTahoma08_2))
                shopTypeTable.AddCell(New iTextSharp.text.Phrase(TotalAmtBill.ToString("#,##0.00"), fTahoma08_2))
                shopTypeTable.AddCell(New iTextSharp.text.Phrase(_GrandAverageBill.ToString("###0"), fTahoma08_2))

                doc.Add(shopTypeTable)
                ' NewPage after each table so the next salesperson's header starts on a fresh
                ' page.
                doc.NewPage()

                Me.pgbWork.Value += 1
                Application.DoEvents()

            Next

            ' Closing the document finishes the PDF before it is opened below.
            doc.Close()

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "PDF", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            System.Diagnostics.Process.Start(Application.StartupPath + "\REPORT_PDF\SalesByShopType.PDF")

            Return True

        Catch ex As Exception
            Generate_PDF_ShopType = False
            ' ChooseRpt_PDF is cleared on failure along with the False result.
            ChooseRpt_PDF = False
            MessageBox.Show(ex.Message, "Generate_Excel_ShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try

    End Function
#End Region

End Class
