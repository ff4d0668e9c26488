Imports System.Data.Odbc
Imports System.Reflection

''' <summary>
''' Menus 5 and 6 (PDA transactions, day-end): the screens as the main window opens them (menu text
''' as title), after the program's own login, on PDA data that each test inserts.
''' </summary>
<Collection("Database")>
Public Class PdaTests
    ''' <summary>
    ''' The one day on which every test's documents, visits and messages are dated. The date pickers
    ''' below are set to the same day.
    ''' </summary>
    Private Const Day As String = "2020/11/05"

    ''' <summary>
    ''' xUnit runs this before every test. The PDA and day-end tables are emptied whole, while only
    ''' the rows with the test codes are removed from the master tables.
    ''' </summary>
    Public Sub New(ByVal db As DatabaseFixture)
        ' Customers, the salesman, the item and the unit are deleted by the codes the tests use,
        ' so other master rows in the shared database stay.
        Exec("DELETE FROM Transac_Header; DELETE FROM Transac_Detail; DELETE FROM Customer WHERE CustNo IN ('C1', 'C2');" &
             " DELETE FROM Sales WHERE SalesNo = 'S1'; DELETE FROM Item WHERE ItemCode = 'A'; DELETE FROM Unit WHERE UnitCode = 'U';" &
             " DELETE FROM Message; DELETE FROM MessageTo; DELETE FROM CustomerGPS; DELETE FROM CountStkHeader; DELETE FROM CountStkDetail; DELETE FROM StockOnVan;" &
             " DELETE FROM PromTargetHeader; DELETE FROM PromTargetDetail; DELETE FROM PromTargetSales;" &
             " DELETE FROM MonthlyStkBal; DELETE FROM OrderHistory; DELETE FROM SystemConf WHERE PropertyName = 'LastEndPeriod'; DELETE FROM CustStockHeader")
        ' Salesman S1 with van V1, customer C1 with coordinates, item A and unit U. These are the
        ' codes AddInvoice writes.
        Exec("INSERT INTO Sales (SalesNo, SalesName, VanNo) VALUES ('S1', 'Salesman 1', 'V1');" &
             " INSERT INTO Customer (CustNo, CustName, Latitude, Longtitude) VALUES ('C1', 'Shop 1', 13.1, 100.1);" &
             " INSERT INTO Item (ItemCode, ItemDesc) VALUES ('A', 'Item A'); INSERT INTO Unit (UnitCode, UnitName) VALUES ('U', 'Piece')")
        ' The program's own login sets up the shared data objects (user log, system settings).
        Dim login As New frmLogin_ReConnection
        ' The seeded login, typed in as a user would, so the program's own login code runs.
        login.txtUserID.Text = "admin"
        login.txtPassword.Text = "admin"
        Click(login.btnLogin)
        ' Created only when no earlier test has set it, since the main window reference is shared
        ' by all tests.
        If FormMDIMain Is Nothing Then FormMDIMain = New frmMDIMain With {.UserID = "admin"}
        Login_Account.GroupID = "ADMIN"
        Login_Account.UserID = "admin"
        ' E1 is the employee the message test expects to be marked as reader, and the one that
        ' test's branch and manager rows name.
        Login_Account.EmpCode = "E1"
    End Sub

    <Fact>
    Public Sub ViewTransaction_ListsTheDaysInvoicesAndOpensOneByDocument()
        ' Invoice I1 for C1, total 250, with one line: item A, quantity 5, amount 250.
        AddInvoice("I1", "C1", 250, "A", 5, 250)
        Using boxes As New MessageBoxes
            ' Open gives the window its menu title and shows it, so its Load runs.
            Dim frm = Open(New frmViewTransaction With {.GroupID = "ADMIN", .TaskID = "51"}, "51.View PDA Transaction")
            frm.chkAllSales.Checked = True
            frm.dtpDateFrom.Value = New Date(2020, 11, 5)
            frm.dtpDateTo.Value = New Date(2020, 11, 5)
            Click(frm.btnLoadData)
            ' One header row for the single invoice of the day.
            Assert.Equal(1, frm.OrderHeaderGrid.Rows.Count)
            Assert.Equal("1", frm.txtTotalInvNo.Text)
            ' The total of the one invoice, 250, shown with two decimals.
            Assert.Equal("250.00", frm.txtTotalSalesAmount.Text)
            ' The form's private click handler is called by reflection, with column 1 and row 0 as
            ' a click on the first invoice.
            Run(frm, "OrderHeaderGrid_CellClick1", frm.OrderHeaderGrid, New DataGridViewCellEventArgs(1, 0))
            Assert.Equal(1, frm.OrderDetailGrid.Rows.Count)
            ' The line shows the item's description, Item A, rather than its code.
            Assert.Equal("Item A", frm.OrderDetailGrid.Rows(0).Cells("ColItemDesc").Value)
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ViewTransaction_SaveAllMovesAnExistingCustomerOutOfItsOldTripGroup()
        ' C1 is in trip group G1; the one-time record of invoice I1 names C1 and trip group G2.
        AddInvoice("I1", "C1", 250, "A", 5, 250)
        ' C1 starts as a member of trip group G1. The one-time record points at C1 through
        ' RefCustNo and names G2.
        Exec("DELETE FROM CustOneTime; DELETE FROM TripGroupMember; UPDATE Customer SET GroupCode = 'G1' WHERE CustNo = 'C1';" &
             " INSERT INTO TripGroupMember (GroupCode, CustNo, SeqNo) VALUES ('G1', 'C1', 1);" &
             " INSERT INTO CustOneTime (SalesNo, DocNo, CustName, RefCustNo, TripGroupCode, ToCustomer) VALUES ('S1', 'I1', 'Shop 1', 'C1', 'G2', 0)")
        ' Yes answers each question the save asks.
        Using boxes As New MessageBoxes(DialogResult.Yes)
            Dim frm = Open(New frmViewTransaction With {.GroupID = "ADMIN", .TaskID = "51"}, "51.View PDA Transaction")
            frm.chkAllSales.Checked = True
            frm.dtpDateFrom.Value = New Date(2020, 11, 5)
            frm.dtpDateTo.Value = New Date(2020, 11, 5)
            Click(frm.btnLoadData)
            ' The one-time record of I1 is the only row listed.
            Assert.Equal(1, frm.OneTimeGrid.Rows.Count)
            Click(frm.btnSaveAlltoCustomer)
            frm.Close()
        End Using
        ' GROUP_CONCAT over all of C1's memberships gives just G2. A G1 row left behind would make
        ' it "G1,G2".
        Assert.Equal("G2", Scalar("SELECT GROUP_CONCAT(GroupCode) FROM TripGroupMember WHERE CustNo = 'C1'"))
        ' ToCustomer is set to 1 once the record has been saved to the customer.
        Assert.Equal("1", Scalar("SELECT ToCustomer FROM CustOneTime WHERE DocNo = 'I1'"))
    End Sub

    <Fact>
    Public Sub ViewTransaction_MapPageDeclaresTheRegionAndShopTypeItsCustomerIsListedUnder()
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmViewTransaction With {.GroupID = "ADMIN", .TaskID = "51"}, "51.View PDA Transaction")
            ' The form's private page-writing method is called by reflection, without any data
            ' inserted by this test.
            Run(frm, "Create_File_GoogleMaps")
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
        ' The sidebar loops read sales and categorys; the customer's row ends with its shop type and region key.
        Dim page As String = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "GIS", "customerlocation.html"))
        ' Whole lines are matched, so any change in their order, quoting or spacing fails the test
        ' as much as a change of value.
        Assert.Contains("var sales = [[1,'xregion']];", page)
        Assert.Contains("var categorys = [[1,'xshoptype','xregion','xshoptype xregion ']];", page)
        ' The location entry ends with the same shop type and region string that ends the category
        ' entry.
        Assert.Contains("var locations = [['CustNo: xname1','8.87116983627955','98.35108215301942',1,1,'CustName: xCustName','xshoptype xregion ']];", page)
    End Sub

    <Fact>
    Public Sub ViewTransaction_SaveAllAddsNoCustomerWhenNoNumberCanBeIssued()
        ' Branch B01 numbers its customers from 7, and no customer number starts with 7 yet.
        AddInvoice("I1", "C1", 250, "A", 5, 250)
        ' Branch B01's customer numbering is set to 7. The one-time record names no existing
        ' customer, so saving it needs a new customer number.
        Exec("DELETE FROM CustOneTime; DELETE FROM TripGroupMember; DELETE FROM RunningNumber WHERE TransacNo = 'B01';" &
             " INSERT INTO RunningNumber (TransacNo, Customer_Auto_Running) VALUES ('B01', '7');" &
             " INSERT INTO CustOneTime (SalesNo, DocNo, CustName, BranchCode, TripGroupCode, ToCustomer) VALUES ('S1', 'I1', 'New shop', 'B01', 'G2', 0)")
        ' Finally removes the running-number row and any customer with an empty number, even when
        ' an assertion fails.
        Try
            Using boxes As New MessageBoxes(DialogResult.Yes)
                Dim frm = Open(New frmViewTransaction With {.GroupID = "ADMIN", .TaskID = "51"}, "51.View PDA Transaction")
                frm.chkAllSales.Checked = True
                frm.dtpDateFrom.Value = New Date(2020, 11, 5)
                frm.dtpDateTo.Value = New Date(2020, 11, 5)
                Click(frm.btnLoadData)
                Click(frm.btnSaveAlltoCustomer)
                frm.Close()
                ' The message shown when no customer number can be issued.
                Assert.Contains("Error with 'CustNo Running' last number.", boxes.Texts)
            End Using
            ' No customer was written with an empty number.
            Assert.Equal("0", Scalar("SELECT COUNT(*) FROM Customer WHERE CustNo = ''"))
            ' The record stays unsaved, so it can be saved again once numbering works.
            Assert.Equal("0", Scalar("SELECT ToCustomer FROM CustOneTime WHERE DocNo = 'I1'"))
        Finally
            ' RunningNumber rows are not cleared by the constructor, so this row must be removed
            ' here.
            Exec("DELETE FROM RunningNumber WHERE TransacNo = 'B01'; DELETE FROM Customer WHERE CustNo = ''")
        End Try
    End Sub

    <Fact>
    Public Sub ViewTransaction_ShowsANonAdminTheExchangesOfOneSalesmanOnlyInTheirBranchAndTeam()
        ' E1 works in branch B01 and manages S1; S2 sells in branch B02 under another manager.
        Exec("DELETE FROM Employee WHERE EmpCode IN ('S1', 'S2'); DELETE FROM EmpOfBranch WHERE EmpCode = 'E1';" &
             " INSERT INTO Employee (EmpCode, ManagerNo) VALUES ('S1', 'E1'), ('S2', 'E9'); INSERT INTO EmpOfBranch (EmpCode, BranchCode) VALUES ('E1', 'B01');" &
             " INSERT INTO Transac_Header (DocNo, TransacType, DocDate, DocStatus, SalesNo, BranchCode) VALUES" &
             " ('X1', '6', '" & Day & "', 'P', 'S1', 'B01'), ('X2', '6', '" & Day & "', 'P', 'S2', 'B02')")
        ' A non-admin group for Login_Account. The form below still gets ADMIN as its GroupID, so
        ' the filter asserted follows the logged-in account.
        Login_Account.GroupID = "SALES"
        Try
            Using boxes As New MessageBoxes
                Dim frm = Open(New frmViewTransaction With {.GroupID = "ADMIN", .TaskID = "51"}, "51.View PDA Transaction")
                frm.chkAllSales.Checked = False
                frm.dtpDateFrom.Value = New Date(2020, 11, 5)
                frm.dtpDateTo.Value = New Date(2020, 11, 5)
                ' S1 sells in B01 under E1, the logged-in employee.
                frm.txtSalesNo.Text = "S1"
                Click(frm.btnLoadData)
                ' One exchange, X1 (transaction type 6), is visible.
                Assert.Equal(1, frm.ExchangeHeaderGrid.Rows.Count)
                frm.txtSalesNo.Text = "S2"
                Click(frm.btnLoadData)
                ' S2's exchange X2 is in another branch under another manager, so nothing is
                ' listed for S2.
                Assert.Equal(0, frm.ExchangeHeaderGrid.Rows.Count)
                frm.Close()
            End Using
        Finally
            ' Restored even when an assertion fails, together with the rows this test added.
            Login_Account.GroupID = "ADMIN"
            Exec("DELETE FROM Employee WHERE EmpCode IN ('S1', 'S2'); DELETE FROM EmpOfBranch WHERE EmpCode = 'E1'")
        End Try
    End Sub

    <Fact>
    Public Sub UpdateCustomerGPS_MovesTheCustomerToTheVisitsLocationAndStopsTheReminder()
        ' One visit of S1 at C1 with a new location, its reminder on (Remind '1') and not
        ' approved.
        Exec("INSERT INTO CustomerGPS (SalesNo, CustNo, Seq, `Date`, `Time`, Latitude, Longtitude, Remind, Approved) VALUES" &
             " ('S1', 'C1', 1, '" & Day & "', '10:00', '13.5', '100.5', '1', 0)")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmCustomerGPSUpdatebySales With {.GroupID = "ADMIN", .TaskID = "54"}, "54.Update Customer GPS")
            frm.DateTimePicker1.Value = New Date(2020, 11, 5)
            frm.DateTimePicker2.Value = New Date(2020, 11, 5)
            frm.chkAllSalesNo.Checked = True
            ' The list loads as soon as all salesmen is ticked, without a button being pressed.
            Assert.Equal(1, frm.DataGridView1.Rows.Count)
            frm.chkUpdate.Checked = True
            Click(frm.btnUpdateGPS)
            Assert.Contains("The GPS location has been successfully updated.", boxes.Texts)
            ' An updated visit leaves the list.
            Assert.Equal(0, frm.DataGridView1.Rows.Count)
            frm.Close()
        End Using
        ' C1's coordinates are now the visit's 13.5 and 100.5.
        Assert.Equal("13.5 100.5", Scalar("SELECT CONCAT(Latitude, ' ', Longtitude) FROM Customer WHERE CustNo = 'C1'"))
        ' The reminder is off, so the visit is not listed again.
        Assert.Equal("0", Scalar("SELECT Remind FROM CustomerGPS WHERE CustNo = 'C1'"))
    End Sub

    <Fact>
    Public Sub CustomerGPSUpdate_ClearsTheShownCustomerWhenTheNextNumberIsNotFound()
        Using boxes As New MessageBoxes
            ' Opened without a group or task.
            Dim frm = Open(New frmCustomerGPSUpdate, "Update Customer GPS")
            frm.txtCustNo.Text = "C1"
            ' The Enter key reaches the text box's key handler, which looks up the typed customer.
            Raise(frm.txtCustNo, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
            Assert.Equal("Shop 1", frm.lblCustName.Text)
            ' The boxes shown so far are counted, so the next lookup can be checked to add none.
            Dim shown As Integer = boxes.Texts.Count
            frm.txtCustNo.Text = "C9"
            Raise(frm.txtCustNo, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
            ' The update refuses an empty name, so C1's name must not stay beside C9.
            Assert.Equal("", frm.lblCustName.Text)
            ' The unknown number clears the name without showing a message.
            Assert.Equal(shown, boxes.Texts.Count)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GPSApproved_ApprovesTheChosenVisitsOfTheDay()
        ' One visit of S1 at C1 on the test day, not yet approved.
        Exec("INSERT INTO CustomerGPS (SalesNo, CustNo, Seq, `Date`, `Time`, Latitude, Longtitude, Remind, Approved) VALUES" &
             " ('S1', 'C1', 1, '" & Day & "', '10:00', '13.5', '100.5', '0', 0)")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmGPSApproved With {.GroupID = "ADMIN", .TaskID = "58"}, "58.GPS Approved")
            frm.chbAllSales.Checked = True
            frm.chbAllCustomer.Checked = True
            ' Only visits not yet approved are listed.
            frm.chbNotApproved.Checked = True
            frm.dtDateFrom.Value = New Date(2020, 11, 5)
            Click(frm.btnViewData)
            Assert.Equal(1, frm.dgDetail.Rows.Count)
            Click(frm.chbSelectAll)
            ' The question is the only box shown, and MessageBoxes closes it without pressing a
            ' button.
            Click(frm.btnApprovedAll)
            ' An approved visit leaves the not-approved list.
            Assert.Equal(0, frm.dgDetail.Rows.Count)
            frm.Close()
            Assert.Equal({"Do you want to approve the data?"}, boxes.Texts)
        End Using
        Assert.Equal("1", Scalar("SELECT Approved FROM CustomerGPS WHERE CustNo = 'C1'"))
        ' The approval also stores a code in Passwd.
        Assert.NotEqual("", Scalar("SELECT Passwd FROM CustomerGPS WHERE CustNo = 'C1'"))
    End Sub

    <Fact>
    Public Sub UpdateCountStockOnVan_AdjustsTheVanToTheCountAndClosesTheCount()
        ' Count K1 of van V1: 10 on hand, 8 counted, a difference of -2. The van holds 10 of item
        ' A.
        Exec("INSERT INTO CountStkHeader (CountNo, CountDate, VanNo, SalesNo, CountStatus) VALUES ('K1', '" & Day & "', 'V1', 'S1', 'N');" &
             " INSERT INTO CountStkDetail (CountNo, ItemCode, PackSize, OnhandQty, CountQty, DiffQty) VALUES ('K1', 'A', 1, 10, 8, -2);" &
             " INSERT INTO StockOnVan (VanNo, ItemCode, OnhandQty) VALUES ('V1', 'A', 10)")
        Using boxes As New MessageBoxes(DialogResult.Yes)
            Dim frm = Open(New frmUpdateCountStockOnVan With {.GroupID = "ADMIN", .TaskID = "55"}, "55.Update Count Stock On Van")
            Click(frm.chkAllSales)
            Assert.Equal(1, frm.GridCountStkHeader.Rows.Count)
            ' The update works on the selected count row.
            frm.GridCountStkHeader.Rows(0).Selected = True
            Click(frm.btnUpdate)
            frm.Close()
            Assert.Contains("The stock count data have been successfully updated.", boxes.Texts)
        End Using
        ' Count status F, so K1 is closed.
        Assert.Equal("F", Scalar("SELECT CountStatus FROM CountStkHeader WHERE CountNo = 'K1'"))
        ' The van's stock is now 10 + (-2) = 8.
        Assert.Equal("8", Scalar("SELECT OnhandQty FROM StockOnVan WHERE VanNo = 'V1' AND ItemCode = 'A'"))
        ' The difference is posted as an adjustment document of type 8 that refers to K1.
        Assert.Equal("-2", Scalar("SELECT D.Qty FROM Transac_Header H INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo" &
                                  " WHERE H.TransacType = '8' AND H.RefNo = 'K1'"))
    End Sub

    <Fact>
    Public Sub UpdateCountStockOnVan_NumbersTheAdjustmentInTheBranchOfTheCountsSalesman()
        ' S1 belongs to B01. B01's adjustment number has format AT0000 and no last number yet.
        Exec("UPDATE Sales SET BranchCode = 'B01' WHERE SalesNo = 'S1';" &
             " DELETE FROM RunningNumber; INSERT INTO RunningNumber (TransacNo, AdjTakeFormat, AdjTakeNo) VALUES ('B01', 'AT0000', '');" &
             " INSERT INTO CountStkHeader (CountNo, CountDate, VanNo, SalesNo, CountStatus) VALUES ('K1', '" & Day & "', 'V1', 'S1', 'N');" &
             " INSERT INTO CountStkDetail (CountNo, ItemCode, PackSize, OnhandQty, CountQty, DiffQty) VALUES ('K1', 'A', 1, 10, 8, -2);" &
             " INSERT INTO StockOnVan (VanNo, ItemCode, OnhandQty) VALUES ('V1', 'A', 10)")
        Using boxes As New MessageBoxes(DialogResult.Yes)
            Dim frm = Open(New frmUpdateCountStockOnVan With {.GroupID = "ADMIN", .TaskID = "55"}, "55.Update Count Stock On Van")
            ' All salesmen: no salesman typed and no van shown.
            Click(frm.chkAllSales)
            frm.GridCountStkHeader.Rows(0).Selected = True
            Click(frm.btnUpdate)
            frm.Close()
        End Using
        ' The first number, 1, filled into the four-digit format gives AT0001. The document takes
        ' branch B01 from the count's salesman.
        Assert.Equal("AT0001 B01", Scalar("SELECT CONCAT(DocNo, ' ', BranchCode) FROM Transac_Header WHERE TransacType = '8' AND RefNo = 'K1'"))
        ' The running number now holds the number just issued.
        Assert.Equal("AT0001", Scalar("SELECT AdjTakeNo FROM RunningNumber WHERE TransacNo = 'B01'"))
    End Sub

    <Fact>
    Public Sub DayEnd_ClosesThePeriodBuildsTheCallCardAndEndsTheDay()
        ' The period last ended is the month before the invoice, and van V1 holds 100 of item A at
        ' the end of the month before that.
        Exec("INSERT INTO SystemConf (PropertyName, Value1) VALUES ('LastEndPeriod', '2020/11/01');" &
             " INSERT INTO MonthlyStkBal (VanNo, ItemCode, Period, BalanceQty) VALUES ('V1', 'A', '2020/10', 100)")
        AddInvoice("I1", "C1", 250, "A", 5, 250)
        ' I1 is marked as updating stock and not yet closed in a period, so the period close
        ' counts it.
        Exec("UPDATE Transac_Header SET UpdateStk = 1, EndPeriod = 0, FromVanNo = '', Document_Modified = '2020-11-05' WHERE DocNo = 'I1'")
        Using boxes As New MessageBoxes
            ' The period row asserted below should show 100 brought forward, 0 received, 5 issued
            ' by I1, and a balance of 100 - 5 = 95.
            RunDayEnd(endStock:=True, specialFreeItem:=True)
            ' Only the closing message, so no job raised an error box.
            Assert.Equal({"Finished"}, boxes.Texts)
        End Using
        ' The period: October's balance brought forward less the invoice.
        Assert.Equal("100 0 5 95", Scalar("SELECT CONCAT_WS(' ', BFQty, ReceivedQty, IssuedQty, BalanceQty) FROM MonthlyStkBal WHERE ItemCode = 'A' AND Period = '2020/11'"))
        ' The call card: the customer's order history and averages per visit.
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM OrderHistory WHERE CustNo = 'C1'"))
        ' One visit with one line and 250 sold gives an average of 1 item and 250 per visit.
        Assert.Equal("1 250.0000", Scalar("SELECT CONCAT(AvgItem, ' ', AvgSale) FROM Customer WHERE CustNo = 'C1'"))
        ' End Daily: the day's posted invoices are closed.
        Assert.Equal("1", Scalar("SELECT EndDaily FROM Transac_Header WHERE DocNo = 'I1'"))
    End Sub

    <Fact>
    Public Sub DayEnd_CallCardDoesNotCountAStockCountDayAsAVisit()
        AddInvoice("I1", "C1", 250, "A", 5, 250)
        ' A stock count at C1 on the day before the invoice.
        Exec("INSERT INTO CustStockHeader (CountNo, CountDate, SalesNo, CustNo) VALUES ('K1', '2020/11/04', 'S1', 'C1')")
        Using boxes As New MessageBoxes
            RunDayEnd(endStock:=False, specialFreeItem:=False)
            Assert.Equal({"Finished"}, boxes.Texts)
        End Using
        ' The same averages as with the invoice alone. Had the count day been taken as a second
        ' visit, the averages per visit would fall below the single invoice's figures.
        Assert.Equal("1 250.0000", Scalar("SELECT CONCAT(AvgItem, ' ', AvgSale) FROM Customer WHERE CustNo = 'C1'"))
    End Sub

    <Fact>
    Public Sub FullDownload_ClosesTheMonthChosenByHand()
        ' The period last ended is later than the month closed here, so that month is closed only
        ' because it is chosen by hand.
        Exec("INSERT INTO SystemConf (PropertyName, Value1) VALUES ('LastEndPeriod', '2020/12/01');" &
             " INSERT INTO MonthlyStkBal (VanNo, ItemCode, Period, BalanceQty) VALUES ('V1', 'A', '2020/10', 100)")
        AddInvoice("I1", "C1", 250, "A", 5, 250)
        Exec("UPDATE Transac_Header SET UpdateStk = 1, EndPeriod = 0, FromVanNo = '', Document_Modified = '2020-11-05' WHERE DocNo = 'I1'")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmGenerateData_New With {.GroupID = "ADMIN", .TaskID = "62"}, "62.Full Download Data")
            frm.chbEndStock.Checked = True
            frm.chbEndPeriodManual.Checked = True
            ' The month of the invoice, chosen by hand.
            frm.dtYearMonth.Value = New Date(2020, 11, 1)
            frm.chkCalledCard.Checked = False
            frm.chkAccumulatePurchase.Checked = False
            frm.chkSpecialFreeItem.Checked = False
            ' Every other job is off, so only the end-stock close runs.
            frm.chkSalesTarget.Checked = False
            Click(frm.Button_Ok)
            frm.Close()
            Assert.Equal({"Finished"}, boxes.Texts)
        End Using
        ' The same period row the day-end gives: 100 - 5 = 95.
        Assert.Equal("100 0 5 95", Scalar("SELECT CONCAT_WS(' ', BFQty, ReceivedQty, IssuedQty, BalanceQty) FROM MonthlyStkBal WHERE ItemCode = 'A' AND Period = '2020/11'"))
    End Sub

    <Fact>
    Public Sub ViewPriceRequest_ListsOnlyTheInvoicesThatAskForAPrice()
        AddInvoice("I1", "C1", 250, "A", 5, 250)
        AddInvoice("I2", "C1", 100, "A", 2, 100)
        ' Only I2 asks for a price.
        Exec("UPDATE Transac_Header SET PriceRequest = 1 WHERE DocNo = 'I2'")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmViewPriceRequest With {.GroupID = "ADMIN", .TaskID = "52"}, "52.View Price Request")
            frm.dtpDateFrom.Value = New Date(2020, 11, 5)
            frm.dtpDateTo.Value = New Date(2020, 11, 5)
            Click(frm.chkAllSales)
            ' I1 has no price request, so only I2 is listed.
            Assert.Equal(1, frm.OrderHeaderGrid.Rows.Count)
            Assert.Equal("I2", frm.OrderHeaderGrid.Rows(0).Cells("ColDocNo").Value)
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ViewPriceRequest_ShowsTheLinesOfTheClickedRequest()
        ' Invoice I3, total 300, with two lines of item A: quantity 3 for 100 and quantity 4 for
        ' 200.
        AddInvoice("I3", "C1", 300, "A", 3, 100, "A", 4, 200)
        Exec("UPDATE Transac_Header SET PriceRequest = 1 WHERE DocNo = 'I3'")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmViewPriceRequest With {.GroupID = "ADMIN", .TaskID = "52"}, "52.View Price Request")
            frm.dtpDateFrom.Value = New Date(2020, 11, 5)
            frm.dtpDateTo.Value = New Date(2020, 11, 5)
            Click(frm.chkAllSales)
            ' The header grid's handler here is OrderHeaderGrid_CellClick, and it is called by
            ' reflection on row 0.
            Run(frm, "OrderHeaderGrid_CellClick", frm.OrderHeaderGrid, New DataGridViewCellEventArgs(1, 0))
            Assert.Equal(2, frm.OrderDetailGrid.Rows.Count)
            Assert.Equal("I3", frm.OrderDetailGrid.Rows(1).Cells("ColDocNo1").Value)
            ' The second line is I3's line of 200.
            Assert.Equal(200.0, CDbl(frm.OrderDetailGrid.Rows(1).Cells("ColAmount").Value))
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SalesMessage_ListsTheSalesmansMessagesAndMarksOneReadWhenItsRecipientOpensIt()
        ' M1 from S1 goes to E1 and E2, both unread. M2 belongs to S2 and is outside the S1
        ' filter.
        Exec("INSERT INTO Message (MsgID, SalesNo, CreatedDate, CreatedTime, MsgText) VALUES ('M1', 'S1', '" & Day & "', '09:00', 'Shop closed')," &
             " ('M2', 'S2', '" & Day & "', '09:30', 'Other salesman');" &
             " INSERT INTO MessageTo (MsgID, SentTo, IsRead, ReadDate) VALUES ('M1', 'E1', 0, ''), ('M1', 'E2', 0, '')")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmSalesMsg, "53.View Salesman Message")
            frm.dtpDateFrom.Value = New Date(2020, 11, 5)
            frm.dtpDateTo.Value = New Date(2020, 11, 5)
            frm.txtSalesNo.Text = "S1"
            Click(frm.btnLoadData)
            ' Only M1 is listed.
            Assert.Equal(1, frm.MsgHeaderGrid.Rows.Count)
            Assert.Equal("Shop closed", frm.MsgHeaderGrid.Rows(0).Cells("ColMsgText").Value)
            ' Opening M1 marks it read for the logged-in employee, E1.
            Run(frm, "MsgHeaderGrid_CellClick", frm.MsgHeaderGrid, New DataGridViewCellEventArgs(0, 0))
            ' One detail row for each of M1's two recipients.
            Assert.Equal(2, frm.MsgDetailGrid.Rows.Count)
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
        ' The logged-in employee (E1) read it; the other recipient has not.
        Assert.Equal("E1 1,E2 0", Scalar("SELECT GROUP_CONCAT(CONCAT(SentTo, ' ', IsRead) ORDER BY SentTo) FROM MessageTo WHERE MsgID = 'M1'"))
    End Sub

    <Fact>
    Public Sub SyncInfo_ShowsTheSalesmansDownloadsAndUploads()
        ' For S1, one download row of Customer with 12 fetched and one upload row of
        ' Transac_Header with 3 inserted.
        Exec("DELETE FROM SyncStat; INSERT INTO SyncStat (UserName, TableName, SyncDate, SyncType, fetched_rows, inserted_rows) VALUES" &
             " ('S1', 'Customer', '" & Day & "', 'D', 12, 0), ('S1', 'Transac_Header', '" & Day & "', 'U', 0, 3)")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmSyncInfo With {.GroupID = "ADMIN", .TaskID = "56"}, "56.Sync Info")
            frm.txtSalesNo.Text = "S1"
            ' Picking the all option loads both grids.
            Click(frm.RadioAll)
            ' Row 1 is read in both grids: the download grid holds the D row and the upload grid
            ' the U row.
            Assert.Equal("Customer", frm.DownloadGrid.Item(1, "TableName"))
            Assert.Equal("12", CStr(frm.DownloadGrid.Item(1, "Fetched_rows")))
            Assert.Equal("Transac_Header", frm.UploadGrid.Item(1, "TableName"))
            Assert.Equal("3", CStr(frm.UploadGrid.Item(1, "Inserted_rows")))
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub GPSApprovedConfirm_GivesTheCodeThatTheApprovalStoresForTheVisit()
        ' The visit is dated today, because the confirm screen below asks about today's visit.
        Exec("INSERT INTO CustomerGPS (SalesNo, CustNo, Seq, `Date`, `Time`, Remind, Approved) VALUES" &
             " ('S1', 'C1', 1, '" & Now.ToString("yyyy\/MM\/dd") & "', '10:00', '0', 0)")
        Using boxes As New MessageBoxes(DialogResult.Yes)
            Dim frm = Open(New frmGPSApproved With {.GroupID = "ADMIN", .TaskID = "58"}, "58.GPS Approved")
            frm.chbAllSales.Checked = True
            frm.chbAllCustomer.Checked = True
            frm.chbNotApproved.Checked = True
            frm.dtDateFrom.Value = Today
            Click(frm.btnViewData)
            Click(frm.chbSelectAll)
            Click(frm.btnApprovedAll)
            frm.Close()
            ' Asked by telephone: the code for the salesman, customer and time of today's visit.
            Dim confirm = Open(New frmGPSApprovedConfirm, "58.GPS Approved")
            confirm.lblSalesNo.Text = "S1" : confirm.lblSalesDesc.Text = "Salesman 1"
            confirm.lblCustNo.Text = "C1" : confirm.lblCustName.Text = "Shop 1"
            ' Ten hours after midnight today is the visit's 10:00.
            confirm.dtTimeFrom.Value = Today.AddHours(10)
            Click(confirm.btnApproved)
            ' The code shown matches the one the approval stored in Passwd.
            Assert.Equal(Scalar("SELECT Passwd FROM CustomerGPS WHERE CustNo = 'C1'"), confirm.lblPassword.Text)
            confirm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GPSApproved_RefusesToApproveWhenNoVisitIsChosen()
        Exec("INSERT INTO CustomerGPS (SalesNo, CustNo, Seq, `Date`, `Time`, Remind, Approved) VALUES ('S1', 'C1', 1, '" & Day & "', '10:00', '0', 0)")
        Using boxes As New MessageBoxes(DialogResult.Yes)
            Dim frm = Open(New frmGPSApproved With {.GroupID = "ADMIN", .TaskID = "58"}, "58.GPS Approved")
            frm.chbAllSales.Checked = True
            frm.chbAllCustomer.Checked = True
            frm.chbNotApproved.Checked = True
            frm.dtDateFrom.Value = New Date(2020, 11, 5)
            Click(frm.btnViewData)
            ' No row is ticked, because select all is not clicked in this test.
            Click(frm.btnApprovedAll)
            frm.Close()
            ' The question is answered Yes, and only then does the empty choice bring the refusal.
            Assert.Equal({"Do you want to approve the data?", "Invalid data."}, boxes.Texts)
        End Using
        ' The visit stays unapproved.
        Assert.Equal("0", Scalar("SELECT Approved FROM CustomerGPS WHERE CustNo = 'C1'"))
    End Sub

    <Fact>
    Public Sub UpdateCountStockOnVan_AsksForAVanBeforeUpdating()
        Exec("INSERT INTO CountStkHeader (CountNo, CountDate, VanNo, SalesNo, CountStatus) VALUES ('K1', '" & Day & "', 'V1', 'S1', 'N')")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmUpdateCountStockOnVan With {.GroupID = "ADMIN", .TaskID = "55"}, "55.Update Count Stock On Van")
            ' No salesman or van is chosen before Update.
            Click(frm.btnUpdate)
            frm.Close()
            Assert.Equal({"Please select the van."}, boxes.Texts)
        End Using
        ' The count stays open.
        Assert.Equal("N", Scalar("SELECT CountStatus FROM CountStkHeader WHERE CountNo = 'K1'"))
    End Sub

    <Fact>
    Public Sub SalesMessageMenu_OpensTheMessageViewInTheMainWindow()
        Using boxes As New MessageBoxes
            ' The main window is never shown. A menu click still opens its screen as a child.
            Dim main As New frmMDIMain With {.GroupID = "ADMIN", .UserID = "admin"}
            Try
                ' The menu item is read from its private field by reflection.
                Dim item = CType(main.GetType().GetField("_menuViewSalesMessage", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(main), ToolStripMenuItem)
                item.PerformClick()
                ' Single fails if the click opened the message view more than once, or not at all.
                Dim frm = main.MdiChildren.OfType(Of frmSalesMsg).Single()
                ' The view's caption takes the menu item's text.
                Assert.Equal(item.Text, frm.XpCaption1.Text)
                Assert.Empty(boxes.Texts)
            Finally
                main.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ViewPhoto_ShowsTheVisitPhotoFromTheSalesmansFolder()
        ' A folder under the temp path stands in as the back-office photo folder.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "pda_photos")
        ' Photos are looked up under sales, then the salesman's number.
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "sales", "S1"))
        ' A 4 by 4 image, so its width identifies it when shown.
        Using bmp As New Drawing.Bitmap(4, 4)
            bmp.Save(IO.Path.Combine(folder, "sales", "S1", "p1.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        ' The photo path setting points at the folder, and one photo row names the saved file.
        Exec("DELETE FROM CustomerPhoto; DELETE FROM SystemConf WHERE PropertyName = 'PhotoPath_BackOffice';" &
             " INSERT INTO SystemConf (PropertyName, Value1, Value3) VALUES ('PhotoPath_BackOffice', '" & folder & "', '');" &
             " INSERT INTO CustomerPhoto (SalesNo, CustNo, PhotoDate, PhotoTime, PhotoName) VALUES ('S1', 'C1', '" & Day & "', '10:00', 'p1.png')")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmViewPhoto With {.GroupID = "ADMIN", .TaskID = "57"}, "57.View Photo")
            frm.dtpDateFrom.Value = New Date(2020, 11, 5)
            frm.dtpDateTo.Value = New Date(2020, 11, 5)
            Click(frm.chkAllSales)
            Assert.Equal(1, frm.OBHeaderGrid.Rows.Count)
            ' A click on the first row of the header grid loads that row's photo.
            Run(frm, "OBHeaderGrid_CellClick", frm.OBHeaderGrid, New DataGridViewCellEventArgs(0, 0))
            ' The width of 4 shows the test's own image was loaded.
            Assert.Equal(4, frm.PictureBox1.Image.Width)
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ViewPhoto_KeepsTheCustomerFilterWhenADateIsPicked()
        Exec("DELETE FROM CustomerPhoto;" &
             " INSERT INTO CustomerPhoto (SalesNo, CustNo, PhotoDate, PhotoTime, PhotoName) VALUES ('S1', 'C1', '" & Day & "', '10:00', 'p1.png')")
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmViewPhoto With {.GroupID = "ADMIN", .TaskID = "57"}, "57.View Photo")
            frm.rdoByCustomer.Checked = True
            ' The customer filter is set before the dates.
            frm.txtCustNo.Text = "C1"
            frm.dtpDateFrom.Value = New Date(2020, 11, 5)
            frm.dtpDateTo.Value = New Date(2020, 11, 5)
            ' The calendar of the last date closed, as a pick does.
            Raise(frm.dtpDateTo, "OnCloseUp", EventArgs.Empty)
            ' After the date pick, the list still holds only C1's photo.
            Assert.Equal(1, frm.OBHeaderGrid.Rows.Count)
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ViewPhoto_IgnoresAClickOnTheColumnHeaders()
        Using boxes As New MessageBoxes
            Dim frm = Open(New frmViewPhoto With {.GroupID = "ADMIN", .TaskID = "57"}, "57.View Photo")
            ' A click on a column header comes with row index -1.
            Run(frm, "OBHeaderGrid_CellClick", frm.OBHeaderGrid, New DataGridViewCellEventArgs(0, -1))
            frm.Close()
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    ' ---- helpers ----
    Private Shared Function Open(Of T As Form)(ByVal frm As T, ByVal title As String) As T
        ' The title is the menu text, as the main window gives it.
        frm.Text = title
        frm.Show()
        ' DoEvents handles messages still queued after Show before the test reads the form.
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Menu 61 with the call card ticked and accumulate purchase not: its other jobs as given, then OK.</summary>
    Private Shared Sub RunDayEnd(ByVal endStock As Boolean, ByVal specialFreeItem As Boolean)
        ' Menu 61, opened as the main window opens it.
        Dim frm = Open(New frmGenerateData With {.GroupID = "ADMIN", .TaskID = "61"}, "61.Day-end Data Processing")
        frm.chbEndStock.Checked = endStock
        ' Call card on and accumulate purchase off in every day-end run.
        frm.chkCalledCard.Checked = True
        frm.chkAccumulatePurchase.Checked = False
        frm.chkSpecialFreeItem.Checked = specialFreeItem
        ' OK runs the ticked jobs.
        Click(frm.Button_Ok)
        frm.Close()
    End Sub

    Private Shared Function Run(ByVal frm As Form, ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' GetMethod finds a non-public instance method by exact name. Any exception thrown inside
        ' it reaches the test wrapped in a TargetInvocationException.
        Return frm.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, args)
    End Function

    ''' <summary>A posted invoice of salesman S1 on the test day with (item, qty, net amount) lines.</summary>
    Private Shared Sub AddInvoice(ByVal docNo As String, ByVal custNo As String, ByVal netTotal As Double, ByVal ParamArray lines() As Object)
        ' The header is posted (P), transaction type 3, dated on the test day, for S1 with van V1,
        ' and not yet closed by the day-end.
        Exec("INSERT INTO Transac_Header (DocNo, TransacType, DocDate, DocStatus, SalesNo, VanNo, CustNo, NetTotal, EndDaily) VALUES ('" &
             docNo & "', '3', '" & Day & "', 'P', 'S1', 'V1', '" & custNo & "', " & netTotal & ", 0)")
        ' The lines come in triples. i \ 3 + 1 numbers them 1, 2, and so on: i = 0 gives Seq 1,
        ' and i = 3 gives Seq 2.
        For i As Integer = 0 To lines.Length - 1 Step 3
            ' Each line is in unit U with a factor of 1. NetAmount and Amount both take the line's
            ' amount.
            Exec("INSERT INTO Transac_Detail (DocNo, TransacType, Seq, ItemCode, Qty, UnitCode, UnitFactor, NetAmount, Amount) VALUES ('" &
                 docNo & "', '3', " & (i \ 3 + 1) & ", '" & lines(i) & "', " & lines(i + 1) & ", 'U', 1, " & lines(i + 2) & ", " & lines(i + 2) & ")")
        Next
    End Sub
End Class
