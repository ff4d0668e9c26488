Imports System.IO
Imports System.Reflection
Imports ClosedXML.Excel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The workbooks and PDF of the sales reports of menu 72 (ReportTests has 72B's workbook,
''' ExportTests 72E's PDF; 72H and 72I list customers by month) over seeded invoices, a credit note
''' and a free item of two salesmen and two days, through each screen's own Preview button; the Crystal previews of 721/722 and
''' the goods returned screen one after the other; and the refusals of 72D, 72I and 72M.
''' </summary>
<Collection("Database")>
Public Class SalesReportTests

    ''' <summary>
    ''' One Db helper for the whole class, shared by every test and by Seed. Its Clear and Run calls
    ''' change the one test database in place, so each test sees whatever rows Seed and the test
    ''' itself left.
    ''' </summary>
    Private Shared ReadOnly _Db As New Db
    ' The year of the seeded invoices: the monthly reports of 72G/72J list this year by default.
    Private Shared ReadOnly Y As Integer = Now.Year

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so Seed runs before every test. Seed
    ''' clears only the tables it lists, which is why tests that fill SP_DBName, TripSchedule,
    ''' Province, Amphur or Outstanding empty them again in Finally.
    ''' </summary>
    Public Sub New(ByVal fixture As DatabaseFixture)
        ' The global log and configuration objects are created only when missing, so they live on
        ' from one test to the next.
        If mDeclaration.UserLOGObj Is Nothing Then mDeclaration.UserLOGObj = New UserLog
        If mDeclaration.SysConfObj Is Nothing Then mDeclaration.SysConfObj = New SysConf
        ' Every test runs with the logged-in group set to ADMIN before any screen is opened.
        Login_Account.GroupID = "ADMIN"
        Seed()
    End Sub

    ''' <summary>
    ''' Gives a December date of the seeded year. For example, Day(1) is 1 December of Y. Every
    ''' seeded document falls on Day(1) or Day(2).
    ''' </summary>
    Private Shared Function Day(ByVal d As Integer) As Date
        Return New Date(Y, 12, d)
    End Function

    ''' <summary>
    ''' S01 sells 24 water (100) to C01 on the 1st with 6 soda free, and 6 soda (50) to C02 on the
    ''' 2nd; S02 sells 12 water (70) to C01 on the 2nd and takes back 3 water (20) from C02. A draft
    ''' of the 2nd does not count.
    ''' </summary>
    Private Shared Sub Seed()
        ' Range is written with backticks as a quoted identifier. Clearing it leaves no invoice
        ' range, and the 72D refusal below depends on that.
        _Db.Clear("Company", "Branch", "Employee", "EmpOfBranch", "Sales", "ShopType", "Customer", "Class", "Category",
                  "Item", "unitofitem", "Transac_Header", "Transac_Detail", "workingtime", "`Range`")
        ' The dates are text in year/month/day order, built from Y, so the SQL below does not
        ' depend on the machine's date format.
        Dim d1 As String = Y & "/12/01", d2 As String = Y & "/12/02"
        _Db.Run("INSERT INTO Company(CompanyID,CompanyName) VALUES('CO1','Water Co')")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B01','Main')")
        _Db.Run("INSERT INTO Employee(EmpCode,EmpName,PositionCode,BranchCode) VALUES('S01','Somchai','P01','B01'),('S02','Suda','P01','B01')")
        _Db.Run("INSERT INTO EmpOfBranch(EmpCode,BranchCode) VALUES('S01','B01'),('S02','B01')")
        _Db.Run("INSERT INTO Sales(SalesNo,SalesName,BranchCode,VanNo,Active) VALUES('S01','Somchai','B01','V01',1),('S02','Suda','B01','V02',1)")
        _Db.Run("INSERT INTO ShopType(ShopTypeCode,ShopTypeName) VALUES('ST1','Grocery')")
        _Db.Run("INSERT INTO Customer(CustNo,CustName,ShopTypeCode,GroupCode) VALUES('C01','Shop one','ST1','G1'),('C02','Shop two','ST1','G1')")
        _Db.Run("INSERT INTO Class(ClassCode,ClassName) VALUES('1','Drinks')")
        _Db.Run("INSERT INTO Category(ClassCode,CategoryCode,CategoryName) VALUES('1','CA1','Bottled')")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,ClassCode,CategoryCode,Approved) VALUES('W1','Water','1','CA1',1),('W2','Soda','1','CA1',1)")
        _Db.Run("INSERT INTO unitofitem(ItemCode,UnitCode,UnitFactor,UnitStatus) VALUES('W1','CS',12,'2'),('W2','CS',6,'2')")
        ' Posted invoices IV1, IV2 and IV3 are type 3 with status P. RT1 is the type 4 credit
        ' note. IV9 is a status N draft of 999 that every report should leave out. Net per
        ' salesman: S01 has 100 + 50 = 150, and S02 has 70 - 20 = 50.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,CustNo,BranchCode,VanNo,DocDate,DocTime,NetTotal,TotalBeforeDisc) VALUES" &
                "('IV1','3','P','S01','C01','B01','V01','" & d1 & "','09:00',100,100),('IV2','3','P','S01','C02','B01','V01','" & d2 & "','09:00',50,50)," &
                "('IV3','3','P','S02','C01','B01','V02','" & d2 & "','09:00',70,70),('RT1','4','P','S02','C02','B01','V02','" & d2 & "','10:00',20,20)," &
                "('IV9','3','N','S02','C02','B01','V02','" & d2 & "','11:00',999,999)")
        ' Quantities are in pieces, with UnitFactor the pieces per case. IV1's 24 water is 2 cases
        ' for 100. Its free 6 soda is 1 case at 0. IV2's 6 soda is 1 case for 50. IV3's 12 water
        ' is 1 case for 70. RT1 takes back 3 water for 20. IV9's 99 water belongs to the draft.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,UnitFactor,Price,Amount,NetAmount,IsFree) VALUES" &
                "('IV1','3',1,'W1',24,12,50,100,100,0),('IV1','3',2,'W2',6,6,0,0,0,1),('IV2','3',1,'W2',6,6,50,50,50,0)," &
                "('IV3','3',1,'W1',12,12,70,70,70,0),('RT1','4',1,'W1',3,12,20,20,20,0),('IV9','3',1,'W1',99,12,999,999,999,0)")
        ' Working-time rows put S01 at C01 on the 1st and S02 at C01 on the 2nd.
        _Db.Run("INSERT INTO workingtime(SalesNo,WorkDate,CustNo) VALUES('S01','" & d1 & "','C01'),('S02','" & d2 & "','C01')")
    End Sub

    ''' <summary>Opens the screen, sets its range and clicks Preview, keeping the message boxes.</summary>
    Private Shared Function Run(ByVal frm As Form, ByVal setup As Action) As List(Of String)
        ' The texts of the message boxes raised inside this Using are what Run returns, so a test
        ' can assert on errors and success messages alike.
        Using boxes As New MessageBoxes
            frm.Show()
            setup()
            ' The Preview button is reached through the private instance field _btnPreview by
            ' reflection. Every screen passed to Run must have that field as a Button; otherwise
            ' GetField returns Nothing and GetValue throws.
            Click(CType(frm.GetType().GetField("_btnPreview", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), Button))
            ' The screen is closed before the texts are read, so messages raised while it closes
            ' are kept too.
            frm.Close()
            ' ToList copies the texts before the Using disposes the MessageBoxes.
            Return boxes.Texts.ToList()
        End Using
    End Function

    ''' <summary>
    ''' The screens are run in a fixed order, two sales screens then the goods returned screen,
    ''' because the point is what the later screens find after the earlier ones ran.
    ''' </summary>
    <Fact>
    Public Sub Report_screens_opened_one_after_another_build_their_class_lists_afresh()
        ' The second screen builds its class list afresh rather than adding to the first one's, so
        ' its category lookup finds the classes and the preview opens.
        Dim previews As New List(Of ReportDocument)
        ' The Windows Forms timer ticks on the UI thread every 50 ms. Each tick keeps the report
        ' of every open preview window and closes the window, so previews opened by the Preview
        ' clicks pile up in the list in order.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As frmPreviewRpt In Application.OpenForms.OfType(Of frmPreviewRpt).ToList()
                                       previews.Add(CType(f.CRViewer1.ReportSource, ReportDocument))
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            ' A fresh frmRptSale_New is created for each report name, so only state outside the
            ' form can carry over from the first run to the second.
            For Each rpt As String In {"SUMSALES_DATE_SALES", "SUMSALES_CLASS_CATE"}
                Dim frm As New frmRptSale_New With {.RptName = rpt}
                Dim boxes = Run(frm, Sub()
                                         frm.DTPFromDate.Value = Day(1)
                                         frm.DTPToDate.Value = Day(2)
                                     End Sub)
                Assert.Empty(boxes)
            Next
            ' The goods returned screen after them finds its categories too.
            Dim g As New frmRptSummaryGoodsReturn With {.RptName = "734"}
            ' "Length cannot be less than zero" is the .NET error text for a negative length
            ' argument, as from Substring. Its absence shows the category lookup got a usable
            ' class list.
            Assert.DoesNotContain(Run(g, Sub() g.DTPFromDate.Value = Day(1)), Function(m) m.Contains("Length cannot be less than zero"))
        End Using
        ' There are three previews: one for each sales report and one for the goods returned
        ' screen.
        Assert.Equal(3, previews.Count)
        ' previews(1) is the class and category report. Its ClassNo formula holds the seeded class
        ' code '1' as a quoted string.
        Assert.Equal("'1'", previews(1).DataDefinition.FormulaFields("ClassNo").Text)
    End Sub

    <Fact>
    Public Sub Class_and_category_report_screens_preview_without_any_product_class()
        ' With no class or category rows at all, each screen must still reach its preview without
        ' any message.
        _Db.Clear("Class", "Category")
        _Db.Run("DELETE FROM SP_DBName")
        ' SP_DBName is given one row naming the test database, because the company-based screens
        ' read their databases from it.
        _Db.Run("INSERT INTO SP_DBName(DBNo,DBName) VALUES(1,'" & DatabaseFixture.DBName & "')")
        Try
            ' Previews collects the report of each preview that opens while it is alive. The count
            ' of three below means each of the three screens produced one.
            Using previews As New Previews
                Dim s As New frmRptSale_New With {.RptName = "SUMSALES_CLASS_CATE"}
                Assert.Empty(Run(s, Sub() s.DTPFromDate.Value = Day(1)))
                Dim g As New frmRptSummaryGoodsReturn With {.RptName = "734"}
                Assert.Empty(Run(g, Sub() g.DTPFromDate.Value = Day(1)))
                Dim c As New frmRptSummaryRpt With {.RptName = "SUMMARYSALES_CLASS_CATEGORY"}
                Assert.Empty(Run(c, Sub() c.DTPFromDate.Value = Day(1)))
                Assert.Equal(3, previews.Reports.Count)
            End Using
        Finally
            ' Seed does not clear SP_DBName, so it is emptied here even when an assertion fails.
            _Db.Run("DELETE FROM SP_DBName")
        End Try
    End Sub

    ''' <summary>
    ''' The summary runs with the single database row and no company narrowed down.
    ''' </summary>
    <Fact>
    Public Sub Consolidated_summary_of_all_companies_is_headed_ALL()
        _Db.Run("DELETE FROM SP_DBName")
        _Db.Run("INSERT INTO SP_DBName(DBNo,DBName) VALUES(1,'" & DatabaseFixture.DBName & "')")
        Try
            Using previews As New Previews
                Dim c As New frmRptSummaryRpt With {.RptName = "SUMMARYSALES_CLASS_CATEGORY"}
                Assert.Empty(Run(c, Sub() c.DTPFromDate.Value = Day(1)))
                ' The company heading formula holds 'ALL' as a quoted string on the last report
                ' previewed.
                Assert.Equal("'ALL'", previews.Reports.Last().DataDefinition.FormulaFields("GetCompany_Display").Text)
            End Using
        Finally
            _Db.Run("DELETE FROM SP_DBName")
        End Try
    End Sub

    ''' <summary>
    ''' The month runs from Day(1) and only the workbook is asked for, so no PDF is written.
    ''' </summary>
    <Fact>
    Public Sub Month_to_date_workbook_totals_each_items_month_over_both_salesmen()
        Dim frm As New frmReportByDateBranchItem With {.RptName = "summary sales month to date"}
        Dim boxes = Run(frm, Sub()
                                 frm.dtFromDate.Value = Day(1)
                                 frm.chkExcelRpt.Checked = True
                                 frm.chkPDFRpt.Checked = False
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        ' Output resolves the written file under the REPORT_EXCEL folder. Other tests pass it
        ' names with a wildcard.
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "MonthToDateSalesReportByBranch_Item.xlsx"))
            ' Row per item: cases in D, amount in F (the credit note and the draft are left out).
            Dim ws = wb.Worksheet("Total Product")
            ' Water is 24 + 12 = 36 pieces, which is 36 / 12 = 3 cases, for 100 + 70 = 170. RT1's
            ' 20 and IV9's 999 are not counted.
            Assert.Equal("Water", ws.Cell(8, 3).GetString())
            Assert.Equal(3, ws.Cell(8, 4).GetValue(Of Integer)())
            Assert.Equal(170.0, ws.Cell(8, 6).GetValue(Of Double)())
            Assert.Equal("Soda", ws.Cell(9, 3).GetString())
            ' Soda's amount is IV2's 50 alone, since IV1's free soda carries 0.
            Assert.Equal(50.0, ws.Cell(9, 6).GetValue(Of Double)())
        End Using
    End Sub

    <Fact>
    Public Sub Month_to_date_branch_sheet_splits_pieces_into_whole_cases_and_the_pieces_left()
        ' S01 sells 20 water (12 to the case) on the 3rd: 1 case and 8 pieces.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,BranchCode,DocDate) VALUES('IV7','3','P','S01','B01','" & Y & "/12/03')")
        ' The detail row has no UnitFactor, so the split into cases uses the item's unit of status
        ' 2, 12 pieces for water. 20 \ 12 = 1 case, and 20 Mod 12 = 8 pieces.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,NetAmount,IsFree) VALUES('IV7','3',1,'W1',20,90,0)")
        Dim frm As New frmReportByDateBranchItem With {.RptName = "summary sales month to date"}
        Dim boxes = Run(frm, Sub()
                                 frm.dtFromDate.Value = Day(1)
                                 frm.chkExcelRpt.Checked = True
                                 frm.chkPDFRpt.Checked = False
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "MonthToDateSalesReportByBranch_Item.xlsx"))
            ' Water's row; day 3's default and smallest units are in K and L.
            Dim ws = wb.Worksheet("Branch B01")
            Assert.Equal("Water", ws.Cell(8, 3).GetString())
            ' Checks the whole cases and the pieces left over for day 3, side by side.
            Assert.Equal({1, 8}, {ws.Cell(8, 11).GetValue(Of Integer)(), ws.Cell(8, 12).GetValue(Of Integer)()})
        End Using
    End Sub

    ''' <summary>
    ''' The extra branch gets its own van sheet even though no salesman sold for it.
    ''' </summary>
    <Fact>
    Public Sub Month_to_date_van_sheet_of_a_branch_without_salesmen_totals_0()
        ' B02 has no salesman who sold in December.
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B02','South')")
        Dim frm As New frmReportByDateBranchItem With {.RptName = "summary sales month to date"}
        Dim boxes = Run(frm, Sub()
                                 frm.dtFromDate.Value = Day(1)
                                 frm.chkExcelRpt.Checked = True
                                 frm.chkPDFRpt.Checked = False
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "MonthToDateSalesReportByBranch_Item.xlsx"))
            ' The branch total row; its total block follows December's 31 days of three columns.
            Dim ws = wb.Worksheet("VAN of B02")
            Assert.Equal("Total B02", ws.Cell(9, 4).GetString())
            ' Day columns start at E (5). December's 31 days of three columns fill 5 to 97, so the
            ' total block sits in 98 to 100. FormulaA1 returns the formula text without "=", so
            ' each total is written as the formula 0.
            Assert.Equal({"0", "0", "0"}, {ws.Cell(9, 98).FormulaA1, ws.Cell(9, 99).FormulaA1, ws.Cell(9, 100).FormulaA1})
        End Using
    End Sub

    ''' <summary>
    ''' Covers the 1st to the 2nd, the only days seeded, and asks the screen for the workbook.
    ''' </summary>
    <Fact>
    Public Sub Sales_and_stock_on_van_workbook_lists_each_salesmans_orders_and_returns()
        Dim frm As New frmSalesReportByStock With {.RptName = "Sales By Stock"}
        Dim boxes = Run(frm, Sub()
                                 frm.dtFromDate.Value = Day(1)
                                 frm.dtToDate.Value = Day(2)
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "SalesAndStockOnVanReportByVan_SalesOrder_Item.xlsx"))
            ' One row per document: water in E, soda in F, amount in I.
            Dim s1 = wb.Worksheet("S01")
            Assert.Equal("IV1", s1.Cell(8, 4).GetString())
            ' IV1's 24 water appears in pieces, not cases, on S01's sheet.
            Assert.Equal(24, s1.Cell(8, 5).GetValue(Of Integer)())
            Assert.Equal(100.0, s1.Cell(8, 9).GetValue(Of Double)())
            ' Row 9 is IV2, with its 6 soda in F.
            Assert.Equal(6, s1.Cell(9, 6).GetValue(Of Integer)())
            Dim s2 = wb.Worksheet("S02")
            Assert.Equal("RT1", s2.Cell(9, 4).GetString())
            ' RT1's quantity and amount are written as negatives, -3 and -20.
            Assert.Equal(-3, s2.Cell(9, 5).GetValue(Of Integer)())
            Assert.Equal(-20.0, s2.Cell(9, 9).GetValue(Of Double)())
            ' S02 has exactly two document rows, IV3 and RT1. The draft IV9 is not listed.
            Assert.Equal(2, s2.RowsUsed(Function(r) r.Cell(4).GetString().StartsWith("IV") OrElse r.Cell(4).GetString().StartsWith("RT")).Count())
        End Using
    End Sub

    <Fact>
    Public Sub Free_items_by_month_workbook_holds_each_salesmans_free_cases_and_pieces()
        ' OptionSelected 6 picks the free items by month report, with one sheet per salesman.
        Dim frm As New frmCustomSalesReportVisitting With {.OptionSelected = 6}
        ' The year is the only input; the report covers every month of it.
        Dim boxes = Run(frm, Sub() frm.cmbYear.SelectedItem = Y)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        ' The workbook's file name follows the report name in xpcReportName.
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", frm.xpcReportName.Text & ".xlsx"))
            ' December (N): 6 soda free = 1 case of 6.
            Dim s1 = wb.Worksheet("S01")
            Assert.Equal("W2:Soda", s1.Cell(7, 2).GetString())
            ' The 6 free soda over a factor of 6 gives 1 case and 0 pieces.
            Assert.Equal("1 / 0", s1.Cell(7, 14).GetString())
            Assert.Equal(6, s1.Cell(10, 14).GetValue(Of Integer)())
            ' S02 gave nothing free, so its December total is 0.
            Assert.Equal(0, wb.Worksheet("S02").Cell(9, 14).GetValue(Of Integer)())
        End Using
    End Sub

    <Fact>
    Public Sub Free_items_by_branch_workbook_holds_each_branchs_free_cases_and_pieces()
        ' OptionSelected 4 picks the same free items totals by branch, with one sheet per branch.
        Dim frm As New frmCustomSalesReportVisitting With {.OptionSelected = 4}
        Dim boxes = Run(frm, Sub() frm.cmbYear.SelectedItem = Y)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", frm.xpcReportName.Text & ".xlsx"))
            ' December (N): B01's 6 soda free = 1 case of 6, on the item's row and the total.
            Dim b01 = wb.Worksheet("B01")
            Assert.Equal({"W2:Soda", "1 / 0", "1 / 0"}, {b01.Cell(7, 1).GetString(), b01.Cell(7, 14).GetString(), b01.Cell(8, 14).GetString()})
        End Using
    End Sub

    <Fact>
    Public Sub Free_items_workbooks_show_an_item_without_a_default_unit_in_pieces()
        ' S01 also gives C01 5 ice free; ice has no unit of status 2, so its factor reads 0.
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,Approved) VALUES('W3','Ice',1)")
        ' Ice is added as a free item line on IV1. It has no unitofitem row at all, while its own
        ' detail row carries UnitFactor 1.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,UnitFactor,Price,Amount,NetAmount,IsFree) VALUES('IV1','3',3,'W3',5,1,0,0,0,1)")
        Dim f6 As New frmCustomSalesReportVisitting With {.OptionSelected = 6}
        Assert.Contains(Run(f6, Sub() f6.cmbYear.SelectedItem = Y), Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", f6.xpcReportName.Text & ".xlsx"))
            ' December (N): no case, 5 pieces.
            Dim s1 = wb.Worksheet("S01")
            ' With the factor read as 0, nothing is counted as a case and all 5 go to pieces: "0 /
            ' 5".
            Assert.Equal({"W3:Ice", "0 / 5"}, {s1.Cell(8, 2).GetString(), s1.Cell(8, 14).GetString()})
        End Using
        Dim f5 As New frmCustomSalesReportVisitting With {.OptionSelected = 5}
        Assert.Contains(Run(f5, Sub()
                                    ' The name set here starts the file name that the "72H.*"
                                    ' lookup then finds.
                                    f5.xpcReportName.Text = "72H.Customer Got Free Item In Each Month Report By Salesman"
                                    f5.cmbYear.SelectedItem = Y
                                End Sub), Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "72H.*.xlsx"))
            ' Sold and free in cases / pieces, then the free pieces.
            Dim s1 = wb.Worksheet("S01")
            ' Ice's row is found by searching column D rather than by a fixed row. Single also
            ' fails if Ice appears twice.
            Dim r As Integer = s1.Column(4).CellsUsed(Function(c) c.GetString() = "W3:Ice").Single().Address.RowNumber
            Assert.Equal({0, 0, 0, 5, 5}, Enumerable.Range(5, 5).Select(Function(c) s1.Cell(r, c).GetValue(Of Integer)()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Customers_free_items_workbook_lists_each_salesmans_month_by_customer()
        ' S02 also gives C01 12 water free with the 12 sold.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,UnitFactor,Price,Amount,NetAmount,IsFree) VALUES('IV3','3',2,'W1',12,12,0,0,0,1)")
        ' OptionSelected 5 is 72H, customers' free items by month, with one sheet per salesman.
        Dim frm As New frmCustomSalesReportVisitting With {.OptionSelected = 5}
        Dim boxes = Run(frm, Sub()
                                 frm.xpcReportName.Text = "72H.Customer Got Free Item In Each Month Report By Salesman"
                                 frm.cmbYear.SelectedItem = Y
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "72H.*.xlsx"))
            ' December's block: customer, product, sold and free in cases / pieces, free pieces, then the total.
            Dim s1 = wb.Worksheet("S01")
            ' Each month's block opens with the month name on row 6, then one row per customer and
            ' item.
            Assert.Equal({"December", "C01:Shop one", "W2:Soda"}, {s1.Cell(6, 3).GetString(), s1.Cell(7, 3).GetString(), s1.Cell(7, 4).GetString()})
            ' S01's soda row for C01 is nothing sold, then 1 free case of 6, 0 pieces, 6 free
            ' pieces.
            Assert.Equal({0, 0, 1, 0, 6}, Enumerable.Range(5, 5).Select(Function(c) s1.Cell(7, c).GetValue(Of Integer)()).ToArray())
            ' The total row under the block sums the free pieces.
            Assert.Equal(6, s1.Cell(8, 9).GetValue(Of Integer)())
            Dim s2 = wb.Worksheet("S02")
            Assert.Equal({"C01:Shop one", "W1:Water"}, {s2.Cell(7, 3).GetString(), s2.Cell(7, 4).GetString()})
            ' S02's 12 water to C01 is 1 sold case and 1 free case, 12 free pieces.
            Assert.Equal({1, 0, 1, 0, 12}, Enumerable.Range(5, 5).Select(Function(c) s2.Cell(7, c).GetValue(Of Integer)()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Customers_buying_a_product_workbook_counts_each_salesmans_buyers_by_month()
        ' OptionSelected 7 is 72I, customers buying a chosen product.
        Dim frm As New frmCustomSalesReportVisitting With {.OptionSelected = 7}
        Dim boxes = Run(frm, Sub()
                                 frm.xpcReportName.Text = "72I.Customer Bought  Item In Each Month Report By Salesman"
                                 frm.cmbYear.SelectedItem = Y
                                 ' As the product lookup leaves them.
                                 frm.lbItem.Text = "W1"
                                 ' The Tag holds the product as a quoted SQL list item, in the
                                 ' same shape as the "'W1','W2'" list passed at the approved
                                 ' orders test below.
                                 frm.lbItem.Tag = "'W1'"
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "72I.*.xlsx"))
            ' December is column N: the count on the Total row, the buyers below (S02's draft to C02 left out).
            For Each s As String In {"S01", "S02"}
                Dim ws = wb.Worksheet(s)
                ' Both salesmen sold water to C01 only: S01 on IV1 and S02 on IV3. The count is 1,
                ' C01 is listed, and the next row is empty.
                Assert.Equal({"Total", "1", "C01:Shop one", ""}, {ws.Cell(7, 2).GetString(), ws.Cell(7, 14).GetString(), ws.Cell(8, 14).GetString(), ws.Cell(9, 14).GetString()})
                ' Column M, November, has no sales and shows 0.
                Assert.Equal(0, ws.Cell(7, 13).GetValue(Of Integer)())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Sales_orders_by_month_workbook_nets_the_credit_note_off_the_month()
        ' OptionSelected 8 is sales orders by month, with salesmen as rows on one sheet.
        Dim frm As New frmCustomSalesReportVisitting With {.OptionSelected = 8}
        Dim boxes = Run(frm, Sub() frm.cmbYear.SelectedItem = Y)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        ' The file name is the report name followed by an underscore and a suffix, matched with a
        ' wildcard.
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", frm.xpcReportName.Text & "_*.xlsx"))
            Dim ws = wb.Worksheet("Main")
            ' December is column M: S02's 70 less the 20 returned.
            Assert.Equal("S01", ws.Cell(7, 1).GetString())
            ' S01's December is 100 + 50 = 150.
            Assert.Equal(150.0, ws.Cell(7, 13).GetValue(Of Double)())
            Assert.Equal("S02", ws.Cell(8, 1).GetString())
            Assert.Equal(50.0, ws.Cell(8, 13).GetValue(Of Double)())
        End Using
    End Sub

    <Fact>
    Public Sub Daily_sales_on_time_workbook_totals_each_document_and_salesman()
        ' 72K writes one sheet per salesman, with a total per document and customer.
        Dim frm As New frmCustomerVisitReport_New With {.RptName = "72K"}
        Dim boxes = Run(frm, Sub()
                                 frm.DTPFromDate.Value = Day(1)
                                 frm.DTPToDate.Value = Day(2)
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "frmCustomerVisitReport_New_*.xlsx"))
            Dim s1 = wb.Worksheet("S01")
            ' Row 13 closes IV1's block, labelled with the customer and the document.
            Assert.Equal("Total Net of Customer C01 (IV1)", s1.Cell(13, 4).GetString())
            Assert.Equal(100.0, s1.Cell(13, 6).GetValue(Of Double)())
            ' Row 26 holds S01's total, 100 + 50 = 150.
            Assert.Equal(150.0, s1.Cell(26, 6).GetValue(Of Double)())
            ' S01 gave 6 soda free.
            Dim freeRow As Integer = s1.Column(4).CellsUsed(Function(c) c.GetString() = "Total Free Quantity").Single().Address.RowNumber
            Assert.Equal(6.0, s1.Cell(freeRow, 7).GetValue(Of Double)())
            ' S02: 70 sold, 20 taken back, 50 net.
            Dim s2 = wb.Worksheet("S02")
            ' S02's rows are fixed: 70 sold, then 20 taken back, then the net 50.
            Assert.Equal(70.0, s2.Cell(24, 6).GetValue(Of Double)())
            Assert.Equal(20.0, s2.Cell(29, 6).GetValue(Of Double)())
            Assert.Equal(50.0, s2.Cell(34, 6).GetValue(Of Double)())
        End Using
    End Sub

    <Fact>
    Public Sub Daily_sales_and_free_workbook_lists_each_customers_items_by_date()
        ' A draft of 87 water (949) for C01 on the 1st, beside IV1's posted 24: left out.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,CustNo,BranchCode,VanNo,DocDate,NetTotal,TotalBeforeDisc) VALUES" &
                "('IV8','3','N','S01','C01','B01','V01','" & Y & "/12/01',949,949)")
        ' The draft's 87 water and 949 would change every figure below if it were counted.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,UnitFactor,Price,Amount,NetAmount,IsFree) VALUES" &
                "('IV8','3',1,'W1',87,12,949,949,949,0)")
        ' 72L runs over the 1st and 2nd into the "72L" sheet.
        Dim frm As New frmRptSaleOrderByItem_New With {.RptName = "72L"}
        Dim boxes = Run(frm, Sub()
                                 frm.DTPFromDate.Value = Day(1)
                                 frm.DTPToDate.Value = Day(2)
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "Summary Sales Order Report_*.xlsx"))
            Dim ws = wb.Worksheet("72L")
            ' C01 (sold to by S01 and S02) gets one block: 24 + 12 water sold, 6 soda free, 170 net.
            Assert.Equal("Customer : C01 - Shop one", ws.Cell(7, 1).GetString())
            ' C01 is sold to by both S01 and S02, yet it must head exactly one block.
            Assert.Equal(1, ws.Column(1).CellsUsed(Function(c) c.GetString() = "Customer : C01 - Shop one").Count())
            Assert.Equal(24, ws.Cell(9, 5).GetValue(Of Integer)())
            Assert.Equal(6, ws.Cell(10, 7).GetValue(Of Integer)())
            ' Water sold to C01 is 24 + 12 = 36 pieces.
            Assert.Equal(36, ws.Cell(12, 5).GetValue(Of Integer)())
            ' C01's net is 100 + 70 = 170. RT1 belonged to C02.
            Assert.Equal(170.0, ws.Cell(14, 6).GetValue(Of Double)())
            ' The label is trimmed because the cell text may carry padding.
            Assert.Equal("Total Net of Customer C01", ws.Cell(14, 4).GetString().Trim())
        End Using
    End Sub

    <Fact>
    Public Sub Daily_sales_and_free_workbook_by_province_counts_a_customer_once_where_its_district_code_is_in_two_provinces()
        ' C01 is in district 01 of Bangkok; Nonthaburi has a district 01 too.
        _Db.Clear("Province", "Amphur")
        _Db.Run("INSERT INTO Province(ProvCode,ProvDesc) VALUES('10','Bangkok'),('20','Nonthaburi')")
        ' District code 01 exists under both provinces. Matching a district by code alone would
        ' find C01 twice.
        _Db.Run("INSERT INTO Amphur(ProvCode,AmphurCode,AmphurDesc) VALUES('10','01','Phra Nakhon'),('20','01','Mueang Nonthaburi')")
        _Db.Run("UPDATE Customer SET ProvCode='10',AmphurCode='01' WHERE CustNo='C01'")
        ' Every detail row's four discount columns are set to 0 before the report reads them.
        _Db.Run("UPDATE Transac_Detail SET ItemDisc=0,AvgGroupDisc=0,FreeItemDisc=0,FreeAvgGroupDisc=0")
        Try
            Dim frm As New frmRptSaleOrderByItem_New With {.RptName = "72L"}
            Dim boxes = Run(frm, Sub()
                                     frm.DTPFromDate.Value = Day(1)
                                     frm.DTPToDate.Value = Day(2)
                                     ' Grouping by district and province writes one sheet per
                                     ' province, named after it.
                                     frm.chbGroupByAmphurByProvince.Checked = True
                                 End Sub)
            Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
            Using wb As New XLWorkbook(Output("REPORT_EXCEL", "Summary Sales Order Report_*.xlsx"))
                Dim ws = wb.Worksheet("Bangkok")
                ' One block for C01, in its own district; the province's total amount: 100 + 70.
                Assert.Equal({"Customer : C01 - Shop one     Phra Nakhon     Bangkok"}, ws.Column(1).CellsUsed(Function(c) c.GetString().StartsWith("Customer : C01")).Select(Function(c) c.GetString()).ToArray())
                Dim sumRow As Integer = ws.Column(1).CellsUsed(Function(c) c.GetString() = "Summary of Item  Bangkok").Single().Address.RowNumber
                ' The bill net amount label can occur more than once. The search takes the first
                ' one below the province's item summary row.
                Dim totalRow As Integer = ws.Column(1).CellsUsed(Function(c) c.GetString() = "Summary of bill net amount" AndAlso c.Address.RowNumber > sumRow).First().Address.RowNumber
                Assert.Equal(170.0, ws.Cell(totalRow, 6).GetValue(Of Double)())
            End Using
        Finally
            ' Seed does not clear these two tables, so they are emptied here for the other tests.
            _Db.Clear("Province", "Amphur")
        End Try
    End Sub

    <Fact>
    Public Sub Approved_sales_by_customer_lists_only_the_items_of_the_approved_orders_not_yet_invoiced()
        ' S01's approved order AP1 for C01 holds 5 water; the approved AP2, since cancelled, holds soda only.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,Approved,SalesNo,CustNo,BranchCode,DocDate) VALUES" &
                "('AP1','3','N',1,'S01','C01','B01','" & Y & "/12/01'),('AP2','3','C',1,'S01','C01','B01','" & Y & "/12/01')")
        ' AP1 is status N and approved, holding 5 water. AP2 is approved but status C, holding
        ' soda. Both are dated the 1st for S01 and C01.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,NetAmount,IsFree) VALUES('AP1','3',1,'W1',5,40,0),('AP2','3',1,'W2',6,50,0)")
        ' Calls the data class directly rather than through a screen. It gets dates, salesman,
        ' customer, a quoted item list and two flags.
        Dim dt As DataTable = New ReportGenerateData.Rpt_SummarySalesReportByCustomerItem().GetSumQty_NetAmount(Y & "/12/01", Y & "/12/02", "S01", "C01", "'W1','W2'", False, True)
        ' Only W1 comes back. AP2's soda is dropped, and IV1's posted water and soda are not
        ' listed either.
        Assert.Equal({"W1"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ItemCode"))).ToArray())
        ' SumQty2 is AP1's 5 pieces.
        Assert.Equal(5, dt.Rows(0)("SumQty2"))
    End Sub

    <Fact>
    Public Sub Summary_by_branch_workbook_holds_each_salesmans_bills_sales_and_complete_customers()
        ' C01 has a name, address, 10-digit phone and picture; C02 lacks the address. Both are on both salesmen's trips.
        _Db.Run("UPDATE Customer SET Addr1='1 Road',Phone='0812345678',IsImage=1 WHERE CustNo='C01'")
        ' TripSchedule is not cleared by Seed, so the two salesmen's rows are replaced here and
        ' removed in Finally. Both point at group G1, which holds both customers.
        _Db.Run("DELETE FROM TripSchedule WHERE SalesNo IN ('S01','S02')")
        _Db.Run("INSERT INTO TripSchedule(SalesNo,GroupCode) VALUES('S01','G1'),('S02','G1')")
        Try
            Dim frm As New frmReportByMonthBranch With {.RptName = "72M"}
            Dim boxes = Run(frm, Sub()
                                     ' Index 1 is the first real branch, B01. Index 0 is the "no
                                     ' branch" row refused in the refusals test.
                                     frm.cboBranch.SelectedIndex = 1
                                     frm.dtFromDate.Value = Day(1)
                                     frm.dtToDate.Value = Day(2)
                                 End Sub)
            Assert.Contains(boxes, Function(t) t.Contains("Generate report success."))
            ' "ambiguous" is the database error text for a column name that matches more than one
            ' joined table. It must not appear.
            Assert.DoesNotContain(boxes, Function(t) t.Contains("ambiguous"))
            Using wb As New XLWorkbook(Output("REPORT_EXCEL", "72M_F1.xlsx"))
                ' Bills in G (less returns), sales in I (net of the credit note), column J one complete customer for each salesman.
                Dim ws = wb.Worksheet("Branch B01")
                Assert.Equal("S01", ws.Cell(8, 2).GetString())
                ' S01's bills are IV1 and IV2, which gives 2.
                Assert.Equal(2, ws.Cell(8, 7).GetValue(Of Integer)())
                Assert.Equal(150.0, ws.Cell(8, 9).GetValue(Of Double)())
                Assert.Equal("S02", ws.Cell(9, 2).GetString())
                Assert.Equal(50.0, ws.Cell(9, 9).GetValue(Of Double)())
                ' C01 is the only complete customer, and it counts once on each salesman's row.
                Assert.Equal({1, 1}, {ws.Cell(8, 10).GetValue(Of Integer)(), ws.Cell(9, 10).GetValue(Of Integer)()})
            End Using
        Finally
            _Db.Run("DELETE FROM TripSchedule WHERE SalesNo IN ('S01','S02')")
        End Try
    End Sub

    <Fact>
    Public Sub Summary_by_branch_workbook_splits_more_returns_than_sales_into_cases_and_pieces_of_the_net()
        ' S02 also takes back 27 water on the 1st: 12 - 3 - 27 = -18 pieces, one case (12) and 6 pieces back.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,CustNo,BranchCode,VanNo,DocDate,DocTime,NetTotal,TotalBeforeDisc) VALUES('RT2','4','P','S02','C02','B01','V02','" & Y & "/12/01','10:00',40,40)")
        ' RT2 takes back 27 water on the 1st, on top of RT1's 3.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,UnitFactor,Price,Amount,NetAmount,IsFree) VALUES('RT2','4',1,'W1',27,12,40,40,40,0)")
        Dim frm As New frmReportByMonthBranch With {.RptName = "72M"}
        Dim boxes = Run(frm, Sub()
                                 frm.cboBranch.SelectedIndex = 1
                                 frm.dtFromDate.Value = Day(1)
                                 frm.dtToDate.Value = Day(2)
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("Generate report success."))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "72M_F1.xlsx"))
            ' Water's quantity (column N) of S02: -1 case and -6 pieces, not -2 cases and -6 pieces (-30).
            Dim cell = wb.Worksheet("Branch B01").Cell(9, 14).GetString()
            ' The cell is split on spaces and only the negative parts are kept. The net -18 pieces
            ' is -1 case (12) and -6 pieces. -2 cases and -6 pieces would be -30.
            Assert.Equal({"-1", "-6"}, cell.Split(" "c).Where(Function(p) p.StartsWith("-")).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Summary_by_branch_format_2_totals_each_salesmans_sales_over_the_category_columns()
        Dim frm As New frmReportByMonthBranch With {.RptName = "72M"}
        Dim boxes = Run(frm, Sub()
                                 frm.cboBranch.SelectedIndex = 1
                                 frm.dtFromDate.Value = Day(1)
                                 frm.dtToDate.Value = Day(2)
                                 ' Format 2 writes 72M_F2 instead of 72M_F1.
                                 frm.rdoFormat2.Checked = True
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("Generate report success."))
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "72M_F2.xlsx"))
            ' One category: sales in C, bills in D, packs in E; S01's total sales in F, his bills not added in.
            Assert.Equal(150.0, wb.Worksheet("Branch B01").Cell(8, 6).GetValue(Of Double)())
            ' The sheet named after the 1st holds only that day's IV1, worth 100.
            Assert.Equal(100.0, wb.Worksheet(Y & "-12-01").Cell(8, 6).GetValue(Of Double)())
        End Using
    End Sub

    ''' <summary>The Sales By ShopType report of the 1st and 2nd as PDF only, through Run: its message boxes.</summary>
    Private Shared Function SalesByShopTypePdf() As List(Of String)
        ' Sales By ShopType with only the PDF box checked, over the two seeded days.
        Dim frm As New frmReport With {.RptName = "Sales By ShopType"}
        Return Run(frm, Sub()
                            frm.dtFromDate.Value = Day(1)
                            frm.dtToDate.Value = Day(2)
                            frm.chkExcelRpt.Checked = False
                            frm.chkPDFRpt.Checked = True
                        End Sub)
    End Function

    <Fact>
    Public Sub Sales_by_shop_type_pdf_is_written_again_in_the_same_session()
        Dim pdf As String = Path.Combine(Application.StartupPath, "REPORT_PDF", "SalesByShopType.PDF")
        ' Deleting any old file means the run writes a new one.
        If File.Exists(pdf) Then File.Delete(pdf)
        ' Runs the same report twice in one process. The second run must still succeed when the
        ' file already exists.
        For i As Integer = 1 To 2
            Assert.Contains(SalesByShopTypePdf(), Function(t) t.Contains("successfully generated"))
        Next
    End Sub

    <Fact>
    Public Sub Sales_by_shop_type_pdf_holds_each_salesmans_orders_and_amount()
        Dim pdf As String = Path.Combine(Application.StartupPath, "REPORT_PDF", "SalesByShopType.PDF")
        If File.Exists(pdf) Then File.Delete(pdf)
        Assert.Contains(SalesByShopTypePdf(), Function(t) t.Contains("successfully generated"))
        ' PdfText gives the PDF's text. Splitting on line feeds and trimming gives one entry per
        ' printed line.
        Dim lines = PdfText(pdf).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Trim()).ToList()
        ' A page per salesman: S01's two orders of 150, S02's one of 70 (not the draft).
        Assert.Contains("SalesNo. : S01 Somchai", lines)
        ' S01's two orders total 100 + 50 = 150.00.
        Assert.Contains("150.00", lines)
        Assert.Contains("SalesNo. : S02 Suda", lines)
        Assert.Contains("70.00", lines)
        ' 1,069.00 is S02's 70 plus the draft's 999. It must not appear.
        Assert.DoesNotContain("1,069.00", lines)
    End Sub

    <Fact>
    Public Sub Reports_refuse_a_missing_branch_product_or_range()
        ' 72M: the branch list's first row is no branch.
        Dim m As New frmReportByMonthBranch With {.RptName = "72M"}
        ' Each screen raises exactly one message, and nothing else.
        Assert.Equal({"Invalid data."}, Run(m, Sub() m.cboBranch.SelectedIndex = 0))
        ' 72I: no product picked.
        Dim v As New frmCustomSalesReportVisitting With {.OptionSelected = 7}
        ' No product was picked, so the product's Text and Tag stay as the screen set them.
        Assert.Equal({"Please select some product"}, Run(v, Sub() v.cmbYear.SelectedItem = Y))
        ' 72D: no invoice range set up.
        Dim r As New frmReport With {.RptName = "Summary Invoice"}
        ' Seed cleared the Range table, so 72D finds no invoice range. Refresh only repaints,
        ' since no input is needed. The expected text ends with a space.
        Assert.Equal({"Invalid range "}, Run(r, Sub() r.Refresh()))
    End Sub

    <Fact>
    Public Sub Goods_returned_reports_list_the_companies_and_preview_each_items_report()
        ' The company list comes from the databases SP_DBName names.
        _Db.Run("DELETE FROM SP_DBName")
        _Db.Run("INSERT INTO SP_DBName(DBNo,DBName) VALUES(1,'" & DatabaseFixture.DBName & "')")
        ' Each entry is the viewer title plus four formula texts, in the order the previews open.
        Dim shown As New List(Of String())
        Try
            Using t As New Timer With {.Interval = 50}
                AddHandler t.Tick, Sub()
                                       For Each f As frmPreviewRpt In Application.OpenForms.OfType(Of frmPreviewRpt).ToList()
                                           ' The viewer's title (the report file) and the report's fields.
                                           Dim rpt = CType(f.CRViewer1.ReportSource, ReportDocument)
                                           ' The title is the first Label on the viewer. The
                                           ' formulas are the start date, class, category and
                                           ' temporary bill status.
                                           shown.Add({f.CRViewer1.Controls.OfType(Of Label).First().Text, rpt.DataDefinition.FormulaFields("FromDate").Text,
                                                      rpt.DataDefinition.FormulaFields("ClassCode").Text, rpt.DataDefinition.FormulaFields("CategoryCode").Text,
                                                      rpt.DataDefinition.FormulaFields("Status_TempBill").Text})
                                           f.Close()
                                       Next
                                   End Sub
                t.Start()
                ' The seven goods returned reports are run one after the other on fresh screens.
                For Each rpt As String In {"731", "732", "733", "734", "735", "736", "737"}
                    Dim g As New frmRptSummaryGoodsReturn With {.RptName = rpt}
                    Assert.Empty(Run(g, Sub()
                                            ' The company grid is filled from the one database in
                                            ' SP_DBName, so it lists only the seeded company.
                                            Assert.Equal({"Water Co"}, g.dgvCompany.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colCompanyName").Value)))
                                            g.DTPFromDate.Value = Day(1)
                                        End Sub))
                Next
            End Using
        Finally
            _Db.Run("DELETE FROM SP_DBName")
        End Try
        ' 731 and 737 use the same report file. They differ only by the temporary bill status
        ' checked below.
        Assert.Equal({"CUSTOM_SummaryDailyRefund_New", "CUSTOM_DailyRefundCR", "CUSTOM_DailyRefundOB", "SumRefundByDateSalesNo1_New",
                      "SumRefundByCateItem_New", "RefundNoGroupByCustNoItem", "CUSTOM_SummaryDailyRefund_New"}, shown.Select(Function(r) r(0)))
        ' With no class or category picked, each report gets the first seeded ones, '1' and 'CA1',
        ' and the start date as quoted text.
        Assert.All(shown, Sub(r) Assert.Equal({"'" & Y & "/12/01'", "'1'", "'CA1'"}, r.Skip(1).Take(3)))
        ' 737 is the document of temporary bills only.
        Assert.Equal("'O'", shown(6)(4))
    End Sub

    <Fact>
    Public Sub Month_to_date_branch_pdf_puts_each_days_sales_in_its_day_and_each_items_share_of_its_branch()
        ' B02's S03 sells 1 case of water and 2 of soda on the 3rd.
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B02','North')")
        ' S03 is the only salesman of B02. Its IV7 holds 12 water (1 case of 12) and 12 soda (2
        ' cases of 6) on the 3rd.
        _Db.Run("INSERT INTO Sales(SalesNo,SalesName,BranchCode) VALUES('S03','Sak','B02')")
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,BranchCode,DocDate) VALUES('IV7','3','P','S03','B02','" & Y & "/12/03')")
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,NetAmount,IsFree) VALUES('IV7','3',1,'W1',12,60,0),('IV7','3',2,'W2',12,80,0)")
        Dim pdf As String = Path.Combine(Application.StartupPath, "REPORT_PDF", "Sum_Month_Date_Branch.PDF")
        ' The van PDF too: the PDF library leaves a written file open (see README).
        For Each f As String In {pdf, Path.Combine(Application.StartupPath, "REPORT_PDF", "MonthToDateSalesReportByBranch_Item.PDF")}
            If File.Exists(f) Then File.Delete(f)
        Next
        Dim frm As New frmReportByDateBranchItem With {.RptName = "summary sales month to date"}
        Dim boxes = Run(frm, Sub()
                                 frm.dtFromDate.Value = Day(1)
                                 frm.chkExcelRpt.Checked = False
                                 frm.chkPDFRpt.Checked = True
                             End Sub)
        Assert.Contains(boxes, Function(t) t.Contains("successfully generated"))
        ' Water's row: day 1 is S01's 2 cases for 100, day 2 S02's 1 case for 70, day 3 nothing.
        Dim rows = PdfText(pdf, True).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Contains("Water") OrElse l.Contains("Soda")).Select(Function(l) l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)).ToList()
        ' The first matching line is B01's water. After its first word come the salesmen, then
        ' three numbers per day: cases, pieces and amount. That gives 2, 0, 100 for the 1st, then
        ' 1, 0, 70, then 0.
        Assert.Equal({"Water", "S01,S02,", "2", "0", "100", "1", "0", "70", "0"}, rows(0).Skip(1).Take(9))
        ' Each row ends with the item's share of its branch's cases, as the workbook's Percen: B01's 3 water and 1 soda, B02's 1 and 2.
        Assert.Equal({"75.00%", "25.00%", "33.33%", "66.67%"}, rows.Select(Function(r) r.Last()))
    End Sub

    <Fact>
    Public Sub Daily_cheque_collection_previews_the_cheque_report()
        Dim frm As New frmRptCollect_Pellavo With {.RptName = "CHEQUE_COLLECT_SALES"}
        ' Run's messages are ignored here. The setup checks that the credit note panel is hidden
        ' for this report.
        Run(frm, Sub() Assert.False(frm.Panel_CN.Visible))
        ' The report Preview loaded (with no rows here, no viewer opens).
        Dim rpt As ReportDocument = CType(GetType(frmRptCollect_Pellavo).GetField("ReportObj", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), ReportUtility).Report
        ' The value of ReportDocument's non-public Title is compared with the cheque report's
        ' name.
        Assert.Equal("CheqCustomsCollectionBySalesNo", GetType(ReportDocument).GetMethod("Title", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(rpt, Nothing))
    End Sub

    <Fact>
    Public Sub Cheque_collection_shows_the_branch_picked_in_the_lookup()
        ' Its label's text is the report's p_branch.
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B09','Far')")
        Try
            Using boxes As New MessageBoxes, frm As New frmRptCollect_Pellavo With {.RptName = "CHEQUE_COLLECT_SALES"}
                frm.Show()
                ' Driver handles the branch lookup when it opens. It ticks ColSeq only on B01's
                ' row and clicks Select.
                Using pick = Driver(Of frmLookupBranch_New)(Sub(l)
                                                                For Each r As DataGridViewRow In l.dgvLookUp.Rows
                                                                    r.Cells("ColSeq").Value = (r.Cells("ColBranchCode").Value.ToString = "B01")
                                                                Next
                                                                Click(l.btnSelect)
                                                            End Sub)
                    ' Clicking the search button opens the lookup that Driver handles.
                    Click(frm.btnSearchBranch)
                End Using
                ' The screen shows the code of the branch ticked in the lookup.
                Assert.Equal("B01", frm.lbBranchCode.Text)
            End Using
        Finally
            _Db.Run("DELETE FROM Branch WHERE BranchCode='B09'")
        End Try
    End Sub

    <Fact>
    Public Sub Outstanding_menu_756_writes_the_outstanding_workbook_by_customer_and_invoice()
        ' IV1 of C01 (branch B01), 100 less 40 paid, ten days ago and due then.
        Dim d As Date = Today.AddDays(-10)
        ' With Term 0, each customer's invoice is due on its own date.
        _Db.Run("UPDATE Customer SET BranchCode='B01',Term=0")
        _Db.Run("DELETE FROM Outstanding")
        ' The date is written with escaped slashes, so they stay literal whatever the culture's
        ' date separator. 100 less 40 paid leaves 60 owed.
        _Db.Run("INSERT INTO Outstanding(CustNo,InvDate,InvNumber,Balance,PayTotal,Completely) VALUES('C01','" & d.ToString("yyyy\/MM\/dd") & "','IV1',100,40,0)")
        Using boxes As New MessageBoxes
            Dim main = LoggedInMainWindow()
            Try
                main.Show()
                ' The menu item opens the report as an MDI child of the main window. Single also
                ' fails if it opened twice.
                main.menuOutstandingReportByTripGroupCustomerInvoice.PerformClick()
                Dim frm = main.MdiChildren.OfType(Of frmReport_YH)().Single()
                frm.cboBranch.SelectedValue = "B01"
                frm.dtFromDate.Value = d
                frm.dtToDate.Value = Today
                ' The workbook is opened with the program for .xlsx files, as in ExcelReportTests.
                Try
                    ' Only the error from having no program to open the workbook is swallowed. Any
                    ' other exception fails the test.
                    Click(frm.btnPreview)
                Catch ex As TargetInvocationException When TypeOf ex.InnerException Is ComponentModel.Win32Exception
                End Try
                Assert.Contains("Generate report success.", boxes.Texts)
            Finally
                ' The main window is disposed and Outstanding emptied even if an assertion fails,
                ' since Seed does not clear that table.
                main.Dispose()
                _Db.Run("DELETE FROM Outstanding")
            End Try
        End Using
        Using wb As New XLWorkbook(Output("REPORT_EXCEL", "72P.xlsx"))
            ' From row 8: the customer, then a row a document: date, number, ..., amount, paid, owed.
            Dim ws = wb.Worksheet("Total")
            Assert.Equal("C01", ws.Cell(8, 1).GetString())
            ' IV1's row shows the amount 100, paid 40, and owed 100 - 40 = 60.
            Assert.Equal({"IV1", "100", "40", "60"}, {ws.Cell(9, 2).GetString(), ws.Cell(9, 6).GetString(), ws.Cell(9, 7).GetString(), ws.Cell(9, 8).GetString()})
        End Using
    End Sub
End Class
