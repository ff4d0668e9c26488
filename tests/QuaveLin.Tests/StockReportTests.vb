Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>
''' The report items of menus 76 to 7O that write their own files, over seeded invoices, orders
''' and GPS points of one salesman: the KML of the GIS reports (7E, 7J6/7J7) and the map pages of
''' the Google Maps reports (7E1, 7F4, 7F5), the workbooks of 7I2, 784, 785, 786 and 7M2, and the refusals of
''' the 7E5 and 7F4 screens.
''' </summary>
<Collection("Database")>
Public Class StockReportTests

    Private Shared ReadOnly _Db As New Db
    ''' <summary>
    ''' Each test process gets its own folder, named by its process id, so that runs in separate
    ''' processes never write over each other's KML files. The constructor creates the folder before
    ''' each test.
    ''' </summary>
    Private Shared ReadOnly OutDir As String = Path.Combine(Path.GetTempPath(), "stockreport_" & Process.GetCurrentProcess().Id)

    ''' <summary>Answers the screens' save dialog (a modal DialogForm under Mono) with a file name.</summary>
    Private Class SaveDialogs
        Implements IDisposable
        Private ReadOnly _File As String
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread. It therefore keeps firing while a screen's
        ''' modal dialog runs its own message loop, which is when the 50 ms polls below find and
        ''' answer that dialog.
        ''' </summary>
        Private WithEvents _Timer As New Timer With {.Interval = 50}
        Public Sub New(ByVal file As String)
            _File = file
            ' The timer starts as soon as the object is built, so it is already polling before the
            ' click that opens the dialog. Disposing it at the end of the Using block stops it
            ' answering dialogs of later tests.
            _Timer.Start()
        End Sub
        Private Sub _Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _Timer.Tick
            ' The list is copied first because accepting a dialog or closing the map window
            ' removes forms from OpenForms, and changing that collection while enumerating it
            ' would throw.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If f.Modal AndAlso f.GetType().Name = "DialogForm" Then
                    ' The file name goes into the first drop-down-style combo box on the dialog.
                    ' First throws if the dialog has none, which fails the test rather than
                    ' leaving it to hang.
                    f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = _File
                    ' Pressing the accept button, not closing the form, lets the screen receive
                    ' the dialog's accepted result along with the name typed above.
                    CType(f.AcceptButton, Button).PerformClick()
                ElseIf f.Modal AndAlso TypeOf f Is frmGoogleMaps Then
                    ' The map-page screens open this window modally after writing their page.
                    ' Closing it lets the click that opened it return, so the test can read the
                    ' page.
                    f.Close()
                End If
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            _Timer.Stop()
            _Timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this runs before each one. CreateDirectory
    ''' does nothing when the folder already exists.
    ''' </summary>
    Public Sub New(ByVal fixture As DatabaseFixture)
        Login_Account.GroupID = "ADMIN"
        Directory.CreateDirectory(OutDir)
    End Sub

    ''' <summary>Salesman S01 of branch B01 visits C01 and C02 on 1 December (two invoices and an
    ''' order, each with its GPS point) and C01 on the 2nd; a day outside the range does not count.</summary>
    Private Shared Sub Seed_Visits()
        ' Clearing these tables before inserting gives every test that seeds visits the same rows,
        ' whatever an earlier test in the collection left. The SP_DBName row maps company database
        ' 1 to the fixture's database.
        _Db.Clear("Company", "Branch", "Sales", "Area", "Region", "ShopType", "Customer", "Transac_Header", "OrderHeader", "SP_DBName")
        _Db.Run("INSERT INTO SP_DBName(DBNo,DBName) VALUES(1,'" & DatabaseFixture.DBName & "')")
        _Db.Run("INSERT INTO Company(CompanyID,CompanyName) VALUES('01','Company')")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName,CompanyID) VALUES('B01','Main','01')")
        _Db.Run("INSERT INTO Sales(SalesNo,SalesName,BranchCode) VALUES('S01','Somchai','B01')")
        _Db.Run("INSERT INTO Area(AreaCode,AreaDesc,RegionCode) VALUES('A1','North','R1')")
        _Db.Run("INSERT INTO Region(RegionCode,RegionDesc) VALUES('R1','Region one')")
        _Db.Run("INSERT INTO ShopType(ShopTypeCode,ShopTypeName) VALUES('ST1','Grocery')")
        ' Coordinates are stored as text. C01's and C02's points match their first invoices, so a
        ' customer's location and the document's GPS point coincide in these seeds.
        _Db.Run("INSERT INTO Customer(CustNo,CustName,ShopTypeCode,AreaCode,RegionCode,BranchCode,Latitude,Longtitude) VALUES" &
                "('C01','Shop one','ST1','A1','R1','B01','13.70','100.50'),('C02','Shop two','ST1','A1','R1','B01','13.75','100.55')")
        ' IV4 is dated a week after the two-day range the tests pick. It exists so the reports can
        ' be shown to leave it out, for example through the "IV4" absence check on the tracking
        ' page.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,VanNo,CustNo,BranchCode,DocDate,DocTime,NetTotal,Latitude,Longtitude) VALUES" &
                "('IV1','3','P','S01','V01','C01','B01','2026/12/01','08:00:00',100,'13.70','100.50'),('IV2','3','P','S01','V01','C02','B01','2026/12/01','09:00:00',250,'13.75','100.55')," &
                "('IV3','3','P','S01','V01','C01','B01','2026/12/02','08:30:00',80,'13.71','100.51'),('IV4','3','P','S01','V01','C02','B01','2026/12/09','08:00:00',999,'13.90','100.90')")
        ' OR1 at 10:00 follows IV2 at 09:00 on the same day, which makes the order the third point
        ' of that day in the tracking reports.
        _Db.Run("INSERT INTO OrderHeader(OrderNo,SalesNo,VanNo,CustNo,BranchCode,OrderDate,OrderTime,OrderStatus,NetTotal,Latitude,Longtitude) VALUES" &
                "('OR1','S01','V01','C02','B01','2026/12/01','10:00:00','N',300,'13.76','100.56')")
    End Sub

    Private Shared Function Placemarks(ByVal kml As String) As List(Of XElement)
        ' Matching on LocalName ignores the KML namespace, so placemarks are found whether or not
        ' the file declares one.
        Return XDocument.Load(kml).Descendants().Where(Function(x) x.Name.LocalName = "Placemark").ToList()
    End Function

    Private Shared Function Child(ByVal x As XElement, ByVal name As String) As String
        ' The search covers all descendants, not only direct children, so "coordinates" is found
        ' inside a Point or a LineString. The first match wins. Nothing is returned when no match
        ' exists, and the tests use that to tell points from routes.
        Dim c = x.Descendants().FirstOrDefault(Function(d) d.Name.LocalName = name)
        Return If(c Is Nothing, Nothing, c.Value.Trim())
    End Function

    ''' <summary>Each band folder's name with the customers (CustNo:NetTotal) placed in it.</summary>
    Private Shared Function Bands(ByVal kml As String) As Dictionary(Of String, String())
        ' Only folders with a direct "open" child count as band folders. Any other Folder elements
        ' in the file stay out of the dictionary.
        Dim folders = XDocument.Load(kml).Descendants().Where(Function(x) x.Name.LocalName = "Folder" AndAlso
            x.Elements().Any(Function(e) e.Name.LocalName = "open")).ToList()
        ' Each placemark becomes name:amount, where the amount is the text after the last colon of
        ' its description. For example, a description ending ": 180.00" gives "C01:180.00".
        ' Entries are sorted so the assertions do not depend on file order, and ToDictionary
        ' throws if two folders share a name.
        Return folders.ToDictionary(Function(f) Child(f, "name"), Function(f) f.Elements().Where(Function(e) e.Name.LocalName = "Placemark").
            Select(Function(m) Child(m, "name") & ":" & Child(m, "description").Split(":"c).Last().Trim()).OrderBy(Function(x) x).ToArray())
    End Function

    ''' <summary>
    ''' The whole file is read into memory first, so its handle is released at once and the workbook
    ''' is parsed from its content.
    ''' </summary>
    Private Shared Function Workbook(ByVal file As String) As ClosedXML.Excel.XLWorkbook
        ' The stand-in writes an .xlsx workbook also under the code's .xls names.
        Return New ClosedXML.Excel.XLWorkbook(New MemoryStream(IO.File.ReadAllBytes(file)))
    End Function

    <Fact>
    Public Sub Salesman_tracking_kml_numbers_each_days_documents_and_draws_their_route()
        Seed_Visits()
        Dim kml As String = Path.Combine(OutDir, "tracking.kml")
        Using boxes As New MessageBoxes, dialogs As New SaveDialogs(kml)
            Dim frm As New frmReportGISSales
            frm.Show()
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            ' Ticking every item selects every salesman the list shows.
            For Each it As ListViewItem In frm.ListView1.Items : it.Checked = True : Next
            Click(frm.OK_Button)
            frm.Close()
        End Using
        Dim marks = Placemarks(kml)
        ' 1 December: IV1, IV2 and the order OR1 in time order, then their route; 2 December: IV3.
        Dim points = marks.Where(Function(m) Child(m, "Point") IsNot Nothing).ToList()
        ' Numbering restarts each day. On the first day IV1, IV2 and OR1 are #1 to #3. On the
        ' second day IV3 is #1 again. IV4 falls outside the range and gets no point.
        Assert.Equal({"#1", "#2", "#3", "#1"}, points.Select(Function(m) Child(m, "name")).ToArray())
        Assert.Contains("OR1", Child(points(2), "description"))
        ' KML coordinates run longitude then latitude, so OR1's stored latitude 13.76 and
        ' longitude 100.56 appear as "100.56,13.76".
        Assert.Equal("100.56,13.76", Child(points(2), "coordinates"))
        Assert.Contains("IV3", Child(points(3), "description"))
        Dim routes = marks.Where(Function(m) Child(m, "LineString") IsNot Nothing).ToList()
        ' One route per day: the second day's route is drawn even though it has only IV3's point.
        Assert.Equal(2, routes.Count)
        ' The first day's route has one coordinate line per document (IV1, IV2, OR1). Empty
        ' entries are dropped so that a leading or trailing line feed does not add a count.
        Assert.Equal(3, Child(routes(0), "coordinates").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length)
    End Sub

    ''' <summary>Adds invoices that bring C01 to 900.30 and C02 to 2400.80: bands of 300.10, so 900.30 is an edge.</summary>
    Private Shared Sub Seed_Edge()
        ' C01's invoices become 100 + 80 + 720.30 = 900.30, and C02's become 250 + 2150.80 =
        ' 2400.80. The largest total, 2400.80, divided into eight bands gives a width of 300.10.
        ' C01 then lands exactly on the edge between the third and fourth bands. These invoices
        ' carry no GPS point.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,VanNo,CustNo,BranchCode,DocDate,DocTime,NetTotal) VALUES" &
                "('IV5','3','P','S01','V01','C01','B01','2026/12/01','11:00:00',720.30),('IV6','3','P','S01','V01','C02','B01','2026/12/01','12:00:00',2150.80)")
    End Sub

    ''' <summary>The names of the bands that list the customer entry (CustNo:NetTotal).</summary>
    Private Shared Function BandsOf(ByVal b As Dictionary(Of String, String()), ByVal entry As String) As String()
        ' Every band containing the entry is returned. A value counted in two bands would yield
        ' two names, so an assertion on a single name proves it was placed once.
        Return b.Where(Function(x) x.Value.Contains(entry)).Select(Function(x) x.Key).ToArray()
    End Function

    Private Shared Function LocationBands() As Dictionary(Of String, String())
        ' Both calls in the location test write this same file, which is why it is removed before
        ' the screen asks for it.
        Dim kml As String = Path.Combine(OutDir, "location.kml")
        File.Delete(kml) ' the save dialog would ask before replacing it
        Using boxes As New MessageBoxes, dialogs As New SaveDialogs(kml)
            Dim frm As New frmReportGISCustomer
            frm.Show()
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            Click(frm.OK_Button)
            frm.Close()
        End Using
        Return Bands(kml)
    End Function

    <Fact>
    Public Sub Customer_location_kml_puts_invoices_and_orders_in_eight_bands_up_to_the_largest()
        Seed_Visits()
        ' A customer's invoices make one total (C01: 100 + 80); the largest (order OR1, 300) cuts
        ' 0-300 into bands of 37.5, the last one ending at it.
        Dim b = LocationBands()
        ' Eight folders are written even when some hold no customer, as the empty first band
        ' shows.
        Assert.Equal(8, b.Count)
        ' 180 falls in the fifth band, from 4 × 37.5 = 150 up to 187.5.
        Assert.Equal({"C01:180.00"}, b("150.00 - 187.50"))
        Assert.Equal({"C02:250.00"}, b("225.00 - 262.50"))
        ' The largest value, 300, sits in the last band rather than past it.
        Assert.Equal({"C02:300.00"}, b("262.50 - 300.00"))
        Assert.Empty(b("0.00 - 37.50"))
        ' A value on an edge is in the upper band only.
        Seed_Edge()
        b = LocationBands()
        ' The orders still count here. OR1 stays as C02:300.00, but the maximum is now C02's
        ' invoice total of 2400.80. So 900.30, equal to 3 × 300.10, opens the fourth band and is
        ' not in the third.
        Assert.Equal({"900.30 - 1,200.40"}, BandsOf(b, "C01:900.30"))
        ' The maximum itself closes the last band, from 7 × 300.10 = 2100.70 up to 2400.80.
        ' Amounts carry thousands separators.
        Assert.Equal({"2,100.70 - 2,400.80"}, BandsOf(b, "C02:2,400.80"))
    End Sub

    Private Shared Function VolumeBands() As Dictionary(Of String, String())
        Dim kml As String = Path.Combine(OutDir, "volume.kml")
        File.Delete(kml) ' the save dialog would ask before replacing it
        Using boxes As New MessageBoxes, dialogs As New SaveDialogs(kml)
            Dim frm As New frmRptGISCustomer
            frm.Show()
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            ' Every area row is ticked. The refusal test below unticks them all instead.
            For Each r As DataGridViewRow In frm.dgvArea.Rows : r.Cells("ColAreaSeq").Value = True : Next
            Click(frm.btnOK)
            frm.Close()
        End Using
        Return Bands(kml)
    End Function

    <Fact>
    Public Sub Sales_volume_kml_reads_the_invoices_of_each_company_database_through_its_view()
        Seed_Visits()
        ' The view totals each customer's invoices (C01: 100 + 80); the largest (250) gives bands
        ' of 31.25, the last one ending at it.
        Dim b = VolumeBands()
        Assert.Equal(8, b.Count)
        ' The band width of 31.25 is 250 / 8, so OR1's 300 does not enter this report's maximum.
        ' 180 lies between 5 × 31.25 = 156.25 and 6 × 31.25 = 187.5.
        Assert.Equal({"C01:180.00"}, b("156.25 - 187.50"))
        Assert.Equal({"C02:250.00"}, b("218.75 - 250.00"))
        ' A value on an edge is in the upper band only.
        Seed_Edge()
        b = VolumeBands()
        ' After the edge invoices are added, this report gives the same 300.10 bands as the
        ' location report, with 900.30 again only in the upper band.
        Assert.Equal({"900.30 - 1,200.40"}, BandsOf(b, "C01:900.30"))
        Assert.Equal({"2,100.70 - 2,400.80"}, BandsOf(b, "C02:2,400.80"))
    End Sub

    <Fact>
    Public Sub Shop_type_kml_places_the_customers_of_each_region_and_shop_type()
        Seed_Visits()
        Dim kml As String = Path.Combine(OutDir, "shoptype.kml")
        Using boxes As New MessageBoxes, dialogs As New SaveDialogs(kml)
            Dim frm As New frmRptGISCustShopType
            frm.Show()
            ' Every region row is ticked. The next test ticks only R1.
            For Each r As DataGridViewRow In frm.dgvRegion.Rows : r.Cells("ColRegionSeq").Value = True : Next
            Click(frm.btnOK)
            frm.Close()
        End Using
        Dim marks = Placemarks(kml)
        Assert.Equal({"C01", "C02"}, marks.Select(Function(m) Child(m, "name")).ToArray())
        ' This report writes a space after the comma between longitude and latitude, unlike the
        ' tracking KML.
        Assert.Equal("100.55, 13.75", Child(marks(1), "coordinates"))
    End Sub

    <Fact>
    Public Sub Shop_type_kml_leaves_out_the_regions_not_ticked()
        Seed_Visits()
        _Db.Run("INSERT INTO Region(RegionCode,RegionDesc) VALUES('R2','Region two')")
        ' C03 lies in the second region. With only R1 ticked it must be missing from the
        ' placemarks, while C01 and C02 remain.
        _Db.Run("INSERT INTO Customer(CustNo,CustName,ShopTypeCode,AreaCode,RegionCode,BranchCode,Latitude,Longtitude) VALUES('C03','Shop three','ST1','A1','R2','B01','13.80','100.60')")
        Dim kml As String = Path.Combine(OutDir, "shoptype_r1.kml")
        File.Delete(kml) ' the save dialog would ask before replacing it
        Using boxes As New MessageBoxes, dialogs As New SaveDialogs(kml)
            Dim frm As New frmRptGISCustShopType
            frm.Show()
            ' Each row's tick is set to whether its region code is R1, so the R2 row is explicitly
            ' unticked.
            For Each r As DataGridViewRow In frm.dgvRegion.Rows : r.Cells("ColRegionSeq").Value = (CStr(r.Cells("ColRegionCode").Value) = "R1") : Next
            Click(frm.btnOK)
            frm.Close()
        End Using
        Assert.Equal({"C01", "C02"}, Placemarks(kml).Select(Function(m) Child(m, "name")).ToArray())
    End Sub

    <Fact>
    Public Sub Shop_type_list_is_read_from_the_company_database_named()
        Dim other As String = DatabaseFixture.DBName & "_b"
        ' Any database of this name left by an earlier run is dropped first. The new ShopType
        ' table copies the fixture table's structure through LIKE and holds only ST9.
        DatabaseFixture.RunSql("", "DROP DATABASE IF EXISTS " & other & "; CREATE DATABASE " & other & "; CREATE TABLE " & other & ".ShopType LIKE " &
                               DatabaseFixture.DBName & ".ShopType; INSERT INTO " & other & ".ShopType(ShopTypeCode,ShopTypeName) VALUES('ST9','Market');")
        Try
            Dim ds As DataSet = New GIS().Select_ShopTypeByDBName(other)
            ' Expecting exactly ST9 shows the list comes from the named database and not from the
            ' fixture's own ShopType rows.
            Assert.Equal({"ST9"}, ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ShopTypeCode"))).ToArray())
        Finally
            ' The extra database is dropped in Finally, so a failed assertion does not leave it
            ' behind for the next run.
            DatabaseFixture.RunSql("", "DROP DATABASE " & other & ";")
        End Try
    End Sub

    <Fact>
    Public Sub Sales_volume_kml_is_refused_without_an_area()
        Seed_Visits()
        ' With the answerer running, a save dialog could not block the test. The assertion then
        ' requires the refusal to be the only message shown.
        Using boxes As New MessageBoxes, dialogs As New SaveDialogs(Path.Combine(OutDir, "none.kml"))
            Dim f1 As New frmRptGISCustomer
            f1.Show()
            For Each r As DataGridViewRow In f1.dgvArea.Rows : r.Cells("ColAreaSeq").Value = False : Next
            Click(f1.btnOK)
            f1.Close()
            Assert.Equal({"The report can not generated because no area has selected."}, boxes.Texts.ToArray())
        End Using
    End Sub

    Private Shared Function GisPage(ByVal name As String) As String
        ' The map screens write their pages to fixed names in the GIS folder under the startup
        ' path, so each run replaces the previous page.
        Return File.ReadAllText(Path.Combine(Application.StartupPath, "GIS", name))
    End Function

    <Fact>
    Public Sub Daily_tracking_map_page_lists_each_document_with_its_point_and_amount()
        Seed_Visits()
        Using boxes As New MessageBoxes, dialogs As New SaveDialogs("")
            Dim frm As New frmReportGISGoogleMapsSales
            frm.Show()
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            For Each it As ListViewItem In frm.ListView1.Items : it.Checked = True : Next
            Click(frm.OK_Button)
            frm.Close()
        End Using
        Dim page As String = GisPage("salesmandailytracking.html")
        ' One category per day and salesman, keyed by the date followed by the salesman number.
        Assert.Contains("var categorys = [[1,'2026/12/01','S01','2026/12/01S01'],[2,'2026/12/02','S01','2026/12/02S01']]", page)
        ' OR1 is the third document of the first day, in category 1, with its coordinates as
        ' stored and its amount formatted to two decimals.
        Assert.Contains("['DocNo: OR1','13.76','100.56',3,1,'Date: 2026/12/01  10:00:00','Type: Order','CustNo: C02  Shop two','Amount: 300.00','2026/12/01S01']", page)
        ' IV3 is first on its day and belongs to category 2, the second day.
        Assert.Contains("['DocNo: IV3','13.71','100.51',1,2,", page)
        Assert.DoesNotContain("IV4", page)
    End Sub

    <Fact>
    Public Sub Salesman_map_page_shows_the_days_customers_and_refuses_the_select_line()
        Seed_Visits()
        Using boxes As New MessageBoxes
            Dim frm As New frmReportGIS_BySalesman
            frm.Show()
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            Click(frm.btnView)
            ' Viewing before choosing a branch and a salesman gives this single message. Index 0
            ' of each combo box is the line the screen refuses.
            Assert.Equal({"Invalid data."}, boxes.Texts.ToArray())
            frm.cboBranch.SelectedIndex = 1
            frm.cboSales.SelectedIndex = 1
            Click(frm.btnView)
            frm.Close()
        End Using
        Dim page As String = GisPage("salesman_tracking.html")
        ' Only the chosen day's invoices appear, one per customer. The order and IV3 of the next
        ' day do not. Coordinates come out as numbers, so "13.70" is written as "13.7".
        Assert.Contains("var locations = [['C01 : Shop one','13.7','100.5','C01 : Shop one<br>Invoice : IV1 : 100.00'], ['C02 : Shop two','13.75','100.55','C02 : Shop two<br>Invoice : IV2 : 250.00'], ];", page)
    End Sub

    <Fact>
    Public Sub Customer_location_map_page_lists_the_customers_of_the_shop_types()
        Seed_Visits()
        Using boxes As New MessageBoxes, dialogs As New SaveDialogs("")
            Dim frm As New frmReportGISGoogleMApsCustomerShopType
            frm.Show()
            Click(frm.OK_Button)
            frm.Close()
        End Using
        ' No dates are set here. Each entry's last field joins the shop type and region codes,
        ' giving "ST1R1" for both shops.
        Assert.Contains("var locations = [['CustNo: C01','13.7','100.5',1,1,'CustName: Shop one','ST1R1'],['CustNo: C02','13.75','100.55',2,2,'CustName: Shop two','ST1R1']];", GisPage("customerlocation.html"))
    End Sub

    Private Shared Sub Seed_Salesman()
        Seed_Visits()
        ' These tables are cleared in addition to the visit tables. Seed_Visits has already reset
        ' customers, invoices and the order.
        _Db.Clear("Employee", "EmpOfBranch", "Van", "Item", "Transac_Detail", "TripSchedule", "salesplan", "ProductGroupItem")
        _Db.Run("INSERT INTO Employee(EmpCode,EmpName,PositionCode) VALUES('S01','Somchai','P01')")
        _Db.Run("INSERT INTO EmpOfBranch(EmpCode,BranchCode) VALUES('S01','B01')")
        _Db.Run("INSERT INTO Van(VanNo,VanDesc,branchCode,IsWarehouse) VALUES('W1','Store','B01',1)")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,Approved) VALUES('W1','Water',1),('W2','Soda',1)")
        ' Both customers join trip group G1, which is assigned to S01 on the next line, so the
        ' trip holds two target customers.
        _Db.Run("UPDATE Customer SET GroupCode='G1'")
        _Db.Run("INSERT INTO TripSchedule(GroupCode,SalesNo) VALUES('G1','S01')")
        ' Within the range, Water (W1) is bought by C01 through IV1 and IV3 and by C02 through
        ' IV2, while Soda (W2) is bought only by C01 through IV3. C02's Soda in IV4 falls outside
        ' the range.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,ItemCode,Qty,NetAmount,IsFree) VALUES('IV1','3','W1',5,50,0),('IV2','3','W1',2,20,0),('IV3','3','W1',1,10,0),('IV3','3','W2',4,80,0),('IV4','3','W2',9,180,0)")
        ' The plan has one visit day in November and one in December, where both shops share the
        ' same day.
        _Db.Run("INSERT INTO salesplan(SalesNo,CustNo,VisitDate) VALUES('S01','C01','2026/11/03'),('S01','C01','2026/12/01'),('S01','C02','2026/12/01')")
    End Sub

    <Fact>
    Public Sub Distribution_by_sales_workbook_counts_each_items_buyers_against_the_trip_customers()
        Seed_Salesman()
        Using boxes As New MessageBoxes
            Dim frm As New frmReportDistributionCoverage With {.ReportName = "SALES"}
            frm.Show()
            frm.dtFromDate.Value = New Date(2026, 12, 1)
            frm.dtToDate.Value = New Date(2026, 12, 2)
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains("Generate Excel Report Success.", boxes.Texts)
        End Using
        Using wb = Workbook(Path.Combine(Application.StartupPath, "Excel Report", "Distribution_Coverage_Report_Sales.xls"))
            Dim ws = wb.Worksheet("W1")
            ' Rows 8 and 9: the item, then Dist., Target, % of the branch and of salesman S01.
            Assert.Equal("Water", ws.Cell(8, 1).GetString())
            ' Columns 2 to 4 give the branch's distribution, target and percentage, and columns 5
            ' to 7 the same for S01. Water reaches both trip customers: 2 of 2 is 100%.
            Assert.Equal({"2", "2", "100%", "2", "2", "100%"}, Enumerable.Range(2, 6).Select(Function(c) ws.Cell(8, c).GetFormattedString()).ToArray())
            Assert.Equal("Soda", ws.Cell(9, 1).GetString())
            ' Soda reaches only C01 in range, so 1 of 2 is 50%.
            Assert.Equal({"1", "2", "50%"}, Enumerable.Range(5, 3).Select(Function(c) ws.Cell(9, c).GetFormattedString()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Salesman_working_workbook_counts_each_months_visit_days()
        Seed_Salesman()
        Using boxes As New MessageBoxes
            Dim frm As New frmCustomSalesReportVisitting With {.OptionSelected = 1}
            frm.Show()
            frm.xpcReportName.Text = "786.Salesman working date"
            frm.cmbYear.SelectedItem = 2026
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains("The report has been successfully generated.", boxes.Texts)
        End Using
        Using wb = Workbook(Output("REPORT_EXCEL", "786.Salesman working date_*.xlsx"))
            Dim ws = wb.Worksheet("Main")
            Assert.Equal("S01", ws.Cell(7, 1).GetString())
            ' Month columns start at column 3, so month m is column m + 2: November is 13,
            ' December 14 and October 12.
            Assert.Equal("November", ws.Cell(6, 13).GetString())
            Assert.Equal(1, ws.Cell(7, 13).GetValue(Of Integer)())
            ' December has two planned customers on one day, which counts as a single working day.
            Assert.Equal(1, ws.Cell(7, 14).GetValue(Of Integer)())
            Assert.Equal(0, ws.Cell(7, 12).GetValue(Of Integer)())
        End Using
    End Sub

    ''' <summary>Salesman S02 of B01 too: a plan to visit C02 on 2 December, an invoice to C02 and a cancelled one to C01 in November.</summary>
    Private Shared Sub Seed_Two_Salesmen()
        Seed_Salesman()
        _Db.Run("INSERT INTO Employee(EmpCode,EmpName,PositionCode) VALUES('S02','Suda','P01')")
        _Db.Run("INSERT INTO EmpOfBranch(EmpCode,BranchCode) VALUES('S02','B01')")
        _Db.Run("INSERT INTO Sales(SalesNo,SalesName,BranchCode) VALUES('S02','Suda','B01')")
        ' S02's only plan is for C02 in December.
        _Db.Run("INSERT INTO salesplan(SalesNo,CustNo,VisitDate) VALUES('S02','C02','2026/12/02')")
        ' IV6 has status 'C'. The order report must leave it out, so S02 has one invoiced customer
        ' in November rather than two.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,CustNo,BranchCode,DocDate,NetTotal) VALUES" &
                "('IV5','3','P','S02','C02','B01','2026/11/05',60),('IV6','3','C','S02','C01','B01','2026/11/06',70)")
    End Sub

    ''' <summary>Runs a report of frmCustomSalesReportVisitting for 2026 under its menu caption.</summary>
    Private Shared Function Visitting(ByVal opt As Integer, ByVal caption As String, ByVal pattern As String) As ClosedXML.Excel.XLWorkbook
        Using boxes As New MessageBoxes
            Dim frm As New frmCustomSalesReportVisitting With {.OptionSelected = opt}
            frm.Show()
            frm.xpcReportName.Text = caption
            frm.cmbYear.SelectedItem = 2026
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains("The report has been successfully generated.", boxes.Texts)
        End Using
        ' The workbook is found by file pattern because the file name adds a suffix after the
        ' caption.
        Return Workbook(Output("REPORT_EXCEL", pattern))
    End Function

    <Fact>
    Public Sub Customer_visit_workbook_lists_each_salesmans_planned_customers_by_month()
        Seed_Two_Salesmen()
        Using wb = Visitting(2, "784.Customer Visit In Each Month Report By Salesman", "784.*.xlsx")
            ' November is column M, December N: the count on the Total row, the customers below.
            Dim s1 = wb.Worksheet("S01")
            ' S01 has one planned customer in November (C01) and two in December. The count is on
            ' row 7, with customers listed from row 8 down.
            Assert.Equal({"1", "C01:Shop one", "2", "C01:Shop one", "C02:Shop two"},
                         {s1.Cell(7, 13).GetString(), s1.Cell(8, 13).GetString(), s1.Cell(7, 14).GetString(), s1.Cell(8, 14).GetString(), s1.Cell(9, 14).GetString()})
            Dim s2 = wb.Worksheet("S02")
            ' S02 has no November plan and one in December.
            Assert.Equal({"0", "1", "C02:Shop two"}, {s2.Cell(7, 13).GetString(), s2.Cell(7, 14).GetString(), s2.Cell(8, 14).GetString()})
        End Using
    End Sub

    <Fact>
    Public Sub Customer_order_workbook_lists_each_salesmans_invoiced_customers_by_month()
        Seed_Two_Salesmen()
        Using wb = Visitting(3, "785.Customer Order Report By Customer / Salesman In Each Month", "785.Customer Order Report By Customer _ Salesman*.xlsx")
            ' December (N): S01 invoiced both shops; November (M): S02 one, its cancelled invoice left out.
            Dim s1 = wb.Worksheet("S01")
            ' In December S01 invoiced C01 and C02. IV4 is also C02's in that month, so the
            ' distinct count stays 2.
            Assert.Equal({"2", "C01:Shop one", "C02:Shop two"}, {s1.Cell(7, 14).GetString(), s1.Cell(8, 14).GetString(), s1.Cell(9, 14).GetString()})
            Dim s2 = wb.Worksheet("S02")
            ' Only IV5 counts for S02 in November, leaving the second customer row empty. December
            ' has nothing.
            Assert.Equal({"1", "C02:Shop two", "", "0"}, {s2.Cell(7, 13).GetString(), s2.Cell(8, 13).GetString(), s2.Cell(9, 13).GetString(), s2.Cell(7, 14).GetString()})
        End Using
    End Sub

    <Fact>
    Public Sub Exchange_by_shop_type_workbook_sums_each_days_exchanged_items()
        Seed_Salesman()
        ' Setting every shop type's product group to PG1, which holds both items, puts W1 and W2
        ' in the report for shop type ST1.
        _Db.Run("UPDATE ShopType SET DirectShipPromByItem1='PG1'")
        _Db.Run("INSERT INTO ProductGroupItem(ItemCode,GroupCode,Type) VALUES('W1','PG1','SH_Product'),('W2','PG1','SH_Product')")
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,CustNo,BranchCode,DocDate) VALUES" &
                "('EX1','6','P','S01','C01','B01','2026/12/01'),('EX2','6','P','S01','C02','B01','2026/12/01'),('EX3','6','N','S01','C02','B01','2026/12/01')")
        ' Posted W1 exchanges come to 3 + 2 = 5 for 50.00, and W2 to 1 for 15.00. EX3's 50 units
        ' are unposted, so the totals stay at 6 and 65.00.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,ItemCode,Qty,NetAmount,IsFree) VALUES('EX1','6','W1',3,30,0),('EX2','6','W1',2,20,0),('EX2','6','W2',1,15,0),('EX3','6','W1',50,500,0)")
        Using boxes As New MessageBoxes
            Dim frm As New frmReportByShoptype_New With {.RptName = "EXCHANGE_BY_ShopType"}
            frm.Show()
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            Click(frm.btnPreview)
            frm.Close()
            Assert.Contains("The report has been succesfully genetated.", boxes.Texts)
        End Using
        Using wb = Workbook(Output("REPORT_EXCEL", "Exchange Report By Salesman Shop Type(Date)*.xlsx"))
            Dim ws = wb.Worksheet("Exchange")
            ' Posted exchanges of 1 December by item (the unposted EX3 left out), then the totals.
            Assert.Equal("Shop Type : ST1 - Grocery", ws.Cell(9, 1).GetString())
            ' The date is formatted day/month/year, and the quantity and amount are the sums over
            ' both customers.
            Assert.Equal({"01/12/2026", "W1", "Water", "5", "50.00"}, Enumerable.Range(1, 5).Select(Function(c) ws.Cell(10, c).GetFormattedString()).ToArray())
            Assert.Equal({"W2", "1", "15.00"}, {ws.Cell(11, 2).GetString(), ws.Cell(11, 4).GetFormattedString(), ws.Cell(11, 5).GetFormattedString()})
            Assert.Equal({"Summary of All ShopType", "6", "65.00"}, {ws.Cell(13, 3).GetString().Trim(), ws.Cell(13, 4).GetFormattedString(), ws.Cell(13, 5).GetFormattedString()})
        End Using
    End Sub
#Region "Tax reports 7K1-7K3"

    ''' <summary>Company, branch B01, salesmen S01/S02, a class with its category, two items and a
    ''' posted invoice with VAT of each salesman.</summary>
    Private Shared Sub Seed_Tax()
        ' Customer, Area, Region and ShopType are not cleared here. A test that seeds visits first
        ' keeps its customers but loses its invoices, orders' companies and salesmen to these
        ' rows.
        _Db.Clear("Company", "Branch", "Employee", "EmpOfBranch", "Sales", "Class", "Category", "Item", "Transac_Header", "Transac_Detail")
        _Db.Run("INSERT INTO Company(CompanyID,CompanyName) VALUES('01','Company')")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName,CompanyID) VALUES('B01','Main','01')")
        _Db.Run("INSERT INTO Employee(EmpCode,EmpName,PositionCode,BranchCode) VALUES('S01','Somchai','P01','B01'),('S02','Suda','P01','B01')")
        _Db.Run("INSERT INTO EmpOfBranch(EmpCode,BranchCode) VALUES('S01','B01'),('S02','B01')")
        _Db.Run("INSERT INTO Sales(SalesNo,SalesName,BranchCode,VanNo,Active) VALUES('S01','Somchai','B01','V01',1),('S02','Suda','B01','V02',1)")
        _Db.Run("INSERT INTO Class(ClassCode,ClassName) VALUES('1','Drinks')")
        _Db.Run("INSERT INTO Category(ClassCode,CategoryCode,CategoryName) VALUES('1','CA1','Bottled')")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,ClassCode,CategoryCode,Approved) VALUES('W1','Water','1','CA1',1),('W2','Soda','1','CA1',1)")
        ' After this only two invoices exist: S01's IV1 to C01 for 107 on the first day and S02's
        ' IV2 to C02 for 214 on the second. Each includes VAT.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,CustNo,BranchCode,VanNo,DocDate,NetTotal,VatTotal,VatType) VALUES" &
                "('IV1','3','P','S01','C01','B01','V01','2026/12/01',107,7,'IV'),('IV2','3','P','S02','C02','B01','V02','2026/12/02',214,14,'IV')")
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,Qty,NetAmount,IsFree) VALUES('IV1','3',1,'W1',10,107,0),('IV2','3',1,'W2',20,214,0)")
    End Sub

    ''' <summary>Opens the screen as the menu does, picks 1-2 December and previews: the report
    ''' file's name and each field and parameter the preview shows (the stand-in has no layout).</summary>
    Private Shared Function Preview(ByVal rpt As String) As Dictionary(Of String, String)
        Using boxes As New MessageBoxes
            Dim frm As New frmRptSale_New With {.RptName = rpt}
            frm.Show()
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            Dim shown = Viewed(Sub() Click(frm.btnPreview))
            frm.Close()
            ' A preview that opens without any message box is part of what each caller checks.
            Assert.Empty(boxes.Texts)
            Return shown
        End Using
    End Function

    <Fact>
    Public Sub Tax_reports_preview_their_file_with_the_chosen_range_branches_and_salesmen()
        Seed_Tax()
        ' 7K1: all branches and salesmen, credit notes included, VAT invoices, both sources.
        Dim k1 = Preview("SALES_TAX")
        Assert.Equal("SalesTax_New", k1("report"))
        ' Both active salesmen go in as one quoted, comma-separated list. BranchCode is quoted
        ' while R_BranchCode is not.
        Assert.Equal({"'2026/12/01'", "'2026/12/02'", "'S01,S02'", "'B01'", "B01", "Y", "'IV,EV'", "'PC,PDA'"},
                     {k1("FromDate"), k1("ToDate"), k1("SalesNo"), k1("BranchCode"), k1("R_BranchCode"), k1("Chk_CN"), k1("Chk_VAT"), k1("FFlag1")})
        ' 7K2 hides the source and temporary bill panels: no FFlag1.
        Dim k2 = Preview("Purchase_TAX")
        Assert.Equal("SalesTax_New_Purchase", k2("report"))
        Assert.Equal({"'2026/12/01'", "'2026/12/02'", "'S01,S02'", "B01"}, {k2("FromDate"), k2("ToDate"), k2("SalesNo"), k2("R_BranchCode")})
        Assert.False(k2.ContainsKey("FFlag1"))
        ' 7K3 within one month.
        Dim k3 = Preview("SALES_TAX_FULL")
        Assert.Equal("SalesTax_New_DORLEDEX", k3("report"))
        Assert.Equal({"'2026/12/01'", "'2026/12/02'", "'S01,S02'", "'B01'", "Y", "'PC,PDA'"},
                     {k3("FromDate"), k3("ToDate"), k3("SalesNo"), k3("BranchCode"), k3("Chk_CN"), k3("FFlag1")})
    End Sub

#End Region

#Region "Van stock, visit analysis and exchange reports from the main window's menus"

    ''' <summary>The screen that a main-window menu item opens, as the user's click does; Nothing when it opens none.</summary>
    Private Shared Function FromMenu(ByVal main As frmMDIMain, ByVal item As ToolStripItem) As Form
        ' New MDI children are appended after the existing ones, so the first child past the old
        ' count is the screen the click opened.
        Dim before As Integer = main.MdiChildren.Length
        Click(item)
        Return main.MdiChildren.Skip(before).FirstOrDefault()
    End Function

    ''' <summary>The report file's name and each field and parameter of the preview that a press opens.</summary>
    Private Shared Function Viewed(ByVal press As Action) As Dictionary(Of String, String)
        Dim shown As Dictionary(Of String, String) = Nothing
        ' As in SaveDialogs, this UI-thread timer fires while the preview window's modal loop
        ' runs. If no preview opens during the press, shown stays Nothing.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each p As frmPreviewRpt In Application.OpenForms.OfType(Of frmPreviewRpt).ToList()
                                       Dim v As Control = p.CRViewer1
                                       ' The viewer's two-column grid lists parameter names
                                       ' against values. ToDictionary throws if a name appears
                                       ' twice.
                                       shown = v.Controls.OfType(Of DataGridView)().First(Function(g) g.Columns.Count = 2).Rows.Cast(Of DataGridViewRow)().
                                           ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) CStr(r.Cells(1).Value))
                                       ' The report file's name is read from the viewer's first
                                       ' label and added under the key "report".
                                       shown("report") = v.Controls.OfType(Of Label)().First().Text
                                       ' Closing the preview ends its loop, which lets press
                                       ' return and the Using block stop the timer.
                                       p.Close()
                                   Next
                               End Sub
            t.Start()
            press()
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub Van_transfer_reports_list_the_transfers_to_and_the_returns_from_van()
        Seed_Tax()
        ' Vans are re-seeded with one warehouse and two vans, so transfers and returns have both
        ' ends defined.
        _Db.Clear("Van")
        _Db.Run("INSERT INTO Van(VanNo,VanDesc,BranchCode,IsWarehouse) VALUES('W1','Store','B01',1),('V01','Van one','B01',0),('V02','Van two','B01',0)")
        ' A goods receipt into W1, a transfer from W1 to each van and a return from V01 to W1.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,VanNo,FromVanNo,BranchCode,DocDate) VALUES" &
                "('GA1','A','P','','W1','','B01','2026/12/01'),('TV1','1','P','S01','V01','W1','B01','2026/12/01')," &
                "('TV2','1','P','S02','V02','W1','B01','2026/12/02'),('RV1','2','P','S01','W1','V01','B01','2026/12/02')")
        Using boxes As New MessageBoxes, main = LoggedInMainWindow()
            main.Show()
            ' Messages raised while the main window logs in and opens are dropped, so the
            ' assertions see only the reports' own.
            boxes.Texts.Clear()
            Dim shown As New List(Of Dictionary(Of String, String))
            For Each item As ToolStripItem In {main.menuStockLoadedToVan, main.menuStockReturnFromVan}
                Dim frm = CType(FromMenu(main, item), frmRptStockLoad_WarehouseNew)
                frm.DTPFromDate.Value = New Date(2026, 12, 1)
                frm.DTPToDate.Value = New Date(2026, 12, 2)
                shown.Add(Viewed(Sub() Click(frm.btnPreview)))
            Next
            ' The transfer menu lists both transfers under DocType 1. The return menu lists only
            ' RV1 under DocType 2, starting from the first day of the range.
            Assert.Equal({"DocTransac_Warehouse", "'1'", "'TV1,TV2'"}, {shown(0)("report"), shown(0)("DocType"), shown(0)("DocNo")})
            Assert.Equal({"DocTransac_Warehouse", "'2'", "'RV1'", "'2026/12/01'"}, {shown(1)("report"), shown(1)("DocType"), shown(1)("DocNo"), shown(1)("FromDocDate")})
        End Using
    End Sub

    <Fact>
    Public Sub Warehouse_stock_card_previews_before_any_warehouse_is_set_up()
        ' Only a branch is seeded and the Van table is left empty, so no warehouse exists when the
        ' screen opens.
        _Db.Clear("Branch", "Van")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B01','Main')")
        Using boxes As New MessageBoxes, main = LoggedInMainWindow()
            main.Show()
            boxes.Texts.Clear()
            Dim frm = CType(FromMenu(main, main.menuStockCardWarehouseReport_Warehouse), frmRptStockCard_WarehouseNew)
            Dim shown = Viewed(Sub() Click(frm.btnPreview))
            Assert.Empty(boxes.Texts)
            Assert.Equal({"StkCardByWarehouseItem_New", "''"}, {shown("report"), shown("VanNo")})
        End Using
    End Sub

    <Fact>
    Public Sub Van_stock_balance_reports_take_a_year_or_the_current_period()
        Seed_Tax()
        Using boxes As New MessageBoxes, main = LoggedInMainWindow()
            main.Show()
            boxes.Texts.Clear()
            ' 7614 for December 2026, a year of the documents; 7615 for the current period.
            Dim byVan = CType(FromMenu(main, main.menuStockBalanceByVanItem), frmRptStockCardByVan_New)
            byVan.cmbFromYear.SelectedItem = "2026"
            byVan.NumFromMonth.Value = 12
            Dim b = Viewed(Sub() Click(byVan.btnPreview))
            Dim sum = CType(FromMenu(main, main.menuSummaryStockBalanceByItem), frmRptStockCardByVan_New)
            Assert.True(sum.chkCurrPeriod.Visible)
            ' The summary screen shows the current-period box, and ticking it sends 'Current' as
            ' the period instead of a year and month.
            sum.chkCurrPeriod.Checked = True
            Dim s = Viewed(Sub() Click(sum.btnPreview))
            Assert.Empty(boxes.Texts)
            Assert.Equal({"StkBalByVanCost", "'2026/12'"}, {b("report"), b("FromPeriod")})
            Assert.Equal({"SumStkBalByItemCost", "'Current'"}, {s("report"), s("FromPeriod")})
        End Using
    End Sub

    <Fact>
    Public Sub Van_stock_balance_at_sales_value_takes_a_year_as_well()
        Seed_Tax()
        _Db.Clear("SysConf")
        ' The VAT type configured here is passed through as the VATType parameter.
        _Db.Run("INSERT INTO SysConf(VATTYPE,TaxRate) VALUES('IV',7)")
        Using boxes As New MessageBoxes
            Dim frm As New frmRptStockCardByVan_New With {.RptName = "STKBAL_VAN_SALES"}
            frm.Show()
            frm.cmbFromYear.SelectedItem = "2026"
            frm.NumFromMonth.Value = 12
            Dim v = Viewed(Sub() Click(frm.btnPreview))
            frm.Dispose()
            Assert.Empty(boxes.Texts)
            Assert.Equal({"StkBalByVanSales", "'2026/12'", "'IV'"}, {v("report"), v("FromPeriod"), v("VATType")})
        End Using
    End Sub

    <Fact>
    Public Sub Menu_items_that_no_screen_serves_open_none()
        Using boxes As New MessageBoxes, main = LoggedInMainWindow()
            main.Show()
            boxes.Texts.Clear()
            ' 7613, 7618, 7619 and 7Z2, like 7N and 7Z1.
            For Each item As ToolStripItem In {main.menuStockAdjustForVan, main.menuStockDiscrepancyByVan, main.menuAdjustStockByCount, main.Z2SummaryTransferAndCollectionMenuItem}
                Assert.Null(FromMenu(main, item))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Customer_visit_analysis_writes_its_workbook_on_preview_and_its_pdf_on_print()
        Seed_Visits()
        Seed_Tax()
        ' S01's trip group holds both shops on 1 December.
        _Db.Clear("TripSchedule")
        _Db.Run("UPDATE Customer SET GroupCode='G1', Status=1")
        _Db.Run("INSERT INTO TripSchedule(GroupCode,SalesNo,VisitDate) VALUES('G1','S01','2026/12/01')")
        Dim xlsx As String = Path.Combine(Application.StartupPath, "REPORT_EXCEL", "Call_Report.xlsx")
        Dim pdf As String = Path.Combine(Application.StartupPath, "REPORT_PDF", "Call_Report.PDF")
        ' Both files are removed so the checks below see only what this run writes. Preview must
        ' leave the PDF absent, and Print must produce it.
        File.Delete(xlsx) : File.Delete(pdf)
        Using boxes As New MessageBoxes, main = LoggedInMainWindow()
            main.Show()
            boxes.Texts.Clear()
            Dim frm = CType(FromMenu(main, main.menuCustomerVisitAnalysisReport), frmCallReport_New)
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            Click(frm.btnPreview)
            Assert.Contains("The report has been successfully generated.", boxes.Texts)
            Assert.False(File.Exists(pdf))
            Assert.True(frm.btnPrint.Visible)
            Click(frm.btnPrint)
            Assert.Contains("The Call Report in PDF formt has been successfully generated.", boxes.Texts)
        End Using
        Using wb = Workbook(xlsx)
            ' A sheet for each salesman under the menu's caption, a row for each day from row 6:
            ' S01's target of 2 shops and its 1 effective visit selling 107 on the 1st, S02's 214 on the 2nd.
            Dim s1 = wb.Worksheet("S01")
            Assert.Equal({"782.Customer Visit Analysis Report", "01 Dec", "02 Dec", "TOTAL"}, {2, 6, 7, 8}.Select(Function(r) s1.Cell(r, 1).GetString()).ToArray())
            ' Column 2 is S01's target of 2, column 5 its one effective visit (C01 invoiced
            ' through IV1), and column 9 the amount: 107 on the first day and 0 on the second.
            Assert.Equal({2.0, 1.0, 107.0, 0.0}, {s1.Cell(6, 2).GetValue(Of Double)(), s1.Cell(6, 5).GetValue(Of Double)(), s1.Cell(6, 9).GetValue(Of Double)(), s1.Cell(7, 9).GetValue(Of Double)()})
            ' After Seed_Tax, IV2 belongs to S02, so S02's sales of 214 fall on the second day.
            Assert.Equal({0.0, 214.0}, {wb.Worksheet("S02").Cell(6, 9).GetValue(Of Double)(), wb.Worksheet("S02").Cell(7, 9).GetValue(Of Double)()})
        End Using
        ' Both salesmen's sheets must also appear in the PDF text.
        Dim text As String = PdfText(pdf)
        Assert.Contains("S01", text)
        Assert.Contains("S02", text)
    End Sub

    <Fact>
    Public Sub Exchange_by_customer_item_workbook_takes_every_item_when_no_class_is_chosen()
        Seed_Visits()
        Seed_Tax()
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocStatus,SalesNo,CustNo,BranchCode,DocDate) VALUES" &
                "('EX1','6','P','S01','C01','B01','2026/12/01'),('EX2','6','P','S02','C02','B01','2026/12/02'),('EX3','6','P','S01','C01','B01','2026/12/02')")
        ' EX1 and EX3 are C01's W1 exchanges on the two days (3 for 30 and 2 for 20). EX2 is C02's
        ' W2 (1 for 15). No item class is chosen on the screen.
        _Db.Run("INSERT INTO Transac_Detail(DocNo,TransacType,ItemCode,Qty,NetAmount,IsFree) VALUES('EX1','6','W1',3,30,0),('EX2','6','W2',1,15,0),('EX3','6','W1',2,20,0)")
        Using boxes As New MessageBoxes, main = LoggedInMainWindow()
            main.Show()
            boxes.Texts.Clear()
            Dim frm = CType(FromMenu(main, main.M3ToolStripMenuItem), frmRptSummarySalesByCustomer)
            frm.DTPFromDate.Value = New Date(2026, 12, 1)
            frm.DTPToDate.Value = New Date(2026, 12, 2)
            ' The first preview uses the default date layout. After the summary option is chosen,
            ' a second preview writes the summary workbook, hence two success messages.
            Click(frm.btnPreview)
            frm.rdoDps_Summary.Checked = True
            Click(frm.btnPreview)
            Assert.Equal(2, boxes.Texts.Where(Function(t) t = "The report has been succesfully genetated.").Count())
        End Using
        Using wb = Workbook(Output("REPORT_EXCEL", "Exchange Report By Salesman Customer Item(Date)*.xlsx"))
            Dim ws = wb.Worksheet("Exchange")
            ' C01's W1 on each of its two days with that day's figures, C01's total, and the total of all.
            Assert.Equal({"2026/12/01 3 30.00", "2026/12/02 2 20.00", " 5 50.00", " 6 65.00"}, {11, 12, 13, 21}.Select(Function(r) ws.Cell(r, 2).GetString() & " " &
                         ws.Cell(r, 5).GetFormattedString() & " " & ws.Cell(r, 6).GetFormattedString()).ToArray())
        End Using
        Using wb = Workbook(Output("REPORT_EXCEL", "Exchange Report By Salesman Customer Item(Summary)*.xlsx"))
            Dim ws = wb.Worksheet("Exchange")
            ' Each salesman, his customer and its item once over both days, then the total of all.
            Assert.Equal({"Salsman : S01 - Somchai", "Customer : C01 - Shop one", "W1", "Salsman : S02 - Suda", "Customer : C02 - Shop two", "W2"},
                         {8, 10, 11, 14, 16, 17}.Select(Function(r) ws.Cell(r, 1).GetString()).ToArray())
            ' W1 is summed over both days to 5 for 50.00, W2 is 1 for 15.00, and the total row
            ' gives 6 for 65.00.
            Assert.Equal({"5", "50.00", "1", "15.00", "6", "65.00"}, {11, 17, 20}.SelectMany(Function(r) {ws.Cell(r, 3).GetFormattedString(), ws.Cell(r, 4).GetFormattedString()}).ToArray())
        End Using
    End Sub

#End Region
End Class
