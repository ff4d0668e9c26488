' Builds distribution-coverage workbooks with GemBox. For each selected branch it adds one
' worksheet per van, lays out a three-row header, then writes one row per product (or per
' category), each with a branch-wide block and one block per salesperson. Each block holds a
' distribution count, a customer target and their ratio. The load handler fills the shared
' branch-code list, and the lookup button and the ALL label decide which list the preview button
' passes on. The preview button then picks a product-level builder by the report name set through
' ReportName. The builders share the form's progress bar and labels, pump the message loop while
' working, and save under an "Excel Report" folder beside the executable.
Imports System.IO
Imports GemBox.Spreadsheet

Public Class frmReportDistributionCoverage
    Dim _ReportBy As String
    ''' <summary>
    ''' Report variant requested by the opener. The load handler appends it to the caption, and the
    ''' preview handler compares its upper-cased form against CALLCARD, SALES and ALL, so it has to
    ''' be assigned before the form loads and the button is pressed.
    ''' </summary>
    Dim _ReportName As String

    ''' <summary>
    ''' Data-access helpers used by the report builders to fill DataSets and fetch counts. One
    ''' instance of each lives for the whole form, so every branch, van, item and salesperson in a
    ''' run goes through the same objects.
    ''' </summary>
    Dim BranchObj As New Branch
    Dim VanObj As New Van
    Dim SalesObj As New Sales
    Dim ClassObj As New ProductClass
    Dim CategoryObj As New Category
    Dim CustomerObj As New Customer
    Dim CustStockObj As New CustStock
    Dim ProductObj As New Product
    Dim TransacObj As New Transac

    Dim Result As Boolean = False
    Dim CategoryData As String

    Private Structure ReportCol
        Dim col As Integer
        Dim colBegin As Integer
        Dim colTotal As Integer
        Dim colManager As Integer
        Dim colSales As Integer
    End Structure

    Private Structure ReportRow
        Dim row As Integer
        Dim rowBegin As Integer
        Dim rowH1 As Integer
        Dim rowH2 As Integer
        Dim rowH3 As Integer
        Dim rowDist As Integer
        Dim rowTotal As Integer
    End Structure

    Private Structure ReportFormula
        Dim Dist As String
        Dim Target As String
        Dim Achieve As String
    End Structure

    ''' <summary>
    ''' One Dist/Target/Achieve triple for a block of three cells. Achieve is a Double because it
    ''' holds Dist divided by Target: Dist 12 and Target 40 give 0.3, which the percentage styles
    ''' later show as 30%.
    ''' </summary>
    Private Structure ReportData
        Dim Dist As Integer
        Dim Target As Integer
        Dim Achieve As Double
    End Structure

    Dim ColSUMSales() As String
    Dim ColSUMManager() As String

    ''' <summary>
    ''' Scratch table shared by LoadBranchShow and the preview handler; each overwrites it with a
    ''' fresh branch lookup before reading rows, so neither depends on what the other left in it.
    ''' </summary>
    Dim dt As New DataTable

    ''' <summary>
    ''' Write-only so the opener can pass the report name in. The value is only read at Load time
    ''' and on preview, so it must be set before Show.
    ''' </summary>
    Friend WriteOnly Property ReportName() As String
        Set(ByVal value As String)
            _ReportName = value
        End Set
    End Property

    Private Sub frmReportDistributionCoverage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers the branch lookup query in LoadBranchShow and is restored once
        ' the list has been built.
        Cursor.Current = Cursors.WaitCursor
        ' The caption keeps its designer text and gains the report name in angle brackets, for
        ' example " <SALES>" when ReportName was "SALES".
        XpCaption1.Text = XpCaption1.Text & " <" & _ReportName & ">"

        ' Starting the label at ALL makes the preview handler treat the first run as covering
        ' every branch from the lookup, unless the branch search replaces the label text.
        lbBranchCode.Text = "ALL"
        Call LanguageRM.Set_Language(Me)
        ' ClearInput runs before LoadBranchShow so the progress bar and working label are in their
        ' idle state before any report is requested.
        Call ClearInput()
        Call LoadBranchShow()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Puts the progress bar back to a 0–100 scale with value 0 and empties the working label. The
    ''' report builders later overwrite Maximum with their own step counts.
    ''' </summary>
    Sub ClearInput()

        CategoryData = ""

        lblWorking.Text = ""
        With pgbWorking
            ' Value is set to 0 first, and 0 lies inside the 0–100 range set on the next lines.
            .Value = 0
            .Minimum = 0
            .Maximum = 100
        End With
    End Sub


    ''' <summary>
    ''' Rebuilds the shared Lp_BranchCode as a comma-separated list of every branch code from the
    ''' lookup, each code passed through CSQ. For codes A and B the result is CSQ(A) &amp; "," &amp;
    ''' CSQ(B). The preview handler uses this list when the label does not read ALL.
    ''' </summary>
    Sub LoadBranchShow()
        Dim _Code As String
        ' The list is cleared before appending, so calling this again replaces the list rather
        ' than adding duplicate codes.
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()

        For i As Integer = 0 To dt.Rows.Count - 1
            _Code = dt.Rows(i).Item("BranchCode")
            ' Every code is followed by a comma, including the last one; the trailing comma is cut
            ' off after the loop.
            Lp_BranchCode = Lp_BranchCode & CSQ(_Code) & ","
        Next

        ' Trims only when something was appended. On an empty lookup the list stays empty and the
        ' Substring call, which would ask for a length of -1, is never reached.
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If


    End Sub

    ''' <summary>
    ''' Call-card variant of the product report. Per item, the branch block counts come from the
    ''' customer-stock helper by branch and the salesperson blocks from the same helper by
    ''' salesperson, each against customer totals. It returns True only if at least one salesperson
    ''' header was written and the save then succeeded. Exceptions raised while loading data or
    ''' filling sheets are not caught here and reach the preview handler's Catch.
    ''' </summary>
    Private Function Report_Distribution_Item_CallCard(ByVal _Select_BranchCode As String) As Boolean
        Dim _Complete As Boolean = False
        ' GemBox needs its license registered before the ExcelFile below is created. Each builder
        ' registers it itself, so any one of them can run first.
        SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

        Dim cBranch As Integer

        ' The row and column cursors are Short, which caps a sheet at 32767 rows and columns.
        ' Columns grow as 4 + 3 × salespeople and rows as 7 + items.
        Dim _Row As Short
        Dim _Col As Short

        Dim _Formula As ReportData, repSales As ReportData

        Dim _Excel As New GemBox.Spreadsheet.ExcelFile
        ' Raises GemBox's limit on how many cells a single range operation may touch. The merged
        ' and styled subranges below can span whole header rows.
        _Excel.GroupMethodsAffectedCellsLimit = 90000

        Dim WorkSheet As ExcelWorksheet, Style As CellStyle, StyleTotalSales As CellStyle, StyleBorder As CellStyle, StyleBorderCenter As CellStyle, StyleBorderPer As CellStyle, StyleColCenter As CellStyle, StyleColRight As CellStyle, StylePercentage As CellStyle

        lblWorking.Text = "Please wait... Loading Data..."


        ' The picker values become text through CV.StringDateEN. That text goes unchanged to every
        ' data helper and is reformatted for the header line on each sheet.
        Dim _DateBegin As String = CV.StringDateEN(dtFromDate.Value)
        Dim _DateEnd As String = CV.StringDateEN(dtToDate.Value)

        Dim dsBranch As New DataSet
        ' The code list from the preview handler filters the branches, which land in a table named
        ' "Branch". Every loop below indexes tables by these exact names, so a helper that names
        ' its table differently fails at the lookup.
        BranchObj.Select_Branch_RPT(dsBranch, _Select_BranchCode)


        Dim dsSales As DataSet
        Dim dsItem As New DataSet
        ' The product list is loaded once with empty filter arguments. The same "Item" table
        ' drives the rows of every van sheet in every branch.
        ProductObj.Select_Product_RPT(dsItem, "", "")

        lblWorking.Text = "Please wait. Creating Excel."
        ' This first maximum (branches × items) is only a starting value. Inside the branch loop
        ' it is replaced by vans × items for the current branch, so the bar restarts for each
        ' branch.
        pgbWorking.Maximum = dsBranch.Tables("Branch").Rows.Count * dsItem.Tables("Item").Rows.Count
        pgbWorking.Value = 0

        ' The branch counter label is shown only when there is at least one branch to report on.
        If dsBranch.Tables("Branch").Rows.Count > 0 Then
            lblBranchProgress.Visible = True
        Else
            lblBranchProgress.Visible = False
        End If

        Dim TotalRow As Integer

        ' Vans and salespeople are reloaded for each branch, and a fresh DataSet is used each
        ' time, so one branch's rows never appear on another branch's sheets.
        For Each dtBranch As DataRow In dsBranch.Tables("Branch").Rows
            Dim _BranchCode As String = CV.String(dtBranch.Item("BranchCode"))

            Dim dsVan As New DataSet
            VanObj.Select_Warehouse_RPT(dsVan, _BranchCode)

            dsSales = New DataSet
            ' Salespeople are per branch, not per van, so every van sheet of a branch gets the
            ' same salesperson columns in the same order.
            SalesObj.Select_Sales_Branch_RPT(dsSales, _BranchCode)

            ' A 1-based counter for the "Branch : n/total" label. With five branches the label
            ' reads 1/5 on the first pass and 5/5 on the last.
            cBranch = cBranch + 1

            lblBranchProgress.Text = LanguageRM.Get_Language("Branch") & " : " & cBranch & "/" & dsBranch.Tables("Branch").Rows.Count

            ' One progress step per item per van. For example, 3 vans and 50 items give a maximum
            ' of 150, reached when the last item row of the last van is written.
            TotalRow = dsVan.Tables("Van").Rows.Count * dsItem.Tables("Item").Rows.Count
            pgbWorking.Maximum = TotalRow
            pgbWorking.Value = 0

            ' Each van becomes its own worksheet named after its van number. Sheets are appended,
            ' so they appear in branch order, then van order within the branch.
            For Each dtVan As DataRow In dsVan.Tables("Van").Rows
                Dim _VanNo As String = CV.String(dtVan.Item("VanNo"))
                'Create worksheet
                Dim _SheetName As String = _VanNo

                WorkSheet = _Excel.Worksheets.Add(_SheetName)

                _Col = 0
                _Row = 0

                ' Landscape printing suits the wide layout of three columns per salesperson.
                WorkSheet.PrintOptions.Portrait = False

                'StyleHead_Left
                Style = New CellStyle
                ' GemBox font sizes are in twentieths of a point, so 12 * 20 is a 12-point title
                ' and 8 * 20 below is 8-point body text.
                Style.Font.Size = 12 * 20
                Style.Font.Weight = ExcelFont.BoldWeight
                Style.VerticalAlignment = VerticalAlignmentStyle.Center
                Style.HorizontalAlignment = HorizontalAlignmentStyle.Left
                WorkSheet.Cells(0, 0).Style = Style
                WorkSheet.Cells(0, 0).Value = "Distribution Coverage Report <Call Card>".ToUpper

                ' The header shows both dates in the CV.StringDDMMMYYYY form with a space
                ' separator, while the data helpers receive the raw StringDateEN text.
                WorkSheet.Cells(1, 0).Value = "Date : " & CV.StringDDMMMYYYY(_DateBegin, " ") & " To : " & CV.StringDDMMMYYYY(_DateEnd, " ")


                ' Style for the three header rows. The colour arithmetic 184 - 15 and 221 - 13
                ' gives 169 and 208, so both colours passed to SetPattern are the same green.
                StyleTotalSales = New CellStyle
                StyleTotalSales.HorizontalAlignment = HorizontalAlignmentStyle.Center
                StyleTotalSales.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleTotalSales
                    .Font.Weight = ExcelFont.BoldWeight
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(184 - 15, 221 - 13, 142), System.Drawing.Color.FromArgb(169, 208, 142))
                End With

                ' A left-aligned bordered style with a light green fill. StyleBorderCenter below
                ' uses the same fill but is right-aligned, and StyleBorderPer adds the percent
                ' format.
                StyleBorder = New CellStyle
                StyleBorder.HorizontalAlignment = HorizontalAlignmentStyle.Left
                StyleBorder.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorder
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With

                StyleBorderCenter = New CellStyle
                StyleBorderCenter.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleBorderCenter.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorderCenter
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With

                StyleBorderPer = New CellStyle
                StyleBorderPer.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleBorderPer.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorderPer
                    .Font.Size = 8 * 20
                    ' The "###0%" format multiplies the stored value by 100 for display, so
                    ' Achieve values written as fractions, such as 0.35, appear as 35%.
                    .NumberFormat = "###0%"
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With


                ' StyleColCenter is left-aligned and used for the item-name column. StyleColRight
                ' and StylePercentage are right-aligned, and the latter also carries the percent
                ' format for ratio cells.
                StyleColCenter = New CellStyle
                StyleColCenter.HorizontalAlignment = HorizontalAlignmentStyle.Left
                StyleColCenter.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleColCenter
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                StyleColRight = New CellStyle
                StyleColRight.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleColRight.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleColRight
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                StylePercentage = New CellStyle
                StylePercentage.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StylePercentage.VerticalAlignment = VerticalAlignmentStyle.Center
                With StylePercentage
                    .Font.Size = 8 * 20
                    .NumberFormat = "###0%"
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                ' The table header occupies rows 4–6 (zero-based), leaving rows 2 and 3 empty
                ' below the title and date lines. Column 0 is 30 characters wide, because GemBox
                ' widths are in 1/256 of a character.
                _Row = 4
                _Col = 0
                WorkSheet.Columns(0).Width = 256 * 30

                ' Column 0 is merged down all three header rows, so its single ALL caption sits
                ' above the item names.
                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Col, _Row + 2, _Col).Merged = True
                WorkSheet.Cells(_Row, _Col).Value = "ALL"

                '------- Warehouse Total -------
                _Col = _Col + 1

                ' Each numeric column is 8 characters wide (256 * 8).
                WorkSheet.Columns(_Col).Width = 256 * 8
                WorkSheet.Columns(_Col + 1).Width = 256 * 8
                WorkSheet.Columns(_Col + 2).Width = 256 * 8
                ' The van-total block spans columns 1–3. Its caption is merged over rows 4–5, and
                ' row 6 carries the Dist., Target and % labels.
                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Col, _Row + 1, _Col + 2).Merged = True

                WorkSheet.Cells(_Row, _Col).Value = "Total" & " " & _VanNo
                WorkSheet.Cells(_Row + 2, _Col).Value = "Dist."
                WorkSheet.Cells(_Row + 2, _Col + 1).Value = "Target"
                WorkSheet.Cells(_Row + 2, _Col + 2).Value = "%"
                ' After the van-total block the cursor is at column 4, where the first salesperson
                ' block starts.
                _Col = _Col + 3


                '-----------
                'TOTAL SALES
                WorkSheet.Cells(_Row, _Col).Value = _VanNo
                ' Each salesperson takes three columns from column 4 on. The SalesNo is merged
                ' across them on row 5 and the labels go on row 6, while the van number already
                ' written at row 4, column 4 becomes a caption over all of them. With two
                ' salespeople, columns 4–6 and 7–9 are used and _Col ends at 10.
                For Each dtSales As DataRow In dsSales.Tables("Sales").Rows
                    Dim _SalesNo As String = CV.String(dtSales.Item("SalesNo"))
                    WorkSheet.Columns(_Col).Width = 256 * 8
                    WorkSheet.Columns(_Col + 1).Width = 256 * 8
                    WorkSheet.Columns(_Col + 2).Width = 256 * 8
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row + 1, _Col, _Row + 1, _Col + 2).Merged = True
                    WorkSheet.Cells(_Row + 1, _Col).Value = _SalesNo
                    WorkSheet.Cells(_Row + 2, _Col).Value = "Dist."
                    WorkSheet.Cells(_Row + 2, _Col + 1).Value = "Target"
                    WorkSheet.Cells(_Row + 2, _Col + 2).Value = "%"

                    _Col = _Col + 3
                    ' The flag turns True on the first salesperson of any van and is never cleared
                    ' afterwards, so it also opens the body of later vans and decides whether the
                    ' final save runs.
                    _Complete = True
                    ' Lets the form repaint during long runs. The preview handler disables its
                    ' button and groups beforehand, so these message pumps cannot start a second
                    ' report.
                    Application.DoEvents()
                Next


                If _Complete Then
                    ' Guarded because a branch without salespeople leaves _Col at 4, and there is
                    ' nothing to merge after column 3. With two salespeople this merges columns
                    ' 4–9 of row 4.
                    If _Col > 4 Then WorkSheet.Cells.GetSubrangeAbsolute(_Row, 4, _Row, _Col - 1).Merged = True

                    ' The header style covers all three header rows from column 0 to the last
                    ' salesperson column.
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row + 2, _Col - 1).Style = StyleTotalSales

                    ' Item rows start at row 7, directly under the three header rows.
                    _Row = 7
                    _Col = 1

                    '*****************************
                    'Item
                    For Each dtItem As DataRow In dsItem.Tables("Item").Rows
                        Dim _ItemCode As String = CV.String(dtItem.Item("ItemCode"))
                        Dim _ItemName As String = CV.String(dtItem.Item("ItemDesc"))

                        _Col = 1
                        ' The item description goes in column 0; _Col - 1 is 0 here.
                        WorkSheet.Cells(_Row, _Col - 1).Value = _ItemName

                        '------- Warehouse Total -------

                        _Formula.Dist = CustStockObj.Get_TotalCallCard_Branch_Item(_BranchCode, _ItemCode, _DateBegin, _DateEnd)
                        ' The branch block's Dist depends only on branch, item and dates, and its
                        ' Target only on branch and dates. The same figures therefore repeat on
                        ' every van sheet of the branch, and Target is identical on every item
                        ' row.
                        _Formula.Target = CustomerObj.Get_TotalCustomer_Branch(_BranchCode, _DateBegin, _DateEnd)

                        ' A zero Target gives an Achieve of 0 instead of dividing. Otherwise VB's
                        ' / on two integers yields a Double, so Dist 7 and Target 20 store 0.35.
                        If _Formula.Target > 0 Then
                            _Formula.Achieve = _Formula.Dist / _Formula.Target
                        Else
                            _Formula.Achieve = 0
                        End If

                        ' The three values go into columns 1, 2 and 3, under the Dist., Target and
                        ' % header labels.
                        WorkSheet.Cells(_Row, _Col).Value = _Formula.Dist
                        WorkSheet.Cells(_Row, _Col + 1).Value = _Formula.Target
                        WorkSheet.Cells(_Row, _Col + 2).Value = _Formula.Achieve


                        '------- Warehouse Total -------
                        _Col = 4
                        ' The salesperson loop walks dsSales in the same order as the header loop,
                        ' so each block lands under the matching SalesNo. Each pass moves three
                        ' columns right.
                        For Each dtSales As DataRow In dsSales.Tables("Sales").Rows
                            Dim _SalesNo As String = CV.String(dtSales.Item("SalesNo"))

                            ' Per-salesperson figures: the call-card count for this item, and the
                            ' salesperson's customer total for the same date range.
                            repSales.Dist = CustStockObj.Get_TotalCallCard_Item(_SalesNo, _ItemCode, _DateBegin, _DateEnd)
                            repSales.Target = CustomerObj.Get_TotalCustomer(_SalesNo, _DateBegin, _DateEnd)
                            ' The same zero-target rule as the branch block applies, so a
                            ' salesperson with no customers shows 0%.
                            If repSales.Target > 0 Then
                                repSales.Achieve = repSales.Dist / repSales.Target
                            Else
                                repSales.Achieve = 0
                            End If

                            WorkSheet.Cells(_Row, _Col).Value = repSales.Dist
                            WorkSheet.Cells(_Row, _Col + 1).Value = repSales.Target
                            WorkSheet.Cells(_Row, _Col + 2).Value = repSales.Achieve

                            _Col = _Col + 3
                            Application.DoEvents()
                        Next

                        ' Row styling happens only when at least one salesperson block exists. The
                        ' name gets the left style, columns 1 to _Col - 1 the right-aligned style,
                        ' and the percentage style then overwrites every third column.
                        If _Col > 4 Then
                            WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row, 0).Style = StyleColCenter
                            WorkSheet.Cells.GetSubrangeAbsolute(_Row, 1, _Row, _Col - 1).Style = StyleColRight

                            ' i runs 3, 6, 9 … while it stays at or below _Col. With two
                            ' salespeople _Col is 10, so columns 3, 6 and 9 — the % column of the
                            ' branch block and of each salesperson — get the percent format.
                            For i As Integer = 3 To _Col Step 3
                                WorkSheet.Cells.GetSubrangeAbsolute(_Row, i, _Row, i).Style = StylePercentage
                                Application.DoEvents()
                            Next
                        End If

                        ' One step per written item row. This reaches the vans × items maximum set
                        ' for the branch only when every van had salesperson columns.
                        pgbWorking.Value = pgbWorking.Value + 1

                        _Row = _Row + 1
                        Application.DoEvents()
                    Next
                    'Item
                    '******************************
                End If

                Application.DoEvents()
            Next 'Warehouse

            Application.DoEvents()
        Next

        ' Only the save step is wrapped. A failure creating the folder or writing the file sets
        ' the result to False and shows the exception text.
        Try

            If _Complete Then
                ' The output folder sits under Application.StartupPath and is created on first
                ' use.
                If Directory.Exists(Application.StartupPath & "\" & "Excel Report") = False Then
                    Directory.CreateDirectory(Application.StartupPath & "\" & "Excel Report")
                End If
                ' The file name is fixed per variant, so every call-card run writes to the same
                ' path.
                Dim _ExcelName As String = "Distribution_Coverage_Report_CallCard" & ".xls"
                _Excel.SaveXls(Application.StartupPath & "\" & "Excel Report\" & _ExcelName)
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Generate Excel Report Success."), "ReportResult", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Process.Start opens the saved file with whatever application the system
                ' associates with .xls files.
                Process.Start(Application.StartupPath & "\" & "Excel Report\" & _ExcelName)
            End If
        Catch ex As Exception
            _Complete = False
            MessageBox.Show(ex.Message, "Report_Distribution_Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' False either when no van had any salesperson or when saving failed; True only after a
        ' successful save.
        Return _Complete


    End Function

    ''' <summary>
    ''' Sales variant of the product report with the same sheet layout as the call-card builder. The
    ''' distribution counts here come from the transaction helper rather than the customer-stock
    ''' helper. Targets are still customer totals by branch or by salesperson. Exceptions outside
    ''' the save step reach the preview handler.
    ''' </summary>
    Private Function Report_Distribution_Item_Sales(ByVal _Select_BranchCode As String) As Boolean
        Dim _Complete As Boolean = False
        SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

        Dim cBranch As Integer

        Dim _Row As Short
        Dim _Col As Short

        ' _Formula holds the branch block and repSales is reused for each salesperson block. Both
        ' are overwritten before being written, so no value carries over from one cell group to
        ' the next.
        Dim _Formula As ReportData, repSales As ReportData

        Dim _Excel As New GemBox.Spreadsheet.ExcelFile
        _Excel.GroupMethodsAffectedCellsLimit = 90000

        Dim WorkSheet As ExcelWorksheet, Style As CellStyle, StyleTotalSales As CellStyle, StyleBorder As CellStyle, StyleBorderCenter As CellStyle, StyleBorderPer As CellStyle, StyleColCenter As CellStyle, StyleColRight As CellStyle, StylePercentage As CellStyle

        lblWorking.Text = "Please wait... Loading Data..."


        Dim _DateBegin As String = CV.StringDateEN(dtFromDate.Value)
        Dim _DateEnd As String = CV.StringDateEN(dtToDate.Value)

        Dim dsBranch As New DataSet
        BranchObj.Select_Branch_RPT(dsBranch, _Select_BranchCode)


        Dim dsSales As DataSet
        Dim dsItem As New DataSet
        ProductObj.Select_Product_RPT(dsItem, "", "")

        lblWorking.Text = "Please wait. Creating Excel."
        ' Starting maximum only; each branch pass resets it to its own vans × items count.
        pgbWorking.Maximum = dsBranch.Tables("Branch").Rows.Count * dsItem.Tables("Item").Rows.Count
        pgbWorking.Value = 0

        If dsBranch.Tables("Branch").Rows.Count > 0 Then
            lblBranchProgress.Visible = True
        Else
            lblBranchProgress.Visible = False
        End If

        Dim TotalRow As Integer

        For Each dtBranch As DataRow In dsBranch.Tables("Branch").Rows
            Dim _BranchCode As String = CV.String(dtBranch.Item("BranchCode"))

            Dim dsVan As New DataSet
            ' The "Van" table drives the sheet loop. A branch with no vans adds no sheets and
            ' leaves the flag as it was.
            VanObj.Select_Warehouse_RPT(dsVan, _BranchCode)

            dsSales = New DataSet
            SalesObj.Select_Sales_Branch_RPT(dsSales, _BranchCode)

            cBranch = cBranch + 1

            lblBranchProgress.Text = LanguageRM.Get_Language("Branch") & " : " & cBranch & "/" & dsBranch.Tables("Branch").Rows.Count

            TotalRow = dsVan.Tables("Van").Rows.Count * dsItem.Tables("Item").Rows.Count
            pgbWorking.Maximum = TotalRow
            pgbWorking.Value = 0

            For Each dtVan As DataRow In dsVan.Tables("Van").Rows
                Dim _VanNo As String = CV.String(dtVan.Item("VanNo"))
                'Create worksheet
                Dim _SheetName As String = _VanNo

                ' A new worksheet for this van; all cell positions below are relative to this
                ' sheet.
                WorkSheet = _Excel.Worksheets.Add(_SheetName)

                _Col = 0
                _Row = 0

                WorkSheet.PrintOptions.Portrait = False

                'StyleHead_Left
                Style = New CellStyle
                Style.Font.Size = 12 * 20
                Style.Font.Weight = ExcelFont.BoldWeight
                Style.VerticalAlignment = VerticalAlignmentStyle.Center
                Style.HorizontalAlignment = HorizontalAlignmentStyle.Left
                WorkSheet.Cells(0, 0).Style = Style
                ' The title names the Sales variant in upper case.
                WorkSheet.Cells(0, 0).Value = "Distribution Coverage Report <Sales>".ToUpper

                WorkSheet.Cells(1, 0).Value = "Date : " & CV.StringDDMMMYYYY(_DateBegin, " ") & " To : " & CV.StringDDMMMYYYY(_DateEnd, " ")


                StyleTotalSales = New CellStyle
                StyleTotalSales.HorizontalAlignment = HorizontalAlignmentStyle.Center
                StyleTotalSales.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleTotalSales
                    .Font.Weight = ExcelFont.BoldWeight
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(184 - 15, 221 - 13, 142), System.Drawing.Color.FromArgb(169, 208, 142))
                End With

                StyleBorder = New CellStyle
                StyleBorder.HorizontalAlignment = HorizontalAlignmentStyle.Left
                StyleBorder.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorder
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With

                StyleBorderCenter = New CellStyle
                StyleBorderCenter.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleBorderCenter.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorderCenter
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With

                StyleBorderPer = New CellStyle
                StyleBorderPer.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleBorderPer.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorderPer
                    .Font.Size = 8 * 20
                    .NumberFormat = "###0%"
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With


                StyleColCenter = New CellStyle
                StyleColCenter.HorizontalAlignment = HorizontalAlignmentStyle.Left
                StyleColCenter.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleColCenter
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                StyleColRight = New CellStyle
                StyleColRight.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleColRight.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleColRight
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                StylePercentage = New CellStyle
                StylePercentage.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StylePercentage.VerticalAlignment = VerticalAlignmentStyle.Center
                With StylePercentage
                    .Font.Size = 8 * 20
                    .NumberFormat = "###0%"
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                ' Header layout: rows 4–6, with column 0 merged over all three rows and columns
                ' 1–3 holding the van total block.
                _Row = 4
                _Col = 0
                WorkSheet.Columns(0).Width = 256 * 30

                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Col, _Row + 2, _Col).Merged = True
                WorkSheet.Cells(_Row, _Col).Value = "ALL"

                '------- Warehouse Total -------
                _Col = _Col + 1

                WorkSheet.Columns(_Col).Width = 256 * 8
                WorkSheet.Columns(_Col + 1).Width = 256 * 8
                WorkSheet.Columns(_Col + 2).Width = 256 * 8
                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Col, _Row + 1, _Col + 2).Merged = True

                WorkSheet.Cells(_Row, _Col).Value = "Total" & " " & _VanNo
                WorkSheet.Cells(_Row + 2, _Col).Value = "Dist."
                WorkSheet.Cells(_Row + 2, _Col + 1).Value = "Target"
                WorkSheet.Cells(_Row + 2, _Col + 2).Value = "%"
                ' _Col is now 4, the first salesperson column.
                _Col = _Col + 3


                '-----------
                'TOTAL SALES
                WorkSheet.Cells(_Row, _Col).Value = _VanNo
                ' Salesperson header blocks, three columns each. Two salespeople leave _Col at 10.
                For Each dtSales As DataRow In dsSales.Tables("Sales").Rows
                    Dim _SalesNo As String = CV.String(dtSales.Item("SalesNo"))
                    WorkSheet.Columns(_Col).Width = 256 * 8
                    WorkSheet.Columns(_Col + 1).Width = 256 * 8
                    WorkSheet.Columns(_Col + 2).Width = 256 * 8
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row + 1, _Col, _Row + 1, _Col + 2).Merged = True
                    WorkSheet.Cells(_Row + 1, _Col).Value = _SalesNo
                    WorkSheet.Cells(_Row + 2, _Col).Value = "Dist."
                    WorkSheet.Cells(_Row + 2, _Col + 1).Value = "Target"
                    WorkSheet.Cells(_Row + 2, _Col + 2).Value = "%"

                    _Col = _Col + 3
                    ' This flag gates both the item rows of this and later vans and the final
                    ' save.
                    _Complete = True
                    Application.DoEvents()
                Next


                If _Complete Then
                    ' Merges row 4 from column 4 to the last salesperson column so the van caption
                    ' spans every SalesNo. Three salespeople give columns 4–12.
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, 4, _Row, _Col - 1).Merged = True

                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row + 2, _Col - 1).Style = StyleTotalSales

                    ' Data rows begin at row 7 below the header.
                    _Row = 7
                    _Col = 1

                    '*****************************
                    'Item
                    For Each dtItem As DataRow In dsItem.Tables("Item").Rows
                        Dim _ItemCode As String = CV.String(dtItem.Item("ItemCode"))
                        Dim _ItemName As String = CV.String(dtItem.Item("ItemDesc"))

                        _Col = 1
                        WorkSheet.Cells(_Row, _Col - 1).Value = _ItemName

                        '------- Warehouse Total -------

                        _Formula.Dist = TransacObj.Get_Distribution_Branch_Item(_BranchCode, _ItemCode, _DateBegin, _DateEnd)
                        ' The branch-wide Dist counts transactions for the item, and the Target is
                        ' the branch's customer total for the date range. Neither depends on the
                        ' van, so the block repeats on each van sheet of the branch.
                        _Formula.Target = CustomerObj.Get_TotalCustomer_Branch(_BranchCode, _DateBegin, _DateEnd)

                        ' A zero Target gives 0%. Otherwise 9 distributions over 30 customers
                        ' store 0.3, displayed as 30%.
                        If _Formula.Target > 0 Then
                            _Formula.Achieve = _Formula.Dist / _Formula.Target
                        Else
                            _Formula.Achieve = 0
                        End If

                        WorkSheet.Cells(_Row, _Col).Value = _Formula.Dist
                        WorkSheet.Cells(_Row, _Col + 1).Value = _Formula.Target
                        WorkSheet.Cells(_Row, _Col + 2).Value = _Formula.Achieve


                        '------- Warehouse Total -------
                        _Col = 4
                        For Each dtSales As DataRow In dsSales.Tables("Sales").Rows
                            Dim _SalesNo As String = CV.String(dtSales.Item("SalesNo"))

                            ' Per-salesperson distribution comes from the transaction helper for
                            ' this item, and the target is that salesperson's customer total.
                            repSales.Dist = TransacObj.Get_Distribution_Item(_SalesNo, _ItemCode, _DateBegin, _DateEnd)
                            repSales.Target = CustomerObj.Get_TotalCustomer(_SalesNo, _DateBegin, _DateEnd)
                            If repSales.Target > 0 Then
                                repSales.Achieve = repSales.Dist / repSales.Target
                            Else
                                repSales.Achieve = 0
                            End If

                            WorkSheet.Cells(_Row, _Col).Value = repSales.Dist
                            WorkSheet.Cells(_Row, _Col + 1).Value = repSales.Target
                            WorkSheet.Cells(_Row, _Col + 2).Value = repSales.Achieve

                            _Col = _Col + 3
                            Application.DoEvents()
                        Next

                        ' When salespeople exist the row is fully styled; the loop then reapplies
                        ' the percent style on columns 3, 6, 9 …, up to the last salesperson's %
                        ' column.
                        If _Col > 4 Then
                            WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row, 0).Style = StyleColCenter
                            WorkSheet.Cells.GetSubrangeAbsolute(_Row, 1, _Row, _Col - 1).Style = StyleColRight

                            For i As Integer = 3 To _Col Step 3
                                WorkSheet.Cells.GetSubrangeAbsolute(_Row, i, _Row, i).Style = StylePercentage
                                Application.DoEvents()
                            Next
                        End If

                        ' Advances the bar once per item row of the current van.
                        pgbWorking.Value = pgbWorking.Value + 1

                        _Row = _Row + 1
                        Application.DoEvents()
                    Next
                    'Item
                    '******************************
                End If

                Application.DoEvents()
            Next 'Warehouse

            Application.DoEvents()
        Next

        Try

            If _Complete Then
                If Directory.Exists(Application.StartupPath & "\" & "Excel Report") = False Then
                    Directory.CreateDirectory(Application.StartupPath & "\" & "Excel Report")
                End If
                ' Fixed output name for the Sales variant; every run writes to the same file.
                Dim _ExcelName As String = "Distribution_Coverage_Report_Sales" & ".xls"
                _Excel.SaveXls(Application.StartupPath & "\" & "Excel Report\" & _ExcelName)
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Generate Excel Report Success."), "ReportResult", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Process.Start(Application.StartupPath & "\" & "Excel Report\" & _ExcelName)
            End If
        Catch ex As Exception
            _Complete = False
            MessageBox.Show(ex.Message, "Report_Distribution_Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' True only if some salesperson header was written and the file was saved.
        Return _Complete


    End Function

    ''' <summary>
    ''' The "All" variant of the product report, laid out like the other two. Counts come from the
    ''' transaction helper's _All methods, by branch for the van-total block and by salesperson for
    ''' each block. Targets remain customer totals. Save errors are caught here, while earlier
    ''' errors propagate to the preview handler.
    ''' </summary>
    Private Function Report_Distribution_Item_All(ByVal _Select_BranchCode As String) As Boolean
        Dim _Complete As Boolean = False
        ' The license must be registered before the ExcelFile instance is created.
        SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

        Dim cBranch As Integer

        Dim _Row As Short
        Dim _Col As Short

        Dim _Formula As ReportData, repSales As ReportData

        Dim _Excel As New GemBox.Spreadsheet.ExcelFile
        _Excel.GroupMethodsAffectedCellsLimit = 90000

        Dim WorkSheet As ExcelWorksheet, Style As CellStyle, StyleTotalSales As CellStyle, StyleBorder As CellStyle, StyleBorderCenter As CellStyle, StyleBorderPer As CellStyle, StyleColCenter As CellStyle, StyleColRight As CellStyle, StylePercentage As CellStyle

        lblWorking.Text = "Please wait... Loading Data..."


        Dim _DateBegin As String = CV.StringDateEN(dtFromDate.Value)
        Dim _DateEnd As String = CV.StringDateEN(dtToDate.Value)

        Dim dsBranch As New DataSet
        ' The branch filter is the quoted, comma-joined list built by the preview handler.
        BranchObj.Select_Branch_RPT(dsBranch, _Select_BranchCode)


        Dim dsSales As DataSet
        Dim dsItem As New DataSet
        ' One product list for the whole run; its row count sets the number of item rows on every
        ' sheet.
        ProductObj.Select_Product_RPT(dsItem, "", "")

        lblWorking.Text = "Please wait. Creating Excel."
        pgbWorking.Maximum = dsBranch.Tables("Branch").Rows.Count * dsItem.Tables("Item").Rows.Count
        pgbWorking.Value = 0

        If dsBranch.Tables("Branch").Rows.Count > 0 Then
            lblBranchProgress.Visible = True
        Else
            lblBranchProgress.Visible = False
        End If

        Dim TotalRow As Integer

        For Each dtBranch As DataRow In dsBranch.Tables("Branch").Rows
            Dim _BranchCode As String = CV.String(dtBranch.Item("BranchCode"))

            Dim dsVan As New DataSet
            VanObj.Select_Warehouse_RPT(dsVan, _BranchCode)

            dsSales = New DataSet
            SalesObj.Select_Sales_Branch_RPT(dsSales, _BranchCode)

            cBranch = cBranch + 1

            lblBranchProgress.Text = LanguageRM.Get_Language("Branch") & " : " & cBranch & "/" & dsBranch.Tables("Branch").Rows.Count

            ' Progress for this branch counts vans × items; for example, 2 vans and 40 items give
            ' 80 steps.
            TotalRow = dsVan.Tables("Van").Rows.Count * dsItem.Tables("Item").Rows.Count
            pgbWorking.Maximum = TotalRow
            pgbWorking.Value = 0

            For Each dtVan As DataRow In dsVan.Tables("Van").Rows
                Dim _VanNo As String = CV.String(dtVan.Item("VanNo"))
                'Create worksheet
                Dim _SheetName As String = _VanNo

                ' Sheets are named by van number and appended in branch order, then van order.
                WorkSheet = _Excel.Worksheets.Add(_SheetName)

                _Col = 0
                _Row = 0

                WorkSheet.PrintOptions.Portrait = False

                'StyleHead_Left
                Style = New CellStyle
                Style.Font.Size = 12 * 20
                Style.Font.Weight = ExcelFont.BoldWeight
                Style.VerticalAlignment = VerticalAlignmentStyle.Center
                Style.HorizontalAlignment = HorizontalAlignmentStyle.Left
                WorkSheet.Cells(0, 0).Style = Style
                ' The title names the All variant in upper case.
                WorkSheet.Cells(0, 0).Value = "Distribution Coverage Report <All>".ToUpper

                WorkSheet.Cells(1, 0).Value = "Date : " & CV.StringDDMMMYYYY(_DateBegin, " ") & " To : " & CV.StringDDMMMYYYY(_DateEnd, " ")


                StyleTotalSales = New CellStyle
                StyleTotalSales.HorizontalAlignment = HorizontalAlignmentStyle.Center
                StyleTotalSales.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleTotalSales
                    .Font.Weight = ExcelFont.BoldWeight
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(184 - 15, 221 - 13, 142), System.Drawing.Color.FromArgb(169, 208, 142))
                End With

                StyleBorder = New CellStyle
                StyleBorder.HorizontalAlignment = HorizontalAlignmentStyle.Left
                StyleBorder.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorder
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With

                StyleBorderCenter = New CellStyle
                StyleBorderCenter.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleBorderCenter.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorderCenter
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With

                StyleBorderPer = New CellStyle
                StyleBorderPer.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleBorderPer.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorderPer
                    .Font.Size = 8 * 20
                    .NumberFormat = "###0%"
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With


                StyleColCenter = New CellStyle
                StyleColCenter.HorizontalAlignment = HorizontalAlignmentStyle.Left
                StyleColCenter.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleColCenter
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                StyleColRight = New CellStyle
                StyleColRight.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleColRight.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleColRight
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                StylePercentage = New CellStyle
                StylePercentage.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StylePercentage.VerticalAlignment = VerticalAlignmentStyle.Center
                With StylePercentage
                    .Font.Size = 8 * 20
                    .NumberFormat = "###0%"
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                _Row = 4
                _Col = 0
                WorkSheet.Columns(0).Width = 256 * 30

                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Col, _Row + 2, _Col).Merged = True
                WorkSheet.Cells(_Row, _Col).Value = "ALL"

                '------- Warehouse Total -------
                _Col = _Col + 1

                WorkSheet.Columns(_Col).Width = 256 * 8
                WorkSheet.Columns(_Col + 1).Width = 256 * 8
                WorkSheet.Columns(_Col + 2).Width = 256 * 8
                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Col, _Row + 1, _Col + 2).Merged = True

                WorkSheet.Cells(_Row, _Col).Value = "Total" & " " & _VanNo
                WorkSheet.Cells(_Row + 2, _Col).Value = "Dist."
                WorkSheet.Cells(_Row + 2, _Col + 1).Value = "Target"
                WorkSheet.Cells(_Row + 2, _Col + 2).Value = "%"
                ' The first salesperson block starts at column 4.
                _Col = _Col + 3


                '-----------
                'TOTAL SALES
                WorkSheet.Cells(_Row, _Col).Value = _VanNo
                For Each dtSales As DataRow In dsSales.Tables("Sales").Rows
                    Dim _SalesNo As String = CV.String(dtSales.Item("SalesNo"))
                    WorkSheet.Columns(_Col).Width = 256 * 8
                    WorkSheet.Columns(_Col + 1).Width = 256 * 8
                    WorkSheet.Columns(_Col + 2).Width = 256 * 8
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row + 1, _Col, _Row + 1, _Col + 2).Merged = True
                    WorkSheet.Cells(_Row + 1, _Col).Value = _SalesNo
                    WorkSheet.Cells(_Row + 2, _Col).Value = "Dist."
                    WorkSheet.Cells(_Row + 2, _Col + 1).Value = "Target"
                    WorkSheet.Cells(_Row + 2, _Col + 2).Value = "%"

                    _Col = _Col + 3
                    ' Set on the first salesperson header and kept True for the rest of the run.
                    _Complete = True
                    Application.DoEvents()
                Next


                If _Complete Then
                    ' Merges the van caption in row 4 across all salesperson columns, from column
                    ' 4 to _Col - 1.
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, 4, _Row, _Col - 1).Merged = True

                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row + 2, _Col - 1).Style = StyleTotalSales

                    _Row = 7
                    _Col = 1

                    '*****************************
                    'Item
                    For Each dtItem As DataRow In dsItem.Tables("Item").Rows
                        Dim _ItemCode As String = CV.String(dtItem.Item("ItemCode"))
                        Dim _ItemName As String = CV.String(dtItem.Item("ItemDesc"))

                        _Col = 1
                        WorkSheet.Cells(_Row, _Col - 1).Value = _ItemName

                        '------- Warehouse Total -------

                        _Formula.Dist = TransacObj.Get_Distribution_Branch_Item_All(_BranchCode, _ItemCode, _DateBegin, _DateEnd)
                        ' The branch target is the customer total of the branch in the date range,
                        ' the same on every item row.
                        _Formula.Target = CustomerObj.Get_TotalCustomer_Branch(_BranchCode, _DateBegin, _DateEnd)

                        ' A zero Target gives 0. Otherwise Dist / Target is a fraction shown as a
                        ' percentage, so 5 / 25 displays as 20%.
                        If _Formula.Target > 0 Then
                            _Formula.Achieve = _Formula.Dist / _Formula.Target
                        Else
                            _Formula.Achieve = 0
                        End If

                        WorkSheet.Cells(_Row, _Col).Value = _Formula.Dist
                        WorkSheet.Cells(_Row, _Col + 1).Value = _Formula.Target
                        WorkSheet.Cells(_Row, _Col + 2).Value = _Formula.Achieve


                        '------- Warehouse Total -------
                        _Col = 4
                        For Each dtSales As DataRow In dsSales.Tables("Sales").Rows
                            Dim _SalesNo As String = CV.String(dtSales.Item("SalesNo"))

                            ' Per-salesperson counts from the transaction helper's _All method for
                            ' this item.
                            repSales.Dist = TransacObj.Get_Distribution_Item_All(_SalesNo, _ItemCode, _DateBegin, _DateEnd)
                            repSales.Target = CustomerObj.Get_TotalCustomer(_SalesNo, _DateBegin, _DateEnd)
                            If repSales.Target > 0 Then
                                repSales.Achieve = repSales.Dist / repSales.Target
                            Else
                                repSales.Achieve = 0
                            End If

                            WorkSheet.Cells(_Row, _Col).Value = repSales.Dist
                            WorkSheet.Cells(_Row, _Col + 1).Value = repSales.Target
                            WorkSheet.Cells(_Row, _Col + 2).Value = repSales.Achieve

                            _Col = _Col + 3
                            Application.DoEvents()
                        Next

                        If _Col > 4 Then
                            WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row, 0).Style = StyleColCenter
                            WorkSheet.Cells.GetSubrangeAbsolute(_Row, 1, _Row, _Col - 1).Style = StyleColRight

                            ' The percent format goes on columns 3, 6, 9 … up to _Col, which are
                            ' the % column of each block.
                            For i As Integer = 3 To _Col Step 3
                                WorkSheet.Cells.GetSubrangeAbsolute(_Row, i, _Row, i).Style = StylePercentage
                                Application.DoEvents()
                            Next
                        End If

                        ' One step per item row; the bar's maximum was set to vans × items for
                        ' this branch.
                        pgbWorking.Value = pgbWorking.Value + 1

                        _Row = _Row + 1
                        Application.DoEvents()
                    Next
                    'Item
                    '******************************
                End If

                Application.DoEvents()
            Next 'Warehouse

            Application.DoEvents()
        Next

        Try

            If _Complete Then
                If Directory.Exists(Application.StartupPath & "\" & "Excel Report") = False Then
                    Directory.CreateDirectory(Application.StartupPath & "\" & "Excel Report")
                End If
                ' Fixed output name for the All variant.
                Dim _ExcelName As String = "Distribution_Coverage_Report_All" & ".xls"
                _Excel.SaveXls(Application.StartupPath & "\" & "Excel Report\" & _ExcelName)
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Generate Excel Report Success."), "ReportResult", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Process.Start(Application.StartupPath & "\" & "Excel Report\" & _ExcelName)
            End If
        Catch ex As Exception
            _Complete = False
            MessageBox.Show(ex.Message, "Report_Distribution_Item_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Return _Complete


    End Function


    ''' <summary>
    ''' Category-level sheet builder. Rows are grouped by product class: each class lists its
    ''' categories, then a subtotal row with SUM formulas over the van-total block. The date range
    ''' comes from literal strings rather than the pickers and is printed in the header as written.
    ''' It never updates the progress bar or branch label, and it sets its result to True once all
    ''' sheets are built.
    ''' </summary>
    Private Function Report_Distribution_Category(ByVal _Select_BranchCode As String) As Boolean
        Dim _Complete As Boolean = False
        SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

        Dim _Row As Short
        Dim _Col As Short

        Dim _Formula As ReportData, repSales As ReportData

        Dim _Excel As New GemBox.Spreadsheet.ExcelFile
        _Excel.GroupMethodsAffectedCellsLimit = 90000

        Dim WorkSheet As ExcelWorksheet, Style As CellStyle, StyleTotalSales As CellStyle, StyleBorder As CellStyle, StyleBorderCenter As CellStyle, StyleBorderPer As CellStyle, StyleColCenter As CellStyle, StyleColRight As CellStyle, StylePercentage As CellStyle

        lblWorking.Text = "Please wait... Loading Data..."


        ' Both dates are fixed strings. They are passed unchanged to the data helpers and written
        ' directly into the header, without going through CV.StringDDMMMYYYY.
        Dim _DateBegin As String = "2014/11/01"
        Dim _DateEnd As String = "2014/11/30"

        Dim dsBranch As New DataSet
        BranchObj.Select_Branch_RPT(dsBranch, _Select_BranchCode)


        Dim dsSales As DataSet
        Dim dsClass As New DataSet
        ' The class list is loaded once. Categories are fetched per class inside the van loop, so
        ' the same categories are queried again for every van sheet.
        ClassObj.Select_Class_RPT(dsClass)

        For Each dtBranch As DataRow In dsBranch.Tables("Branch").Rows
            Dim _BranchCode As String = CV.String(dtBranch.Item("BranchCode"))


            Dim dsVan As New DataSet
            VanObj.Select_Warehouse_RPT(dsVan, _BranchCode)

            dsSales = New DataSet
            SalesObj.Select_Sales_Branch_RPT(dsSales, _BranchCode)

            For Each dtVan As DataRow In dsVan.Tables("Van").Rows
                Dim _VanNo As String = CV.String(dtVan.Item("VanNo"))
                'Create worksheet
                Dim _SheetName As String = _VanNo

                ' One worksheet per van, named by van number, as in the product builders.
                WorkSheet = _Excel.Worksheets.Add(_SheetName)

                _Col = 0
                _Row = 0

                WorkSheet.PrintOptions.Portrait = False

                'StyleHead_Left
                Style = New CellStyle
                Style.Font.Size = 12 * 20
                Style.Font.Weight = ExcelFont.BoldWeight
                Style.VerticalAlignment = VerticalAlignmentStyle.Center
                Style.HorizontalAlignment = HorizontalAlignmentStyle.Left
                WorkSheet.Cells(0, 0).Style = Style
                WorkSheet.Cells(0, 0).Value = "Distribution Coverage Report <Call Card>".ToUpper

                WorkSheet.Cells(1, 0).Value = "Date : " & _DateBegin & " To : " & _DateEnd


                StyleTotalSales = New CellStyle
                StyleTotalSales.HorizontalAlignment = HorizontalAlignmentStyle.Center
                StyleTotalSales.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleTotalSales
                    .Font.Weight = ExcelFont.BoldWeight
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(184 - 15, 221 - 13, 142), System.Drawing.Color.FromArgb(169, 208, 142))
                End With

                StyleBorder = New CellStyle
                StyleBorder.HorizontalAlignment = HorizontalAlignmentStyle.Left
                StyleBorder.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorder
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With

                StyleBorderCenter = New CellStyle
                StyleBorderCenter.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleBorderCenter.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorderCenter
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With

                StyleBorderPer = New CellStyle
                StyleBorderPer.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleBorderPer.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleBorderPer
                    .Font.Size = 8 * 20
                    .NumberFormat = "###0%"
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                    .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.FromArgb(226, 239, 218), System.Drawing.Color.FromArgb(226, 239, 218))
                End With


                StyleColCenter = New CellStyle
                StyleColCenter.HorizontalAlignment = HorizontalAlignmentStyle.Left
                StyleColCenter.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleColCenter
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                StyleColRight = New CellStyle
                StyleColRight.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StyleColRight.VerticalAlignment = VerticalAlignmentStyle.Center
                With StyleColRight
                    .Font.Size = 8 * 20
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                StylePercentage = New CellStyle
                StylePercentage.HorizontalAlignment = HorizontalAlignmentStyle.Right
                StylePercentage.VerticalAlignment = VerticalAlignmentStyle.Center
                With StylePercentage
                    .Font.Size = 8 * 20
                    .NumberFormat = "###0%"
                    .WrapText = True
                    .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
                End With

                _Row = 4
                _Col = 0
                WorkSheet.Columns(0).Width = 256 * 30

                ' The same three-row header as the product builders: ALL in column 0, the van
                ' total block in columns 1–3 and salesperson blocks from column 4.
                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Col, _Row + 2, _Col).Merged = True
                WorkSheet.Cells(_Row, _Col).Value = "ALL"

                '------- Warehouse Total -------
                _Col = _Col + 1

                WorkSheet.Columns(_Col).Width = 256 * 8
                WorkSheet.Columns(_Col + 1).Width = 256 * 8
                WorkSheet.Columns(_Col + 2).Width = 256 * 8
                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Col, _Row + 1, _Col + 2).Merged = True

                WorkSheet.Cells(_Row, _Col).Value = "Total" & " " & _VanNo
                WorkSheet.Cells(_Row + 2, _Col).Value = "Dist."
                WorkSheet.Cells(_Row + 2, _Col + 1).Value = "Target"
                WorkSheet.Cells(_Row + 2, _Col + 2).Value = "%"
                _Col = _Col + 3


                '-----------
                'TOTAL SALES
                WorkSheet.Cells(_Row, _Col).Value = _VanNo
                ' Header blocks for each salesperson. Unlike the product builders, no completion
                ' flag is set here.
                For Each dtSales As DataRow In dsSales.Tables("Sales").Rows
                    Dim _SalesNo As String = CV.String(dtSales.Item("SalesNo"))
                    WorkSheet.Columns(_Col).Width = 256 * 8
                    WorkSheet.Columns(_Col + 1).Width = 256 * 8
                    WorkSheet.Columns(_Col + 2).Width = 256 * 8
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row + 1, _Col, _Row + 1, _Col + 2).Merged = True
                    WorkSheet.Cells(_Row + 1, _Col).Value = _SalesNo
                    WorkSheet.Cells(_Row + 2, _Col).Value = "Dist."
                    WorkSheet.Cells(_Row + 2, _Col + 1).Value = "Target"
                    WorkSheet.Cells(_Row + 2, _Col + 2).Value = "%"

                    _Col = _Col + 3
                    Application.DoEvents()
                Next


                ' This merge runs without checking whether any salesperson columns were added.
                WorkSheet.Cells.GetSubrangeAbsolute(_Row, 4, _Row, _Col - 1).Merged = True

                WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row + 2, _Col - 1).Style = StyleTotalSales

                ' _Total_Row_Begin marks the first category row of the current class, and
                ' _Total_Col the first column summed in its subtotal row.
                Dim _Total_Row_Begin As Integer = 0, _Total_Col As Integer = 0
                _Row = 7
                _Col = 1

                '*****************************
                'Class
                For Each dtClass As DataRow In dsClass.Tables("Class").Rows
                    Dim _ClassCode As String = CV.String(dtClass.Item("ClassCode"))
                    Dim _ClassName As String = CV.String(dtClass.Item("ClassName"))
                    ' Remembers where this class's category rows start, so the subtotal formulas
                    ' know their upper bound.
                    _Total_Row_Begin = _Row
                    _Total_Col = 1
                    '_________________________

                    Dim dsCat As New DataSet
                    ' Categories are filtered by the class code, and each returned category
                    ' becomes one row.
                    CategoryObj.Select_Category_RPT(dsCat, _ClassCode)
                    For Each dtCategory As DataRow In dsCat.Tables("Category").Rows
                        Dim _CategoryCode As String = CV.String(dtCategory.Item("CategoryCode"))
                        Dim _CategoryName As String = CV.String(dtCategory.Item("CategoryName"))



                        _Col = 1
                        ' The category name goes in column 0.
                        WorkSheet.Cells(_Row, _Col - 1).Value = _CategoryName

                        '------- Warehouse Total -------
                        _Formula.Dist = CustStockObj.Get_TotalCallCard_Branch(_BranchCode, _CategoryCode, _DateBegin, _DateEnd)
                        ' The branch block uses call-card counts per category; Target is the
                        ' branch customer total, the same for every category row.
                        _Formula.Target = CustomerObj.Get_TotalCustomer_Branch(_BranchCode, _DateBegin, _DateEnd)
                        ' A zero Target gives 0%; otherwise 15 / 60 stores 0.25, shown as 25%.
                        If _Formula.Target > 0 Then
                            _Formula.Achieve = _Formula.Dist / _Formula.Target
                        Else
                            _Formula.Achieve = 0
                        End If

                        WorkSheet.Cells(_Row, _Col).Value = _Formula.Dist
                        WorkSheet.Cells(_Row, _Col + 1).Value = _Formula.Target
                        WorkSheet.Cells(_Row, _Col + 2).Value = _Formula.Achieve


                        '------- Warehouse Total -------
                        _Col = 4
                        For Each dtSales As DataRow In dsSales.Tables("Sales").Rows
                            Dim _SalesNo As String = CV.String(dtSales.Item("SalesNo"))

                            ' Per-salesperson call-card count for this category, against the
                            ' salesperson's own customer total.
                            repSales.Dist = CustStockObj.Get_TotalCallCard(_SalesNo, _CategoryCode, _DateBegin, _DateEnd)
                            repSales.Target = CustomerObj.Get_TotalCustomer(_SalesNo, _DateBegin, _DateEnd)
                            If repSales.Target > 0 Then
                                repSales.Achieve = repSales.Dist / repSales.Target
                            Else
                                repSales.Achieve = 0
                            End If

                            WorkSheet.Cells(_Row, _Col).Value = repSales.Dist
                            WorkSheet.Cells(_Row, _Col + 1).Value = repSales.Target
                            WorkSheet.Cells(_Row, _Col + 2).Value = repSales.Achieve

                            _Col = _Col + 3
                            Application.DoEvents()
                        Next

                        ' Category rows are styled only when salesperson columns exist, with the
                        ' percent style on columns 3, 6, 9 …
                        If _Col > 4 Then
                            WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row, 0).Style = StyleColCenter
                            WorkSheet.Cells.GetSubrangeAbsolute(_Row, 1, _Row, _Col - 1).Style = StyleColRight

                            For i As Integer = 3 To _Col Step 3
                                WorkSheet.Cells.GetSubrangeAbsolute(_Row, i, _Row, i).Style = StylePercentage
                                Application.DoEvents()
                            Next
                        End If

                        _Row = _Row + 1
                        Application.DoEvents()
                    Next

                    ' After the categories, the next row becomes the class subtotal row, labelled
                    ' with the class name in column 0.
                    WorkSheet.Cells(_Row, 0).Value = _ClassName
                    ' When the class had category rows, columns 1 and 2 sum the rows from
                    ' _Total_Row_Begin to _Row - 1, and column 3 divides the two sums. With
                    ' categories on rows 7–9, the subtotal on row 10 sums rows 7–9, and its % is
                    ' row 10's Dist over row 10's Target. Each range's string form supplies the
                    ' cell reference inside the formula.
                    If _Total_Row_Begin < _Row Then
                        WorkSheet.Cells(_Row, _Total_Col).Formula = "=SUM(" & _
                                                                WorkSheet.Cells.GetSubrangeAbsolute(_Total_Row_Begin, _Total_Col, _Row - 1, _Total_Col).ToString & ")"
                        WorkSheet.Cells(_Row, _Total_Col + 1).Formula = "=SUM(" & _
                                                                WorkSheet.Cells.GetSubrangeAbsolute(_Total_Row_Begin, _Total_Col + 1, _Row - 1, _Total_Col + 1).ToString & ")"
                        WorkSheet.Cells(_Row, _Total_Col + 2).Formula = "=(" & _
                                                                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Total_Col, _Row, _Total_Col).ToString & "/" & _
                                                                WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Total_Col + 1, _Row, _Total_Col + 1).ToString & ")"
                    Else
                        ' With no category rows, _Total_Row_Begin equals _Row, so each range
                        ' covers only the subtotal row itself.
                        WorkSheet.Cells(_Row, _Total_Col).Formula = "=SUM(" & _
                                                                WorkSheet.Cells.GetSubrangeAbsolute(_Total_Row_Begin, _Total_Col, _Row, _Total_Col).ToString & ")"
                        WorkSheet.Cells(_Row, _Total_Col + 1).Formula = "=SUM(" & _
                                                                WorkSheet.Cells.GetSubrangeAbsolute(_Total_Row_Begin, _Total_Col + 1, _Row, _Total_Col + 1).ToString & ")"
                        WorkSheet.Cells(_Row, _Total_Col + 2).Formula = "=(" & _
                                                                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Total_Col, _Row, _Total_Col).ToString & "/" & _
                                                                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, _Total_Col + 1, _Row, _Total_Col + 1).ToString & ")"
                    End If

                    ' Subtotal rows use the green-filled styles: the class name is left-aligned
                    ' and the numbers right-aligned, from column 1 up to the last column reached
                    ' on the preceding category row.
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, 0, _Row, 0).Style = StyleBorder
                    WorkSheet.Cells.GetSubrangeAbsolute(_Row, 1, _Row, _Col - 1).Style = StyleBorderCenter

                    ' The filled percent style goes on every third column, starting at column 3.
                    For i As Integer = 3 To _Col Step 3
                        WorkSheet.Cells.GetSubrangeAbsolute(_Row, i, _Row, i).Style = StyleBorderPer
                        Application.DoEvents()
                    Next

                    ' The next class starts on the row after this subtotal.
                    _Row = _Row + 1
                    Application.DoEvents()


                    '_________________________
                Next
                'Class
                '******************************

                Application.DoEvents()
            Next 'Warehouse

            Application.DoEvents()
        Next

        ' Set after all sheets are built, however many rows were written, so the save below runs
        ' whenever the loops finish.
        _Complete = True

        Try

            If _Complete Then
                If Directory.Exists(Application.StartupPath & "\" & "Excel Report") = False Then
                    Directory.CreateDirectory(Application.StartupPath & "\" & "Excel Report")
                End If
                ' Fixed file name. This builder neither shows a success message nor opens the
                ' saved file.
                Dim _ExcelName As String = "Distribution_Coverage_Report" & ".xls"
                _Excel.SaveXls(Application.StartupPath & "\" & "Excel Report\" & _ExcelName)
            Else
                MessageBox.Show("No Data", "Warning Save", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' A failed save reports the exception and returns False.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _Complete = False
        End Try


        Return _Complete


    End Function


    ''' <summary>
    ''' Locks the button and both input groups for the whole run. It then picks the branch list,
    ''' runs the builder named by the report name and unlocks everything afterwards, including after
    ''' an error.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        btnPreview.Enabled = False
        GroupBoxDate.Enabled = False
        GroupBoxBranch.Enabled = False

        Try
            Dim _Code As String = ""
            Dim _Branch As String = ""

            ' The ALL case accepts both the English label and its Thai equivalent, and then
            ' reports on every branch from the lookup.
            If lbBranchCode.Text.Trim = "ALL" OrElse lbBranchCode.Text = "ทั้งหมด" Then
                ' The branch lookup is re-queried here, so branches added since the form loaded
                ' are included.
                dt = BranchObj.Select_BranchLookup()

                For i As Integer = 0 To dt.Rows.Count - 1
                    _Code = dt.Rows(i).Item("BranchCode").ToString
                    _Branch = _Branch & CSQ(_Code) & ","
                Next

                ' Removes the trailing comma. If the lookup returns no rows the string is empty,
                ' Substring raises an exception, and the Catch below shows its message.
                _Branch = _Branch.Substring(0, _Branch.Length - 1)

                ' The list is handed to the builders through the module-level _BrancCode.
                _BrancCode = _Branch
            Else
                ' When the label is not ALL, the whole of Lp_BranchCode is used, from index 0 to
                ' its full length; the label text only decides between the two paths.
                Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
                _BrancCode = Lp_BranchCode
            End If

            ' The report name is compared in upper case. A name matching none of the three cases
            ' runs no builder, and the UI is simply reset.
            Select Case _ReportName.ToUpper
                Case "CALLCARD"
                    Call Report_Distribution_Item_CallCard(_BrancCode)
                Case "SALES"
                    Call Report_Distribution_Item_Sales(_BrancCode)
                Case "ALL"
                    Call Report_Distribution_Item_All(_BrancCode)
            End Select

        Catch ex As Exception
            ' Catches failures from the branch-list step and any exception a builder raises
            ' outside its own save block.
            MessageBox.Show(ex.Message, "ReportDistribution", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The progress bar and working label return to their idle state, the same one ClearInput
        ' sets, before the controls are enabled again.
        lblWorking.Text = ""
        With pgbWorking
            .Value = 0
            .Minimum = 0
            .Maximum = 100
        End With
        btnPreview.Enabled = True
        GroupBoxDate.Enabled = True
        GroupBoxBranch.Enabled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Any exception raised while closing the form is ignored.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the branch lookup dialog. _BrancCode is emptied first, so after OK the label shows
    ''' only what was assigned while the dialog was open, or an empty text if nothing was.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Try
            Dim frm As New frmLookupBranch_New

            _BrancCode = ""
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                lbBranchCode.Text = _BrancCode
                ' Sends a Tab key press to move focus to the next control after a branch is
                ' chosen.
                SendKeys.Send("{TAB}")
            End If
            ' The dialog is disposed whether it returned OK or not; any exception here is ignored.
            frm.Dispose()
            frm.Close()

        Catch ex As Exception

        End Try
    End Sub
End Class
