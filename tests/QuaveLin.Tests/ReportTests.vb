Imports System.IO
Imports System.Reflection

''' <summary>
''' The report screens of menus 71 to 7Z over seeded rows of two salesmen and two days, through
''' their own buttons: the workbook of 72B, the user log of 7H and the transport summary of 7O.
''' </summary>
<Collection("Database")>
Public Class ReportTests

    Private Shared ReadOnly _Db As New Db

    Public Sub New(ByVal fixture As DatabaseFixture)
        Login_Account.GroupID = "ADMIN"
    End Sub

    Private Shared Sub Seed_Invoices()
        _Db.Clear("Branch", "Employee", "Sales", "ShopType", "Customer", "Transac_Header", "TripSchedule", "EmpOfBranch")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B01','Main')")
        _Db.Run("INSERT INTO Employee(EmpCode,EmpName,PositionCode) VALUES('S01','Somchai','P01'),('S02','Suda','P01')")
        _Db.Run("INSERT INTO Sales(SalesNo,SalesName,BranchCode) VALUES('S01','Somchai','B01'),('S02','Suda','B01')")
        _Db.Run("INSERT INTO ShopType(ShopTypeCode,ShopTypeName) VALUES('ST1','Grocery')")
        _Db.Run("INSERT INTO Customer(CustNo,CustName,ShopTypeCode,GroupCode) VALUES('C01','Shop one','ST1','G1'),('C02','Shop two','ST1','G1')")
        ' Posted invoices of two days; a draft and a day outside the range do not count.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,CustNo,BranchCode,DocDate,NetTotal) VALUES" &
                "('IV1','3','P','S01','C01','B01','2026/12/01',100),('IV2','3','P','S01','C02','B01','2026/12/02',50)," &
                "('IV3','3','P','S02','C01','B01','2026/12/02',70),('IV4','3','N','S02','C02','B01','2026/12/02',999)," &
                "('IV5','3','P','S02','C02','B01','2026/12/09',999)")
    End Sub

    <Fact>
    Public Sub Sales_by_shop_type_workbook_holds_each_salesmans_orders_and_amount()
        Using boxes As New MessageBoxes
            Seed_Invoices()
            Dim frm As New frmReport With {.RptName = "Sales By ShopType"}
            frm.Show()
            frm.dtFromDate.Value = New Date(2026, 12, 1)
            frm.dtToDate.Value = New Date(2026, 12, 2)
            frm.chkExcelRpt.Checked = True
            frm.chkPDFRpt.Checked = False
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains(boxes.Texts, Function(t) t.Contains("successfully generated"))
        End Using
        Using wb As New ClosedXML.Excel.XLWorkbook(Output("REPORT_EXCEL", "SalesByShopType.xlsx"))
            wb.RecalculateAllFormulas()
            ' Row 9 is the shop type, row 10 the total: orders in C, amount in E.
            Dim s1 = wb.Worksheet("S01")
            Assert.Equal("ST1 Grocery", s1.Cell(9, 1).GetString())
            Assert.Equal(2, s1.Cell(9, 3).GetValue(Of Integer)())
            Assert.Equal(150.0, s1.Cell(9, 5).GetValue(Of Double)())
            Assert.Equal("Total", s1.Cell(10, 1).GetString())
            Assert.Equal(150.0, s1.Cell(10, 5).GetValue(Of Double)())
            Dim s2 = wb.Worksheet("S02")
            Assert.Equal(1, s2.Cell(9, 3).GetValue(Of Integer)())
            Assert.Equal(70.0, s2.Cell(9, 5).GetValue(Of Double)())
        End Using
    End Sub

    <Fact>
    Public Sub Sales_by_shop_type_pdf_screen_writes_a_page_for_each_salesman_into_REPORT_PDF()
        Dim started As Date = Now.AddSeconds(-1)
        Using boxes As New MessageBoxes
            Seed_Invoices()
            ' No caller narrows the salesmen: every salesman gets his page.
            Dim frm As New frmReportPDF
            frm.Show()
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains(boxes.Texts, Function(t) t.Contains("successfully generated"))
        End Using
        Dim pdf As String = Output("REPORT_PDF", "SalesByShopType_*.PDF")
        Assert.True(File.GetLastWriteTime(pdf) >= started)
        Assert.Contains("S01 Somchai", PdfText(pdf))
        Assert.Contains("S02 Suda", PdfText(pdf))
    End Sub

    <Fact>
    Public Sub Sales_by_shop_type_pdf_screen_releases_its_pdf_once_the_report_is_done()
        Using boxes As New MessageBoxes
            Seed_Invoices()
            Dim frm As New frmReportPDF With {.StringBranchCode = "'B01'", .StringSalesNo = "'S01'"}
            frm.Show()
            Click(frm.btnPreview)
            frm.Close()
        End Using
        ' Another program may open the file for writing as soon as the report is done.
        Using fs As New FileStream(Output("REPORT_PDF", "SalesByShopType_*.PDF"), FileMode.Open, FileAccess.ReadWrite, FileShare.None)
        End Using
    End Sub

    <Fact>
    Public Sub Synchronize_report_print_writes_its_pdf()
        SignIn()
        For Each f As String In Directory.GetFiles(Path.Combine(Application.StartupPath, "REPORT_PDF"), "SyncReport_*")
            File.Delete(f)
        Next
        Using boxes As New MessageBoxes, previews As New Previews
            Dim frm As New frmReportByDateBranch With {.RptName = "synchronize"}
            frm.Show()
            ' Print writes the PDF and shows no preview; Preview still shows one.
            Click(frm.btnPrint)
            Assert.Empty(previews.Reports)
            Click(frm.btnPreview)
            frm.Close()
            Assert.Empty(boxes.Texts)
            Assert.Single(previews.Reports)
        End Using
        Assert.Contains("SyncReport", PdfText(Output("REPORT_PDF", "SyncReport_*.PDF")))
    End Sub

    <Fact>
    Public Sub User_log_shows_the_range_and_refuses_a_from_date_after_the_to_date()
        Using boxes As New MessageBoxes
            _Db.Run("DELETE FROM UserLOG")
            _Db.Run("INSERT INTO UserLOG(UserID,LogDate,LogTime,MainMenu,ScreenName,Viewed) VALUES" &
                    "('admin','2026/12/01','08:00:00','7','frmReport',1),('clerk','2026/12/02','09:00:00','5','frmCreateInvoice',1)," &
                    "('admin','2026/12/05','10:00:00','7','frmReport',1)")
            Dim frm As New frmViewUserLog
            frm.Show()
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            Assert.True(frm.Show_UserLog())
            Assert.Equal(2, frm.UserLogGrid.Rows.Count)
            frm.txtUserID.Text = "clerk"
            Assert.True(frm.Show_UserLog())
            Assert.Equal(1, frm.UserLogGrid.Rows.Count)

            frm.DTPFromDate.Value = New Date(2026, 12, 3)
            Assert.False(frm.Show_UserLog())
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Invalid data."))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Transport_summary_counts_trips_in_and_over_three_days_by_company()
        Using boxes As New MessageBoxes
            _Db.Clear("Branch", "transport", "transportheader", "transportdetail", "Transac_Detail", "Item")
            _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B01','Main')")
            _Db.Run("INSERT INTO transport(type,code,description) VALUES('T','T1','Fast Truck')")
            ' Two trips of T1 in December: one finished after 2 days, one after 5; a November trip is out.
            _Db.Run("INSERT INTO transportheader(docno,docdate,docstatus,transportcode,branchcode,qty1,amount1,finishdate) VALUES" &
                    "('TR1','2026/12/01','N','T1','B01',1,500,'2026/12/03'),('TR2','2026/12/10','N','T1','B01',2,800,'2026/12/15')," &
                    "('TR3','2026/11/10','N','T1','B01',1,300,'2026/11/11')")
            _Db.Run("INSERT INTO transportdetail(docno,refdocno) VALUES('TR1','IV1'),('TR2','IV2')")
            _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,ClassCode) VALUES('W1','Water','1')")
            _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,ItemCode,Qty,UnitFactor) VALUES('IV1','3','W1',24,12),('IV2','3','W1',36,12)")
            Dim frm As New frmReportTransportSummary_Month With {.RptName = "7O2"}
            frm.Show()
            frm.dtFromDate.Value = New Date(2026, 12, 1)
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Generate report success."))
        End Using
        Using wb As New ClosedXML.Excel.XLWorkbook(Output("REPORT_EXCEL", "7O2_202612_*.xlsx"))
            Dim ws = wb.Worksheet("Summary")
            ' Row 6: company, packs (cases of class 1), charge, cars, trips, trips within 3 days, over 3.
            Assert.Equal("Fast Truck", ws.Cell(6, 2).GetString())
            Assert.Equal(5, ws.Cell(6, 3).GetValue(Of Integer)())
            Assert.Equal(1300.0, ws.Cell(6, 4).GetValue(Of Double)())
            Assert.Equal(3, ws.Cell(6, 5).GetValue(Of Integer)())
            Assert.Equal(2, ws.Cell(6, 6).GetValue(Of Integer)())
            Assert.Equal(1, ws.Cell(6, 8).GetValue(Of Integer)())
            Assert.Equal(1, ws.Cell(6, 11).GetValue(Of Integer)())
        End Using
    End Sub

    <Fact>
    Public Sub Exchange_by_salesman_previews_without_any_product_class()
        _Db.Clear("Class", "Category")
        Using boxes As New MessageBoxes, previews As New Previews
            Dim frm As New frmReportExchange With {.ReportName = "EXCHANGE_BY_SALES"}
            frm.Show()
            Click(frm.btnPreview)
            frm.Close()
            Assert.Empty(boxes.Texts)
            Assert.Equal(1, previews.Reports.Count)
        End Using
    End Sub

    ''' <summary>The full sales tax report's screen shown, the dates set and Preview pressed: the
    ''' message boxes after it showed.</summary>
    Private Shared Function Preview_SalesTaxFull(ByVal fromDate As Date, ByVal toDate As Date) As List(Of String)
        Using boxes As New MessageBoxes
            Dim frm As New frmRptSale_New With {.RptName = "SALES_TAX_FULL"}
            frm.Show()
            boxes.Texts.Clear()
            frm.DTPFromDate.Value = fromDate
            frm.DTPToDate.Value = toDate
            Click(frm.btnPreview)
            frm.Close()
            Return boxes.Texts.ToList()
        End Using
    End Function

    <Fact>
    Public Sub Full_sales_tax_report_refuses_dates_of_two_months()
        Dim texts = Preview_SalesTaxFull(New Date(2026, 11, 30), New Date(2026, 12, 1))
        Assert.Equal(1, texts.Count)
        Assert.Contains("Invalid date range", texts(0))
    End Sub

    <Fact>
    Public Sub Full_sales_tax_report_refuses_the_same_month_of_two_years()
        Using previews As New Previews
            Assert.Contains("Invalid date range", Preview_SalesTaxFull(New Date(2025, 12, 1), New Date(2026, 12, 31)).Single())
            Assert.Empty(previews.Reports)
        End Using
    End Sub
End Class
