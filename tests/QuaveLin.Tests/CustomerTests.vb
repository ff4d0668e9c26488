Imports System.Reflection

''' <summary>
''' The customer master (menu 1A7): a customer entered through the Customer list and its entry
''' screen, edited again, and the visit-pattern and credit rules the entry screen keeps.
''' </summary>
<Collection("Database")>
Public Class CustomerTests

    ''' <summary>
    ''' Shared by every test in the class. All table resets and checks go through it, so no test may
    ''' rely on rows another test left behind.
    ''' </summary>
    Private Shared ReadOnly _Db As New Db

    ''' <summary>
    ''' xUnit makes a new instance for every Fact, so this runs before each test. The global main
    ''' window, user log and system config are only set when still Nothing. Login is forced to admin
    ''' each time. The customer tables are then emptied and reseeded with company '01', branch '00',
    ''' trip group 'T1' under that branch and shop type 'S1'. These are the codes the tests below
    ''' type into the screens.
    ''' </summary>
    Public Sub New(ByVal fixture As DatabaseFixture)
        If mDeclaration.FormMDIMain Is Nothing Then mDeclaration.FormMDIMain = New frmMDIMain With {.UserID = "admin", .GroupID = "ADMIN"}
        If mDeclaration.UserLOGObj Is Nothing Then mDeclaration.UserLOGObj = New UserLog
        If mDeclaration.SysConfObj Is Nothing Then mDeclaration.SysConfObj = New SysConf
        Login_Account.GroupID = "ADMIN"
        Login_Account.UserID = "admin"
        _Db.Clear("Customer", "CustomerPromotion", "CustomerRoute", "TripGroupMember", "TripGroup", "ShopType", "Company", "Branch")
        _Db.Run("INSERT INTO Company(CompanyID,CompanyName) VALUES('01','Company')")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName,CompanyID) VALUES('00','Head office','01')")
        _Db.Run("INSERT INTO TripGroup(GroupCode,GroupName,BranchCode) VALUES('T1','Trip one','00')")
        _Db.Run("INSERT INTO ShopType(ShopTypeCode,ShopTypeName) VALUES('S1','Grocery')")
    End Sub

    ''' <summary>
    ''' Fills the entry screen that the list opens as a dialog once it shows, and presses its Save.
    ''' </summary>
    Private Class Dialogs
        Implements IDisposable
        ''' <summary>
        ''' A Windows Forms timer ticks through the message loop, and that loop keeps running while
        ''' the list shows the entry screen with ShowDialog. So NewEntry can block while this timer
        ''' still finds the dialog, fills it and saves it. That ends the dialog and lets NewEntry
        ''' return.
        ''' </summary>
        Private WithEvents _Timer As New Timer With {.Interval = 50}
        ''' <summary>
        ''' Used once: it is cleared when taken. A tick that comes before the dialog has closed then
        ''' finds Nothing and does not fill or save the same screen twice.
        ''' </summary>
        Public Fill As Action(Of frmEntryCustomer)

        Public Sub New()
            _Timer.Start()
        End Sub

        Private Sub _Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _Timer.Tick
            ' A copy of the open forms is walked, so a form opening or closing during the tick
            ' does not change the collection being looped over.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                ' The screen's caption is set last in its Load: it is filled only once loaded.
                If f.Modal AndAlso f.Visible AndAlso TypeOf f Is frmEntryCustomer AndAlso f.Text.StartsWith("Customer -") AndAlso Fill IsNot Nothing Then
                    Dim act = Fill : Fill = Nothing
                    ' Posts the fill and the Save click to run after this Tick handler returns. A
                    ' Save that shows message boxes or closes the dialog then runs on its own and
                    ' not inside the timer's handler.
                    f.BeginInvoke(Sub()
                                      act(CType(f, frmEntryCustomer))
                                      Click(f.Controls.Find("btnSave", True)(0))
                                  End Sub)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Stops the polling when the Using block ends, so no later tick can fill a dialog that a
        ''' following step or test opens.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _Timer.Stop()
            _Timer.Dispose()
        End Sub
    End Class

    ''' <summary>The Customer list (1A7) as the main window opens it.</summary>
    Private Shared Function CustomerList() As frmListView
        ' Set before the list is created and shown, as the main window does before it opens list
        ' 1A7.
        gListViewName = "Customer"
        Dim lv As New frmListView With {.Text = "1A7. Customer", .Tag = "Customer", .GroupID = "ADMIN", .TaskID = "1A7"}
        lv.Show()
        ' The customer list loads on its Load button, not on opening.
        Click(lv.Controls.Find("btnLoadData", True)(0))
        Return lv
    End Function


    ''' <summary>The entry screen as the Customer list opens it, loaded but not shown.</summary>
    Private Shared Function Entry(ByVal newRow As Boolean, ByVal custNo As String) As frmEntryCustomer
        ' The reflection call below runs Form.OnLoad, which is Protected, so the screen's Load
        ' code fills its controls. The form is never shown, and tests drive its controls and
        ' buttons directly with no modal loop.
        Dim frm As New frmEntryCustomer With {.NewRow = newRow, .CustNo = custNo}
        GetType(Form).GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {EventArgs.Empty})
        Return frm
    End Function

    ''' <summary>
    ''' Fills the same required fields as the first test's dialog, with no visit pattern. Each later
    ''' test changes only the field it checks.
    ''' </summary>
    Private Shared Function NewCustomer(ByVal custNo As String) As frmEntryCustomer
        Dim frm = Entry(True, "")
        frm.txtCode.Text = custNo
        frm.txtDesc.Text = "Corner shop"
        frm.txtGroupCode.Text = "T1" : frm.lbGroupName.Text = "Trip one"
        frm.txtShopType.Text = "S1"
        frm.txtAddress1.Text = "1 Main road"
        Return frm
    End Function

    <Fact>
    Public Sub Customer_entered_from_the_list_is_saved_with_its_trip_group_and_visit_days_and_edited_again()
        ' The Dialogs block must enclose NewEntry; once it is disposed, a dialog opened by
        ' NewEntry would wait with no one to save it.
        Using boxes As New MessageBoxes, dlg As New Dialogs
            Dim lv = CustomerList()
            ' Fill is set before NewEntry because NewEntry does not return until the dialog has
            ' closed.
            dlg.Fill = Sub(frm As frmEntryCustomer)
                           frm.txtCode.Text = "C001"
                           frm.txtDesc.Text = "Corner shop"
                           frm.txtGroupCode.Text = "T1" : frm.lbGroupName.Text = "Trip one"
                           frm.txtShopType.Text = "S1"
                           frm.txtAddress1.Text = "1 Main road"
                           frm.RadioWeekly.Checked = True
                           frm.txtEveryWeeks.Text = "2"
                           frm.chkMonday.Checked = True : frm.chkThursday.Checked = True
                       End Sub
            lv.NewEntry("New")
            ' After Save the list is expected to show the new customer as its last grid row.
            Assert.Equal("C001", CStr(lv.ViewGrid(lv.ViewGrid.Rows.Count - 1, "CustNo")))
            lv.Close()
        End Using
        ' Only name and code were typed. Status 1 and branch '00' (the seeded branch) must come
        ' from the save itself, giving "Corner shop/1/00".
        Assert.Equal("Corner shop/1/00", CStr(_Db.Value("SELECT concat(CustName,'/',Status,'/',BranchCode) FROM Customer WHERE CustNo = 'C001'")))
        Assert.Equal("T1", CStr(_Db.Value("SELECT GroupCode FROM TripGroupMember WHERE CustNo = 'C001'")))
        ' Weekly with every 2 weeks on Monday and Thursday is expected as one CustomerRoute row:
        ' VisitPattern 'W', OftenNum 2, those two day flags 1 and Friday 0.
        Assert.Equal("W", CStr(_Db.Value("SELECT VisitPattern FROM CustomerRoute WHERE CustNo = 'C001' AND Monday = 1 AND Thursday = 1 AND Friday = 0 AND OftenNum = 2")))

        Using boxes As New MessageBoxes, dlg As New Dialogs
            Dim lv = CustomerList()
            ' C001 is the only customer, since the constructor cleared the table, so the last row
            ' is the one to edit.
            lv.ViewGrid.Row = lv.ViewGrid.Rows.Count - 1
            Dim shown As Boolean
            dlg.Fill = Sub(frm As frmEntryCustomer)
                           ' Taken inside the dialog while it is open: the stored weekly pattern
                           ' must load back, and the code box must be locked for an edit.
                           shown = frm.RadioWeekly.Checked AndAlso frm.chkThursday.Checked AndAlso Not frm.txtCode.Enabled
                           frm.txtDesc.Text = "Corner shop 2"
                           ' Choosing no visit pattern is expected to delete the customer's route
                           ' rows, checked by the count of 0 below.
                           frm.RadioNoUse.Checked = True
                       End Sub
            lv.NewEntry("Edit")
            Assert.True(shown)
            lv.Close()
        End Using
        Assert.Equal("Corner shop 2", CStr(_Db.Value("SELECT CustName FROM Customer WHERE CustNo = 'C001'")))
        Assert.Equal(0, CV.Integer(_Db.Value("SELECT COUNT(*) FROM CustomerRoute WHERE CustNo = 'C001'")))
    End Sub

    <Fact>
    Public Sub Trip_group_customer_without_an_address_moves_down_the_visit_order()
        ' Both customers sit in trip group T1 with no address columns filled.
        _Db.Run("INSERT INTO Customer(CustNo,CustName,GroupCode) VALUES('C001','Shop one','T1'),('C002','Shop two','T1')")
        Using boxes As New MessageBoxes, frm As New frmMaintainTripGroup With {.NewRow = False, .GroupCode = "T1"}
            frm.Show()
            ' Moving the first row down swaps C001 and C002, so C002 must come first with no
            ' message box.
            Click(frm.btnMoveDown)
            Assert.Empty(boxes.Texts)
            Assert.Equal("C002", CStr(frm.dgCustomer.Rows(0).Cells("ColCustNo").Value))
        End Using
    End Sub

    ''' <summary>
    ''' Unlike CustomerList, the Load button is never clicked here, so the grid is still empty when
    ''' the new customer is saved.
    ''' </summary>
    <Fact>
    Public Sub Customer_entered_before_the_list_is_loaded_is_saved_with_no_error()
        Using boxes As New MessageBoxes, dlg As New Dialogs
            gListViewName = "Customer"
            Dim lv As New frmListView With {.Text = "1A7. Customer", .Tag = "Customer", .GroupID = "ADMIN", .TaskID = "1A7"}
            lv.Show()
            dlg.Fill = Sub(frm As frmEntryCustomer)
                           frm.txtCode.Text = "C006"
                           frm.txtDesc.Text = "Corner shop"
                           frm.txtGroupCode.Text = "T1" : frm.lbGroupName.Text = "Trip one"
                           frm.txtShopType.Text = "S1"
                           frm.txtAddress1.Text = "1 Main road"
                       End Sub
            lv.NewEntry("New")
            lv.Close()
            Assert.DoesNotContain(boxes.Texts, Function(t) t.Contains("Could not update customer row!"))
        End Using
        Assert.Equal("Corner shop", CStr(_Db.Value("SELECT CustName FROM Customer WHERE CustNo = 'C006'")))
    End Sub

    <Fact>
    Public Sub Weekly_visit_without_a_day_is_refused_and_nothing_is_saved()
        Using boxes As New MessageBoxes
            ' NewCustomer leaves every day box unchecked, so weekly has no day.
            Dim frm = NewCustomer("C002")
            frm.RadioWeekly.Checked = True
            Click(frm.Controls.Find("btnSave", True)(0))
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Please select a day."))
            ' The screen stays open, without DialogResult.OK, and the count below shows no
            ' customer row was written.
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
        End Using
        Assert.Equal(0, CV.Integer(_Db.Value("SELECT COUNT(*) FROM Customer WHERE CustNo = 'C002'")))
    End Sub

    <Fact>
    Public Sub Monthly_visit_on_a_weekday_keeps_its_week_and_day_and_work_days_are_monday_to_friday()
        Using boxes As New MessageBoxes
            Dim frm = NewCustomer("C003")
            frm.RadioMonthly.Checked = True
            frm.RadioDayOfWeek.Checked = True
            ' Index 4 and index 5 are expected to come back as VisitDaySeq 5 and VisitDayOfWeek 6,
            ' so each stored value is the index plus one.
            frm.ComboDaySeq.SelectedIndex = 4
            frm.ComboDay.SelectedIndex = 5
            Dim r = frm.Get_VisitPattern()
            Assert.Equal("DayOfWeek", r.OftenPattern)
            Assert.Equal(5S, r.VisitDaySeq)
            Assert.Equal(6S, r.VisitDayOfWeek)
            frm.RadioDaily.Checked = True
            frm.RadioEveryWorkDays.Checked = True
            r = frm.Get_VisitPattern()
            ' The day fields are Short. The trailing + 0 makes the sum an Integer so it compares
            ' with the Integer 5: Monday to Friday are 1 each, and Saturday and Sunday are 0.
            Assert.Equal(5, r.Sunday + r.Monday + r.Tuesday + r.Wednesday + r.Thursday + r.Friday + r.Saturday + 0)
            Assert.Equal(0S, r.Saturday)
        End Using
    End Sub

    <Fact>
    Public Sub Region_code_typed_and_entered_shows_the_regions_description()
        _Db.Clear("Region")
        _Db.Run("INSERT INTO Region(RegionCode,RegionDesc) VALUES('R1','North')")
        Using boxes As New MessageBoxes
            Dim frm = NewCustomer("C009")
            frm.txtRegionCode.Text = "R1"
            ' Calls the box's OnKeyPress with ChrW(13), the Enter key, which is expected to look
            ' up R1 and show its description.
            Raise(frm.txtRegionCode, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
            Assert.Equal("North", frm.lblRegionDesc.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Customer_with_latitude_and_longitude_opens_with_no_error()
        ' Column names are used as the table spells them. Opening an existing customer must put
        ' the stored latitude in its box with no message box.
        _Db.Run("INSERT INTO Customer(CustNo,CustName,Latitude,Longtitude) VALUES('C010','Corner shop','18.79','98.98')")
        Using boxes As New MessageBoxes
            Dim frm = Entry(False, "C010")
            Assert.Equal("18.79", frm.txtLatitude.Text)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Customer_number_already_used_is_refused()
        _Db.Run("INSERT INTO Customer(CustNo,CustName) VALUES('C004','Taken')")
        Using boxes As New MessageBoxes
            Dim frm = NewCustomer("C004")
            ' C004 already exists, so Save must not close with OK, and the stored name "Taken"
            ' must stay.
            Click(frm.Controls.Find("btnSave", True)(0))
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
        End Using
        Assert.Equal("Taken", CStr(_Db.Value("SELECT CustName FROM Customer WHERE CustNo = 'C004'")))
    End Sub

    <Fact>
    Public Sub Credit_limit_that_is_no_number_is_refused_and_the_last_value_comes_back()
        Using boxes As New MessageBoxes
            Dim frm = NewCustomer("C005")
            frm.txtLimit.Text = "5000"
            ' Leaving with 5000 is accepted. Leaving again with "5x" must show "Invalid data." and
            ' put back the last accepted value, formatted as "5000.00".
            Raise(frm.txtLimit, "OnLeave", EventArgs.Empty)
            frm.txtLimit.Text = "5x"
            Raise(frm.txtLimit, "OnLeave", EventArgs.Empty)
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Invalid data."))
            Assert.Equal("5000.00", frm.txtLimit.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Address_leaves_out_a_missing_part_and_a_shipping_address_reads_its_own_branch()
        _Db.Clear("CustomerAddress", "Amphur", "Province")
        ' SystemConf is not in the constructor's Clear list, so the two settings are removed
        ' before they are set here. The Finally removes them again so other tests read no leftover
        ' settings.
        _Db.Run("DELETE FROM SystemConf WHERE PropertyName IN ('Use_Print_Amphur_Province','Use_PrintPrefixAddress')")
        _Db.Run("INSERT INTO Province(ProvCode,ProvDesc) VALUES('50','Chiang Mai')")
        _Db.Run("INSERT INTO Amphur(ProvCode,AmphurCode,AmphurDesc) VALUES('50','5001','Mueang')")
        _Db.Run("INSERT INTO Customer(CustNo,CustName,Addr1,Addr2,AmphurCode,ProvCode,Postcode) VALUES('C007','Corner shop','1 Main road','Soi 2','5001','50','50000')")
        _Db.Run("INSERT INTO CustomerAddress(CustNo,BranchNo,Addr1,Addr2,Tumbol,AmphurCode,ProvCode,Postcode) VALUES" &
                "('C007','1','1 Main road','Soi 2','','5001','50','50000'),('C007','2','9 Side road','','Suthep','5001','50','50200')")
        _Db.Run("INSERT INTO SystemConf(PropertyName,Value1) VALUES('Use_Print_Amphur_Province','1'),('Use_PrintPrefixAddress','1')")
        Try
            Using boxes As New MessageBoxes
                Dim cust As New Customer
                ' GetAddress reads the Customer row. The amphur and province names come from codes
                ' 5001 and 50, and the empty part leaves two spaces between "Soi 2" and "Mueang".
                Assert.Equal("1 Main road Soi 2  Mueang Chiang Mai 50000", cust.GetAddress("C007"))
                ' The shipping address reads CustomerAddress branch 1, not the Customer row. With
                ' Use_PrintPrefixAddress on, the amphur and province names get their prefixes.
                Assert.Equal("1 Main road Soi 2 อ.Mueang จ.Chiang Mai 50000", cust.GetCustomerAddress_by_Customer_Shipping("C007", "1"))
                ' Branch 2 has coordinates from the GPS screens; a new phone saved in its address
                ' dialog keeps them.
                _Db.Run("UPDATE CustomerAddress SET Latitude = '18.79', Longitude = '98.98' WHERE CustNo = 'C007' AND BranchNo = '2'")
                ' Opens branch 2's stored address for editing. Only the phone is changed before
                ' Save; the check below expects the coordinates to be untouched.
                Using frm As New frmEntryCustomerAddress With {.NewRow = False, .CustNo = "C007", .BranchNo = "2"}
                    frm.Show()
                    frm.txtPhone.Text = "053 111 222"
                    Click(frm.btnSave)
                End Using
                Assert.Equal("053 111 222/18.79/98.98", CStr(_Db.Value("SELECT concat(Phone,'/',Latitude,'/',Longitude) FROM CustomerAddress WHERE CustNo = 'C007' AND BranchNo = '2'")))
            End Using
        Finally
            _Db.Run("DELETE FROM SystemConf WHERE PropertyName IN ('Use_Print_Amphur_Province','Use_PrintPrefixAddress')")
        End Try
    End Sub

    <Fact>
    Public Sub Imported_price_list_changes_only_the_customers_promotion_row_of_that_type()
        ' Two promotion rows for one customer: type PRL with price list P01 and type DSC with
        ' none.
        _Db.Run("INSERT INTO CustomerPromotion(CustNo,DiscPromByItem1,DiscSeq,PriceListNo) VALUES('C008','PRL','PriceList','P01'),('C008','DSC','D01','')")
        Dim cust As New Customer
        Dim cmp = cust.GetCustomerPromotion("C008", "PRL")
        cmp.PriceListNo = "P02"
        ' Only the PRL row may change: it gets P02, while the DSC row keeps "D01" and an empty
        ' price list.
        Assert.True(cust.UpdateCustomerPromotion_Import(cmp))
        Assert.Equal("DSC/D01/,PRL/PriceList/P02", CStr(_Db.Value("SELECT group_concat(concat(DiscPromByItem1,'/',DiscSeq,'/',PriceListNo) ORDER BY DiscPromByItem1) FROM CustomerPromotion WHERE CustNo = 'C008'")))
    End Sub

    <Fact>
    Public Sub Customers_price_list_set_as_its_disc_seq_changes_only_its_price_list_row()
        _Db.Run("INSERT INTO CustomerPromotion(CustNo,DiscPromByItem1,DiscSeq,PriceListNo) VALUES('C008','PRL','P01',''),('C008','BLL','B01','')")
        ' UpdateDiscSeq is expected to report one row changed: the PRL row's DiscSeq goes from P01
        ' to P02, and the BLL row keeps B01.
        Assert.Equal(1, CInt(New Customer().UpdateDiscSeq("C008", "P02")))
        Assert.Equal("BLL/B01,PRL/P02", CStr(_Db.Value("SELECT group_concat(concat(DiscPromByItem1,'/',DiscSeq) ORDER BY DiscPromByItem1) FROM CustomerPromotion WHERE CustNo = 'C008'")))
    End Sub

    <Fact>
    Public Sub Price_list_by_attribute_takes_a_customer_only_with_a_listed_attribute()
        _Db.Clear("AttributeTable", "CustomerAttribute", "PromExclude")
        ' PromProperty is not cleared by the constructor, so earlier GPL rows are removed before
        ' the three lists are inserted.
        _Db.Run("DELETE FROM PromProperty WHERE PromType = 'GPL'")
        _Db.Run("INSERT INTO AttributeTable(TableCode,TableDesc) VALUES('A1','Size')")
        _Db.Run("INSERT INTO Customer(CustNo,CustName,BranchCode) VALUES('C009','Shop nine','00')")
        _Db.Run("INSERT INTO CustomerAttribute(CustNo,TableCode,DataCode) VALUES('C009','A1','X1')")
        _Db.Run("INSERT INTO PromProperty(PromType,PromNo,TableCode,DataCode) VALUES('GPL','P01','A1','X2'),('GPL','P02','A1','X1'),('GPL','P03','BR','00')")
        Using boxes As New MessageBoxes
            ' As the entry screen picks the customer's price list.
            Dim cust As New Customer
            ' C009 has attribute A1 with data X1. P01 asks for X2, so it refuses C009; P02 asks
            ' for X1, so it accepts C009.
            Assert.False(cust.Exist_Customer("GPL", "P01", "C009"))
            Assert.True(cust.Exist_Customer("GPL", "P02", "C009"))
            ' A list that names a branch alone takes the customer whatever its attributes.
            Assert.True(cust.Exist_Customer("GPL", "P03", "C009"))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub
End Class
