Imports System.IO
Imports System.Reflection

''' <summary>
''' The screen of reports 72N to 72R (frmReport_YH) through its own Preview button: the Excel
''' template report 72N over seeded invoices, read back with ClosedXML, 72R without its template,
''' and the choices its Preview refuses.
''' </summary>
<Collection("Database")>
Public Class ExcelReportTests

    Private Shared ReadOnly _Db As New Db

    Public Sub New(ByVal fixture As DatabaseFixture)
        Login_Account.GroupID = "ADMIN"
    End Sub

    Private Shared Sub Seed_Branches()
        _Db.Clear("Branch", "Sales")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('00','Head office'),('B01','North'),('B02','South')")
        _Db.Run("INSERT INTO Sales(SalesNo,SalesName,BranchCode,SupNo) VALUES('SP1','Sombat','B01',NULL),('S01','Somchai','B01','SP1')," &
                "('S02','Suda','B02','SP1'),('S00','Sunee','00',NULL)")
    End Sub

    <Fact>
    Public Sub Sales_by_product_fills_the_template_with_each_items_net_sales_of_the_branches()
        Seed_Branches()
        _Db.Clear("Item", "UnitOfItem", "Transac_Header", "Transac_Detail")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,UnitName,ClassCode) VALUES('W1','Water','Water 600','2'),('W2','Soda',NULL,'3'),('X1','Ice',NULL,'1')")
        _Db.Run("INSERT INTO UnitOfItem(ItemCode,UnitCode,UnitFactor,UnitPrice) VALUES('W1','BT',1,10),('W2','BT',1,20),('W2','CS',12,240)")
        ' Posted sales and a return in the range count; a draft, a later day, branch 00 and class 1 do not.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,BranchCode,DocDate) VALUES" &
                "('IV1','3','P','S01','B01','2026/12/01'),('IV2','3','P','S02','B02','2026/12/02'),('CN1','4','P','S01','B01','2026/12/02')," &
                "('IV3','3','N','S01','B01','2026/12/02'),('IV4','3','P','S01','B01','2026/12/09'),('IV5','3','P','S00','00','2026/12/01')")
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,ItemCode,Qty,NetAmount,AvgCustDisc,AvgShopTypeDisc,AvgDiscPer,AvgDiscBaht) VALUES" &
                "('IV1','3','W1',5,50,0,0,0,0),('IV1','3','W2',2,40,0,0,0,0),('IV1','3','X1',9,90,0,0,0,0),('IV2','3','W1',3,30,0,0,0,0)," &
                "('CN1','4','W1',1,10,0,0,0,0),('IV3','3','W1',99,990,0,0,0,0),('IV4','3','W1',99,990,0,0,0,0),('IV5','3','W1',7,70,0,0,0,0)")
        ' The template goes beside the running exe, here the test host, as the build puts it beside QuaveLin.exe.
        Dim tpl As String = Path.Combine(Application.StartupPath, "Template")
        Directory.CreateDirectory(tpl)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template", "8_template.xlsx"), Path.Combine(tpl, "8_template.xlsx"), True)
        Dim xlsx As String = Path.Combine(Application.StartupPath, "REPORT_EXCEL", "72N.xlsx")
        Using boxes As New MessageBoxes
            Dim frm As New frmReport_YH With {.RptName = "72N"}
            frm.Show()
            frm.dtFromDate.Value = New Date(2026, 12, 1)
            frm.dtToDate.Value = New Date(2026, 12, 2)
            ' After saving, the code opens the workbook with the program for .xlsx files; Mono
            ' refuses that with "Access denied", which the code does not catch.
            Try
                Click(frm.btnPreview)
            Catch ex As TargetInvocationException When TypeOf ex.InnerException Is ComponentModel.Win32Exception
            End Try
            frm.Close()
            Assert.Contains("Generate report success.", boxes.Texts)
        End Using
        Using wb As New ClosedXML.Excel.XLWorkbook(xlsx)
            Dim ws = wb.Worksheet(1)
            Assert.Equal("ยอดขาย วันที่ : 01 Dec 2026 ถึง 02 Dec 2026", ws.Cell(3, 1).GetString())
            ' From row 7: number, item, short name (else the description), unit price, then the
            ' template's XXX pair: quantity and net amount of every branch but 00.
            Assert.Equal({"1", "W1", "Water 600", "10", "7", "70"}, ws.Range(7, 1, 7, 6).Cells().Select(Function(c) c.GetString()).ToArray())
            Assert.Equal({"2", "W2", "Soda", "20", "2", "40"}, ws.Range(8, 1, 8, 6).Cells().Select(Function(c) c.GetString()).ToArray())
            Assert.True(ws.Row(9).IsEmpty())
        End Using
    End Sub

    <Fact>
    Public Sub Sales_by_salesman_workbook_counts_every_product_in_pieces()
        Seed_Branches()
        _Db.Clear("Item", "UnitOfItem", "Transac_Header", "Transac_Detail")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc) VALUES('W1','Water'),('W2','Soda')")
        _Db.Run("INSERT INTO UnitOfItem(ItemCode,UnitCode,UnitFactor,UnitStatus) VALUES('W1','CS',12,'2'),('W2','CS',6,'2')")
        ' S01 sells 30 water (2 cases of 12 and 6 pieces) and 4 soda (less than a case of 6).
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,BranchCode,DocDate) VALUES('IV1','3','P','S01','B01','2026/12/01')")
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,ItemCode,Qty,NetAmount) VALUES('IV1','3','W1',30,300),('IV1','3','W2',4,40)")
        Using boxes As New MessageBoxes
            Dim frm As New frmReport_YH With {.RptName = "72O"}
            frm.Show()
            frm.cboBranch.SelectedValue = "B01"
            frm.cboSupervisor.SelectedValue = "SP1"
            frm.dtFromDate.Value = New Date(2026, 12, 1)
            frm.dtToDate.Value = New Date(2026, 12, 1)
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains("Generate report success.", boxes.Texts)
        End Using
        Using wb As New ClosedXML.Excel.XLWorkbook(Path.Combine(Application.StartupPath, "REPORT_EXCEL", "72O.xlsx"))
            ' S01's row: water's and soda's quantity, then the row's total quantity.
            Dim ws = wb.Worksheet("Total")
            Assert.Equal("S01", ws.Cell(8, 2).GetString())
            Assert.Equal({30, 4, 34}, {ws.Cell(8, 4).GetValue(Of Integer)(), ws.Cell(8, 6).GetValue(Of Integer)(), ws.Cell(8, 8).GetValue(Of Integer)()})
        End Using
    End Sub

    <Fact>
    Public Sub Incentive_workbook_whose_template_cannot_be_opened_is_reported_as_not_generated()
        Seed_Branches()
        ' B01's incentive template is not beside the running exe, so Excel cannot open it.
        Dim tpl As String = Path.Combine(Application.StartupPath, "Template", "Incentive_VS.xlsx")
        If File.Exists(tpl) Then File.Delete(tpl)
        Using boxes As New MessageBoxes
            Dim frm As New frmReport_YH With {.RptName = "72R"}
            frm.Show()
            frm.cboBranch.SelectedValue = "B01"
            frm.cboSupervisor.SelectedValue = "SP1"
            Click(frm.btnPreview)
            frm.Close()
            Assert.Equal("Generate report not success.", boxes.Texts.Last())
        End Using
    End Sub

    <Fact>
    Public Sub Preview_refuses_a_report_without_its_branch_or_supervisor()
        Seed_Branches()
        Using boxes As New MessageBoxes
            For Each rpt As String In {"72O", "72P", "72Q", "72R", "72O+", "72R+"}
                Dim frm As New frmReport_YH With {.RptName = rpt.TrimEnd("+"c)}
                frm.Show()
                boxes.Texts.Clear()
                ' "+": the branch is chosen, the supervisor is not.
                If rpt.EndsWith("+") Then frm.cboBranch.SelectedIndex = 2
                Click(frm.btnPreview)
                frm.Close()
                Assert.Equal({"Invalid data."}, boxes.Texts.ToArray())
            Next
        End Using
    End Sub
End Class
