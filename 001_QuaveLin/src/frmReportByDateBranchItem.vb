Imports System.IO
Imports System.Object
Imports GemBox.Spreadsheet

Imports iTextSharp.text
Imports iTextSharp.text.pdf
''' <summary>
''' Report dialog driven by RptName. "synchronize" and "inventory coverage" are previewed through
''' Crystal Reports; "summary sales month to date" writes an Excel workbook and/or PDF files under
''' the application folder. Branches come from the checked list, and the item range comes from the
''' two code boxes.
''' </summary>
Public Class frmReportByDateBranchItem

    ''' <summary>
    ''' Load and Print_Report both lower-case this value and choose their branch with Select Case. A
    ''' name that matches none of the three cases loads the form with its default layout, and
    ''' Preview then only closes the previously loaded report.
    ''' </summary>
    Private _rptname As String
    ''' <summary>
    ''' All three group flags default to True. A caller that sets none of the Use_Select properties
    ''' gets every group shown and the form at its designed height; only a False value changes the
    ''' layout in Load.
    ''' </summary>
    Private _use_select_item As Boolean = True
    Private _use_select_branch As Boolean = True
    Private _use_select_date As Boolean = True

    ''' <summary>
    ''' One ReportUtility lives as long as the form. Print_Report closes whatever report it still
    ''' holds before loading the next, so repeated previews reuse this object.
    ''' </summary>
    Private ReportUTLObj As New ReportUtility
    ''' <summary>
    ''' ReportObj supplies the per-salesman, per-day quantity and amount lookups, and the unit
    ''' factor that every generator divides quantities by.
    ''' </summary>
    Private ReportObj As New Report
    ''' <summary>
    ''' BranchObj feeds two things: the check list built in Show_Branch, and the branch table each
    ''' generator filters with _Select_BranchCode.
    ''' </summary>
    Private BranchObj As New Branch
    ''' <summary>
    ''' SalesObj returns the salesmen of one branch for a month. Every generator walks its Sales
    ''' table, either as blocks (van sheet, item PDF) or as a sum (branch sheet, branch PDF,
    ''' summary).
    ''' </summary>
    Private SalesObj As New Sales
    ''' <summary>
    ''' ProductObj supplies both the item range used by every generator and the description shown
    ''' beside each lookup box.
    ''' </summary>
    Private ProductObj As New Product
    Private UnitOfItemObj As New UnitOfItem
    Private EmployeeObj As New Employee


    Private _StringBranchCode As String = ""
    Private _StringSalesNo As String = ""

    ''' <summary>
    ''' Comma-joined list of the checked branch codes. Only Preview rebuilds it, and every report
    ''' and generator reads it.
    ''' </summary>
    Private _Select_BranchCode As String = ""

    ''' <summary>
    ''' The checkbox handlers ignore events until Load has filled the list and ticked All Branch, so
    ''' those steps do not trigger the bulk toggle.
    ''' </summary>
    Private FirstLoaded As Boolean
    ''' <summary>
    ''' ActiveItemChecked and ActiveAll stop the two checkbox handlers from re-triggering each
    ''' other.
    ''' </summary>
    Private ActiveItemChecked As Boolean = False
    Private ActiveAll As Boolean = False

    ''' <summary>
    ''' Running totals used only by Print_PDF; each is cleared after the row that prints it.
    ''' </summary>
    Private TsumQty As Double
    Private TBoxSumQty As Double
    Private TsumNetAmount As Double
    ''' <summary>
    ''' NetTotal_SumQty, NetTotal_BoxSumQty and NetTotal_SumAmount build one salesman's month total
    ''' in Print_PDF from the day totals. They are printed on the grey row and then zeroed, so the
    ''' next salesman starts from nothing.
    ''' </summary>
    Private NetTotal_SumQty As Double
    Private NetTotal_SumBoxQty As Double
    Private NetTotal_BoxSumQty As Double
    Private NetTotal_SumAmount As Double
    ''' <summary>
    ''' Collects the month amount of each salesman of the branch being printed. It is zeroed after
    ''' the green branch row, so the next branch does not inherit it.
    ''' </summary>
    Private TotalOfBranch As Double

    ''' <summary>
    ''' Compared case-insensitively with the three report names. It must be set before the form
    ''' loads, because Load calls ToLower on it outside any Try.
    ''' </summary>
    Friend WriteOnly Property RptName() As String
        Set(ByVal Value As String)
            _rptname = Value
        End Set
    End Property

    ''' <summary>
    ''' Use_Select_Item, Use_Select_Branch and Use_Select_Date are read in Load. When one is False,
    ''' its group is hidden and the form shrinks by the group's height.
    ''' </summary>
    Friend WriteOnly Property Use_Select_Item() As Boolean
        Set(ByVal Value As Boolean)
            _use_select_item = Value
        End Set
    End Property

    Friend WriteOnly Property Use_Select_Branch() As Boolean
        Set(ByVal Value As Boolean)
            _use_select_branch = Value
        End Set
    End Property

    Friend WriteOnly Property Use_Select_Date() As Boolean
        Set(ByVal Value As Boolean)
            _use_select_date = Value
        End Set
    End Property

    ''' <summary>
    ''' Close stays disabled during the run because the generators call DoEvents, which would let a
    ''' click reach it.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The field is emptied here and again inside Select_BranchCode. Either way, the list is
        ' rebuilt from the ticks as they stand when Preview is clicked, not when the form loaded.
        _Select_BranchCode = ""

        ' The Boolean result is not checked, so Print_Report runs next whether or not building the
        ' list succeeded.
        Select_BranchCode()
        Cancel_Button.Enabled = False
        ' Print_Report is synchronous. The workbook, both PDFs and their message boxes all finish
        ' before the next statement runs.
        Call Print_Report(False)
        ' Print_Report catches its own exceptions, so execution always reaches this line and Close
        ' is usable again after a failed run too.
        Cancel_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' The designer keeps this button hidden and disabled; unlike Preview, it does not rebuild the
    ''' branch list.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call Print_Report(True)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' For a form shown with ShowDialog, setting DialogResult already hides it. Close also ends
        ' the form when it was shown modelessly.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmReportInventoryCoverage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers the branch query in Show_Branch and is set back to the default at
        ' the end of Load.
        Cursor.Current = Cursors.WaitCursor
        Call ClearDataInForm(Me, "lb*")
        Call LanguageRM.Set_Language(Me)

        ' The progress panel starts hidden. Only the month-to-date case of Print_Report, and
        ' Print_PDF, make it visible.
        pnlWork.Visible = False

        ' Set_Condition reads the three Use_Select flags now. A caller must therefore set them
        ' before the form is shown; setting them after Load changes nothing on screen.
        Call Set_Condition()

        ' Only the month-to-date name changes the layout here. Panel1, with the Excel/PDF choice,
        ' is made visible in no other place, and the other two names keep the picker's designed
        ' format.
        Select Case (_rptname.ToLower)
            Case "summary sales month to date"
                ' The month-to-date report needs only a month, and it shows the Excel/PDF choice.
                dtFromDate.CustomFormat = "MMMM yyyy"
                Panel1.Visible = True

        End Select

        ' Show_Branch ticks every item while FirstLoaded is still False. Each tick raises
        ' ItemChecked, but that handler does nothing yet.
        Show_Branch()


        ' Runs before FirstLoaded is set, so the handler does not retick the branches that
        ' Show_Branch already ticked.
        chbAllBranch.Checked = True

        ' From here on, ticks by the user go through the two checkbox handlers that keep All
        ' Branch and the list in step.
        FirstLoaded = True

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hiding a top-docked group moves the groups below it up, so the form loses the same height
    ''' and leaves no gap.
    ''' </summary>
    Private Sub Set_Condition()
        Try

            ' Each group is checked separately, so any combination can be hidden. With all three
            ' hidden, the form shrinks by the sum of the three group heights.
            If Not _use_select_item Then
                GroupItem.Enabled = False
                GroupItem.Visible = False

                ' A hidden control keeps its Height, so the reduction equals the group's designed
                ' size even though Visible is already False.
                Me.Height = Me.Height - GroupItem.Height
            End If

            If Not _use_select_branch Then
                GroupBranch.Enabled = False
                GroupBranch.Visible = False

                Me.Height = Me.Height - GroupBranch.Height
            End If

            If Not _use_select_date Then
                GroupDate.Enabled = False
                GroupDate.Visible = False

                Me.Height = Me.Height - GroupDate.Height
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Condition", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub Show_Branch()
        Dim ds As DataSet
        Try
            ' Select_Branch_ListView fills the DataSet it is given. The loop then needs a table
            ' named Branch with BranchCode and BranchName columns; if the table is missing,
            ' reading its Rows throws into the Catch below.
            ds = New DataSet
            Call BranchObj.Select_Branch_ListView(ds)
            ' Clearing first makes a second call replace the list rather than append to it.
            lsvBranch.Items.Clear()

            Dim lstMain As ListViewItem
            Dim rows As DataRow

            For Each rows In ds.Tables("Branch").Rows
                lstMain = New ListViewItem()

                ' Every branch starts ticked, matching the All Branch box.
                lstMain.Checked = True
                ' The code goes in the first column and the name in a sub-item. Select_BranchCode
                ' later reads only Text, so the code is what filters every report.
                lstMain.Text = CV.String(rows("BranchCode"))
                lstMain.SubItems.Add(CV.String(rows("BranchName")))
                lsvBranch.Items.Add(lstMain)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Select_BranchCode() As Boolean
        Try
            ' The method resets the field itself as well, so it gives the same result no matter
            ' what the caller did first.
            _Select_BranchCode = ""

            ' Joins the CSQ-wrapped codes with commas; with no branch checked the result is an
            ' empty string.
            For Each item As ListViewItem In lsvBranch.Items
                If item.Checked Then
                    ' Each ticked code is wrapped by CSQ and followed by a comma. Ticked codes A
                    ' and B give CSQ(A),CSQ(B), after the trailing comma goes. Print_Report passes
                    ' this value to some formula fields as is and to others with apostrophes
                    ' removed.
                    _Select_BranchCode &= CSQ(item.Text) : _Select_BranchCode &= ","
                End If
            Next

            ' Only the one trailing comma is cut off. When nothing was ticked, no comma was ever
            ' added and this test is false.
            If _Select_BranchCode.EndsWith(",") Then _Select_BranchCode = _Select_BranchCode.Substring(0, _Select_BranchCode.Length - 1)

            Return True
        Catch ex As Exception
            ' Assigning to the function name sets the return value. The Catch then ends the method
            ' returning False after the message.
            Select_BranchCode = False
            MessageBox.Show(ex.Message, "Select_BranchCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Only the two Crystal cases reach the preview label. The month-to-date case jumps to Cancel,
    ''' since its output goes to files.
    ''' </summary>
    Private Function Print_Report(ByVal iPreview As Boolean) As Boolean
        Dim FromDate As String
        Dim ToDate As String
        Dim EndOfMonth As DateTime
        Dim tmpFrom As DateTime

        Try
            ' Preview is disabled for the whole run, and the Finally below enables it again on
            ' every exit, including after a failed load or a generator error.
            btnPreview.Enabled = False

            With ReportUTLObj
                ' Closes whatever report the shared ReportUtility still holds before another file
                ' is loaded into it.
                .Report.Close()


                ' The lowered name picks the report. A name that matches no case falls through to
                ' the GoTo Cancel below, so for it only the previous report is closed.
                Select Case (_rptname.ToLower)
                    Case "synchronize"
                        ' The .rpt path is built from the executable folder. A missing or
                        ' unreadable file makes Load throw, and the Catch shows the message.
                        .Report.Load(Application.StartupPath + "\Report\P2\SyncReport.rpt")

                        FromDate = CV.StringDateEN(dtFromDate.Value)

                        .Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(FromDate)

                        ' FromBranch gets the list with its quoting intact, while the xBranchCode
                        ' values below get it with apostrophes removed, so the two fields receive
                        ' differently shaped text.
                        .Report.DataDefinition.FormulaFields("FromBranch").Text = CSQ(_Select_BranchCode)
                        ' xBranchCode gets the literal ALL when All Branch is ticked; otherwise it
                        ' gets the code list with apostrophes removed.
                        If chbAllBranch.Checked Then
                            .Report.DataDefinition.FormulaFields("xBranchCode").Text = CSQ("ALL")
                        Else
                            .Report.DataDefinition.FormulaFields("xBranchCode").Text = CSQ(_Select_BranchCode.Replace("'", ""))
                        End If

                        ' The title formula comes from xpcReportName. The Excel van sheet uses the
                        ' same text as its caption.
                        .Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(xpcReportName.Text)
                        ' Jumps forward past the remaining cases to the connection and preview
                        ' steps. This also skips the GoTo Cancel that ends the Select block.
                        GoTo _PreviewReport
                    Case "inventory coverage"
                        .Report.Load(Application.StartupPath + "\Report\InventoryCoverage.rpt")


                        ' Moves back to the first day of the chosen month; coverage spans the
                        ' three whole months before it. Any day in March gives 1 December to the
                        ' last day of February.
                        tmpFrom = dtFromDate.Value.AddDays(-dtFromDate.Value.Day + 1)
                        ' Subtracting months from the first of a month always lands on day 1, so
                        ' no month-end clamping can shift the start. The first of March minus
                        ' three months is the first of December.
                        FromDate = CV.StringDateEN(tmpFrom.AddMonths(-3))
                        ' The day before the first of the chosen month is always the last day of
                        ' the previous month, whatever its length. For March of a leap year, it is
                        ' 29 February.
                        ToDate = CV.StringDateEN(tmpFrom.AddDays(-1))

                        .Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(FromDate)
                        .Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(ToDate)

                        ' Unlike synchronize, BranchCode gets the apostrophe-free explicit code
                        ' list even when All Branch is ticked. The report therefore always
                        ' receives the selected codes, while xBranchCode alone switches to ALL.
                        .Report.DataDefinition.FormulaFields("BranchCode").Text = CSQ(_Select_BranchCode.Replace("'", ""))
                        If chbAllBranch.Checked Then
                            .Report.DataDefinition.FormulaFields("xBranchCode").Text = CSQ("ALL")
                        Else
                            .Report.DataDefinition.FormulaFields("xBranchCode").Text = CSQ(_Select_BranchCode.Replace("'", ""))
                        End If

                        ' A blank code leaves the report's own formula text unchanged.
                        If txtFromItemCode.Text <> "" Then
                            .Report.DataDefinition.FormulaFields("FromItemCode").Text = CSQ(txtFromItemCode.Text)
                        End If

                        If txtToItemCode.Text <> "" Then
                            .Report.DataDefinition.FormulaFields("ToItemCode").Text = CSQ(txtToItemCode.Text)
                        End If

                        .Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(xpcReportName.Text)
                        GoTo _PreviewReport

                    ' No Crystal report is loaded for this case. The shared report was still
                    ' closed above, and the case ends at the Cancel label.
                    Case "summary sales month to date"

                        ' The progress panel is shown only for the file-based report.
                        pnlWork.Visible = True


                        ' The two boxes are independent. With both ticked, the workbook is built
                        ' first and the PDFs second. The Excel generator catches its own errors,
                        ' so a failed workbook does not stop the PDF step. With neither ticked,
                        ' only the progress panel is shown.
                        If chkExcelRpt.Checked Then
                            ' The Excel generator reads the branch list from _Select_BranchCode
                            ' and the month from the picker itself; only the item range is passed
                            ' in as text.
                            Generate_Excel_SumSalesMonthtoDate(txtFromItemCode.Text, txtToItemCode.Text)
                        End If

                        If chkPDFRpt.Checked Then


                            ' REPORT_PDF must exist before Print_PDF opens its FileStream there.
                            ' The Excel generator creates its own REPORT_EXCEL folder.
                            If Not Directory.Exists(Application.StartupPath + "\REPORT_PDF") Then
                                Directory.CreateDirectory(Application.StartupPath + "\REPORT_PDF")
                            End If

                            ' Print_PDF writes the item PDF, then calls Gen_Branch_PDF, which
                            ' opens both files only if it succeeds. Print_PDF catches its own
                            ' errors, so they never reach the Catch of this method.
                            Print_PDF(txtFromItemCode.Text, txtToItemCode.Text)
                        End If

                End Select

                ' Skips the connection and preview for the file-based report.
                GoTo Cancel
_PreviewReport:
                ' The connection is set after the load and the formula values, right before the
                ' preview.
                .SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
                ' Runs only for the two Crystal cases, with the formula values and connection set
                ' above. An exception from the viewer lands in the Catch below.
                .PreviewReport()
Cancel:
            End With

        Catch ex As Exception
            Print_Report = False
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs after the Catch as well, so Preview is always enabled again when this
            ' method returns.
            btnPreview.Enabled = True
            lblWork.Text = "Generate Excel Success."
        End Try
    End Function

    Private Sub chbAllBranch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllBranch.CheckedChanged
        ' Ticking or clearing All Branch copies its state to every branch; ActiveAll keeps
        ' ItemChecked from echoing back while that runs.
        If FirstLoaded Then
            ' While ItemChecked is updating All Branch, the change must not be copied back to the
            ' items. Without this guard, clearing a single branch would clear All Branch, and that
            ' would then clear every branch.
            If Not ActiveItemChecked Then
                Try
                    ' Each Checked assignment in the loop raises ItemChecked. With ActiveAll set,
                    ' that handler skips its scan, so the bulk toggle costs one pass instead of
                    ' one full scan per item.
                    ActiveAll = True

                    For Each ItemCheck As ListViewItem In lsvBranch.Items
                        ItemCheck.Checked = chbAllBranch.Checked
                    Next
                Catch ex As Exception

                Finally
                    ' Cleared in Finally so that an exception in the loop cannot leave ItemChecked
                    ' switched off for the rest of the form's life.
                    ActiveAll = False
                End Try
            End If
        End If
    End Sub

    Private Sub ListView1_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lsvBranch.ItemCheck

    End Sub

    ''' <summary>
    ''' All Branch is ticked only when every branch is. ActiveItemChecked stops that assignment from
    ''' re-running the bulk toggle.
    ''' </summary>
    Private Sub ListView1_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvBranch.ItemChecked
        Dim IsChecked As Boolean

        If FirstLoaded Then
            ' Skips the scan while the All Branch handler is copying its state to every item.
            ' Otherwise the box would be recomputed once for each item changed.
            If Not ActiveAll Then
                Try
                    ActiveItemChecked = True

                    IsChecked = True
                    ' Stops at the first unticked branch. One cleared item is enough to set All
                    ' Branch to False, and only a fully ticked list sets it to True.
                    For Each ItemCheck As ListViewItem In lsvBranch.Items
                        If Not ItemCheck.Checked Then
                            IsChecked = False
                            Exit For
                        End If
                    Next

                    ' If the value changes, CheckedChanged fires during this assignment.
                    ' ActiveItemChecked is still True at that moment, so that handler returns
                    ' without touching the items.
                    chbAllBranch.Checked = IsChecked
                Catch ex As Exception

                Finally
                    ActiveItemChecked = False
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a lookup refreshes the description label; a code typed by hand leaves it unchanged.
    ''' </summary>
    Private Sub btnFromItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromItemLookup.Click
        Dim frm As frmLookupProduct
        Try
            frm = New frmLookupProduct
            frm.Tag = "Product"
            frm.LookupFor = txtFromItemCode.Text
            ' Cancelling the lookup leaves both the code box and its description exactly as they
            ' were.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFromItemCode.Text = frm.LookupSelected
                ' An OK with an empty selection empties the code box and puts focus back on it,
                ' but the old description label keeps its text.
                If txtFromItemCode.TextLength > 0 Then
                    lblFromItemDesc.Text = ProductObj.GetProductName(txtFromItemCode.Text)
                Else
                    txtFromItemCode.Focus()
                End If
            End If
            frm.Dispose() : frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnFromItemLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnToItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToItemLookup.Click
        Dim frm As frmLookupProduct
        Try
            frm = New frmLookupProduct
            frm.Tag = "Product"
            ' Mirrors the From lookup for the upper end of the range. Both boxes go to every
            ' generator as typed text, and an empty box is passed as an empty string.
            frm.LookupFor = txtToItemCode.Text
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtToItemCode.Text = frm.LookupSelected
                If txtToItemCode.TextLength > 0 Then
                    lblToItemDesc.Text = ProductObj.GetProductName(txtToItemCode.Text)
                Else
                    txtToItemCode.Focus()
                End If
            End If
            frm.Dispose() : frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnToItemLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region " Report Sum Month Date Excel"

    ''' <summary>
    ''' Builds the month-to-date workbook. Each branch gets a "VAN of" sheet with one item block per
    ''' salesman; the chained methods then add the branch sheets and the product summary. The
    ''' workbook is saved under REPORT_EXCEL and opened.
    ''' </summary>
    Private Function Generate_Excel_SumSalesMonthtoDate(ByVal _fromItemCode As String, ByVal _toItemCode As String) As Boolean
        Dim ds As New DataSet
        Dim dsSales As New DataSet
        Dim dsItem As New DataSet
        Dim RowStart As Integer = 0
        Dim ColStart As Integer = 0
        Dim RowsNumber As Integer = 0

        Dim TotalFormula As String = ""

        Try
            ' _Month is the year-month key of the picked month. Every daily query appends a slash
            ' and a two-digit day to it, and all three sheet builders compute it the same way, so
            ' the whole workbook covers one month.
            Dim _Month As String = CV.StringYYYYMM(CV.StringDateEN(dtFromDate.Value))

            Dim excel As String
            ' The license must be set before any ExcelFile is created.
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

            ' A single workbook collects the van sheets built here and the branch and Total
            ' Product sheets added by the chained methods. It is saved only once, after all of
            ' them return.
            Dim xls As New ExcelFile
            ' Raises GemBox's cap on how many cells one range operation may touch, such as the
            ' Style and Merged assignments on subranges below. A 31-day sheet is 100 columns wide.
            xls.GroupMethodsAffectedCellsLimit = 90000
            xls.DefaultFontName = "Tahoma"
            ' GemBox measures font size in twentieths of a point, so 400 sets a 20-point default
            ' font.
            xls.DefaultFontSize = 400

            ' In a comma-separated Dim with As New, each name gets its own CellStyle instance, so
            ' the four styles never share settings.
            Dim style, st_main, st_sub, st_Total As New CellStyle
            st_main.Font.Weight = ExcelFont.BoldWeight
            st_main.HorizontalAlignment = HorizontalAlignmentStyle.Center
            st_main.VerticalAlignment = VerticalAlignmentStyle.Center
            st_main.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            st_main.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)

            st_sub.Font.Weight = ExcelFont.NormalWeight

            st_Total.Font.Weight = ExcelFont.BoldWeight
            st_Total.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

            'Branch
            BranchObj.Select_Branch_RPT(ds, _Select_BranchCode)
            pgbWork.Maximum = ds.Tables("Branch").Rows.Count
            pgbWork.Value = 0
            lblWork.Text = " Please wait..."
            lblWork.Visible = True


            'Item
            dsItem = New DataSet
            ' The item range is queried once, and its Item table is reused for every branch and
            ' salesman below.
            Call ProductObj.Select_Product_RPT(dsItem, _fromItemCode, _toItemCode)


            Dim branchCode As String = ""
            Dim ws As ExcelWorksheet
            Dim rows As DataRow

            For Each rows In ds.Tables("Branch").Rows
                branchCode = CV.String(rows("BranchCode"))

                ' The sheet name comes from the branch code with a prefix. The branch sheets added
                ' later use a different prefix, so the two sets of names stay apart.
                ws = xls.Worksheets.Add("VAN of " + branchCode)
                ' Landscape printing, because a 31-day month uses 100 columns, 0 to 99.
                ws.PrintOptions.Portrait = False

                RowStart = 0
                ColStart = 0
                RowsNumber = RowStart
                ' Rows 0 to 2 hold the print stamp, the caption and the month. Row 3 stays empty
                ' before the header starts at row 4.
                ws.Cells(0, ColStart).Value = " Printed Date : " + CV.StringDDMMMYYYY(CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")
                ws.Cells(1, ColStart).Value = xpcReportName.Text + "  [Excluding Credit Note and Excluding Free] "
                ws.Cells(2, ColStart).Value = " Month : " & dtFromDate.Value.ToString("MMMM yyyy")

                style.Font.Weight = ExcelFont.BoldWeight
                ' Only the print-date cell in row 0 gets the bold style; the caption and month
                ' rows keep the default font.
                ws.Cells(0, ColStart).Style = style

                'Header Report
                RowStart = 4
                RowsNumber = RowStart
                ColStart = 0
                ws.Cells(RowsNumber, 0).Value = "No"
                ws.Cells(RowsNumber, 1).Value = ""
                ws.Cells(RowsNumber, 2).Value = "Item"
                ws.Cells(RowsNumber, 3).Value = "Branch"

                ColStart = 4
                ' Each day takes three columns from index 4, so day d starts at 4 + 3*(d-1). Day
                ' 31 starts at 94, and the total block sits at 97 to 99.
                For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                    ws.Cells(RowsNumber, ColStart).Value = "Sales Amount"
                    ' The caption uses the #0 format, so day 7 shows as 7 here, while the query
                    ' key built later pads it to 07.
                    ws.Cells(RowsNumber + 1, ColStart).Value = i.ToString("#0")

                    ws.Cells(RowsNumber + 2, ColStart).Value = "Default Unit"
                    ws.Cells(RowsNumber + 2, ColStart + 1).Value = "Smallest Unit"
                    ws.Cells(RowsNumber + 2, ColStart + 2).Value = "Amount Baht"

                    ' Width 3, height 1: merges the day caption across its three unit columns.
                    ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 3, 1).Merged = True
                    ws.Cells.GetSubrangeRelative(RowsNumber + 1, ColStart, 3, 1).Merged = True


                    ColStart += 3
                    ' DoEvents processes pending window messages so the form repaints during the
                    ' long build. The date picker stays usable, and every day loop reads
                    ' dtFromDate again, so the month must not change while a run is in progress.
                    Application.DoEvents()
                Next

                ' After the loop, ColStart equals 4 + 3 * days, so the Total block starts right
                ' after the last day: column 97 for 31 days, 88 for 28.
                ws.Cells(RowsNumber, ColStart).Value = "Sales Amount"
                ws.Cells(RowsNumber + 1, ColStart).Value = "Total"

                ws.Cells(RowsNumber + 2, ColStart).Value = "Default Unit"
                ws.Cells(RowsNumber + 2, ColStart + 1).Value = "Smallest Unit"
                ws.Cells(RowsNumber + 2, ColStart + 2).Value = "Amount Baht"

                ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 3, 1).Merged = True
                ws.Cells.GetSubrangeRelative(RowsNumber + 1, ColStart, 3, 1).Merged = True

                ' The header style covers column 0 through the last total column, over header rows
                ' 4 to 6.
                ws.Cells.GetSubrangeRelative(RowStart, 0, ColStart + 3, 3).Style = st_main


                '** Sales
                dsSales = New DataSet
                ' Each row of the returned Sales table becomes one block: a row for every item in
                ' the range, followed by that salesman's total row.
                Call SalesObj.Select_Sales_Branch_RPT(dsSales, branchCode, _Month)

                ' These three collect each salesman's total cells into the branch total formula.
                ' They start as a bare equals sign and are closed after the salesman loop.
                Dim TotalDefaultUnitOfVan As String = "="
                Dim TotalSmallestUnitOfVan As String = "="
                Dim TotalAmountOfVan As String = "="

                Dim salesNo As String = ""

                ' Data rows start at 7, right below the three header rows. RowsNumber marks the
                ' first row of the current salesman's block for the SUM ranges.
                RowStart = 7
                RowsNumber = RowStart
                For Each rowsSales As DataRow In dsSales.Tables("Sales").Rows

                    salesNo = CV.String(rowsSales("SalesNo"))

                    Dim salesName As String = CV.String(rowsSales("SalesName"))
                    ' Item numbering restarts at 1 for every salesman block.
                    Dim ItemRunNo As Int16 = 1
                    Dim ItemCode As String = ""
                    Dim ItemDesc As String = ""
                    Dim _DateValid As String = ""
                    Dim _UnitFac As Integer


                    For Each rowsItem As DataRow In dsItem.Tables("Item").Rows
                        ItemCode = CV.String(rowsItem("ItemCode"))
                        ItemDesc = CV.String(rowsItem("ItemDesc"))

                        ' The factor is fetched here and again inside the day loop below, both
                        ' times for the same item code.
                        _UnitFac = ReportObj.GetUnitFactor_UnitDefault_byItem(ItemCode)

                        ' Every item in the range gets a row for every salesman, even when all its
                        ' daily figures are zero.
                        ws.Cells(RowStart, 0).Value = ItemRunNo
                        ws.Cells(RowStart, 1).Value = ""
                        ws.Cells(RowStart, 2).Value = ItemDesc
                        ' On the van sheet, column 3, headed Branch, holds the salesman's number.
                        ws.Cells(RowStart, 3).Value = salesNo

                        ColStart = 4
                        ' Each item row starts its own three formula strings, so a row's totals
                        ' refer only to that row's own day cells.
                        Dim TotalDefaultUnit As String = "="
                        Dim TotalSmallestUnit As String = "="
                        Dim TotalAmount As String = "="

                        Dim _SumQty As Integer
                        Dim _SumBoxQty As Integer
                        Dim _BoxSumQty As Integer
                        Dim _SumAmount As Double = 0

                        ' Runs one quantity query and one amount query per salesman, item and day.
                        ' For one branch, 31 days, 40 items and 3 salesmen make 7,440 queries.
                        For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                            ' The day number is padded to two digits, so day 7 appends "/07".
                            _DateValid = _Month + "/" + i.ToString("00")

                            ' The day's quantity for one salesman and item, which the next lines
                            ' split by the item's factor into default and smallest units.
                            _SumQty = ReportObj.Get_SumQtyNew(salesNo, _DateValid, ItemCode)
                            _UnitFac = ReportObj.GetUnitFactor_UnitDefault_byItem(ItemCode)
                            ' Integer division splits pieces into whole default units plus a
                            ' remainder in smallest units; with factor 12, 25 pieces give 2 and 1.
                            ' A factor of zero throws, and the Catch of this method ends the whole
                            ' workbook unsaved.
                            _SumBoxQty = _SumQty \ _UnitFac
                            _BoxSumQty = _SumQty - (_SumBoxQty * _UnitFac)
                            ws.Cells(RowStart, ColStart).Value = _SumBoxQty
                            ' #,##0 shows whole numbers with thousands separators. The amount
                            ' cells below use it too, so fractional amounts look rounded while the
                            ' cell keeps the full Double.
                            ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                            ws.Cells(RowStart, ColStart + 1).Value = _BoxSumQty
                            ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"


                            ' One amount query per salesman, item and day, stored next to the two
                            ' quantity cells of the same day.
                            _SumAmount = ReportObj.Get_SumNetAmount(salesNo, _DateValid, ItemCode)
                            ws.Cells(RowStart, ColStart + 2).Value = _SumAmount
                            ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"


                            ' Chains one cell address per day into a plus formula, e.g. E8+H8+K8
                            ' for the first item row over three days. GetSubrangeRelative takes
                            ' row, column, width and height, and its text serves as the cell
                            ' reference.
                            TotalDefaultUnit &= ws.Cells.GetSubrangeRelative(RowStart, ColStart, 1, 1).ToString + "+"
                            TotalSmallestUnit &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 1, 1, 1).ToString + "+"
                            TotalAmount &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 2, 1, 1).ToString + "+"

                            ColStart += 3
                            Application.DoEvents()
                        Next

                        ' Drops the trailing plus left by the day loop.
                        If TotalDefaultUnit.EndsWith("+") Then TotalDefaultUnit = TotalDefaultUnit.Substring(0, TotalDefaultUnit.Length - 1)
                        If TotalSmallestUnit.EndsWith("+") Then TotalSmallestUnit = TotalSmallestUnit.Substring(0, TotalSmallestUnit.Length - 1)
                        If TotalAmount.EndsWith("+") Then TotalAmount = TotalAmount.Substring(0, TotalAmount.Length - 1)

                        ' The row total is a chain of additions rather than one SUM over a range,
                        ' because each day's three unit columns interleave; a contiguous range
                        ' would mix default units, smallest units and amounts. A 31-day row chains
                        ' 31 terms.
                        ws.Cells(RowStart, ColStart).Formula = TotalDefaultUnit
                        ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                        ws.Cells(RowStart, ColStart + 1).Formula = TotalSmallestUnit
                        ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                        ws.Cells(RowStart, ColStart + 2).Formula = TotalAmount
                        ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"


                        ItemRunNo += 1
                        ' After the last item, RowStart points at the row just below the block,
                        ' which becomes the salesman's total row.
                        RowStart += 1

                        Application.DoEvents()
                    Next

                    ws.Cells(RowStart, 0).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, 0).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                    ws.Cells(RowStart, 1).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                    ws.Cells(RowStart, 2).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                    ' The total row is labelled with the salesman's number in column 3, where the
                    ' item rows above also carry it.
                    ws.Cells(RowStart, 3).Value = "Total " + salesNo
                    ws.Cells(RowStart, 3).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, 3).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                    Dim TotalDefaultUnit_Van As String = "="
                    Dim TotalSmallestUnit_Van As String = "="
                    Dim TotalAmount_Van As String = "="

                    ' ColStart goes back to the first day column so that the total row lines up
                    ' with the item rows above it.
                    ColStart = 4
                    For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)

                        ' Sums one column over the salesman's item rows, from RowsNumber down to
                        ' the row above this total.
                        TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 1, RowStart - RowsNumber).ToString + ")"
                        ws.Cells(RowStart, ColStart).Formula = TotalFormula

                        ws.Cells(RowStart, ColStart).Formula = TotalFormula
                        ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                        ws.Cells(RowStart, ColStart).Style.Font.Weight = ExcelFont.BoldWeight
                        ws.Cells(RowStart, ColStart).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                        TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart + 1, 1, RowStart - RowsNumber).ToString + ")"
                        ws.Cells(RowStart, ColStart + 1).Formula = TotalFormula
                        ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                        ws.Cells(RowStart, ColStart + 1).Style.Font.Weight = ExcelFont.BoldWeight
                        ws.Cells(RowStart, ColStart + 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                        TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart + 2, 1, RowStart - RowsNumber).ToString + ")"
                        ws.Cells(RowStart, ColStart + 2).Formula = TotalFormula
                        ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"
                        ws.Cells(RowStart, ColStart + 2).Style.Font.Weight = ExcelFont.BoldWeight
                        ws.Cells(RowStart, ColStart + 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                        ' The salesman's month total chains this row's daily total cells, the same
                        ' pattern an item row uses for its own days.
                        TotalDefaultUnit_Van &= ws.Cells.GetSubrangeRelative(RowStart, ColStart, 1, 1).ToString + "+"
                        TotalSmallestUnit_Van &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 1, 1, 1).ToString + "+"
                        TotalAmount_Van &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 2, 1, 1).ToString + "+"

                        ColStart += 3

                        Application.DoEvents()
                    Next

                    If TotalDefaultUnit_Van.EndsWith("+") Then TotalDefaultUnit_Van = TotalDefaultUnit_Van.Substring(0, TotalDefaultUnit_Van.Length - 1)
                    If TotalSmallestUnit_Van.EndsWith("+") Then TotalSmallestUnit_Van = TotalSmallestUnit_Van.Substring(0, TotalSmallestUnit_Van.Length - 1)
                    If TotalAmount_Van.EndsWith("+") Then TotalAmount_Van = TotalAmount_Van.Substring(0, TotalAmount_Van.Length - 1)

                    ' After the day loop, ColStart is on the total block again, so these three
                    ' cells close the salesman's total row.
                    ws.Cells(RowStart, ColStart).Formula = TotalDefaultUnit_Van
                    ws.Cells(RowStart, ColStart + 1).Formula = TotalSmallestUnit_Van
                    ws.Cells(RowStart, ColStart + 2).Formula = TotalAmount_Van

                    ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                    ws.Cells(RowStart, ColStart).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, ColStart).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                    ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                    ws.Cells(RowStart, ColStart + 1).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, ColStart + 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                    ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"
                    ws.Cells(RowStart, ColStart + 2).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, ColStart + 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                    ' Collects each salesman's total row so the branch total can chain them.
                    TotalDefaultUnitOfVan &= ws.Cells.GetSubrangeRelative(RowStart, ColStart, 1, 1).ToString + "+"
                    TotalSmallestUnitOfVan &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 1, 1, 1).ToString + "+"
                    TotalAmountOfVan &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 2, 1, 1).ToString + "+"

                    ' The next salesman's block starts right below this total row.
                    RowStart += 1
                    RowsNumber = RowStart

                    Application.DoEvents()
                Next

                ' Leaves one empty row between the last salesman total and the branch total.
                RowStart += 1

                ' A branch with no salesman who sold this month has no total row to chain: its
                ' totals are 0.
                If TotalDefaultUnitOfVan.EndsWith("+") Then TotalDefaultUnitOfVan = TotalDefaultUnitOfVan.Substring(0, TotalDefaultUnitOfVan.Length - 1) Else TotalDefaultUnitOfVan &= "0"
                If TotalSmallestUnitOfVan.EndsWith("+") Then TotalSmallestUnitOfVan = TotalSmallestUnitOfVan.Substring(0, TotalSmallestUnitOfVan.Length - 1) Else TotalSmallestUnitOfVan &= "0"
                If TotalAmountOfVan.EndsWith("+") Then TotalAmountOfVan = TotalAmountOfVan.Substring(0, TotalAmountOfVan.Length - 1) Else TotalAmountOfVan &= "0"

                ' The branch total adds the salesman total cells. In a 31-day month with salesman
                ' totals in zero-based rows 10 and 20, the default-unit formula is =CT11+CT21.
                ws.Cells(RowStart, 3).Value = "Total " + branchCode
                ' ColStart still holds the total column. The salesman loop sets it, or the header
                ' loop when the branch has no salesmen; both end at 4 + 3 * days.
                ws.Cells(RowStart, ColStart).Formula = TotalDefaultUnitOfVan
                ws.Cells(RowStart, ColStart + 1).Formula = TotalSmallestUnitOfVan
                ws.Cells(RowStart, ColStart + 2).Formula = TotalAmountOfVan
                ' The total style spans column 0 through the last total column, the same width as
                ' the header block.
                ws.Cells.GetSubrangeRelative(RowStart, 0, ColStart + 3, 1).Style = st_Total

                ' The row style is assigned first because setting a style on the range replaces
                ' each cell's style; these per-cell formats would otherwise be lost.
                ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, ColStart).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, ColStart).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, ColStart + 1).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, ColStart + 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, ColStart + 2).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, ColStart + 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                ' AutoFit runs from column 1 to ten columns past the total block. Column 0, which
                ' holds the running number, keeps its default width.
                For j As Integer = 1 To ColStart + 10
                    ws.Columns(j).AutoFit()
                    Application.DoEvents()
                Next

                ' One step per branch; Maximum was set to the branch count above.
                pgbWork.Value += 1
                Application.DoEvents()

            Next

            ' Adds the branch sheets and the product summary to the same workbook before saving.
            ' Its result is not checked: a failure there is reported inside it, and the workbook
            ' is still saved with the sheets built so far.
            Generate_Excel_SumSalesMonthtoDate_Branch(xls, _fromItemCode, _toItemCode)


            ' The folder is created on demand so that SaveXlsx has somewhere to write.
            If Not Directory.Exists(Application.StartupPath + "\REPORT_EXCEL") Then
                Directory.CreateDirectory(Application.StartupPath + "\REPORT_EXCEL")
            End If
            ' Fixed file name: each run overwrites the previous workbook, and saving throws while
            ' that file is open in Excel.
            xls.SaveXlsx(Application.StartupPath + "\REPORT_EXCEL\MonthToDateSalesReportByBranch_Item.xlsx")

            Dim _msg_success As String = "The report has been successfully generated."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_msg_success), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)


            ' Opens the workbook with whatever program is associated with .xlsx.
            Process.Start(Application.StartupPath + "\REPORT_EXCEL\MonthToDateSalesReportByBranch_Item.xlsx")

            Return True
        Catch ex As Exception
            Generate_Excel_SumSalesMonthtoDate = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_SumSalesMonthtoDate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Adds one Branch sheet per selected branch to the caller's workbook. Each item gets one row
    ''' whose daily cells sum every salesman of the branch, followed by a branch total row and a
    ''' percent column. The method then calls the summary builder, so the sheets saved by
    ''' Generate_Excel_SumSalesMonthtoDate include all three kinds.
    ''' </summary>
    Private Function Generate_Excel_SumSalesMonthtoDate_Branch(ByRef workbook As ExcelFile, ByVal _fromItemCode As String, ByVal _toItemCode As String) As Boolean

        Dim ds As New DataSet
        Dim dsSales As New DataSet
        Dim dsItem As New DataSet
        Dim RowStart As Integer = 0
        Dim ColStart As Integer = 0
        Dim RowsNumber As Integer = 0

        Dim TotalFormula As String = ""

        Try
            ' Same year-month key as the van sheets, taken again from the picker.
            Dim _Month As String = CV.StringYYYYMM(CV.StringDateEN(dtFromDate.Value))


            ' The styles are built afresh in this method, so changes here do not affect the van
            ' sheets.
            Dim style, st_main, st_sub, st_Total As New CellStyle
            st_main.Font.Weight = ExcelFont.BoldWeight
            st_main.HorizontalAlignment = HorizontalAlignmentStyle.Center
            st_main.VerticalAlignment = VerticalAlignmentStyle.Center
            st_main.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            st_main.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)

            st_sub.Font.Weight = ExcelFont.NormalWeight

            st_Total.Font.Weight = ExcelFont.BoldWeight
            st_Total.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

            'Branch
            BranchObj.Select_Branch_RPT(ds, _Select_BranchCode)
            pgbWork.Maximum = ds.Tables("Branch").Rows.Count
            pgbWork.Value = 0
            lblWork.Text = " Please wait..."
            lblWork.Visible = True


            'Item
            dsItem = New DataSet
            Call ProductObj.Select_Product_RPT(dsItem, _fromItemCode, _toItemCode)

            Dim branchCode As String = ""
            Dim ws As ExcelWorksheet
            Dim rows As DataRow
            For Each rows In ds.Tables("Branch").Rows
                branchCode = CV.String(rows("BranchCode"))

                ' One sheet per branch, with quantities summed over all its salesmen per day
                ' instead of one block per salesman.
                ws = workbook.Worksheets.Add("Branch " + branchCode)

                ws.PrintOptions.Portrait = False

                RowStart = 0
                ColStart = 0
                RowsNumber = RowStart
                ' Rows 0 to 2 hold title, print stamp and month, in a different order from the van
                ' sheet.
                ws.Cells(RowsNumber, ColStart).Value = " SUMMARY SALES MONTH TO DATE REPORT"
                ws.Cells(RowsNumber + 1, ColStart).Value = " Printed Date : " + CV.StringDDMMMYYYY(CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")
                ws.Cells(RowsNumber + 2, ColStart).Value = " Month : " & dtFromDate.Value.ToString("MMMM yyyy")
                style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowsNumber, ColStart).Style = style


                'Header Report
                RowStart = 4
                RowsNumber = RowStart
                ColStart = 0
                ws.Cells(RowsNumber, 0).Value = "No"
                ws.Cells(RowsNumber, 1).Value = ""
                ws.Cells(RowsNumber, 2).Value = "Item"
                ws.Cells(RowsNumber, 3).Value = "Branch"

                ColStart = 4
                For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                    ws.Cells(RowsNumber, ColStart).Value = "Sales Amount"
                    ws.Cells(RowsNumber + 1, ColStart).Value = i.ToString("#0")

                    ws.Cells(RowsNumber + 2, ColStart).Value = "Default Unit"
                    ws.Cells(RowsNumber + 2, ColStart + 1).Value = "Smallest Unit"
                    ws.Cells(RowsNumber + 2, ColStart + 2).Value = "Amount Baht"

                    ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 3, 1).Merged = True
                    ws.Cells.GetSubrangeRelative(RowsNumber + 1, ColStart, 3, 1).Merged = True


                    ColStart += 3
                    Application.DoEvents()
                Next

                ws.Cells(RowsNumber, ColStart).Value = "Sales Amount"
                ws.Cells(RowsNumber + 1, ColStart).Value = "Total"

                ws.Cells(RowsNumber + 2, ColStart).Value = "Default Unit"
                ws.Cells(RowsNumber + 2, ColStart + 1).Value = "Smallest Unit"
                ws.Cells(RowsNumber + 2, ColStart + 2).Value = "Amount Baht"

                ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 3, 1).Merged = True
                ws.Cells.GetSubrangeRelative(RowsNumber + 1, ColStart, 3, 1).Merged = True

                ' The extra column after the totals holds each item's share of the branch
                ' default-unit total, spanning the three header rows.
                ws.Cells(RowsNumber, ColStart + 3).Value = "Percen"
                ws.Cells.GetSubrangeRelative(RowsNumber, ColStart + 3, 1, 3).Merged = True

                ' One column wider than on the van sheet, so the header style reaches the percent
                ' column.
                ws.Cells.GetSubrangeRelative(RowStart, 0, ColStart + 4, 3).Style = st_main


                dsSales = New DataSet
                Call SalesObj.Select_Sales_Branch_RPT(dsSales, branchCode, _Month)


                Dim salesNo As String = ""
                Dim salesName As String = ""
                Dim ItemRunNo As Int16 = 1
                Dim ItemCode As String = ""
                Dim ItemDesc As String = ""
                Dim _DateValid As String = ""
                Dim _UnitFac As Integer


                Dim TotalDefaultUnitOfVan As String = "="
                Dim TotalSmallestUnitOfVan As String = "="
                Dim TotalAmountOfVan As String = "="

                ' There are no salesman blocks here: rows start at 7 and there is one row per
                ' item, so RowsNumber stays at 7 for the single SUM range below.
                RowStart = 7
                RowsNumber = RowStart
                ColStart = 4
                For Each rowsItem As DataRow In dsItem.Tables("Item").Rows
                    ItemCode = CV.String(rowsItem("ItemCode"))
                    ItemDesc = CV.String(rowsItem("ItemDesc"))

                    ' Read once per item and reused for every salesman and day in the loops below.
                    ' A factor of zero makes the division throw, and the Catch ends this method.
                    _UnitFac = ReportObj.GetUnitFactor_UnitDefault_byItem(ItemCode)

                    ws.Cells(RowStart, 0).Value = ItemRunNo
                    ws.Cells(RowStart, 1).Value = ""
                    ws.Cells(RowStart, 2).Value = ItemDesc

                    Dim _SumQty As Integer
                    Dim _SumBoxQty As Integer
                    Dim _BoxSumQty As Integer
                    Dim _SumAmount As Double = 0
                    Dim DateList As String = ""
                    Dim Date_SumQty As Integer = 0
                    Dim Date_SumBoxQty As Integer = 0
                    Dim DateAmount_List As Double = 0

                    Dim TotalDefaultUnit As String = "="
                    Dim TotalSmallestUnit As String = "="
                    Dim TotalAmount As String = "="

                    Dim _Percen As Double
                    ColStart = 4

                    For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                        _DateValid = _Month + "/" + i.ToString("00")

                        ' The four day accumulators reset at the start of each day, so each day
                        ' cell holds only that day's branch sum.
                        Date_SumQty = 0
                        Date_SumBoxQty = 0
                        DateAmount_List = 0
                        DateList = ""

                        For Each rowsSales As DataRow In dsSales.Tables("Sales").Rows
                            salesNo = CV.String(rowsSales("SalesNo"))
                            ' Rebuilt on each day, so after the loop it holds the sales numbers of
                            ' every salesman in the branch.
                            DateList &= salesNo & ","

                            DateAmount_List += ReportObj.Get_SumNetAmount(salesNo, _DateValid, ItemCode)

                            _SumQty = ReportObj.Get_SumQtyNew(salesNo, _DateValid, ItemCode)
                            ' Each salesman's quantity is split on its own before summing, so the
                            ' branch figure is a sum of per-salesman whole units and remainders,
                            ' not a split of the branch quantity.
                            _SumBoxQty = _SumQty \ _UnitFac
                            _BoxSumQty = _SumQty - (_SumBoxQty * _UnitFac)

                            ' The smallest-unit figure is a sum of per-salesman remainders, so it
                            ' can reach or pass one default unit; remainders 7 and 8 with factor
                            ' 12 total 15.
                            Date_SumQty += _SumBoxQty
                            Date_SumBoxQty += _BoxSumQty

                            Application.DoEvents()
                        Next

                        ' The trailing comma is trimmed, so salesmen S1 and S2 give S1,S2. A
                        ' branch without salesmen leaves the list empty and every day cell at 0.
                        If DateList.EndsWith(",") Then DateList = DateList.Substring(0, DateList.Length - 1)

                        ws.Cells(RowStart, ColStart).Value = Date_SumQty
                        ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                        ws.Cells(RowStart, ColStart + 1).Value = Date_SumBoxQty
                        ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                        ws.Cells(RowStart, ColStart + 2).Value = DateAmount_List
                        ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"

                        TotalDefaultUnit &= ws.Cells.GetSubrangeRelative(RowStart, ColStart, 1, 1).ToString + "+"
                        TotalSmallestUnit &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 1, 1, 1).ToString + "+"
                        TotalAmount &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 2, 1, 1).ToString + "+"

                        ColStart += 3
                        Application.DoEvents()
                    Next

                    ' Column 3 shows the comma-separated sales numbers that make up this row.
                    ws.Cells(RowStart, 3).Value = DateList

                    If TotalDefaultUnit.EndsWith("+") Then TotalDefaultUnit = TotalDefaultUnit.Substring(0, TotalDefaultUnit.Length - 1)
                    If TotalSmallestUnit.EndsWith("+") Then TotalSmallestUnit = TotalSmallestUnit.Substring(0, TotalSmallestUnit.Length - 1)
                    If TotalAmount.EndsWith("+") Then TotalAmount = TotalAmount.Substring(0, TotalAmount.Length - 1)

                    ws.Cells(RowStart, ColStart).Formula = TotalDefaultUnit
                    ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                    ws.Cells(RowStart, ColStart + 1).Formula = TotalSmallestUnit
                    ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                    ws.Cells(RowStart, ColStart + 2).Formula = TotalAmount
                    ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"

                    ItemRunNo += 1
                    RowStart += 1

                    Application.DoEvents()
                Next


                ' Remembers the branch total row, the denominator for the percent formulas below.
                Dim RowTotal As Integer = RowStart

                ws.Cells(RowStart, 0).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, 0).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                ws.Cells(RowStart, 1).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                ws.Cells(RowStart, 2).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                ' On this row, column 3 labels the branch total; on the item rows above, it holds
                ' the sales-number list.
                ws.Cells(RowStart, 3).Value = "Total " + branchCode
                ws.Cells(RowStart, 3).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, 3).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, 3).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                Dim TotalDefaultUnit_Van As String = "="
                Dim TotalSmallestUnit_Van As String = "="
                Dim TotalAmount_Van As String = "="

                ColStart = 4
                For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)

                    ' RowsNumber is still 7, so each SUM covers every item row. With 40 items, the
                    ' first day column sums E8:E47.
                    TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 1, RowStart - RowsNumber).ToString + ")"
                    ws.Cells(RowStart, ColStart).Formula = TotalFormula
                    ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                    ws.Cells(RowStart, ColStart).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, ColStart).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                    TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart + 1, 1, RowStart - RowsNumber).ToString + ")"
                    ws.Cells(RowStart, ColStart + 1).Formula = TotalFormula
                    ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                    ws.Cells(RowStart, ColStart + 1).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, ColStart + 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                    TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart + 2, 1, RowStart - RowsNumber).ToString + ")"
                    ws.Cells(RowStart, ColStart + 2).Formula = TotalFormula
                    ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"
                    ws.Cells(RowStart, ColStart + 2).Style.Font.Weight = ExcelFont.BoldWeight
                    ws.Cells(RowStart, ColStart + 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                    TotalDefaultUnit_Van &= ws.Cells.GetSubrangeRelative(RowStart, ColStart, 1, 1).ToString + "+"
                    TotalSmallestUnit_Van &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 1, 1, 1).ToString + "+"
                    TotalAmount_Van &= ws.Cells.GetSubrangeRelative(RowStart, ColStart + 2, 1, 1).ToString + "+"

                    ColStart += 3

                    Application.DoEvents()
                Next

                If TotalDefaultUnit_Van.EndsWith("+") Then TotalDefaultUnit_Van = TotalDefaultUnit_Van.Substring(0, TotalDefaultUnit_Van.Length - 1)
                If TotalSmallestUnit_Van.EndsWith("+") Then TotalSmallestUnit_Van = TotalSmallestUnit_Van.Substring(0, TotalSmallestUnit_Van.Length - 1)
                If TotalAmount_Van.EndsWith("+") Then TotalAmount_Van = TotalAmount_Van.Substring(0, TotalAmount_Van.Length - 1)

                ' The branch's month totals chain the day totals of this row, just as the salesman
                ' totals do on the van sheet.
                ws.Cells(RowStart, ColStart).Formula = TotalDefaultUnit_Van
                ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, ColStart).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, ColStart).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                ws.Cells(RowStart, ColStart + 1).Formula = TotalSmallestUnit_Van
                ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, ColStart + 1).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, ColStart + 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
                ws.Cells(RowStart, ColStart + 2).Formula = TotalAmount_Van
                ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, ColStart + 2).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, ColStart + 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

                ' A second pass over the same item rows, now with ColStart on the total block,
                ' fills the percent column.
                RowStart = 7
                RowsNumber = RowStart
                For Each rowsItem As DataRow In dsItem.Tables("Item").Rows
                    ' Divides the item's default-unit total by the branch total, giving zero when
                    ' that total is zero; 30 of 120 shows as 25.00%.
                    TotalFormula = "=IF((" + ws.Cells.GetSubrangeRelative(RowTotal, ColStart, 1, 1).ToString + "=0),0,(" + ws.Cells.GetSubrangeRelative(RowStart, ColStart, 1, 1).ToString + "/" + ws.Cells.GetSubrangeRelative(RowTotal, ColStart, 1, 1).ToString + "))"
                    ' The percent cell sits one column after the amount total, under the Percen
                    ' header. The percent format multiplies the stored fraction by 100 for display
                    ' only.
                    ws.Cells(RowStart, ColStart + 3).Formula = TotalFormula
                    ws.Cells(RowStart, ColStart + 3).Style.NumberFormat = "###0.00%"


                    ItemRunNo += 1
                    RowStart += 1

                    Application.DoEvents()
                Next

                ws.Cells(RowStart, ColStart + 2).Style.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(RowStart, ColStart + 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)


                For j As Integer = 1 To ColStart + 10
                    ' Column 3 holds the joined sales-number list and keeps its width.
                    If j <> 3 Then
                        ws.Columns(j).AutoFit()
                    End If
                    Application.DoEvents()
                Next

                ' Advances once per branch; the summary method sets its own maximum and restarts
                ' the bar.
                pgbWork.Value += 1
                Application.DoEvents()

            Next

            ' The summary builder's result is not checked. Its errors are shown inside it, and
            ' this method still returns True with the branch sheets already in the workbook.
            Generate_Excel_SumSalesMonthtoDate_Summary(workbook, _fromItemCode, _toItemCode)

            Return True
        Catch ex As Exception
            Generate_Excel_SumSalesMonthtoDate_Branch = False
            MessageBox.Show(ex.Message, "Generate_Excel_SumSalesMonthtoDate_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds the "Total Product" sheet. It has one row per item, with default units, smallest
    ''' units and amount summed over every day, branch and salesman of the month, followed by
    ''' share-of-total columns.
    ''' </summary>
    Private Function Generate_Excel_SumSalesMonthtoDate_Summary(ByRef workbook As ExcelFile, ByVal _fromItemCode As String, ByVal _toItemCode As String) As Boolean

        Dim ds As New DataSet
        Dim dsSales As New DataSet
        Dim dsItem As New DataSet
        Dim RowStart As Integer = 0
        Dim ColStart As Integer = 0
        Dim RowsNumber As Integer = 0

        Dim TotalFormula As String = ""

        Try
            Dim _Month As String = CV.StringYYYYMM(CV.StringDateEN(dtFromDate.Value))


            Dim style, st_main, st_sub, st_Total As New CellStyle
            st_main.Font.Weight = ExcelFont.BoldWeight
            st_main.HorizontalAlignment = HorizontalAlignmentStyle.Center
            st_main.VerticalAlignment = VerticalAlignmentStyle.Center
            st_main.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            st_main.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)

            st_sub.Font.Weight = ExcelFont.NormalWeight

            st_Total.Font.Weight = ExcelFont.BoldWeight
            st_Total.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)


            ' Insert sheet summary
            Dim ws As ExcelWorksheet = workbook.Worksheets.Add("Total Product")

            ws.PrintOptions.Portrait = False

            RowStart = 0
            ColStart = 0
            RowsNumber = RowStart
            ws.Cells(RowsNumber, ColStart).Value = " SUMMARY SALES MONTH TO DATE REPORT"
            ws.Cells(RowsNumber + 1, ColStart).Value = " Printed Date : " + CV.StringDDMMMYYYY(CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")
            ws.Cells(RowsNumber + 2, ColStart).Value = " Month : " & dtFromDate.Value.ToString("MMMM yyyy")
            style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowsNumber, ColStart).Style = style


            'Header Report
            RowStart = 4
            RowsNumber = RowStart
            ColStart = 0
            ws.Cells(RowsNumber, 0).Value = "No"
            ws.Cells(RowsNumber, 1).Value = ""
            ws.Cells(RowsNumber, 2).Value = "Item"

            ColStart = 3
            ' A single three-column block under the caption Van replaces the per-day columns.
            ' Columns 3 to 5 hold month totals, and the print date forms its second header row.
            ws.Cells(RowsNumber, ColStart).Value = "Van"
            ws.Cells(RowsNumber + 1, ColStart).Value = CV.StringDDMMMYYYY(CurrentDate, " ")
            ws.Cells(RowsNumber + 2, ColStart).Value = "Default Unit"
            ws.Cells(RowsNumber + 2, ColStart + 1).Value = "Smallest Unint"
            ws.Cells(RowsNumber + 2, ColStart + 2).Value = "Amount Baht"

            ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 3, 1).Merged = True
            ws.Cells.GetSubrangeRelative(RowsNumber + 1, ColStart, 3, 1).Merged = True
            ws.Cells.GetSubrangeRelative(RowsNumber + 2, ColStart, 1, 1).Merged = True


            ' ColStart moves to 6, where the two share columns start; each spans the three header
            ' rows.
            ColStart += 3
            ws.Cells(RowsNumber, ColStart).Value = "Percen/Product"
            ws.Cells(RowsNumber, ColStart + 1).Value = "Amount Baht"
            ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 1, 3).Merged = True
            ws.Cells.GetSubrangeRelative(RowsNumber, ColStart + 1, 1, 3).Merged = True

            ' Width ColStart + 2 from column 0 gives columns 0 to 7, across header rows 4 to 6.
            ws.Cells.GetSubrangeRelative(RowStart, 0, ColStart + 2, 3).Style = st_main


            'Branch
            BranchObj.Select_Branch_RPT(ds, _Select_BranchCode)


            'Item
            dsItem = New DataSet
            Call ProductObj.Select_Product_RPT(dsItem, _fromItemCode, _toItemCode)
            ' This sheet advances once per item, not per branch.
            pgbWork.Maximum = dsItem.Tables("Item").Rows.Count
            pgbWork.Value = 0
            lblWork.Text = " Please wait..."
            lblWork.Visible = True


            Dim branchCode As String = ""

            ' Fill Data
            Dim ItemRunNo As Int16 = 1
            Dim ItemCode As String = ""
            Dim ItemDesc As String = ""
            Dim _DateValid As String = ""
            Dim _UnitFac As Integer

            RowStart = 7
            RowsNumber = RowStart
            ' ColStart stays at 3 for the whole fill loop, and each item writes one row of three
            ' month totals.
            ColStart = 3

            For Each rowsItem As DataRow In dsItem.Tables("Item").Rows
                ItemCode = CV.String(rowsItem("ItemCode"))
                ItemDesc = CV.String(rowsItem("ItemDesc"))

                _UnitFac = ReportObj.GetUnitFactor_UnitDefault_byItem(ItemCode)

                Dim _SumQty As Integer
                Dim _SumBoxQty As Integer
                Dim _BoxSumQty As Integer
                Dim _SumAmount As Double = 0
                Dim DateList As String = ""
                ' Declared with initialisers inside the item loop, so each item starts from zero
                ' and then gathers every day, branch and salesman.
                Dim Date_SumQty As Integer = 0
                Dim Date_SumBoxQty As Integer = 0
                Dim DateAmount_List As Double = 0

                Dim TotalDefaultUnit As String = "="
                Dim TotalSmallestUnit As String = "="
                Dim TotalAmount As String = "="

                Dim _Percen As Double

                For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                    _DateValid = _Month + "/" + i.ToString("00")


                    ' The branch's salesman list is fetched again for every item and day. With 50
                    ' items, 31 days and 5 branches that is 7,750 lookups, before the per-salesman
                    ' quantity and amount queries.
                    For Each row As DataRow In ds.Tables("Branch").Rows
                        branchCode = CV.String(row("BranchCode"))

                        dsSales = New DataSet
                        Call SalesObj.Select_Sales_Branch_RPT(dsSales, branchCode, _Month)

                        For Each rows1 As DataRow In dsSales.Tables("Sales").Rows
                            Dim salesNo As String = CV.String(rows1("SalesNo"))

                            _SumQty = ReportObj.Get_SumQtyNew(salesNo, _DateValid, ItemCode)
                            ' The split is done per salesman and day before summing, so the
                            ' smallest-unit total is a sum of remainders and can exceed one
                            ' default unit, as on the branch sheets.
                            _SumBoxQty = _SumQty \ _UnitFac
                            _BoxSumQty = _SumQty - (_SumBoxQty * _UnitFac)

                            Date_SumQty += _SumBoxQty
                            Date_SumBoxQty += _BoxSumQty

                            DateAmount_List += ReportObj.Get_SumNetAmount(salesNo, _DateValid, ItemCode)

                            Application.DoEvents()
                        Next

                        Application.DoEvents()
                    Next

                    Application.DoEvents()
                Next

                ' The row is written once per item, after all days and branches have been summed.
                ws.Cells(RowStart, 0).Value = ItemRunNo
                ws.Cells(RowStart, 1).Value = ""
                ws.Cells(RowStart, 2).Value = ItemDesc
                ws.Cells(RowStart, ColStart).Value = Date_SumQty
                ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, ColStart + 1).Value = Date_SumBoxQty
                ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
                ws.Cells(RowStart, ColStart + 2).Value = DateAmount_List
                ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"

                ItemRunNo += 1
                RowStart += 1

                ' One progress step per finished item row.
                pgbWork.Value += 1
                Application.DoEvents()
            Next

            ' Remembers the total row, the denominator for the share formulas below.
            Dim RowTotal As Integer = RowStart

            ws.Cells(RowStart, 0).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowStart, 0).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
            ws.Cells(RowStart, 1).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowStart, 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
            ws.Cells(RowStart, 2).Value = "Total Product"
            ws.Cells(RowStart, 2).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowStart, 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

            Dim TotalDefaultUnit_Van As String = "="
            Dim TotalSmallestUnit_Van As String = "="
            Dim TotalAmount_Van As String = "="

            ' RowsNumber is 7, so each total sums the full item range. With 50 items, the
            ' default-unit total is =SUM(D8:D57).
            TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart, 1, RowStart - RowsNumber).ToString + ")"
            ws.Cells(RowStart, ColStart).Formula = TotalFormula
            ws.Cells(RowStart, ColStart).Style.NumberFormat = "#,##0"
            ws.Cells(RowStart, ColStart).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowStart, ColStart).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

            TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart + 1, 1, RowStart - RowsNumber).ToString + ")"
            ws.Cells(RowStart, ColStart + 1).Formula = TotalFormula
            ws.Cells(RowStart, ColStart + 1).Style.NumberFormat = "#,##0"
            ws.Cells(RowStart, ColStart + 1).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowStart, ColStart + 1).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

            TotalFormula = "=SUM(" + ws.Cells.GetSubrangeRelative(RowsNumber, ColStart + 2, 1, RowStart - RowsNumber).ToString + ")"
            ws.Cells(RowStart, ColStart + 2).Formula = TotalFormula
            ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "#,##0"
            ws.Cells(RowStart, ColStart + 2).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowStart, ColStart + 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)


            RowStart = 7
            RowsNumber = RowStart
            ' From here ColStart is 4. Column 6 divides column 4 by its total, and column 7
            ' divides column 5 by its total.
            ColStart = 4

            For Each rowsItem As DataRow In dsItem.Tables("Item").Rows

                ' Each share is zero when its column total is zero; 45 of 180 shows as 25.00%.
                TotalFormula = "=IF((" + ws.Cells.GetSubrangeRelative(RowTotal, ColStart, 1, 1).ToString + "=0),0,(" + ws.Cells.GetSubrangeRelative(RowStart, ColStart, 1, 1).ToString + "/" + ws.Cells.GetSubrangeRelative(RowTotal, ColStart, 1, 1).ToString + "))"
                ws.Cells(RowStart, ColStart + 2).Formula = TotalFormula
                ws.Cells(RowStart, ColStart + 2).Style.NumberFormat = "###0.00%"

                ' Column 7 sits under the Amount Baht header and divides the amount total. When
                ' that total is not zero, its percents add up to 100% across the items.
                TotalFormula = "=IF((" + ws.Cells.GetSubrangeRelative(RowTotal, ColStart + 1, 1, 1).ToString + "=0),0,(" + ws.Cells.GetSubrangeRelative(RowStart, ColStart + 1, 1, 1).ToString + "/" + ws.Cells.GetSubrangeRelative(RowTotal, ColStart + 1, 1, 1).ToString + "))"
                ws.Cells(RowStart, ColStart + 3).Formula = TotalFormula
                ws.Cells(RowStart, ColStart + 3).Style.NumberFormat = "#,##0.00%"


                ItemRunNo += 1
                RowStart += 1

                Application.DoEvents()
            Next

            ' After the loop, RowStart is back on the total row, so these lines shade that row's
            ' two share cells, which hold no formula.
            ws.Cells(RowStart, ColStart + 2).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowStart, ColStart + 2).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)
            ws.Cells(RowStart, ColStart + 3).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(RowStart, ColStart + 3).Style.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSkyBlue, Color.LightSkyBlue)

            For j As Integer = 1 To ColStart + 10
                If j <> 3 Then
                    ws.Columns(j).AutoFit()
                End If
                Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            Generate_Excel_SumSalesMonthtoDate_Summary = False
            MessageBox.Show(ex.Message, "Generate_Excel_SumSalesMonthtoDate_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region " Report Sum Month Date PDF "

    ''' <summary>
    ''' Writes one table per branch to MonthToDateSalesReportByBranch_Item.PDF. Each salesman gets
    ''' one row per item with each day's figures, then a total row. Then it builds the branch PDF,
    ''' which opens both files.
    ''' </summary>
    Private Function Print_PDF(ByVal _fromItemCode As String, ByVal _toItemCode As String) As Boolean
        Dim ds As New DataSet
        Dim dsSales As New DataSet
        Dim dsItem As New DataSet

        ' The per-item and per-day accumulators are locals, while the salesman and branch totals
        ' use the form fields; each kind is zeroed after the row that prints it.
        Dim Item_SumQty As Double
        Dim Item_BoxSumQty As Double
        Dim Item_SumNetAmount As Double
        Dim Day_SumQty As Double
        Dim Day_BoxSumQty As Double
        Dim Day_SumNetAmount As Double

        btnPreview.Enabled = False
        pnlWork.Visible = True

        Try
            ' 2048 x 512 points with 5-point margins, about 28.4 x 7.1 inches.
            Dim pageRect As Rectangle = New Rectangle(1024 * 2, 512)
            ' Document takes left, right, top and bottom margins. Five points each leaves 2,038
            ' points of width for a table at 100 percent.
            Dim doc As Document = New Document(pageRect, 5, 5, 5, 5)

            ' The captions above each table mostly use these FontFactory fonts, while every table
            ' cell uses fontNormal or fontBold, built from the embedded BaseFont below.
            Dim font8_normal As Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 8, iTextSharp.text.Font.NORMAL)
            Dim Font9_normal As Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 9, iTextSharp.text.Font.NORMAL)
            Dim Font10_bold As Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 10, iTextSharp.text.Font.BOLD)
            Dim Font12_bold As Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 12, iTextSharp.text.Font.BOLD)

            ' Embeds Tahoma from the system font folder with Identity-H encoding. If the file is
            ' absent, CreateFont throws before any PDF file is created.
            Dim bf As BaseFont = BaseFont.CreateFont(Environment.GetFolderPath(Environment.SpecialFolder.Fonts) & "\Tahoma.TTF", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)

            ' Table text is 7 points. With 264 columns across 2,038 points, each column is about
            ' 7.7 points wide.
            Dim fontNormal As Font = New Font(bf, 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            Dim fontBold As Font = New Font(bf, 7, iTextSharp.text.Font.BOLD, BaseColor.BLACK)

            ' FileMode.Create overwrites the previous file; opening it throws if another program
            ' still holds it.
            PdfWriter.GetInstance(doc, New FileStream(Application.StartupPath + "\REPORT_PDF\MonthToDateSalesReportByBranch_Item.PDF", FileMode.Create))

            ' Nothing can be added before Open. ResetPageCount restarts the document's page
            ' counter.
            doc.Open()
            doc.ResetPageCount()

            ' The same filtered branch list as the workbook. The progress bar now counts branches
            ' for the item PDF.
            BranchObj.Select_Branch_RPT(ds, _Select_BranchCode)
            pgbWork.Maximum = ds.Tables("Branch").Rows.Count
            pgbWork.Value = 0
            lblWork.Text = " Please wait..."
            lblWork.Visible = True

            Dim _Month As String = CV.StringYYYYMM(CV.StringDateEN(dtFromDate.Value))

            dsItem = New DataSet
            Call ProductObj.Select_Product_RPT(dsItem, _fromItemCode, _toItemCode)

            Dim branchCode As String = ""
            Dim rows As DataRow

            For Each rows In ds.Tables("Branch").Rows
                branchCode = CV.String(rows("BranchCode"))

                ' Each branch starts with its own caption block, added before its table, and each
                ' branch ends with NewPage.
                doc.Add(New Paragraph("Printed Date : " + CV.StringDDMMMYYYY(CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":"), font8_normal))
                doc.Add(New Paragraph(" ", Font9_normal))
                doc.Add(New Paragraph(" SUMMARY SALES MONTH TO DATE REPORT    [Excluding Credit Note and Excluding Free] ", Font12_bold))
                doc.Add(New Paragraph(" Month : " & dtFromDate.Value.ToString("MMMM yyyy"), fontNormal))
                doc.Add(New Paragraph(" ", Font9_normal))

                ' The column count is 16 plus 8 per day. No takes 2, Item 4 and Branch 2, each day
                ' takes 8 (spacer 1, default 2, smallest 2, amount 3), and the totals take 2+2+4.
                ' So 31 days gives 16 + 248 = 264 and 28 days gives 240. A row that does not add
                ' up to this count stays unfinished and is not rendered.
                Dim table As PdfPTable = New PdfPTable(264)

                ' The Select replaces the 264-column table with one sized for the month, so a
                ' 30-day month gets 256 columns. Every month has 28 to 31 days, so one case always
                ' matches.
                Select Case (System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month))
                    Case 28
                        table = New PdfPTable(240)
                    Case 29
                        table = New PdfPTable(248)
                    Case 30
                        table = New PdfPTable(256)
                    Case 31
                        table = New PdfPTable(264)
                End Select

                table.WidthPercentage = 100
                ' A border width of 1 is copied into every cell added through DefaultCell for the
                ' rest of this table.
                table.DefaultCell.BorderWidth = 1
                table.DefaultCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER

                table.DefaultCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER

                ' AddCell copies DefaultCell, so Colspan, alignment and background act as a
                ' running cursor. Each must be set before the cell it should shape, and it stays
                ' in force for every later cell.
                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase("No", fontBold))
                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase("Item", fontBold))
                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase("Branch", fontBold))
                For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                    table.DefaultCell.Colspan = 1
                    table.AddCell(New Phrase("D -" & i, fontBold))
                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase("Default Unit", fontBold))
                    table.AddCell(New Phrase("Smallest Unit", fontBold))
                    table.DefaultCell.Colspan = 3
                    table.AddCell(New Phrase("Amount Baht", fontBold))

                    Application.DoEvents()
                Next

                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase("Total Default Unit", fontBold))
                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase("Total Smallest Unit", fontBold))
                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase("Total Amount", fontBold))

                ' Repeats the first row on each page the table spills onto.
                table.HeaderRows = 1
                table.DefaultCell.BorderWidth = 1
                ' Colspan goes back to 1 after the header, but every later AddCell sets its own
                ' span first.
                table.DefaultCell.Colspan = 1

                '** Sales
                dsSales = New DataSet
                Call SalesObj.Select_Sales_Branch_RPT(dsSales, branchCode, _Month)

                Dim _SumAmount As Double = 0
                Dim salesNo As String = ""


                ' Each salesman adds one row per item and then one grey total row. A branch
                ' without salesmen gets only the header and the green branch row.
                For Each rowsSales As DataRow In dsSales.Tables("Sales").Rows

                    salesNo = CV.String(rowsSales("SalesNo"))

                    Dim salesName As String = CV.String(rowsSales("SalesName"))
                    Dim ItemRunNo As Int16 = 1
                    Dim ItemCode As String = ""
                    Dim ItemDesc As String = ""
                    Dim _DateValid As String = ""
                    Dim _UnitFac As Integer


                    For Each rowsItem As DataRow In dsItem.Tables("Item").Rows
                        ItemCode = CV.String(rowsItem("ItemCode"))
                        ItemDesc = CV.String(rowsItem("ItemDesc"))

                        _UnitFac = ReportObj.GetUnitFactor_UnitDefault_byItem(ItemCode)

                        table.DefaultCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                        table.DefaultCell.Colspan = 2
                        table.AddCell(New Phrase(ItemRunNo, fontNormal))
                        table.DefaultCell.Colspan = 4
                        table.AddCell(New Phrase(ItemDesc, fontNormal))
                        table.DefaultCell.Colspan = 2
                        ' On item rows, the two-column Branch cell holds the salesman's number.
                        table.AddCell(New Phrase(salesNo, fontNormal))

                        Dim _SumQty As Integer
                        Dim _SumBoxQty As Integer
                        Dim _BoxSumQty As Integer

                        ' Cells are added as the queries return. A query failure mid-row ends the
                        ' whole PDF build through the Catch below, after some of the row's cells
                        ' have been added.
                        For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                            _DateValid = _Month + "/" + i.ToString("00")

                            _SumQty = ReportObj.Get_SumQtyNew(salesNo, _DateValid, ItemCode)
                            _SumBoxQty = _SumQty \ _UnitFac
                            _BoxSumQty = _SumQty - (_SumBoxQty * _UnitFac)

                            table.DefaultCell.Colspan = 1
                            ' A one-column blank under the day caption keeps each day at eight
                            ' columns.
                            table.AddCell(New Phrase("  ", fontNormal))

                            table.DefaultCell.Colspan = 2
                            ' Format turns the Integer into text with thousands separators for the
                            ' Phrase.
                            table.AddCell(New Phrase(Format(_SumBoxQty, "#,##0"), fontNormal))
                            table.AddCell(New Phrase(Format(_BoxSumQty, "#,##0"), fontNormal))


                            _SumAmount = ReportObj.Get_SumNetAmount(salesNo, _DateValid, ItemCode)
                            table.DefaultCell.Colspan = 3
                            table.AddCell(New Phrase(Format(_SumAmount, "#,##0"), fontNormal))


                            ' The item totals run across all days and are cleared after the item's
                            ' row is written.
                            Item_SumQty += _SumBoxQty
                            Item_BoxSumQty += _BoxSumQty
                            Item_SumNetAmount += _SumAmount

                            Application.DoEvents()
                        Next

                        table.DefaultCell.Colspan = 2
                        ' The item totals span 2, 2 and 4 columns, matching the total header
                        ' cells, which completes the row's 16 + 8 per day columns.
                        table.AddCell(New Phrase(Format(Item_SumQty, "#,##0"), fontNormal))
                        table.AddCell(New Phrase(Format(Item_BoxSumQty, "#,##0"), fontNormal))
                        table.DefaultCell.Colspan = 4
                        table.AddCell(New Phrase(Format(Item_SumNetAmount, "#,##0"), fontNormal))


                        ItemRunNo += 1

                        Item_SumQty = 0
                        Item_BoxSumQty = 0
                        Item_SumNetAmount = 0

                        Application.DoEvents()
                    Next

                    ' The grey background stays on every added cell until it is set back to white
                    ' after this salesman's total row.
                    table.DefaultCell.BackgroundColor = BaseColor.LightGray
                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase(" ", fontNormal))
                    table.DefaultCell.Colspan = 4
                    table.AddCell(New Phrase("TOTAL " + salesNo, fontNormal))
                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase(" ", fontNormal))


                    ' The salesman total row repeats the eight-column day pattern, so it spans the
                    ' same column count as the item rows.
                    For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                        _DateValid = _Month + "/" + i.ToString("00")

                        table.DefaultCell.Colspan = 1
                        table.AddCell(New Phrase("  ", fontNormal))


                        ' The salesman's day totals are recomputed by querying every item again,
                        ' which repeats the item rows' queries for this salesman.
                        For Each rowsItem As DataRow In dsItem.Tables("Item").Rows
                            ItemCode = CV.String(rowsItem("ItemCode"))
                            ItemDesc = CV.String(rowsItem("ItemDesc"))

                            _UnitFac = ReportObj.GetUnitFactor_UnitDefault_byItem(ItemCode)

                            ' Declared with initialisers inside the loop, so these hold only this
                            ' item's figures for the day.
                            Dim _SumQty As Integer = ReportObj.Get_SumQtyNew(salesNo, _DateValid, ItemCode)
                            Dim _SumBoxQty As Integer = _SumQty \ _UnitFac
                            Dim _BoxSumQty As Integer = _SumQty - (_SumBoxQty * _UnitFac)

                            ' The form-level T fields serve here only as temporaries for one
                            ' item's day figures.
                            TsumQty = _SumBoxQty
                            TBoxSumQty = _BoxSumQty

                            TsumNetAmount = ReportObj.Get_SumNetAmount(salesNo, _DateValid, ItemCode)


                            ' Day sums cover every item for this salesman and day. They are
                            ' printed, added to the salesman's month total and then reset before
                            ' the next day.
                            Day_SumQty += TsumQty
                            Day_BoxSumQty += TBoxSumQty
                            Day_SumNetAmount += TsumNetAmount

                        Next

                        table.DefaultCell.Colspan = 2
                        table.AddCell(New Phrase(Format(Day_SumQty, "#,##0"), fontNormal))
                        table.AddCell(New Phrase(Format(Day_BoxSumQty, "#,##0"), fontNormal))
                        table.DefaultCell.Colspan = 3
                        table.AddCell(New Phrase(Format(Day_SumNetAmount, "#,##0"), fontNormal))

                        NetTotal_SumQty += Day_SumQty
                        NetTotal_BoxSumQty += Day_BoxSumQty
                        NetTotal_SumAmount += Day_SumNetAmount

                        Day_SumQty = 0
                        Day_BoxSumQty = 0
                        Day_SumNetAmount = 0

                    Next

                    ' The month totals are sums of the day totals just printed: two days with 3
                    ' and 5 default units show 8.
                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase(Format(NetTotal_SumQty, "#,##0"), fontNormal))
                    table.AddCell(New Phrase(Format(NetTotal_BoxSumQty, "#,##0"), fontNormal))
                    table.DefaultCell.Colspan = 4
                    table.AddCell(New Phrase(Format(NetTotal_SumAmount, "#,##0"), fontNormal))

                    table.DefaultCell.BackgroundColor = BaseColor.WHITE

                    ' Only amounts roll up to the branch row; its quantity cells stay blank.
                    TotalOfBranch += NetTotal_SumAmount

                    ' Zeroed for the next salesman; the amount has already been added to
                    ' TotalOfBranch.
                    NetTotal_SumQty = 0
                    NetTotal_BoxSumQty = 0
                    NetTotal_SumAmount = 0

                    Application.DoEvents()
                Next

                ' Green stays on for the whole branch row and is reset to white after it.
                table.DefaultCell.BackgroundColor = BaseColor.GREEN
                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase(" ", fontNormal))
                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase("TOTAL  OF " + branchCode, fontNormal))
                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase(" ", fontNormal))


                ' The branch row's day cells stay blank; only the amount total at its end is
                ' filled.
                For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)

                    table.DefaultCell.Colspan = 1
                    table.AddCell(New Phrase("  ", fontNormal))
                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase(" ", fontNormal))
                    table.AddCell(New Phrase(" ", fontNormal))
                    table.DefaultCell.Colspan = 3
                    table.AddCell(New Phrase(" ", fontNormal))

                Next


                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase(" ", fontNormal))
                table.AddCell(New Phrase(" ", fontNormal))
                table.DefaultCell.Colspan = 4
                ' TotalOfBranch is the sum of the salesmen's month amounts, so amounts of 1,200
                ' and 800 print 2,000.
                table.AddCell(New Phrase(Format(TotalOfBranch, "#,##0"), fontNormal))

                table.DefaultCell.BackgroundColor = BaseColor.WHITE

                TotalOfBranch = 0

                ' Each branch gets its own table and page.
                doc.Add(table)
                doc.NewPage()

                ' One progress step per branch table.
                pgbWork.Value += 1
                Application.DoEvents()

            Next

            ' Closing the document flushes it and releases the file before the branch PDF is
            ' written.
            doc.Close()

            ' Called only after the item PDF has been closed. Gen_Branch_PDF shows its own errors,
            ' and they do not reach the Catch below.
            Gen_Branch_PDF(_fromItemCode, _toItemCode)

        Catch ex As Exception
            ChooseRpt_PDF = False
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes Sum_Month_Date_Branch.PDF: one table per branch, with one row per item summed over
    ''' all its salesmen, and a branch total row.
    ''' </summary>
    Private Function Gen_Branch_PDF(ByVal _fromItemCode As String, ByVal _toItemCode As String) As Boolean
        Dim ds As New DataSet
        Dim dsSales As New DataSet
        Dim dsItem As New DataSet

        ' Item totals are reset after each item row, and the Total_ branch totals after the branch
        ' row.
        Dim Item_SumQty As Double
        Dim Item_SumBoxQty As Double
        Dim Item_SumAmount As Double
        Dim Total_DefaultAmount As Double
        Dim Total_SmallestAmount As Double
        Dim Total_TotalAmount As Double
        Dim _TotalDefault_ByAmt As Double
        Dim TotalByBranchDefaultUnit As Double

        ' The wait cursor covers the whole build and is set back just before the document closes.
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim _Month As String = CV.StringYYYYMM(CV.StringDateEN(dtFromDate.Value))

            Dim pageRect As Rectangle = New Rectangle(1024 * 2, 512)
            Dim doc As Document = New Document(pageRect, 5, 5, 5, 5)

            Dim font8_normal As Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 8, iTextSharp.text.Font.NORMAL)
            Dim Font9_normal As Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 9, iTextSharp.text.Font.NORMAL)
            Dim Font10_bold As Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 10, iTextSharp.text.Font.BOLD)
            Dim Font12_bold As Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 12, iTextSharp.text.Font.BOLD)


            Dim bf As BaseFont = BaseFont.CreateFont(Environment.GetFolderPath(Environment.SpecialFolder.Fonts) & "\Tahoma.TTF", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)

            Dim fontNormal As Font = New Font(bf, 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            Dim fontBold As Font = New Font(bf, 7, iTextSharp.text.Font.BOLD, BaseColor.BLACK)

            ' A second fixed file name, overwritten on each run like the item PDF.
            PdfWriter.GetInstance(doc, New FileStream(Application.StartupPath + "\REPORT_PDF\Sum_Month_Date_Branch.PDF", FileMode.Create))

            doc.Open()
            doc.ResetPageCount()

            BranchObj.Select_Branch_RPT(ds, _Select_BranchCode)
            pgbWork.Maximum = ds.Tables("Branch").Rows.Count
            pgbWork.Value = 0
            lblWork.Text = " Please wait..."
            lblWork.Visible = True

            dsItem = New DataSet
            Call ProductObj.Select_Product_RPT(dsItem, _fromItemCode, _toItemCode)

            Dim branchCode As String = ""
            Dim rows As DataRow

            For Each rows In ds.Tables("Branch").Rows
                branchCode = CV.String(rows("BranchCode"))

                doc.Add(New Paragraph("Print Date : " + CV.StringDDMMYYYY(CurrentDate) + " " + CV.StringTimeHHMM(Now, ":"), font8_normal))
                doc.Add(New Paragraph(" ", Font9_normal))
                doc.Add(New Paragraph(" SUMMARY SALES MONTH TO DATE REPORT  ", Font12_bold))
                doc.Add(New Paragraph(" Month : " & dtFromDate.Value.ToString("MMMM yyyy"), fontNormal))
                doc.Add(New Paragraph(" ", Font9_normal))

                ' The column count is 23 plus 8 per day. No takes 2, Item 4 and the sales list 5,
                ' each day takes 8 (1+2+2+3), the totals take 2+2+4 and the percent cell 4. So 31
                ' days gives 23 + 248 = 271 and 28 days gives 247. Every row below must span
                ' exactly this many columns, because iText does not render an unfinished last row.
                Dim table As PdfPTable = New PdfPTable(271)

                Select Case (System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month))
                    Case 28
                        table = New PdfPTable(247)
                    Case 29
                        table = New PdfPTable(255)
                    Case 30
                        table = New PdfPTable(263)
                    Case 31
                        table = New PdfPTable(271)
                End Select

                table.WidthPercentage = 100
                table.DefaultCell.BorderWidth = 1
                table.DefaultCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER

                table.DefaultCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER

                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase("No", fontBold))
                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase("Item", fontBold))
                ' Five columns wide because this cell carries the comma-joined sales numbers
                ' rather than one code.
                table.DefaultCell.Colspan = 5
                table.AddCell(New Phrase("Branch", fontBold))
                For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                    table.DefaultCell.Colspan = 1
                    table.AddCell(New Phrase("D -" & i, fontBold))
                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase("Default Unit", fontBold))
                    table.AddCell(New Phrase("Smallest Unit", fontBold))
                    table.DefaultCell.Colspan = 3
                    table.AddCell(New Phrase("Amount Baht", fontBold))

                    Application.DoEvents()
                Next

                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase("Total of Default Unit", fontBold))
                table.AddCell(New Phrase("Total of Smallest Unit", fontBold))
                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase("Total", fontBold))

                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase("Percen", fontBold))

                table.HeaderRows = 1
                table.DefaultCell.BorderWidth = 1
                table.DefaultCell.Colspan = 1

                '** Sales
                dsSales = New DataSet
                Call SalesObj.Select_Sales_Branch_RPT(dsSales, branchCode, _Month)

                Dim amt_for_day As Double = 0
                Dim Total_Default_Unite As Integer = 0
                Dim Total_Smallest_Unite As Integer = 0
                Dim Total_Amount As Double = 0

                ' One figure per day of the month (index 1 to 31).
                Dim sum_Default_Unite(31) As Integer
                Dim sum_Smallest_Unite(31) As Integer
                Dim sum_Amount(31) As Double
                Dim salesNo As String = ""


                Dim _UnitFac As Integer
                Dim _SumBoxQty As Integer


                Dim ItemRunNo As Int16 = 1
                Dim ItemCode As String = ""
                Dim ItemName As String = ""
                Dim _DateValid As String = ""
                Dim _SalesNoList As String = ""

                ' The branch's default-unit total, summed as the item rows below sum it, is the
                ' denominator of each item's percent.
                TotalByBranchDefaultUnit = 0
                For Each rows1 As DataRow In dsItem.Tables("Item").Rows
                    _UnitFac = ReportObj.GetUnitFactor_UnitDefault_byItem(CV.String(rows1("ItemCode")))
                    For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                        For Each rowsSales As DataRow In dsSales.Tables("Sales").Rows
                            ' Integer division per salesman and day, then summing, matches how
                            ' each item row builds its default-unit cells. When the total is not
                            ' zero, the item percents add up to 100%, so items with 30 and 90
                            ' units show 25% and 75%.
                            TotalByBranchDefaultUnit += ReportObj.Get_SumQtyNew(CV.String(rowsSales("SalesNo")), _Month + "/" + i.ToString("00"), CV.String(rows1("ItemCode"))) \ _UnitFac
                        Next
                    Next
                Next

                For Each rowsItem As DataRow In dsItem.Tables("Item").Rows
                    ItemCode = CV.String(rowsItem("ItemCode"))
                    ItemName = CV.String(rowsItem("ItemDesc"))

                    _UnitFac = ReportObj.GetUnitFactor_UnitDefault_byItem(ItemCode)

                    table.DefaultCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase(ItemRunNo, fontNormal))
                    table.DefaultCell.Colspan = 4
                    table.AddCell(New Phrase(ItemName, fontNormal))

                    ' Each day's quantities and amounts accumulate over every salesman before
                    ' the row's day cells are written, after the salesman list.
                    For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                        _DateValid = _Month + "/" + i.ToString("00")
                        _SalesNoList = ""

                        For Each rowsSales As DataRow In dsSales.Tables("Sales").Rows
                            salesNo = CV.String(rowsSales("SalesNo"))
                            Dim salesName As String = CV.String(rowsSales("SalesName"))
                            ' Rebuilt for each day, so only the last day's list is printed; the
                            ' salesman set is the same for every day of a branch.
                            _SalesNoList &= salesNo & ","

                            Dim _SumQty As Integer = ReportObj.Get_SumQtyNew(salesNo, _DateValid, ItemCode)
                            _SumBoxQty = _SumQty \ _UnitFac
                            Dim _BoxSumQty As Integer = _SumQty - (_SumBoxQty * _UnitFac)
                            ' These three hold one salesman's figures for the day before being
                            ' added into the day arrays.
                            Total_Default_Unite = _SumBoxQty
                            Total_Smallest_Unite = _BoxSumQty
                            Total_Amount = ReportObj.Get_SumNetAmount(salesNo, _DateValid, ItemCode)

                            ' The arrays accumulate across salesmen for day i. They are zeroed
                            ' after the day cells are written, so the next item starts clean.
                            sum_Default_Unite(i) += Total_Default_Unite
                            sum_Smallest_Unite(i) += Total_Smallest_Unite
                            sum_Amount(i) += Total_Amount

                            Application.DoEvents()
                        Next

                    Next

                    ' The salesman list is added only after the day loop, filling the five-column
                    ' cell headed Branch.
                    table.DefaultCell.Colspan = 5
                    table.AddCell(New Phrase(_SalesNoList, fontNormal))

                    ' A second day loop writes the cells from the arrays, in the same 1+2+2+3
                    ' column pattern as the header.
                    For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)
                        table.DefaultCell.Colspan = 1
                        table.AddCell(New Phrase("  ", fontNormal))


                        table.DefaultCell.Colspan = 2
                        table.AddCell(New Phrase(Format(sum_Default_Unite(i), "#,##0"), fontNormal))
                        table.AddCell(New Phrase(Format(sum_Smallest_Unite(i), "#,##0"), fontNormal))

                        table.DefaultCell.Colspan = 3
                        table.AddCell(New Phrase(Format(sum_Amount(i), "#,##0"), fontNormal))

                        ' The item's month totals sum the day arrays before they are cleared.
                        Item_SumQty += sum_Default_Unite(i)
                        Item_SumBoxQty += sum_Smallest_Unite(i)
                        Item_SumAmount += sum_Amount(i)

                        sum_Default_Unite(i) = 0
                        sum_Smallest_Unite(i) = 0
                        sum_Amount(i) = 0

                        Application.DoEvents()
                    Next

                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase(Format(Item_SumQty, "#,##0"), fontNormal))
                    table.AddCell(New Phrase(Format(Item_SumBoxQty, "#,##0"), fontNormal))

                    table.DefaultCell.Colspan = 4
                    table.AddCell(New Phrase(Format(Item_SumAmount, "#,##0"), fontNormal))


                    ' Branch totals run across items and are cleared after the branch row.
                    Total_DefaultAmount += Item_SumQty
                    Total_SmallestAmount += Item_SumBoxQty
                    Total_TotalAmount += Item_SumAmount


                    ' The percent is this item's default-unit total divided by the branch
                    ' denominator; 30 of 120 prints as 25.00%. The format multiplies the fraction
                    ' by 100 for display only.
                    _TotalDefault_ByAmt = IIf(Total_DefaultAmount = 0, 0, (Item_SumQty / TotalByBranchDefaultUnit))

                    table.DefaultCell.Colspan = 4
                    table.AddCell(New Phrase(Format(_TotalDefault_ByAmt, "###0.00%"), fontNormal))


                    ItemRunNo += 1

                    Item_SumQty = 0
                    Item_SumBoxQty = 0
                    Item_SumAmount = 0

                    Application.DoEvents()
                Next

                ' Green applies to the rest of this table only. The next branch creates a new
                ' PdfPTable, whose DefaultCell starts without this background.
                table.DefaultCell.BackgroundColor = BaseColor.GREEN
                table.DefaultCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase("", fontNormal))
                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase("", fontNormal))
                table.DefaultCell.Colspan = 5
                table.AddCell(New Phrase(" TOTAL  " + branchCode, fontNormal))

                For i As Int16 = 1 To System.DateTime.DaysInMonth(dtFromDate.Value.Year, dtFromDate.Value.Month)

                    table.DefaultCell.Colspan = 1
                    table.AddCell(New Phrase("  ", fontNormal))
                    table.DefaultCell.Colspan = 2
                    table.AddCell(New Phrase(" ", fontNormal))
                    table.AddCell(New Phrase(" ", fontNormal))
                    table.DefaultCell.Colspan = 3
                    table.AddCell(New Phrase(" ", fontNormal))

                    Application.DoEvents()
                Next

                ' The branch totals are the sums of the item totals above; the percent cell at the
                ' end is left blank.
                table.DefaultCell.Colspan = 2
                table.AddCell(New Phrase(Format(Total_DefaultAmount, "#,##0"), fontNormal))
                table.AddCell(New Phrase(Format(Total_SmallestAmount, "#,##0"), fontNormal))
                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase(Format(Total_TotalAmount, "#,##0"), fontNormal))
                table.DefaultCell.Colspan = 4
                table.AddCell(New Phrase(Format(" ", "#,##0"), fontNormal))

                ' The item totals are already zero after the last item. The resets here and below
                ' prepare for the next branch.
                Item_SumQty = 0
                Item_SumBoxQty = 0
                Item_SumAmount = 0

                Total_DefaultAmount = 0
                Total_SmallestAmount = 0
                Total_TotalAmount = 0

                doc.Add(table)
                doc.NewPage()

                pgbWork.Value += 1
                ' Update repaints the bar immediately instead of waiting for the next paint
                ' message.
                pgbWork.Update()

                Application.DoEvents()

            Next

            Cursor.Current = Cursors.Default
            ' Closing flushes the last page and releases the file, which must happen before
            ' Process.Start passes it to a viewer.
            doc.Close()

            MessageBox.Show("The report has been successfully generated.", "PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Both PDFs are opened only here, so neither opens when building the branch PDF fails.
            Process.Start(Application.StartupPath + "\REPORT_PDF\MonthToDateSalesReportByBranch_Item.PDF")
            Process.Start(Application.StartupPath + "\REPORT_PDF\Sum_Month_Date_Branch.PDF")
        Catch ex As Exception
            ' The item PDF written by Print_PDF stays on disk, but neither file is opened.
            MsgBox(ex.Message)
        End Try
    End Function

#End Region

    Private Sub GroupItem_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupItem.Enter

    End Sub
End Class
