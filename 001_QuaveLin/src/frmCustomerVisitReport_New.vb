' Sets up a sales-call report form. On load it shows an ALL text in the current language for the
' branch, GM, manager, supervisor and sales filters, and builds comma-separated code lists for
' each level into shared mDeclaration fields. Each lookup button sets its own level and resets
' every lower level to ALL, rebuilding those lists, so choices cascade from branch down to
' salesperson. Preview either runs the 72K Excel export through ExcelReport or calls PrintRpt,
' which passes the selections into an .rpt report's formula fields and previews it.
' CreateCallReport_Sku_Invoice builds a GemBox workbook with one sheet per sales number, one row
' per day and formula-driven TOTAL and AVG rows.
Imports GemBox.Spreadsheet
Imports System.IO
Public Class frmCustomerVisitReport_New


    Dim BranchObj As New Branch
    Public EmployeeObj As New Employee
    Dim SysConfObj As New SysConf

    Dim SalesPlan As SalesPlan = New SalesPlan
    Dim CallReport As CallReport = New CallReport

    ''' <summary>
    ''' Shared scratch table: each Load* method and PrintRpt overwrites it with its own lookup, so
    ''' it only ever holds the latest result.
    ''' </summary>
    Dim dt As New DataTable
    Dim dsCallRpt As New DataSet
    Dim dsVisit As New DataSet
    Dim dsEffec As New DataSet
    Dim dsTrans As New DataSet

    Dim ReportObj As New ReportUtility
    Dim _rptname As String
    ''' <summary>
    ''' Becomes True only after a branch is picked in the branch dialog; PrintRpt reads it together
    ''' with the branch label text.
    ''' </summary>
    Private _LP_Branch_Chk As Boolean

    ''' <summary>
    ''' The Formular_* fields hold Excel formula text that is built for a row and then assigned to a
    ''' cell; only the last built formula stays in each.
    ''' </summary>
    Dim Formular_NonVisit As String
    Dim Formular_Effective As String
    Dim Formular_SKU As String

    Dim Formular_SUM_Target As String
    Dim Formular_SUM_Visit As String
    Dim Formular_SUM_NonVisit As String
    Dim Formular_SUM_Effective As String
    Dim Formular_SUM_PerEffec As String
    Dim Formular_SUM_Trans As String
    Dim Formular_Total_SKU As String
    Dim Formular_SUM_NetTotal As String

    Dim Formular_AVG_Target As String
    Dim Formular_AVG_Visit As String
    Dim Formular_AVG_NonVisit As String
    Dim Formular_AVG_Effective As String
    Dim Formular_AVG_PerEffec As String
    Dim Formular_AVG_Trans As String
    Dim Formular_AVGl_SKU As String
    Dim Formular_AVG_NetTotal As String
    Dim _StringBranchCode As String = ""
    Dim _StringSalesNo As String = ""

    ''' <summary>
    ''' Keys of system-config entries; their values, read on load into Pnt01 and Pnt02, go to the
    ''' report's Print_Full_Addr and Print_Pre_Addr formula fields.
    ''' </summary>
    Private Print_Step1 As String = "Use_Print_Amphur_Province"
    Private Print_Step2 As String = "Use_PrintPrefixAddress"

    Dim Pnt01, Pnt02 As String
    ''' <summary>
    ''' The ALL caption in the current language; a label showing it means no filter at that level,
    ''' which PrintRpt detects by comparing through LanguageRM.Get_Language.
    ''' </summary>
    Private sALL As String
    ''' <summary>
    ''' Read once on load; btnPreview maps "IV" and "EV" (case-insensitive) to captions and leaves
    ''' any other value as an empty caption.
    ''' </summary>
    Private VatType As String

    ''' <summary>
    ''' Must be set before the form loads, because Load reads it to show the 72K or sorting panel
    ''' and btnPreview reads it to choose the export path.
    ''' </summary>
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
    Private Sub frmCustomerVisitReport_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The language is applied before the ALL text is chosen, so the labels set below keep the
        ' ALL text rather than any designer text.
        LanguageRM.Set_Language(Me)

        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        lbBranchCode.Text = sALL
        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL
        lbSup.Text = sALL
        lbSalesCode.Text = sALL

        ' Every level's code list is built up front, so a preview with no lookup made still has a
        ' filter list for every level.
        LoadBranchShow() : LoadGMShowShow() : LoadMGRShow() : LoadSupervisorShow() : LoadSalesShow()
        Pnt01 = SysConfObj.Get_SystemConfig_Value1_Encypt_Check(Print_Step1)
        Pnt02 = SysConfObj.Get_SystemConfig_Value1_Encypt_Check(Print_Step2)
        VatType = SysConfObj.GetVatType()

        ' Only the 72K report uses the credit-note option, and only the SUM_SALESPLAN_TRAN report
        ' uses the visit-date sorting option.
        If _rptname = "72K" Then
            pnlCreditNote.Visible = True
            pnlCreditNote.Enabled = True
        End If

        If _rptname = "SUM_SALESPLAN_TRAN" Then
            pnlSorting.Visible = True
            pnlSorting.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds Lp_BranchCode as each BranchCode passed through CSQ and joined by commas, with the
    ''' trailing comma cut off; for codes 01 and 02 it is CSQ("01") &amp; "," &amp; CSQ("02"). With
    ''' no rows it stays empty, which the &lt;&gt; "" check guards against before Substring.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim strBrachCode As String
        mDeclaration.Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()

        For i As Integer = 0 To dt.Rows.Count - 1
            strBrachCode = dt.Rows(i)("BranchCode")
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode & CSQ(strBrachCode) & ","
        Next

        If mDeclaration.Lp_BranchCode <> "" Then
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode.Substring(0, mDeclaration.Lp_BranchCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as LoadBranchShow, giving the GM employee codes in Lp_GMCode.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Dim strGMCode As String
        mDeclaration.Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr()

        For i As Integer = 0 To dt.Rows.Count - 1
            strGMCode = dt.Rows(i)("EmpCode")
            mDeclaration.Lp_GMCode = mDeclaration.Lp_GMCode & CSQ(strGMCode) & ","
        Next

        If mDeclaration.Lp_GMCode <> "" Then
            mDeclaration.Lp_GMCode = mDeclaration.Lp_GMCode.Substring(0, mDeclaration.Lp_GMCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the manager codes in Lp_MGRCode, with one extra entry added after the loop.
    ''' </summary>
    Private Sub LoadMGRShow()
        Dim strMGRCode As String

        mDeclaration.Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup()

        For i As Integer = 0 To dt.Rows.Count - 1
            strMGRCode = dt.Rows(i)("EmpCode")
            mDeclaration.Lp_MGRCode = mDeclaration.Lp_MGRCode & CSQ(strMGRCode) & ","
        Next

        ' An entry built from an empty string is always appended, so the list can match records
        ' with no manager code and is never empty when trimmed.
        mDeclaration.Lp_MGRCode = mDeclaration.Lp_MGRCode & CSQ("") & ","

        If mDeclaration.Lp_MGRCode <> "" Then
            mDeclaration.Lp_MGRCode = mDeclaration.Lp_MGRCode.Substring(0, mDeclaration.Lp_MGRCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as LoadBranchShow, giving the supervisor codes in Lp_SupCode.
    ''' </summary>
    Private Sub LoadSupervisorShow()
        Dim strSugervisorCode As String

        mDeclaration.Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor()

        For i As Integer = 0 To dt.Rows.Count - 1
            strSugervisorCode = dt.Rows(i)("EmpCode")
            mDeclaration.Lp_SupCode = mDeclaration.Lp_SupCode & CSQ(strSugervisorCode) & ","
        Next

        If mDeclaration.Lp_SupCode <> "" Then
            mDeclaration.Lp_SupCode = mDeclaration.Lp_SupCode.Substring(0, mDeclaration.Lp_SupCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, giving the sales employee codes in Lp_SalesCode; the 72K export and PrintRpt's
    ''' sales filter both read this list.
    ''' </summary>
    Private Sub LoadSalesShow()
        Dim strSalesCode As String

        mDeclaration.Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)

        For i As Integer = 0 To dt.Rows.Count - 1
            strSalesCode = dt.Rows(i)("EmpCode")
            mDeclaration.Lp_SalesCode = mDeclaration.Lp_SalesCode & CSQ(strSalesCode) & ","
        Next

        If mDeclaration.Lp_SalesCode <> "" Then
            mDeclaration.Lp_SalesCode = mDeclaration.Lp_SalesCode.Substring(0, mDeclaration.Lp_SalesCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Branch is the top filter level: a pick resets GM, manager, supervisor and sales to ALL and
    ''' rebuilds their lists.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim frm As New frmLookupBranch_New
        ' The field is cleared first, so the label only shows the value the dialog leaves in
        ' mDeclaration._BrancCode on OK and not one from an earlier lookup.
        mDeclaration._BrancCode = ""

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = mDeclaration._BrancCode
            ' Moves focus on to the next control after the pick.
            SendKeys.Send("{TAB}")
            lbGMgrCode.Text = sALL
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' GM pick: resets manager, supervisor and sales to ALL and rebuilds their lists, but leaves
    ''' the branch alone.
    ''' </summary>
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click

        Dim frm As New frmLookupGM_New
        mDeclaration._GMCode = ""

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbGMgrCode.Text = mDeclaration._GMCode
            SendKeys.Send("{TAB}")
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Manager pick: resets only supervisor and sales below it.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim frm As New frmLookupMGR_New
        mDeclaration._MGRCode = ""

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbMgr.Text = mDeclaration._MGRCode
            SendKeys.Send("{TAB}")
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Supervisor pick: resets only the sales level.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim frm As New frmLookupSup_New
        mDeclaration._SupCode = ""

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbSup.Text = mDeclaration._SupCode
            SendKeys.Send("{TAB}")
            lbSalesCode.Text = sALL
            LoadSalesShow()
        End If
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Sales is the lowest level, so a pick rebuilds no lists.
    ''' </summary>
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim frm As New frmLookupSales_New
        mDeclaration._SalesCode = ""

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbSalesCode.Text = mDeclaration._SalesCode
            SendKeys.Send("{TAB}")
        End If
        frm.Dispose()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both dates are formatted here, but only the 72K path uses them; other reports read the
    ''' pickers again in PrintRpt.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim strFromDate As String = DataModule.ConvertDateFormat(DTPFromDate.Value)
        Dim strToDate As String = DataModule.ConvertDateFormat(DTPToDate.Value)
        Dim strVatType As String = ""

        If VatType.ToUpper = "IV" Then
            strVatType = "Vat Including"
        ElseIf VatType.ToUpper = "EV" Then
            strVatType = "Vat Excluding"
        End If

        If RptName = "72K" Then
            ' The disabled button blocks a second run while the export is busy; Finally restores
            ' the button and panel even when the export throws.
            If btnPreview.Enabled = True Then

                Cursor.Current = Cursors.WaitCursor
                btnPreview.Enabled = False
                pnlCreditNote.Enabled = False

                Try
                    ' The sales filter passed is the whole Lp_SalesCode list, and rdoIncludingCN
                    ' picks whether credit notes are counted.
                    ExcelReport.SalesOnTime_Tracking_Customer(XpCaption1.Text, strFromDate, strToDate, mDeclaration.Lp_SalesCode, strVatType, rdoIncludingCN.Checked)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "SalesOnTime_Tracking_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Finally
                    pnlCreditNote.Visible = True
                    pnlCreditNote.Enabled = True
                    btnPreview.Enabled = True
                    Cursor.Current = Cursors.Default
                End Try

            End If
        Else
            ' Every other report name goes to the .rpt preview path.
            PrintRpt(False)
        End If

    End Sub

    ''' <summary>
    ''' Builds the call-report workbook: one worksheet per sales number returned for Lp_SalesCode,
    ''' each with a title block, a header on row 5, one row per day from row 6, then TOTAL and AVG
    ''' rows.
    ''' </summary>
    Private Function CreateCallReport_Sku_Invoice() As Boolean

        Dim DateFrom As String = ConvertDateToLANREROFormat(DTPFromDate.Value)
        Dim DateTo As String = ConvertDateToLANREROFormat(DTPToDate.Value)
        Dim strmonth As String = DTPFromDate.Value.Month


        Dim StringdDateLANREROFormat As String = ""

        Dim i As Integer
        Dim k As Integer
        Dim n As Integer
        Dim p As Integer

        Dim TotalVisit As Double
        Dim TotalNonVisit As Double
        Dim TotalEffective As Integer
        Dim TotalTransaction As Integer
        Dim TotalAmount As Double

        Dim FirstRow As Integer
        Dim LastRow As Integer
        Dim strDate As String = ""
        Dim strChangesDate As String = ""

        SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
        Dim ExcelFile As ExcelFile = New ExcelFile()
        ' Raises GemBox's limit on how many cells one range operation may touch, since whole
        ' subranges are styled on every day row.
        ExcelFile.GroupMethodsAffectedCellsLimit = 90000

        Try
            Dim ds As New DataSet
            ds = CallReport.GetSaleNo(mDeclaration.Lp_SalesCode)
            Dim SalesNo As String = ""

            ' Each sales number gets its own sheet, named by that number.
            For Each drow As DataRow In ds.Tables("Sales").Rows
                SalesNo = CV.String(drow.Item("SalesNo"))

                Dim ws As ExcelWorksheet = ExcelFile.Worksheets.Add(SalesNo)
                ws.PrintOptions.Portrait = False
                ws.Cells(0, 0).Value = " CALL REPORT"
                ' The print date comes from LANRERO.CurrentDate, while the time comes from the
                ' local clock.
                ws.Cells(1, 0).Value = " Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now, ":")
                ' The title lines are zero-based cells: row 0 is A1, row 1 is A2, row 2 is A3.
                ws.Cells(2, 0).Value = " Date : " & CV.StringDDMMYYYY(CV.StringDateEN(DTPFromDate.Value)) & " - " & CV.StringDDMMYYYY(CV.StringDateEN(DTPToDate.Value))

                Dim style_ As New CellStyle()
                style_.Font.Size = 12 * 20 '(font size in units of 1/20 of a point)
                style_.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(0, 0).Style = style_

                ' Counts the days between the two pickers; the loop runs 0 To this value, so both
                ' ends are included: the 1st to the 3rd gives 2, and three day rows.
                Dim Number_Of_Rows As Integer = DateDiff(DateInterval.Day, DTPFromDate.Value, DTPToDate.Value)
                Dim Rows_Date As Date = DTPFromDate.Value
                Dim Formular_Date, Formular_Date_Convert As String
                Formular_Date = "" : Formular_Date_Convert = ""

                For i = 0 To Number_Of_Rows

                    Formular_Date = CV.StringDateEN(Rows_Date.AddDays(i))

                    ' FirstRow is set back to 6 on each sheet's first day, so every sheet's day
                    ' rows begin just below the header on row 5.
                    If i = 0 Then
                        FirstRow = 6
                    End If

                    ' Mod_Designed
                    Dim style As New CellStyle()
                    style.Font.Size = 12 * 20 '(font size in units of 1/20 of a point)
                    style.Font.Weight = ExcelFont.BoldWeight
                    style.VerticalAlignment = VerticalAlignmentStyle.Center
                    style.HorizontalAlignment = HorizontalAlignmentStyle.Center
                    style.Borders.SetBorders(MultipleBorders.Around, System.Drawing.Color.Black, LineStyle.Thin)

                    k = 0
                    ' Target count k comes from the CustNo column of the first Customer row, or
                    ' stays 0 when no row comes back.
                    dsCallRpt = CallReport.GetCountVisitDateTarget(SalesNo, Formular_Date)
                    If dsCallRpt.Tables("Customer").Rows.Count > 0 Then
                        k = dsCallRpt.Tables("Customer").Rows(0)("CustNo")
                    End If

                    n = 0
                    ' Actual visit count n comes the same way from the SalesPlan table.
                    dsVisit = CallReport.GetCountVisitDateActually(SalesNo, Formular_Date)
                    If dsVisit.Tables("SalesPlan").Rows.Count > 0 Then
                        n = dsVisit.Tables("SalesPlan").Rows(0)("CustNo")
                    End If

                    ' Effective is the sum of two counts, one with flag 0 and one with flag 1.
                    TotalEffective = CallReport.GetCountVisitEffective(SalesNo, Formular_Date, 0)
                    TotalEffective = TotalEffective + CallReport.GetCountVisitEffective(SalesNo, Formular_Date, 1)
                    TotalTransaction = CallReport.Get_CountVisitTransaction(SalesNo, Formular_Date)

                    TotalAmount = CallReport.Get_NetTotal(SalesNo, Formular_Date)

                    ' The sheet shows the date converted from the LANRERO form used for the
                    ' queries.
                    Formular_Date_Convert = ConvertDateLANREROFormatToOMEGAFormat(Formular_Date)

                    ' The header styles, widths and titles are written again on every day; each
                    ' pass writes the same values.
                    ws.Cells("A5").Style = style
                    ws.Cells("B5").Style = style
                    ws.Cells("C5").Style = style
                    ws.Cells("D5").Style = style
                    ws.Cells("E5").Style = style
                    ws.Cells("F5").Style = style
                    ws.Cells("G5").Style = style
                    ws.Cells("H5").Style = style
                    ws.Cells("I5").Style = style

                    ws.Columns("A").Width = 15 * 256 '15 characters wide
                    ws.Columns("B").Width = 10 * 256
                    ws.Columns("C").Width = 10 * 256
                    ws.Columns("D").Width = 15 * 256
                    ws.Columns("E").Width = 15 * 256
                    ws.Columns("F").Width = 15 * 256
                    ws.Columns("G").Width = 20 * 256
                    ws.Columns("H").Width = 15 * 256
                    ws.Columns("I").Width = 20 * 256

                    ' Headder All table into Excel
                    ws.Cells("A5").Value = "Call Date"
                    ws.Cells("B5").Value = "Target"
                    ws.Cells("C5").Value = "Visit"
                    ws.Cells("D5").Value = "Non Visit"
                    ws.Cells("E5").Value = "Effective"
                    ws.Cells("F5").Value = "% Effective"
                    ws.Cells("G5").Value = "Transaction"
                    ws.Cells("H5").Value = "SKU / บิล"
                    ws.Cells("I5").Value = "ยอดขาย (บาท)"

                    Dim style_tabule As New CellStyle()
                    style_tabule.HorizontalAlignment = HorizontalAlignmentStyle.Right
                    style_tabule.VerticalAlignment = VerticalAlignmentStyle.Center
                    style_tabule.Font.Weight = ExcelFont.BoldWeight
                    style_tabule.Font.Size = 10 * 20
                    style_tabule.WrapText = True
                    style_tabule.Borders.SetBorders(MultipleBorders.Around, System.Drawing.Color.Black, LineStyle.Thin)

                    ' Each day styles a three-row block: the date row and the TOTAL and AVG rows
                    ' under it. The next day starts one row lower, so its date row replaces the
                    ' TOTAL labels and only the last day's TOTAL and AVG rows remain.
                    ws.Cells.GetSubrange("A" & FirstRow, "A" & FirstRow + 2).Style = style
                    ws.Cells.GetSubrange("B" & FirstRow, "I" & FirstRow).Style = style_tabule
                    ws.Cells.GetSubrange("B" & FirstRow + 1, "I" & FirstRow + 1).Style = style_tabule
                    ws.Cells.GetSubrange("B" & FirstRow + 2, "I" & FirstRow + 2).Style = style_tabule

                    ws.Cells("A" & FirstRow).Value = Formular_Date_Convert
                    ws.Cells("A" & FirstRow + 1).Value = "TOTAL"
                    ws.Cells("A" & FirstRow + 2).Value = "AVG"

                    ws.Cells("B" & FirstRow).Value = k
                    ws.Cells("C" & FirstRow).Value = n

                    ' Non Visit is Visit minus Target on the same row: 8 visits against 10 targets
                    ' gives -2.
                    Formular_NonVisit = "=C" & FirstRow & "-B" & FirstRow
                    ws.Cells("D" & FirstRow).Formula = Formular_NonVisit

                    ws.Cells("E" & FirstRow).Value = TotalEffective

                    ' The % sign in the formula makes E/C% equal E*100/C, rounded to 2 places,
                    ' with 0 visits giving 0: 3 effective out of 4 visits gives 75.
                    Formular_Effective = "=IF((C" & FirstRow & " = 0),0,ROUND((E" & FirstRow & "/C" & FirstRow & "%),2))"
                    ws.Cells("F" & FirstRow).Formula = Formular_Effective

                    ws.Cells("G" & FirstRow).Value = TotalTransaction

                    ' SKU per bill is Transaction divided by Effective, or 0 when Effective is 0.
                    Formular_SKU = "=IF((E" & FirstRow & "= 0),0,(G" & FirstRow & "/E" & FirstRow & "))"
                    ws.Cells("H" & FirstRow).Style.NumberFormat = "#,##0.00"
                    ws.Cells("H" & FirstRow).Formula = Formular_SKU

                    ws.Cells("I" & FirstRow).Style.NumberFormat = "#,##0.00"
                    ws.Cells("I" & FirstRow).Value = TotalAmount

                    ' FirstRow is i + 6 when tested, so it never equals i + 1 and each day moves
                    ' down one row: rows 6, 7, 8 for three days.
                    If FirstRow = (i + 1) Then
                        FirstRow = FirstRow - 1
                    Else
                        FirstRow = FirstRow + 1
                    End If

                Next

                ' After three days FirstRow is 9, so LastRow is 8, the last day row; FirstRow is
                ' now the TOTAL row and FirstRow + 1 the AVG row.
                LastRow = FirstRow - 1

                ' Sums column B from row 2 down to the last day row, which takes in every day row
                ' of the sheet.
                Formular_SUM_Target = "=SUM(B2:B" & LastRow & ")"
                ws.Cells("B" & FirstRow).Formula = Formular_SUM_Target

                ' After the For loop, i is one past its end value, so it equals the number of
                ' days: 3 for the 1st to the 3rd, making this the daily average.
                Formular_AVG_Target = "=B" & FirstRow & "/" & i
                ws.Cells("B" & FirstRow + 1).Style.NumberFormat = "#,##0"
                ws.Cells("B" & FirstRow + 1).Formula = Formular_AVG_Target

                Formular_SUM_Visit = "=SUM(C2:C" & LastRow & ")"
                ws.Cells("C" & FirstRow).Formula = Formular_SUM_Visit

                Formular_AVG_Visit = "=C" & FirstRow & "/" & i
                ws.Cells("C" & FirstRow + 1).Style.NumberFormat = "#,##0"
                ws.Cells("C" & FirstRow + 1).Formula = Formular_AVG_Visit

                Formular_SUM_NonVisit = "=C" & FirstRow & "-B" & FirstRow
                ws.Cells("D" & FirstRow).Formula = Formular_SUM_NonVisit

                Formular_AVG_NonVisit = "=D" & FirstRow & "/" & i
                ws.Cells("D" & FirstRow + 1).Style.NumberFormat = "#,##0"
                ws.Cells("D" & FirstRow + 1).Formula = Formular_AVG_NonVisit

                ' The target-sum variable is reused here to hold the Effective column's total.
                Formular_SUM_Target = "=SUM(E2:E" & LastRow & ")"
                ws.Cells("E" & FirstRow).Formula = Formular_SUM_Target

                Formular_AVG_Effective = "=E" & FirstRow & "/" & i
                ws.Cells("E" & FirstRow + 1).Style.NumberFormat = "#,##0"
                ws.Cells("E" & FirstRow + 1).Formula = Formular_AVG_Effective

                ' The total row's % Effective is worked out again from the summed Visit and
                ' Effective columns, not summed from the daily percentages.
                Formular_Effective = "=IF((C" & FirstRow & " = 0),0,ROUND((E" & FirstRow & "/C" & FirstRow & "%),2))"
                ws.Cells("F" & FirstRow).Formula = Formular_Effective

                ' The AVG row divides the total row's percentage by the day count i.
                Formular_AVG_PerEffec = "=F" & FirstRow & "/" & i
                ws.Cells("F" & FirstRow + 1).Style.NumberFormat = "#,##0"
                ws.Cells("F" & FirstRow + 1).Formula = Formular_AVG_PerEffec

                Formular_SUM_Trans = "=SUM(G2:G" & LastRow & ")"
                ws.Cells("G" & FirstRow).Formula = Formular_SUM_Trans

                Formular_AVG_Trans = "=G" & FirstRow & "/" & i
                ws.Cells("G" & FirstRow + 1).Style.NumberFormat = "#,##0"
                ws.Cells("G" & FirstRow + 1).Formula = Formular_AVG_Trans

                ' As on a day row, total Transaction is divided by total Effective, with 0 when
                ' Effective is 0.
                Formular_Total_SKU = "=IF((E" & FirstRow & "= 0),0,(G" & FirstRow & "/E" & FirstRow & "))"
                ws.Cells("H" & FirstRow).Style.NumberFormat = "#,##0.00"
                ws.Cells("H" & FirstRow).Formula = Formular_Total_SKU

                ' The AVG row's SKU is the AVG Transaction over the AVG Effective from the same
                ' row; both share the divisor i.
                Formular_AVGl_SKU = "=IF((E" & FirstRow + 1 & "= 0),0,(G" & FirstRow + 1 & "/E" & FirstRow + 1 & "))"
                ws.Cells("H" & FirstRow + 1).Style.NumberFormat = "#,##0.00"
                ws.Cells("H" & FirstRow + 1).Formula = Formular_AVGl_SKU

                Formular_SUM_NetTotal = "=SUM(I2:I" & LastRow & ")"
                ws.Cells("I" & FirstRow).Formula = Formular_SUM_NetTotal
                ws.Cells("I" & FirstRow).Style.NumberFormat = "#,##0.00"

                Formular_AVG_NetTotal = "=I" & FirstRow & "/" & i
                ws.Cells("I" & FirstRow + 1).Style.NumberFormat = "#,##0.00"
                ws.Cells("I" & FirstRow + 1).Formula = Formular_AVG_NetTotal

            Next

            Try
                ' The folder under the startup path is created if missing, and each run writes the
                ' same Call_Report.xlsx, replacing the last one.
                If Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
                End If
                ' The file is opened with its default program only after a successful save and
                ' message.
                ExcelFile.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\Call_Report.xlsx")
                Dim msg As String = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                System.Diagnostics.Process.Start(Application.StartupPath & "\REPORT_EXCEL\Call_Report.xlsx")
            Catch ex As Exception
                Dim msg As String = "Please close the Excel file."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Excel Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Nothing converts to False for this Boolean function.
                Return Nothing
            End Try

        Catch ex As Exception
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "CreateCallReport_Sku_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Turns the filter labels and mDeclaration lists into report formula fields, loads one of two
    ''' .rpt files and previews it.
    ''' </summary>
    Private Sub PrintRpt(ByVal Preview As Boolean)

        ' Closes the report loaded by an earlier preview before another is loaded.
        ReportObj.Report.Close()

        Dim i As Integer
        Dim strSalesNo, FromDatestring As String
        Dim strBranchCode, strSubBranchCode As String
        Dim strEmpcodeno As String

        ' Both sides go through Get_Language, so a label showing ALL in either language matches.
        ' With ALL, _BrancCode becomes every branch code joined by commas, without CSQ.
        If _LP_Branch_Chk = True And LanguageRM.Get_Language(lbBranchCode.Text.Trim) = LanguageRM.Get_Language("ALL") Then
            dt = BranchObj.Select_BranchLookup()
            For i = 0 To dt.Rows.Count - 1
                strBranchCode = dt.Rows(i)("BranchCode").ToString
                strSubBranchCode = strSubBranchCode & strBranchCode & ","
            Next
            strSubBranchCode = strSubBranchCode.Substring(0, strSubBranchCode.Length - 1)
            mDeclaration._BrancCode = strSubBranchCode
        ElseIf _LP_Branch_Chk = False And LanguageRM.Get_Language(lbBranchCode.Text.Trim) = LanguageRM.Get_Language("ALL") Then
            dt = BranchObj.Select_BranchLookup()
            For i = 0 To dt.Rows.Count - 1
                strBranchCode = dt.Rows(i)("BranchCode").ToString
                strSubBranchCode = strSubBranchCode & strBranchCode & ","
            Next
            If dt.Rows.Count > 0 Then
                strSubBranchCode = strSubBranchCode.Substring(0, strSubBranchCode.Length - 1)
                mDeclaration._BrancCode = strSubBranchCode
            End If
        Else
            ' A picked branch uses the Lp_BranchCode list as it stands.
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode.Substring(0, mDeclaration.Lp_BranchCode.Length)
            mDeclaration._BrancCode = mDeclaration.Lp_BranchCode

        End If

        ' Filter Saleno
        dt = EmployeeObj.Select_EmployeeViewSales(mDeclaration.Lp_SupCode)
        ' Builds a comma list of the sales codes from Select_EmployeeViewSales for the supervisor
        ' list; with no rows _SalesCode keeps its earlier value.
        For i = 0 To dt.Rows.Count - 1
            strSalesNo = dt.Rows(i)("EmpCode").ToString
            strEmpcodeno = strEmpcodeno & strSalesNo & ","
        Next
        If dt.Rows.Count > 0 Then
            strEmpcodeno = strEmpcodeno.Substring(0, strEmpcodeno.Length - 1)

            ' ALL uses the whole built list; otherwise only the code in the sales label is used.
            If LanguageRM.Get_Language(lbSalesCode.Text) = LanguageRM.Get_Language("ALL") Then
                mDeclaration._SalesCode = strEmpcodeno
            Else
                mDeclaration._SalesCode = lbSalesCode.Text.Trim
            End If
        End If

        ' The checkbox picks the visit-date sorted layout over the standard one.
        If chbSortByVisitDate.Checked = True Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\STD_SalesPlanTran_Sorting.rpt")
        Else
            ReportObj.Report.Load(Application.StartupPath & "\Report\STD_SalesPlanTran.rpt")
        End If

        ' Each value is passed through CSQ before becoming formula text; SalesNo holds the list
        ' filter and SalesNo_x the label as shown.
        ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(mDeclaration._SalesCode)
        ReportObj.Report.DataDefinition.FormulaFields("SalesNo_x").Text = CSQ(lbSalesCode.Text)
        ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)

        ' FromDatestring is reused for both ends of the range: it is set to the from-date, then to
        ' the to-date.
        FromDatestring = DataModule.ConvertDateFormat(DTPFromDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(FromDatestring)
        FromDatestring = DataModule.ConvertDateFormat(DTPToDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(FromDatestring)
        ' The From* fields carry the label texts, so the report shows the user's picks, such as
        ' ALL, while BranchCode carries the code list.
        ReportObj.Report.DataDefinition.FormulaFields("FromBranchNo").Text = CSQ(lbBranchCode.Text)
        ReportObj.Report.DataDefinition.FormulaFields("BranchCode").Text = CSQ(mDeclaration._BrancCode)
        ReportObj.Report.DataDefinition.FormulaFields("FromGMgrNo").Text = CSQ(lbGMgrCode.Text)
        ReportObj.Report.DataDefinition.FormulaFields("FromMgrNo").Text = CSQ(lbMgr.Text)
        ReportObj.Report.DataDefinition.FormulaFields("FromSupNo").Text = CSQ(lbSup.Text)
        ReportObj.Report.DataDefinition.FormulaFields("Print_Full_Addr").Text = CSQ(Pnt01)
        ReportObj.Report.DataDefinition.FormulaFields("Print_Pre_Addr").Text = CSQ(Pnt02)

        ' The report connects with the report server settings held in LANRERO.
        ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
        ' Preview runs only after every formula field and the connection are set.
        ReportObj.PreviewReport()

    End Sub

End Class
