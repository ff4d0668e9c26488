' Builds a call report for each salesman and each day between two picked dates, as an Excel
' workbook through GemBox.Spreadsheet or as a PDF through iTextSharp. On load, and after each
' lookup pick, the form fills shared comma-separated code lists for branch, general manager,
' manager, supervisor and sales. A pick at one level resets every lower level to the all label and
' refills its list. Both report paths ask CallReport for the sales numbers that match the sales
' list, then query target, visit, effective, transaction and net-total figures for each salesman
' and day. The workbook path writes daily rows plus TOTAL and AVG formulas on one sheet per
' salesman; the PDF path computes the same figures in code, with one table and page per salesman,
' and each path writes a fixed file name under the startup folder and then opens it.
Imports System.Math
Imports GemBox.Spreadsheet
Imports GemBox.Spreadsheet.Charts
Imports GemBox.Spreadsheet.Pictures
Imports GemBox.Spreadsheet.Drawing
Imports GemBox.Spreadsheet.Charts.Title
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Text
Imports System.IO

Public Class frmCallReport_New

#Region "Variable"
    Dim BranchObj As New Branch
    Public EmployeeObj As New Employee
    Dim SysConfObj As New SysConf
    Dim SalesPlan As New SalesPlan
    Dim CallReport As New CallReport
    ''' <summary>
    ''' Shared scratch table: each Load...Show method overwrites it with its own lookup result, so
    ''' it only ever holds the most recent one.
    ''' </summary>
    Dim dt As DataTable = New DataTable
    ''' <summary>
    ''' These hold the last result of the target and visit queries; each day's query replaces them.
    ''' </summary>
    Dim dsCallRpt As New DataSet
    Dim dsVisit As New DataSet
    Dim dsEffec As New DataSet
    Dim dsTrans As New DataSet
    Dim ReportObj As New ReportUtility
    Private _rptname As String

    Dim _LP_Branch_Chk As Boolean '@A749

    ''' <summary>
    ''' Formula text for the per-day cells, rebuilt for every day row before it is assigned.
    ''' </summary>
    Private Formular_NonVisit As String

    Private Formular_Effective As String

    Private Formular_SKU As String

    ''' <summary>
    ''' Formula text for the TOTAL row, rebuilt for each worksheet from that sheet's footer row
    ''' number.
    ''' </summary>
    Private Formular_SUM_Target As String
    Private Formular_SUM_Visit As String
    Private Formular_SUM_NonVisit As String
    Private Formular_SUM_Effective As String
    Private Formular_SUM_PerEffec As String
    Private Formular_SUM_Trans As String
    Private Formular_Total_SKU As String
    Private Formular_SUM_NetTotal As String

    ''' <summary>
    ''' Formula text for the AVG row; most of these divide a TOTAL cell by the number of days.
    ''' </summary>
    Private Formular_AVG_Target As String
    Private Formular_AVG_Visit As String
    Private Formular_AVG_NonVisit As String
    Private Formular_AVG_Effective As String
    Private Formular_AVG_PerEffec As String
    Private Formular_AVG_Trans As String
    Private Formular_AVGl_SKU As String
    Private Formular_AVG_NetTotal As String

    Private _StringBranchCode As String = "" 'A441

    Private _StringSalesNo As String = "" 'A441

    ''' <summary>
    ''' Label text meaning no filter, chosen by language at load and written into every selection
    ''' label that gets reset.
    ''' </summary>
    Private sALL As String

#End Region

#Region "Property"
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
#End Region

#Region "Form and Button Event"
    Private Sub frmCallReport_New_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        If (LANRERO.Use_Language = "TH") Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        ' All five selection labels start at the all label, and the five lists are filled right
        ' after, so a report can run without any lookup being made.
        lbBranchCode.Text = sALL
        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL
        lbSup.Text = sALL
        lbSalesCode.Text = sALL

        Call LoadBranchShow()
        Call LoadGMShowShow()
        Call LoadMGRShow()
        Call LoadSupervisorShow()
        Call LoadSalesShow()
    End Sub

    ''' <summary>
    ''' Rebuilds Lp_BranchCode from scratch: each branch code is run through CSQ and the results are
    ''' joined with commas. For example, codes B1 and B2 give CSQ(B1), a comma, then CSQ(B2). An
    ''' empty lookup leaves the list empty.
    ''' </summary>
    Private Sub LoadBranchShow()
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup

        For i As Integer = 0 To dt.Rows.Count - 1
            Dim BCode As String
            BCode = dt.Rows(i).Item("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(BCode) & ","
        Next

        ' The loop leaves a trailing comma, and dropping the last character removes it. The check
        ' keeps Substring from getting a length of -1 on an empty list, which would throw.
        If (Lp_BranchCode <> "") Then '@2
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same join pattern as the branch list, over the general-manager lookup.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr

        For i As Integer = 0 To dt.Rows.Count - 1
            Dim GMCode As String
            GMCode = dt.Rows(i).Item("EmpCode")
            Lp_GMCode = Lp_GMCode & CSQ(GMCode) & ","
        Next

        If (Lp_GMCode <> "") Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same join pattern, but one more entry, CSQ(""), is appended after the loop. The list
    ''' therefore also includes an empty manager code, and it is never empty, so the trim always
    ''' runs.
    ''' </summary>
    Private Sub LoadMGRShow()
        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim MGRCode As String
            MGRCode = dt.Rows(i).Item("EmpCode")
            Lp_MGRCode = Lp_MGRCode & CSQ(MGRCode) & ","
        Next
        Lp_MGRCode = Lp_MGRCode & CSQ("") & ","
        If (Lp_MGRCode <> "") Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same join pattern over the supervisor lookup.
    ''' </summary>
    Private Sub LoadSupervisorShow()
        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim SupCode As String
            SupCode = dt.Rows(i).Item("EmpCode")
            Lp_SupCode = Lp_SupCode & CSQ(SupCode) & ","
        Next
        If (Lp_SupCode <> "") Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' This list is what both report paths pass to CallReport.GetSaleNo to decide which salesmen
    ''' get a sheet or a page.
    ''' </summary>
    Private Sub LoadSalesShow()
        Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim SalesCode As String
            SalesCode = dt.Rows(i).Item("EmpCode")
            Lp_SalesCode = Lp_SalesCode & CSQ(SalesCode) & ","
        Next
        If (Lp_SalesCode <> "") Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' The dialog reports its pick through mDeclaration._BrancCode, which is cleared first so an
    ''' earlier code cannot be shown. On OK, every level below branch is reset to the all label and
    ''' its list is rebuilt after the new choice.
    ''' </summary>
    Private Sub btnSearchBranch_Click(sender As Object, e As EventArgs) Handles btnSearchBranch.Click
        Dim _frmlookup As New frmLookupBranch_New
        mDeclaration._BrancCode = ""
        If (_frmlookup.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = _BrancCode
            ' SendKeys moves focus on to the next control after a pick.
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
        ' The dialog is disposed whether or not OK was pressed.
        _frmlookup.Dispose()
        _frmlookup = Nothing
    End Sub

    ''' <summary>
    ''' Same cascade one level down: a general-manager pick resets the manager, supervisor and sales
    ''' selections.
    ''' </summary>
    Private Sub btnSearchGM_Click(sender As Object, e As EventArgs) Handles btnSearchGM.Click
        Dim _frmlookup As New frmLookupGM_New
        mDeclaration._GMCode = ""
        If (_frmlookup.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lbGMgrCode.Text = _GMCode
            SendKeys.Send("{TAB}")

            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL

            Call LoadMGRShow()
            Call LoadSupervisorShow()
            Call LoadSalesShow()
        End If
        _frmlookup.Dispose()
        _frmlookup = Nothing
    End Sub
    ''' <summary>
    ''' A manager pick resets only the supervisor and sales selections.
    ''' </summary>
    Private Sub btnSearchMGR_Click(sender As Object, e As EventArgs) Handles btnSearchMGR.Click
        Dim _frmlookup As New frmLookupMGR_New
        mDeclaration._MGRCode = ""
        If (_frmlookup.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lbMgr.Text = _MGRCode
            SendKeys.Send("{TAB}")

            lbSup.Text = sALL
            lbSalesCode.Text = sALL

            Call LoadSupervisorShow()
            Call LoadSalesShow()
        End If
        _frmlookup.Dispose()
        _frmlookup = Nothing
    End Sub
    ''' <summary>
    ''' A supervisor pick resets only the sales selection.
    ''' </summary>
    Private Sub btnSearchSup_Click(sender As Object, e As EventArgs) Handles btnSearchSup.Click

        Dim _frmlookup As New frmLookupSup_New
        mDeclaration._SupCode = ""
        If (_frmlookup.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lbSup.Text = _SupCode
            SendKeys.Send("{TAB}")
            lbSalesCode.Text = sALL
            Call LoadSalesShow()
        End If
        _frmlookup.Dispose()
        _frmlookup = Nothing

    End Sub
    ''' <summary>
    ''' The sales pick is the lowest level, so nothing below it is reset or reloaded.
    ''' </summary>
    Private Sub btnSearchSales_Click(sender As Object, e As EventArgs) Handles btnSearchSales.Click

        Dim _frmlookup As New frmLookupSales_New
        mDeclaration._SalesCode = ""
        If (_frmlookup.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lbSalesCode.Text = _SalesCode
            SendKeys.Send("{TAB}")
        End If
        _frmlookup.Dispose()
        _frmlookup = Nothing

    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click, btnPrint.Click
        ' Preview builds the workbook and Print the PDF.
        mDeclaration.ChooseRpt_Excel = (sender Is btnPreview)
        ' Comparing the sender sets exactly one of the two global flags, so a single press runs
        ' only one report path.
        mDeclaration.ChooseRpt_PDF = (sender Is btnPrint)
        If (mDeclaration.ChooseRpt_Excel = True) Then
            CreateCallReport_Sku_Invoice()

        End If
        If (mDeclaration.ChooseRpt_PDF = True) Then
            Thai_Font_For_PDF()
        End If
    End Sub
#End Region

#Region "Methods Private"

    ''' <summary>
    ''' For each salesman returned for Lp_SalesCode, this adds a worksheet with a four-line header,
    ''' one row per day from row 6 on, and a TOTAL and AVG footer built from spreadsheet formulas.
    ''' The workbook is saved and opened only after every sheet is built. A failure while building
    ''' goes to the outer catch, and then no file is written.
    ''' </summary>
    Private Function CreateCallReport_Sku_Invoice() As Boolean

        Dim sFromDate As String = ConvertDateToLANREROFormat(DTPFromDate.Value)
        Dim sToDate As String = ConvertDateToLANREROFormat(DTPToDate.Value)
        Dim sMonth As String = DTPFromDate.Value.Month

        ' GemBox needs the license set before an ExcelFile is created and used.
        SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
        Dim TotalSumTgt, TotalSumVis, TotalSumEff, TotalSumTran, StartRow, EndRow, xCount As Integer
        Dim TotalSumNetTotal As Double
        Dim xls As ExcelFile = New ExcelFile
        xls.GroupMethodsAffectedCellsLimit = 90000


        Dim r As Integer = 4
        Try
            Dim dss As New DataSet
            ' Each row in the Sales table yields one worksheet named by its SalesNo, so that value
            ' has to be a valid sheet name that no other row repeats.
            dss = CallReport.GetSaleNo(Lp_SalesCode)

            Dim sSales As String = ""
            Dim xlsw As ExcelWorksheet
            For Each rows As DataRow In dss.Tables("Sales").Rows
                sSales = CV.String(rows("SalesNo"))
                ''Creat Sheetname'' 
                xlsw = xls.Worksheets.Add(sSales)
                xlsw.PrintOptions.Portrait = False

                ''Header''
                xlsw.Cells(0, 0).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now(), ":")
                ' Cells(row, column) is zero-based, so the header text fills A1 to A4. The string
                ' addresses used below, such as "A5", are one-based, which puts the column
                ' headings in row 5.
                xlsw.Cells(1, 0).Value = XpCaption1.Text
                xlsw.Cells(2, 0).Value = " Date From : " & CV.StringDDMMMYYYY(sFromDate, " ") & " - " & CV.StringDDMMMYYYY(sToDate, " ")
                xlsw.Cells(3, 0).Value = " Salesman : [" & lbSalesCode.Text & "]"

                Dim cs As CellStyle = New CellStyle()
                ' Font size is in twentieths of a point, so 20 * 12 is 12 pt; 20 * 35 equals 700,
                ' the bold weight used below.
                cs.Font.Size = 20 * 12
                cs.Font.Weight = 20 * 35
                xlsw.Cells(0, 0).Style = cs
                ''----------------------- 
                Dim intDay As Integer = DateDiff(DateInterval.Day, DTPFromDate.Value, DTPToDate.Value)
                Dim dt As Date = DTPFromDate.Value
                Dim CallDate As String = ""
                Dim CallDate_Ex As String = ""

                ' StartRow is the one-based sheet row for the current day: day 0 goes to row 6,
                ' just under the headings, and each later day goes one row lower.
                For xCount = 0 To intDay
                    CallDate = CV.StringDateEN(dt.AddDays(xCount))
                    If (xCount = 0) Then StartRow = 6

                    cs = New CellStyle()
                    cs.Font.Size = 12 * 20
                    cs.Font.Weight = 700
                    cs.VerticalAlignment = VerticalAlignmentStyle.Center
                    cs.HorizontalAlignment = HorizontalAlignmentStyle.Center
                    cs.Borders.SetBorders(MultipleBorders.Bottom Or MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right, Color.Black, LineStyle.Thin)

                    dsCallRpt = CallReport.GetCountVisitDateTarget(sSales, CallDate)
                    Dim IntTarget As Integer = 0
                    ' With no row returned, the target stays 0; otherwise the first row's CustNo
                    ' is used as the count.
                    If (dsCallRpt.Tables("Customer").Rows.Count > 0) Then IntTarget = dsCallRpt.Tables("Customer").Rows(0).Item("CustNo")
                    Dim IntVisit As Integer = 0
                    dsVisit = CallReport.GetCountVisitDateActually(sSales, CallDate)
                    If (dsVisit.Tables("SalesPlan").Rows.Count > 0) Then IntVisit = dsVisit.Tables("SalesPlan").Rows(0).Item("CustNo")

                    Dim IntEffec As Integer
                    ' The effective count is the sum of two queries, passing 0 and then 1 as the
                    ' last argument.
                    IntEffec = CallReport.GetCountVisitEffective(sSales, CallDate, 0)
                    IntEffec = IntEffec + CallReport.GetCountVisitEffective(sSales, CallDate, 1)

                    Dim IntTrans As Integer = CallReport.Get_CountVisitTransaction(sSales, CallDate)
                    Dim NetTotal As Double = CallReport.Get_NetTotal(sSales, CallDate)

                    CallDate_Ex = CV.StringDDMMM(CallDate, " ")
                    ' The heading styles, column widths and captions are rewritten on every day
                    ' pass, and the result is the same each time.
                    xlsw.Cells("A5").Style = cs
                    xlsw.Cells("B5").Style = cs
                    xlsw.Cells("C5").Style = cs
                    xlsw.Cells("D5").Style = cs
                    xlsw.Cells("E5").Style = cs
                    xlsw.Cells("F5").Style = cs
                    xlsw.Cells("G5").Style = cs
                    xlsw.Cells("H5").Style = cs
                    xlsw.Cells("I5").Style = cs
                    '"Call Date,Target,Visit,Non Visit,Effective,%Effective,Transaction,SKU/Bill,ยอดขาย(บาท)"
                    xlsw.Columns("A").Width = 3840
                    ' Widths are in 1/256 of a character width, so 3840 is 15 characters, 2560 is
                    ' 10 and 5120 is 20.
                    xlsw.Columns("B").Width = 2560
                    xlsw.Columns("C").Width = 2560
                    xlsw.Columns("D").Width = 3840
                    xlsw.Columns("E").Width = 3840
                    xlsw.Columns("F").Width = 3840
                    xlsw.Columns("G").Width = 5120
                    xlsw.Columns("H").Width = 3840
                    xlsw.Columns("I").Width = 5120

                    xlsw.Cells("A5").Value = "Call Date"
                    xlsw.Cells("B5").Value = "Target"
                    xlsw.Cells("C5").Value = "Visit"
                    xlsw.Cells("D5").Value = "Non Visit"
                    xlsw.Cells("E5").Value = "Effective"
                    xlsw.Cells("F5").Value = "% Effective"
                    xlsw.Cells("G5").Value = "Transaction"
                    xlsw.Cells("H5").Value = "SKU / Bill"
                    xlsw.Cells("I5").Value = "Sales Amount(Baht)"

                    Dim cs2 As New CellStyle
                    cs2.HorizontalAlignment = HorizontalAlignmentStyle.Right
                    cs2.VerticalAlignment = VerticalAlignmentStyle.Center
                    cs2.Font.Weight = 700
                    cs2.Font.Size = 10 * 20
                    cs2.WrapText = True
                    cs2.Borders.SetBorders(MultipleBorders.Bottom Or MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right, Color.Black, LineStyle.Thin)


                    ' Styles and labels go on this day's row and the two rows below it. The TOTAL
                    ' and AVG labels are overwritten by the next day's date and figures, so only
                    ' the pair written on the last day survives, directly under the final day row,
                    ' where the footer formulas are placed.
                    xlsw.Cells.GetSubrange("A" & CStr(StartRow), "A" & CStr(StartRow + 2)).Style = cs


                    xlsw.Cells.GetSubrange("B" & CStr(StartRow), "I" & CStr(StartRow)).Style = cs2

                    xlsw.Cells.GetSubrange("B" & CStr(StartRow + 1), "I" & CStr(StartRow + 1)).Style = cs2
                    xlsw.Cells.GetSubrange("B" & CStr(StartRow + 2), "I" & CStr(StartRow + 2)).Style = cs2

                    xlsw.Cells("A" & CStr(StartRow)).Value = CallDate_Ex
                    xlsw.Cells("A" & CStr(StartRow + 1)).Value = "TOTAL"
                    xlsw.Cells("A" & CStr(StartRow + 2)).Value = "AVG"

                    xlsw.Cells("B" & CStr(StartRow)).Value = IntTarget
                    xlsw.Cells("C" & CStr(StartRow)).Value = IntVisit


                    ' Non visit is target minus visit in the same row; for example, 10 - 7 gives
                    ' 3.
                    Formular_NonVisit = "=B" & StartRow & "-C" & StartRow
                    xlsw.Cells("D" & CStr(StartRow)).Formula = Formular_NonVisit

                    xlsw.Cells("E" & CStr(StartRow)).Value = IntEffec

                    ' In Excel, C6% means C6 divided by 100, so E6/C6% is E6/C6*100, rounded to
                    ' two places. Three effective visits out of 4 give 75. A zero visit count
                    ' shows 0 instead of a division error.
                    Formular_Effective = "=IF((C" & StartRow & " = 0),0,ROUND((E" & StartRow & "/C" & StartRow & "%),2))"
                    xlsw.Cells("F" & CStr(StartRow)).Formula = Formular_Effective

                    xlsw.Cells("G" & CStr(StartRow)).Value = IntTrans

                    ' SKU per bill is transactions divided by effective visits, or 0 when there
                    ' are none; 9 transactions over 3 effective visits give 3.00.
                    Formular_SKU = "=IF((E" & StartRow & "= 0),0,(G" & StartRow & "/E" & StartRow & "))"
                    xlsw.Cells("H" & CStr(StartRow)).Style.NumberFormat = "#,##0.00"
                    xlsw.Cells("H" & CStr(StartRow)).Formula = Formular_SKU
                    xlsw.Cells("I" & CStr(StartRow)).Style.NumberFormat = "#,##0.00"
                    xlsw.Cells("I" & CStr(StartRow)).Value = NetTotal


                    ' Here StartRow is 6 plus the day index, so the row moves down by one per day:
                    ' 6, 7, 8 and so on.
                    If (StartRow = xCount + 1) Then
                        StartRow = StartRow - 1
                    Else
                        StartRow = StartRow + 1
                    End If


                Next xCount
                ' After the loop, StartRow is the row under the last day, which is the TOTAL row,
                ' and StartRow + 1 is the AVG row; EndRow is the last day row. For three days,
                ' rows 6 to 8 hold the days, TOTAL is row 9 and AVG is row 10.
                EndRow = StartRow - 1

                ''==== DateFormula Footer Total ====
                Formular_SUM_Target = "=SUM(B2:B" & EndRow & ")"
                xlsw.Cells("B" & CStr(StartRow)).Formula = Formular_SUM_Target

                ' When a For loop ends, VB leaves its counter one past the upper bound. So xCount
                ' here equals the number of days, 3 for a three-day range, and each AVG cell is
                ' the TOTAL cell divided by that count.
                Formular_AVG_Target = "=B" & StartRow & "/" & xCount
                xlsw.Cells("B" & CStr(StartRow + 1)).Style.NumberFormat = "#,##0"
                xlsw.Cells("B" & CStr(StartRow + 1)).Formula = Formular_AVG_Target

                Formular_SUM_Visit = "=SUM(C2:C" & EndRow & ")"
                xlsw.Cells("C" & CStr(StartRow)).Formula = Formular_SUM_Visit

                Formular_AVG_Visit = "=C" & StartRow & "/" & xCount
                xlsw.Cells("C" & CStr(StartRow + 1)).Style.NumberFormat = "#,##0"
                xlsw.Cells("C" & CStr(StartRow + 1)).Formula = Formular_AVG_Visit

                Formular_SUM_NonVisit = "=B" & StartRow & "-C" & StartRow
                xlsw.Cells("D" & CStr(StartRow)).Formula = Formular_SUM_NonVisit

                Formular_AVG_NonVisit = "=D" & StartRow & "/" & xCount
                xlsw.Cells("D" & CStr(StartRow + 1)).Style.NumberFormat = "#,##0"
                xlsw.Cells("D" & CStr(StartRow + 1)).Formula = Formular_AVG_NonVisit

                Formular_SUM_Target = "=SUM(E2:E" & EndRow & ")"
                xlsw.Cells("E" & CStr(StartRow)).Formula = Formular_SUM_Target

                Formular_AVG_Effective = "=E" & StartRow & "/" & xCount
                xlsw.Cells("E" & CStr(StartRow + 1)).Style.NumberFormat = "#,##0"
                xlsw.Cells("E" & CStr(StartRow + 1)).Formula = Formular_AVG_Effective


                ' The TOTAL percentage is recomputed from the summed effective and visit counts;
                ' the daily percentages are not added up.
                Formular_Effective = "=IF((C" & StartRow & " = 0),0,ROUND((E" & StartRow & "/C" & StartRow & "%),2))"
                xlsw.Cells("F" & CStr(StartRow)).Formula = Formular_Effective

                ' The AVG percentage is the TOTAL percentage divided by the day count, so 75 over
                ' 3 days shows 25, formatted with no decimals.
                Formular_AVG_PerEffec = "=F" & StartRow & "/" & xCount
                xlsw.Cells("F" & CStr(StartRow + 1)).Style.NumberFormat = "#,##0"
                xlsw.Cells("F" & CStr(StartRow + 1)).Formula = Formular_AVG_PerEffec

                Formular_SUM_Trans = "=SUM(G2:G" & EndRow & ")"
                xlsw.Cells("G" & CStr(StartRow)).Formula = Formular_SUM_Trans

                Formular_AVG_Trans = "=G" & StartRow & "/" & xCount
                xlsw.Cells("G" & CStr(StartRow + 1)).Style.NumberFormat = "#,##0"
                xlsw.Cells("G" & CStr(StartRow + 1)).Formula = Formular_AVG_Trans

                Formular_Total_SKU = "=IF((E" & StartRow & "= 0),0,(G" & StartRow & "/E" & StartRow & "))"
                xlsw.Cells("H" & CStr(StartRow)).Style.NumberFormat = "#,##0.00"
                xlsw.Cells("H" & CStr(StartRow)).Formula = Formular_Total_SKU
                ' AVG SKU per bill divides average transactions by average effective visits. The
                ' day count cancels out, so it shows the same value as the TOTAL row.
                Formular_AVGl_SKU = "=IF((E" & (StartRow + 1) & "= 0),0,(G" & (StartRow + 1) & "/E" & (StartRow + 1) & "))"
                xlsw.Cells("H" & CStr(StartRow + 1)).Style.NumberFormat = "#,##0.00"
                xlsw.Cells("H" & CStr(StartRow + 1)).Formula = Formular_AVGl_SKU

                Formular_SUM_NetTotal = "=SUM(I2:I" & EndRow & ")"
                ' The net total sums the daily sales amounts, and the AVG cell below divides that
                ' sum by the day count.
                xlsw.Cells("I" & CStr(StartRow)).Formula = Formular_SUM_NetTotal
                xlsw.Cells("I" & CStr(StartRow)).Style.NumberFormat = "#,##0.00"

                Formular_AVG_NetTotal = "=I" & StartRow & "/" & xCount
                xlsw.Cells("I" & CStr(StartRow + 1)).Style.NumberFormat = "#,##0.00"
                xlsw.Cells("I" & CStr(StartRow + 1)).Formula = Formular_AVG_NetTotal

            Next

            Try

                ' The output folder is created beside the executable on first use.
                If Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
                End If

                ' The file name is fixed, so each run replaces the previous workbook. Saving fails
                ' if that file is still open in Excel, and the inner catch reports that case.
                xls.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\" & "Call_Report.xlsx")

                Dim msg As String = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), _
                                                  "Excel", _
                                                  MessageBoxButtons.OK, _
                                                  MessageBoxIcon.Information, _
                                                  MessageBoxDefaultButton.Button1)
                ' Opens the saved workbook in whatever application the system associates with
                ' .xlsx files.
                Process.Start(Application.StartupPath & "\REPORT_EXCEL\" & "Call_Report.xlsx")
            Catch ex As Exception


                ' Any failure in creating the folder, saving or opening lands here with a message
                ' asking the user to close the file. The function then exits without clearing
                ' ChooseRpt_Excel.
                Dim msg As String = "Please close the Excel file."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), _
                                                   "Excel Error", _
                                                   MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Error, _
                                                   MessageBoxDefaultButton.Button1)

                Exit Function
            End Try

        Catch ex As Exception
            ' Errors while querying or building the sheets end here: the Excel flag is cleared and
            ' the raw exception message is shown.
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "CreateCallReport_Sku_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' Builds the PDF version: one table per salesman with a row per date, then a TOTAL row and an
    ''' AVG row, all computed in code. Each salesman starts a new page, and the progress bar
    ''' advances once per salesman.
    ''' </summary>
    Private Function Thai_Font_For_PDF() As Boolean
        Dim totalSumTgt, totalSumTgt_Sub, totalSumVis, totalSumVis_Sub, totalSumEff, totalSumEff_Sub, totalSumTran, totalSumTran_Sub, StartRow As Integer
        Dim totalSumNetTotal, totalSumNetTotal_Sub As Double
        Dim totalSumTran2 As Double

        ' fs is declared outside the Try so the catch can close the stream if building fails
        ' partway.
        Dim fs As FileStream = Nothing
        Try
            Dim doc As iTextSharp.text.Document = New iTextSharp.text.Document()

            ' These FontFactory fonts pass code page 874, Windows Thai, as their encoding and are
            ' used for the figures and English labels.
            Dim customfont As iTextSharp.text.Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString, 8, iTextSharp.text.Font.NORMAL)
            Dim Font8 As iTextSharp.text.Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString, 9, iTextSharp.text.Font.NORMAL)
            Dim FontHead10 As iTextSharp.text.Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString, 10, iTextSharp.text.Font.BOLD)
            Dim FontHead12 As iTextSharp.text.Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString, 12, iTextSharp.text.Font.BOLD)

            ' Tahoma is loaded straight from the Windows fonts folder with Identity-H encoding and
            ' embedded, which lets the Thai column headings and sales names render. If the file is
            ' missing, CreateFont throws and the catch reports it.
            Dim basefont As BaseFont = BaseFont.CreateFont(Environment.GetFolderPath(Environment.SpecialFolder.Fonts) & "\Tahoma.TTF", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)

            Dim Font_Thai8_tahoma As iTextSharp.text.Font = New iTextSharp.text.Font(basefont, 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            Dim Font_Thai8_Bold_tahoma As iTextSharp.text.Font = New iTextSharp.text.Font(basefont, 8, iTextSharp.text.Font.BOLD, BaseColor.BLACK)

            ' The REPORT_PDF folder is created on demand. FileMode.Create
            ' replaces an earlier report.
            If Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_PDF") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_PDF")
            End If
            fs = New FileStream(Application.StartupPath & "\REPORT_PDF\" & "Call_Report.PDF", FileMode.Create)
            ' The writer binds the document to the file stream, and Open has to come before any
            ' Add.
            PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.ResetPageCount()
            Dim InvNO As String = ""
            Dim salesName As String = ""

            Dim ds As New DataSet
            ds = CallReport.GetSaleNo(Lp_SalesCode)
            Dim sSales As String = ""
            Dim sSalesName As String = ""

            ' The progress bar's range is the number of salesmen returned.
            pgbWork.Maximum = ds.Tables("Sales").Rows.Count
            pgbWork.Value = 0
            For Each rows As DataRow In ds.Tables("Sales").Rows
                sSales = CV.String(rows("SalesNo"))
                sSalesName = CV.String(rows("SalesName"))

                ' Every salesman's page starts with the same print-date, title, date-range and
                ' sales lines, followed by that salesman's number and name.
                doc.Add(New Paragraph("Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now(), ":"), customfont))
                doc.Add(New Paragraph(" ", Font8))
                doc.Add(New Paragraph("CALL REPORT  ", FontHead12))
                doc.Add(New Paragraph("Date : " & CV.StringDateTH(CStr(DTPFromDate.Value)) & "  To  " & CV.StringDateTH(CStr(DTPToDate.Value)), Font8))
                doc.Add(New Paragraph("Sales : " & _SalesCode, Font8))
                doc.Add(New Paragraph(" ", Font8))
                doc.Add(New Paragraph("SalesNo. :  " & sSales & "  " & sSalesName, Font_Thai8_tahoma))
                doc.Add(New Paragraph(" ", Font8))
                Dim table As PdfPTable = New PdfPTable(9)  '****** Add column in Table *****
                table.DefaultCell.Padding = 3
                ' Widths are relative and sum to 90, so the Call Date column gets 10/90 of a table
                ' stretched to the full page width.
                Dim width() As Single = {10, 8, 8, 10, 10, 10, 10, 12, 12}
                table.SetWidths(width)
                table.WidthPercentage = 100
                table.DefaultCell.BorderWidth = 1
                ' The default cell right-aligns everything added through AddCell, including the
                ' dates and labels.
                table.DefaultCell.HorizontalAlignment = Rectangle.ALIGN_RIGHT
                table.AddCell(New Phrase("Call Date", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase("Target", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase("Visit", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase("Non Visit", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase("Effective", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase("% Effective", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase("Transaction", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase("SKU / บิล", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase("ยอดขาย (บาท)", Font_Thai8_Bold_tahoma))
                ' HeaderRows = 1 repeats the caption row if a salesman's table runs onto another
                ' page.
                table.HeaderRows = 1
                table.DefaultCell.BorderWidth = 1
                Dim CallDate As String = ""
                Dim CallDate_Ex As String = ""

                Dim intDay As Integer = DateDiff(DateInterval.Day, DTPFromDate.Value, DTPToDate.Value)
                Dim dt As Date = DTPFromDate.Value
                Dim i As Integer

                '******** Conidtion : Date *************
                For i = 0 To intDay
                    ' Unlike the workbook, each figure here is computed in code: non visit is
                    ' target minus visit, % effective is effective over visit times 100, and SKU
                    ' per bill is transactions over effective.
                    CallDate = CV.StringDateEN(dt.AddDays(i))
                    If (i = 0) Then StartRow = 6

                    Dim IntTarget As Integer = 0
                    dsCallRpt = CallReport.GetCountVisitDateTarget(sSales, CallDate)
                    If (dsCallRpt.Tables("Customer").Rows.Count > 0) Then IntTarget = dsCallRpt.Tables("Customer").Rows(0).Item("CustNo")

                    Dim IntVisit As Integer = 0
                    dsVisit = CallReport.GetCountVisitDateActually(sSales, CallDate)
                    If (dsVisit.Tables("SalesPlan").Rows.Count > 0) Then IntVisit = dsVisit.Tables("SalesPlan").Rows(0).Item("CustNo")

                    Dim IntEffec As Integer
                    IntEffec = CallReport.GetCountVisitEffective(sSales, CallDate, 0)
                    IntEffec = IntEffec + CallReport.GetCountVisitEffective(sSales, CallDate, 1)

                    Dim IntTrans As Integer = CallReport.Get_CountVisitTransaction(sSales, CallDate)
                    Dim NetTotal As Double = CallReport.Get_NetTotal(sSales, CallDate)

                    ' The date is converted into the display format used by the first column.
                    CallDate_Ex = ConvertDateLANREROFormatToOMEGAFormat(CallDate)

                    table.AddCell(New Phrase(CallDate_Ex, Font_Thai8_tahoma))
                    table.AddCell(New Phrase(CStr(IntTarget), customfont))
                    table.AddCell(New Phrase(CStr(IntVisit), customfont))
                    table.AddCell(New Phrase(CStr(IntTarget - IntVisit), customfont))
                    table.AddCell(New Phrase(CStr(IntEffec), customfont))
                    ' IIf evaluates both branches, but Integer / Integer in VB yields a Double. A
                    ' zero visit count therefore gives NaN or Infinity rather than an exception,
                    ' and IIf then returns 0. Three effective visits out of 4 show 75.
                    table.AddCell(New Phrase(CStr(Math.Round(IIf(IntVisit = 0, 0, (IntEffec / IntVisit) * 100), 2)), customfont))
                    table.AddCell(New Phrase(CStr(IntTrans), customfont))
                    table.AddCell(New Phrase(Format(IIf(IntEffec = 0, 0, IntTrans / IntEffec), "#,##0.00"), customfont))
                    table.AddCell(New Phrase(Format(NetTotal, "#,##0.00"), customfont))

                    If (StartRow = i + 1) Then
                        StartRow = StartRow - 1
                    Else
                        StartRow = StartRow + 1
                    End If

                    '=== SubTotal =====
                    totalSumTgt_Sub += IntTarget
                    totalSumVis_Sub += IntVisit
                    totalSumEff_Sub += IntEffec
                    totalSumTran_Sub += IntTrans
                    totalSumNetTotal_Sub += NetTotal
                Next

                ' In the TOTAL row, the percentage and SKU cells are recomputed from the summed
                ' counts; 12 effective out of 20 visits give 60.
                table.AddCell(New Phrase("TOTAL", Font_Thai8_Bold_tahoma))
                table.AddCell(New Phrase(CStr(totalSumTgt_Sub), customfont))
                table.AddCell(New Phrase(CStr(totalSumVis_Sub), customfont))
                table.AddCell(New Phrase(CStr(totalSumTgt_Sub - totalSumVis_Sub), customfont))
                table.AddCell(New Phrase(CStr(totalSumEff_Sub), customfont))
                table.AddCell(New Phrase(CStr(Math.Round(IIf(totalSumVis_Sub = 0, 0, totalSumEff_Sub / totalSumVis_Sub * 100), 2)), customfont))
                table.AddCell(New Phrase(CStr(totalSumTran_Sub), customfont))
                table.AddCell(New Phrase(Format(IIf(totalSumEff_Sub = 0, 0, totalSumTran_Sub / totalSumEff_Sub), "#,##0.00"), customfont))
                table.AddCell(New Phrase(Format(totalSumNetTotal_Sub, "#,##0.00"), customfont))

                '=== Average ====
                table.AddCell(New Phrase("AVG", Font_Thai8_Bold_tahoma))
                ' After the loop, i equals intDay + 1, the number of days, so these cells are
                ' per-day averages: a total target of 30 over three days shows 10.
                table.AddCell(New Phrase(CStr(Math.Round(totalSumTgt_Sub / i, 0)), customfont))
                table.AddCell(New Phrase(CStr(Math.Round(totalSumVis_Sub / i, 0)), customfont))
                table.AddCell(New Phrase(CStr(Math.Round((totalSumTgt_Sub - totalSumVis_Sub) / i, 0)), customfont))
                table.AddCell(New Phrase(CStr(Math.Round(totalSumEff_Sub / i, 0)), customfont))
                ' The AVG percentage is the TOTAL percentage divided by the day count and rounded
                ' to a whole number, which matches the workbook's AVG percentage cell.
                table.AddCell(New Phrase(CStr(Math.Round(IIf(totalSumVis_Sub = 0, 0, totalSumEff_Sub / totalSumVis_Sub * 100) / i, 0)), customfont))
                table.AddCell(New Phrase(CStr(Math.Round(totalSumTran_Sub / i, 0)), customfont))
                ' SKU per bill in the AVG row is the same ratio as in TOTAL, because dividing both
                ' sums by the day count cancels out.
                table.AddCell(New Phrase(CStr(Math.Round(IIf(totalSumEff_Sub = 0, 0, totalSumTran_Sub / totalSumEff_Sub), 2)), customfont))
                table.AddCell(New Phrase(Format(totalSumNetTotal_Sub / i, "#,##0.00"), customfont))

                totalSumTgt = 0
                totalSumVis = 0
                totalSumEff = 0
                totalSumTran = 0
                totalSumNetTotal = 0

                ' The subtotals are declared once for the whole method, so they are reset here for
                ' the next salesman's table to start from zero.
                totalSumTgt_Sub = 0
                totalSumVis_Sub = 0
                totalSumEff_Sub = 0
                totalSumTran_Sub = 0
                totalSumNetTotal_Sub = 0

                ' Adding the table and then starting a new page gives each salesman their own page
                ' or pages.
                doc.Add(table)
                doc.NewPage()

                pgbWork.Value += 1
                ' DoEvents lets the progress bar repaint during the long loop.
                Application.DoEvents()
            Next

            ' Closing the document finishes writing the PDF before the file is opened below.
            doc.Close()
            Dim msg As String = "The Call Report in PDF formt has been successfully generated."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), _
                                              "PDF", _
                                              MessageBoxButtons.OK, _
                                              MessageBoxIcon.Information, _
                                              MessageBoxDefaultButton.Button1)

            System.Diagnostics.Process.Start(Application.StartupPath & "\REPORT_PDF\" & "Call_Report.PDF")

            Thai_Font_For_PDF = True
            ' Both outcomes clear ChooseRpt_PDF, which the next press sets again.
            ChooseRpt_PDF = False
        Catch ex As Exception
            ' On failure, the stream is closed so the partly written file is released; the
            ' document itself is not closed.
            If fs IsNot Nothing Then fs.Close()
            Thai_Font_For_PDF = False
            ChooseRpt_PDF = False
            MessageBox.Show(ex.Message, "Generate_Excel_ShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region



End Class
