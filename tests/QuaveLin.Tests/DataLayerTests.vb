''' <summary>
''' The data layer the screens stand on, against the database that DatabaseFixture makes: document
''' numbering, a stock document saved, posted and read back, a customer saved and found, a company
''' read by its ID, group permissions, and the date and number conversions of CV and mFunction.
''' </summary>
<Collection("Database")>
Public Class DataLayerTests
    ''' <summary>Opens the shared connection once and runs the fixture rows in.</summary>

    Private Shared ReadOnly _Db As New Db

    ''' <summary>
    ''' Taking the DatabaseFixture makes xUnit set up the collection's shared database first.
    ''' Nothing is reset here, so each test deletes and inserts the rows it reads.
    ''' </summary>
    Public Sub New(ByVal fixture As DatabaseFixture)
    End Sub

    <Fact>
    Public Sub DocNumber_runs_on_from_the_stored_number()
        _Db.Run("DELETE FROM RunningNumber")
        _Db.Run("INSERT INTO RunningNumber(TransacNo,InvoiceFormat,InvoiceNo,AdjustFormat,AdjustNo) VALUES('B01','INV00000','INV00042','ADJ0000','')")
        Using boxes As New MessageBoxes
            Dim dn As New DocNumber
            ' With the flag True the stored INV00042 steps up by 1 to INV00043. With False it
            ' steps down to INV00041. Neither call stores a number, since the second still starts
            ' from 00042.
            Assert.Equal("INV00043", dn.GenDocNo("B01", DocNumber.TransactionType.CreateInvoice, True, 1))
            Assert.Equal("INV00041", dn.GenDocNo("B01", DocNumber.TransactionType.CreateInvoice, False, 1))
            ' An empty counter starts at the step, behind the format's prefix.
            Assert.Equal("ADJ0001", dn.GenDocNo("B01", DocNumber.TransactionType.AdjustStockType, True, 1))
            ' Only UpdateDocNo writes the counter. The next GenDocNo therefore runs on from 00043
            ' to 00044, and the stored row reads INV00043.
            Assert.True(dn.UpdateDocNo("B01", "INV00043", DocNumber.TransactionType.CreateInvoice))
            Assert.Equal("INV00044", dn.GenDocNo("B01", DocNumber.TransactionType.CreateInvoice, True, 1))
            Assert.Equal("INV00043", CStr(New RunningNo().GetRunningNo_DT("B01").Rows(0)("InvoiceNo")))
        End Using
    End Sub

    <Fact>
    Public Sub Stock_document_is_saved_posted_once_and_read_back()
        _Db.Run("DELETE FROM Transac_Header")
        _Db.Run("DELETE FROM Transac_Detail")
        _Db.Run("DELETE FROM StockOnVan")
        _Db.Run("DELETE FROM Item")
        _Db.Run("DELETE FROM Unit")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc) VALUES('I001','Water')")
        _Db.Run("INSERT INTO Unit(UnitCode,UnitName) VALUES('BT','Bottle')")
        Using boxes As New MessageBoxes
            Dim t As New Transac
            Dim h As New Transac.TransacHeaderType
            h.DocNo = "ADJ0001" : h.TransacType = "5" : h.BranchCode = "B01" : h.VanNo = "V01"
            h.DocDate = "2026/12/14" : h.DocStatus = "N"
            Dim d As New Transac.TransacDetailType
            d.DocNo = h.DocNo : d.TransacType = h.TransacType : d.Seq = 1 : d.ItemCode = "I001" : d.UnitCode = "BT"
            d.Qty = 24 : d.KeyInQty = 24 : d.UnitFactor = 12 : d.Price = 50 : d.Amount = 100
            ' Header and detail are written inside one transaction. AddTransacDetail reports 1 row
            ' added.
            t.BEGIN_TRANS()
            Assert.True(t.Insert_TransacHeader(h))
            Assert.Equal(1S, t.AddTransacDetail(d))
            t.COMMIT_TRANS()

            ' The stock lines and the posted flag, as the adjust screen posts them.
            Dim s As New StockOnVan
            ' Puts 24 on hand for V01/I001. The later call with the second flag False takes 4 off,
            ' so on hand reads 24 − 4 = 20.
            Assert.True(s.Update_OnhandQty("V01", "I001", 24, True, True))
            Assert.True(t.UpdateStock_Document("ADJ0001", "5"))
            ' A second post of the same document must return False: the stock flag is set only
            ' once.
            Assert.False(t.UpdateStock_Document("ADJ0001", "5"))
            Assert.True(s.Update_OnhandQty("V01", "I001", 4, False, True))

            Assert.True(t.GetUpdateStockFlag("ADJ0001", "5"))
            Dim hd As DataTable = t.GetTransacHeaderByDocNo("ADJ0001", "5").Tables(0)
            Assert.Equal("V01", CStr(hd.Rows(0)("VanNo")))
            Dim dt As DataTable = t.GetTransacDetailByDocNo("ADJ0001", "5").Tables(0)
            ' The detail Qty is stored as entered, 24, not multiplied by the unit factor of 12.
            Assert.Equal(24, CInt(dt.Rows(0)("Qty")))
            Dim st As DataTable = s.GetStockOnVan("V01").Tables(0)
            Assert.Equal(20, CInt(st.Rows(0)("OnhandQty")))
        End Using
    End Sub

    <Fact>
    Public Sub Van_coverage_sums_quantities_beyond_the_Integer_range()
        _Db.Run("DELETE FROM Transac_Header")
        _Db.Run("DELETE FROM Transac_Detail")
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,VanNo,DocDate) VALUES('IV0001','3','V01','2026/12/14')")
        ' Each line holds 2,000,000,000. Together they make 4,000,000,000, beyond the Integer
        ' maximum of 2,147,483,647.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty) VALUES('IV0001','3',1,'I001',2000000000),('IV0001','3',2,'I001',2000000000)")
        Using boxes As New MessageBoxes
            ' The sum must come back whole as a Long, with no message box from an overflow.
            Assert.Equal(4000000000L, New Transac().Get_Coverage("V01", "I001", "2026/12", "2026/12"))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Customer_is_saved_and_found()
        _Db.Run("DELETE FROM Customer")
        Using boxes As New MessageBoxes
            Dim c As New Customer
            Dim r As New Customer.CustomerType
            ' The apostrophe in the name checks that it is stored and read back as typed.
            r.CustNo = "C0001" : r.CustName = "O'Neil Shop" : r.Addr1 = "1 Main Road" : r.Status = 1
            Assert.Equal(1S, c.AddCustomer(r))
            ' The same number again is refused by the key: -1, not the count of the row just added.
            Assert.Equal(-1S, c.AddCustomer(r))
            Assert.True(c.Exist_Customer("C0001"))
            Assert.False(c.Exist_Customer("C0002"))
            Assert.Equal("O'Neil Shop", c.GetCustomerName("C0001"))
            ' Finds the customer by a part of its name, "Neil".
            Dim ds As DataSet = New CustomerBO().Get_CustomerData_Filter("Neil")
            Assert.Equal("C0001", CStr(ds.Tables("Customer").Rows(0)("CustNo")))
            ' The word Limit in a name is stored and searched as entered.
            r.CustNo = "C0003" : r.CustName = "No Limit Shop"
            Assert.Equal(1S, c.AddCustomer(r))
            Assert.Equal("No Limit Shop", c.GetCustomerName("C0003"))
            ds = New CustomerBO().Get_CustomerData_Filter("Limit")
            Assert.Equal("C0003", CStr(ds.Tables("Customer").Rows(0)("CustNo")))
        End Using
    End Sub

    <Fact>
    Public Sub One_time_customer_already_on_file_is_not_saved_over_it()
        _Db.Run("DELETE FROM Customer")
        Using boxes As New MessageBoxes
            Dim c As New Customer
            Dim r As New Customer.CustomerType
            r.CustNo = "C0001" : r.CustName = "Shop" : r.Status = 1
            Assert.Equal(1S, c.AddCustomer(r))
            r.CustName = "Shop two"
            ' EditCustomer is expected to report 1 row changed.
            Assert.Equal(1S, c.EditCustomer(r))
            r.CustName = "Shop three" : r.IsRecord = True
            ' With IsRecord True and C0001 already on file, the one-time save must refuse, and the
            ' name stays "Shop two".
            Assert.False(c.Save_Customer_OneTime(r))
            Assert.Equal("Shop two", c.GetCustomerName("C0001"))
        End Using
    End Sub

    <Fact>
    Public Sub Company_is_read_by_its_ID()
        ' Only A1 and A2 are deleted, before and after, so the Company rows seeded by
        ' CustomerTests are left alone.
        _Db.Run("DELETE FROM Company WHERE CompanyID IN ('A1','A2')")
        _Db.Run("INSERT INTO Company(CompanyID,CompanyName) VALUES('A1','First'),('A2','Second')")
        Try
            Using boxes As New MessageBoxes
                ' Two rows exist, so getting "Second" shows the row is chosen by ID and not just
                ' read first.
                Dim r As Company.CompanyType = New Company().GetCompany("A2")
                Assert.True(r.IsRecord)
                Assert.Equal("Second", r.CompanyName)
            End Using
        Finally
            _Db.Run("DELETE FROM Company WHERE CompanyID IN ('A1','A2')")
        End Try
    End Sub

    <Fact>
    Public Sub Person_work_day_names_the_substitute_and_counts_only_its_branch()
        _Db.Clear("person_master", "person_work")
        ' V01 is in both branches. The name lookups below must stay in branch B01.
        _Db.Run("INSERT INTO person_master(branchcode,vcode,position,name) VALUES('B01','V01','Salesman','Ann'),('B01','S01','Salesman','Sam'),('B02','V01','Salesman','Bob')")
        _Db.Run("INSERT INTO person_work(branchcode,vcode,period,d05,d07) VALUES('B01','V01','2026-12','2|S01',NULL),('B02','V01','2026-12',NULL,'1')")
        Using boxes As New MessageBoxes
            Dim p As New Person
            Dim ds As New DataSet
            ' Day 05 of V01 in B01 holds "2|S01". The code after the bar is expected in dd, and
            ' that person's name, Sam, in dd_name.
            Assert.True(p.Select_Person_Work(ds, "B01", "2026-12", "05"))
            Dim row As DataRow = ds.Tables("PersonWork").Select("vcode = 'V01'")(0)
            Assert.Equal("S01", CStr(row("dd")))
            Assert.Equal("Sam", CStr(row("dd_name")))
            ' Day 07 was worked only in branch B02.
            ds = New DataSet
            Assert.True(p.Select_WorkDay(ds, "B01", "2026-12"))
            Assert.Equal(0, CV.Integer(ds.Tables("WorkDay").Rows(0)("07")))
        End Using
    End Sub

    <Fact>
    Public Sub GroupPermission_is_saved_read_and_updated()
        _Db.Run("DELETE FROM GroupPermission WHERE GroupID = 'SALES'")
        Using boxes As New MessageBoxes
            Dim gp As New GroupPermission
            ' No SALES row exists yet, so a record with IsRecord False comes back, and the first
            ' save inserts it.
            Dim p As GroupPermission.GroupPermissionRecord = gp.Get_GroupPermission("SALES", "1J")
            Assert.False(p.IsRecord)
            p.Viewed = 1
            Assert.True(gp.Save_GroupPermission(p))
            p = gp.Get_GroupPermission("SALES", "1J")
            Assert.True(p.IsRecord)
            Assert.Equal(1S, p.Viewed)
            Assert.Equal(0S, p.Deleted)
            ' The second save on the same record must update it in place: Viewed stays 1 and
            ' Deleted becomes 1.
            p.Deleted = 1
            Assert.True(gp.Save_GroupPermission(p))
            Assert.Equal(1S, gp.Get_GroupPermission("SALES", "1J").Deleted)
            ' Task 1K was never saved, so it reads 0 and the 1J row does not leak into it.
            Assert.Equal(0S, gp.Get_GroupPermission("SALES", "1K").Viewed)
        End Using
    End Sub

    <Fact>
    Public Sub CV_and_mFunction_convert_dates_and_numbers()
        Dim d As New Date(2024, 3, 5)
        Assert.Equal("2024/03/05", CV.StringDateEN(d))
        Assert.Equal("2024-03-05", CV.StringDateEN(d, "-"))
        ' Nothing for a Date is the default date, which must give an empty string and not a
        ' formatted year 1.
        Assert.Equal("", CV.StringDateEN(Nothing))
        Assert.Equal("2024/03/05", mFunction.ConvertDateToLANREROFormat(d))
        Assert.Equal("240305", mFunction.ConvertDateToYYMMDDFormat(d))
        ' CSQ doubles the apostrophe and wraps the text in single quotes, ready for an SQL
        ' literal.
        Assert.Equal("'it''s'", mFunction.CSQ("it's"))
        Assert.Equal("1,234.50", CV.StringMoney(1234.5))
        Assert.Equal("0.00", CV.StringMoney(0))
        Assert.Equal(0, CV.Integer(DBNull.Value))
        Assert.Equal("", CV.String(DBNull.Value))
    End Sub

    <Fact>
    Public Sub RevertDateFromLANREROFormat_follows_the_calendar_in_use()
        ' Reads the calendar in use first, because the expected date depends on it.
        LANRERO.GET_CALENDAR_TYPE()
        ' Under the Thai Buddhist calendar the year is expected as 2567, that is 2024 + 543; under
        ' any other calendar as 2024.
        Dim expected As Date = If(LANRERO.UseCalendar = LANRERO.CalendarType.ThaiBuddhistCalendar, New Date(2567, 3, 5), New Date(2024, 3, 5))
        Assert.Equal(expected, mFunction.RevertDateFromLANREROFormat("2024/03/05"))
    End Sub
End Class
