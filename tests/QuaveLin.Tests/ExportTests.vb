Imports System.IO
Imports System.Reflection

''' <summary>
''' The PDF export of a report screen (ReportTests has its workbooks): the month-to-date report of
''' 72E over seeded invoices, through its own button, read back with pdftotext.
''' </summary>
<Collection("Database")>
Public Class ExportTests

    Private Shared ReadOnly _Db As New Db

    Public Sub New(ByVal fixture As DatabaseFixture)
        Login_Account.GroupID = "ADMIN"
    End Sub

    <Fact>
    Public Sub Month_to_date_pdf_holds_each_items_posted_sales_of_the_month()
        _Db.Clear("Branch", "Sales", "Item", "unitofitem", "Transac_Header", "Transac_Detail")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B01','Main')")
        _Db.Run("INSERT INTO Sales(SalesNo,SalesName,BranchCode) VALUES('S01','Somchai','B01')")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,Approved) VALUES('W1','Water',1),('W2','Soda',1)")
        _Db.Run("INSERT INTO unitofitem(ItemCode,UnitCode,UnitFactor,UnitStatus) VALUES('W1','CS',12,'2'),('W2','CS',6,'2')")
        ' 30 bottles of water (2 cases of 12 and 6) on the 1st, 7 of soda on the 2nd; a draft does not count.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,BranchCode,DocDate) VALUES" &
                "('IV1','3','P','S01','B01','2026/12/01'),('IV2','3','P','S01','B01','2026/12/02'),('IV3','3','N','S01','B01','2026/12/02')")
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,ItemCode,Qty,NetAmount,AvgCustDisc,AvgShopTypeDisc,AvgDiscPer,AvgDiscBaht,IsFree) VALUES" &
                "('IV1','3','W1',30,4321,0,0,0,0,0),('IV2','3','W2',7,777,0,0,0,0,0),('IV3','3','W1',99,9999,0,0,0,0,0)")
        Dim pdf As String = Path.Combine(Application.StartupPath, "REPORT_PDF", "MonthToDateSalesReportByBranch_Item.PDF")
        ' The branch PDF too: the PDF library leaves a written file open (see README), so the
        ' file another test wrote would refuse to be written again.
        For Each f As String In {pdf, Path.Combine(Application.StartupPath, "REPORT_PDF", "Sum_Month_Date_Branch.PDF")}
            If File.Exists(f) Then File.Delete(f)
        Next
        Using boxes As New MessageBoxes
            Dim frm As New frmReportByDateBranchItem With {.RptName = "summary sales month to date"}
            frm.Show()
            frm.dtFromDate.Value = New Date(2026, 12, 1)
            frm.chkExcelRpt.Checked = False
            frm.chkPDFRpt.Checked = True
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains(boxes.Texts, Function(t) t.Contains("successfully generated"))
        End Using
        Dim lines As List(Of String) = PdfText(pdf).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Trim()).ToList()
        ' Each item's row: name, salesman, then day 1's cases, bottles and amount.
        Assert.Contains("Water", lines)
        Assert.Contains("Soda", lines)
        Assert.Contains("4,321", lines)
        Assert.Contains("777", lines)
        ' The salesman's month total; the draft's 9,999 is not in it.
        Assert.Contains("5,098", lines)
        Assert.DoesNotContain("9,999", lines)
    End Sub
End Class
