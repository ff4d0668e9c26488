''' <summary>
''' Copies master data from the SQLServer_Drarolix source into local record classes and sends local
''' sales orders back. It is driven from a form that passes in a status label and a progress bar.
''' Import_Data calls the IN_ step functions in a fixed order, and Export_Data calls
''' OUT_SalesOrders; both stop at the first step whose AffectRow reports failure. Each step reads
''' its source tables into a fresh DataSet, opens a transaction on its target object, writes row by
''' row, and commits only when it reaches the end of the loop. The shared result field carries both
''' record-level outcomes inside steps and each step's outcome back to the caller.
''' </summary>
Public Class Interface_Drarolix
    ''' <summary>
    ''' Shared by every method in the class. Step functions overwrite it with each record-level
    ''' call, and Import_Data and Export_Data overwrite it with each step's AffectRow.Result before
    ''' returning it. It starts as False, so a run whose Try ends before any step assigns it returns
    ''' False.
    ''' </summary>
    Private Shared result As Boolean = False

    Private Shared _SQLServer_ConnStr As String = ""

    ''' <summary>
    ''' Write-only, so callers can hand in a connection string but cannot read it back through this
    ''' class. The value lands in the shared _SQLServer_ConnStr field and stays there until it is
    ''' assigned again.
    ''' </summary>
    Friend Shared WriteOnly Property SQLServer_ConnStr() As String
        Set(ByVal value As String)
            _SQLServer_ConnStr = value
        End Set
    End Property
#Region "Import Master Sales Template"
    ''' <summary>
    ''' Runs seventeen import steps in order, setting statusLabel before each so the form shows
    ''' which source table is being read. Every step owns its own transaction, so when a later step
    ''' fails the earlier ones stay committed and the method returns False. Only each step's Result
    ''' is read here; its ERR text and counts are not shown. Exceptions that escape a step are shown
    ''' in a message box and also produce False.
    ''' </summary>
    Friend Shared Function Import_Data(ByRef statusLabel As System.Windows.Forms.Label, ByRef progress As ProgressBar) As Boolean
        ' The wait cursor is set before any work and restored in Finally, so it resets whether the
        ' steps succeed, fail or throw.
        Cursor.Current = Cursors.WaitCursor
        Try
            ' One source object is created here and passed to every step, so all seventeen steps
            ' read through the same SQLServer_Drarolix instance.
            Dim SQLServer_Drarolix As New SQLServer_Drarolix
            statusLabel.Text = "[dbo].[SalesPool]"
            result = IN_Salesman(SQLServer_Drarolix, progress).Result
            ' Exit Try skips all remaining steps and goes straight to Finally, leaving result
            ' False as the return value.
            If result = False Then Exit Try
            ' Trip groups are built from the same SalesPool table as salesmen, which is why the
            ' label text repeats.
            statusLabel.Text = "[dbo].[SalesPool]"
            result = IN_TripGroup(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[ItemType]"
            result = IN_Category(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[ITEM]"
            result = IN_Product(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[UNIT]"
            result = IN_Unit(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[UnitConvert]"
            result = IN_UnitOfItem(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[REGION]"
            result = IN_Region(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[CHANNEL]"
            result = IN_ShopType(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[CUSTTABLE]"
            result = IN_Customer(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[DeliveryAddress]"
            result = IN_Customer_Address(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[DELIVERYMODE]"
            result = IN_DeliveryMode(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[PRICEDISCTABLE]"
            ' This header step deletes every existing DCI customer link before rebuilding the
            ' promotions. It therefore has to run before IN_Promotion_DCI_I_Mapping, or the links
            ' that step saves would be deleted again.
            result = IN_Promotion_DCI_I(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[PRICEDISCTABLE]"
            ' Recreates the DCI customer links removed by the previous step, using the promotion
            ' numbers that step has just inserted.
            result = IN_Promotion_DCI_I_Mapping(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[SUPPITEMTABLE]"
            ' Same ordering rule for type FRI: the header step clears FRI customer links, and the
            ' mapping step below then writes them again.
            result = IN_Promotion_DCI_II(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[SUPPITEMTABLE]"
            result = IN_Promotion_DCI_II_Mapping(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[OUTSTANDING]"
            result = IN_Outstanding(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
            statusLabel.Text = "[dbo].[SalesOrderStatus]"
            ' Runs last, after all master data. Its order list comes from the local store rather
            ' than from the source.
            result = IN_DocumentStatus(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Imports each SalesPool row as both an employee and a salesman, and returns counts of
    ''' inserted and updated salesmen in an AffectRow. Salesmen are tied to van "000", which is
    ''' created first when missing. Company and branch are taken from Oracle_Van. The transaction is
    ''' opened on Oracle_Sales and committed only when the loop finishes with Result still True.
    ''' </summary>
    Private Shared Function IN_Salesman(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Sales As New Sales
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As Sales.SalesType
        Dim Oracle_Employee As New Employee
        Dim record_employee As Employee.EmployeeRecord
        Dim Oracle_Van As New Van

        Try
            ' The table name read on the next line must match the one this call fills; a missing
            ' table makes Tables return Nothing, and the Catch turns the resulting exception into
            ' a failed step.
            SQLServer_Drarolix.Select_Salesman(ds)
            row.Total = ds.Tables("SalesPool").Rows.Count
            row.Result = True
            ' An empty source exits before BEGIN_TRANS. Nothing is opened or rolled back, and the
            ' step returns Result True with Total 0.
            If row.Total = 0 Then Exit Try
            ' The bar is resized for every step, so it restarts from zero for each table;
            ' row.Count still holds its starting value at this point.
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Sales.BEGIN_TRANS()
            ' The default van must exist before salesmen reference VanNo "000" below. It is added
            ' only when Exist_Van reports it missing, so repeated imports do not add it twice.
            If Oracle_Van.Exist_Van("000") = False Then
                Dim van As Van.VanType
                van.VanNo = "000"
                van.VanDesc = "Van Default"
                van.CarLicense = "000"
                van.CompanyID = Oracle_Van.Get_CompanyID
                result = Oracle_Van.AddVan(van)
            End If
            For Each ROW_DB As DataRow In ds.Tables("SalesPool").Rows
                ' A new record per row clears every field left over from the previous salesman
                ' before the columns are copied in.
                record = New Sales.SalesType
                record.SalesNo = CV.String(ROW_DB("SALESPOOLID"))
                record.SalesName = CV.String(ROW_DB("NAME"))
                record.Passwd = CV.String(ROW_DB("PASSWORD"))
                record.SupNo = ""
                ' CompanyID and BranchCode are fetched from Oracle_Van for every row rather than
                ' once. The employee record below copies these same values, so the employee and
                ' the salesman always agree.
                record.CompanyID = Oracle_Van.Get_CompanyID
                record.VanNo = "000"
                record.PaymentCode = ""
                record.BranchCode = Oracle_Van.Get_BranchCode
                record.PrefixCode = ""
                record.Active = 1
                record.GPSAutoApproved = 1
                record.UseGPS = 1

                ' The employee is keyed by the same code as the salesman (EmpCode equals SalesNo).
                ' It gets fixed defaults: status "N", position "P01", no manager, and blank
                ' identity and address fields. Only phone and e-mail come from the source.
                record_employee = New Employee.EmployeeRecord
                record_employee.EmpCode = record.SalesNo
                record_employee.EmpName = record.SalesName
                record_employee.EmpStatus = "N"
                record_employee.PositionCode = "P01"
                record_employee.ManagerNo = ""
                record_employee.CompanyID = record.CompanyID
                record_employee.BranchCode = record.BranchCode
                record_employee.PersonelID = ""
                record_employee.Address1 = ""
                record_employee.Address2 = ""
                record_employee.Tumbol = ""
                record_employee.AmphurCode = ""
                record_employee.ProvCode = ""
                record_employee.Postcode = ""
                record_employee.Phone = CV.String(ROW_DB("TDI_PHONE"))
                record_employee.Email = CV.String(ROW_DB("EMAIL"))
                record_employee.Contact1 = ""
                record_employee.Contact2 = ""
                record_employee.BirthDay = ""
                ' Employees use an explicit existence check to choose between edit and add.
                ' Salesmen below instead try an edit and fall back to add when the edit reports
                ' False.
                If Oracle_Employee.Exist_Employee(record_employee.EmpCode) = True Then
                    result = Oracle_Employee.Edit_Employee_Import(record_employee)
                Else
                    result = Oracle_Employee.Add_Employee_Import(record_employee)
                End If
                ' A failed employee write stops the step before the salesman is written, with only
                ' the employee code in ERR. Exit Try skips the commit, so the open transaction is
                ' left for the Finally block to roll back.
                If result = False Then
                    row.Result = False
                    row.ERR = record_employee.EmpCode
                    Exit Try
                End If

                ' A False from EditSales_Import is taken to mean no such salesman, so
                ' AddSales_Import is tried next. A False from the add is a real failure and ends
                ' the step, reporting the code and Oracle_Sales.ERR joined by " / ".
                result = Oracle_Sales.EditSales_Import(record)
                If result = False Then
                    result = Oracle_Sales.AddSales_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = record.SalesNo & " / " & Oracle_Sales.ERR
                        Exit Try
                    End If
                Else
                    ' Updated and Inserted count salesmen only; the employee writes in the same
                    ' iteration are not counted.
                    row.Updated += 1
                    row.Result = True
                End If

                ' Count moves in step with the progress bar. DoEvents lets the form process
                ' pending messages, so the bar repaints while this loop runs on the calling
                ' thread.
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            ' Every failure inside the loop leaves through Exit Try, so reaching this line with
            ' Result True means every row succeeded. The commit then makes the writes made under
            ' Oracle_Sales's transaction permanent together.
            If row.Result = True Then
                Oracle_Sales.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Sales.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Sales.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            ' Finally handles the paths that skipped both the commit and the Catch, chiefly Exit
            ' Try after a failed write, so the step never returns with its transaction still open.
            If Oracle_Sales.Exist_Transaction = True Then
                Oracle_Sales.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Creates one trip group per salesman, using SALESPOOLID as both group code and name. The rows
    ''' come from the same SalesPool query as IN_Salesman. A trip schedule linking the salesman to
    ''' that group, with VisitDate "NONE", is added only for groups inserted in this run.
    ''' </summary>
    Private Shared Function IN_TripGroup(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim trip_group As New TripGroup
        Dim Trip_schedule As New TripSchedule
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As TripGroup.TripGroupType
        Dim record_trip As TripSchedule.TripScheduleType
        Try
            SQLServer_Drarolix.Select_Salesman(ds)
            row.Total = ds.Tables("SalesPool").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            trip_group.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("SalesPool").Rows
                record = New TripGroup.TripGroupType
                record.GroupCode = CV.String(ROW_DB("SALESPOOLID"))
                record.GroupName = record.GroupCode
                ' Branch comes from trip_group for every row, so all groups of one import land in
                ' the branch that object reports.
                record.BranchCode = trip_group.Get_BranchCode
                result = trip_group.EditTripGroup_Import(record)
                If result = False Then
                    result = trip_group.AddTripGroup_Import(record)
                    If result = True Then
                        ' Only newly inserted groups reach this branch. An existing group goes
                        ' through the Else path, where only its edit counts toward Updated and no
                        ' schedule row is written here.
                        record_trip = New TripSchedule.TripScheduleType
                        ' SalesNo and GroupCode are the same SALESPOOLID, so each salesman is
                        ' scheduled into the group named after them.
                        record_trip.SalesNo = record.GroupCode
                        record_trip.GroupCode = record.GroupCode
                        record_trip.VisitDate = "NONE"
                        result = Trip_schedule.AddTripSchedule_Import(record_trip)
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = record.GroupCode & " / " & trip_group.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If

                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                trip_group.COMMIT_TRANS()
                row.Result = True
            Else
                trip_group.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            trip_group.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If trip_group.Exist_Transaction = True Then
                trip_group.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Imports the ItemType table as categories, all placed under class "000". It is Friend rather
    ''' than Private, so other code in the assembly can run it on its own, outside Import_Data.
    ''' </summary>
    Friend Shared Function IN_Category(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Category As New Category
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As Category.CategoryType
        Try
            SQLServer_Drarolix.Select_Category(ds)
            row.Total = ds.Tables("ItemType").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Category.BEGIN_TRANS()
            ' Exist_Class is called without a code, and the default class is added only when it
            ' reports False. The class added is "000" / "Class Default", the code that every
            ' category here and every product in IN_Product uses.
            If Oracle_Category.Exist_Class() = False Then
                Dim products_class As ProductClass.ClassType
                products_class.ClassCode = "000"
                products_class.ClassName = "Class Default"
                result = Oracle_Category.AddClass(products_class)
            End If
            For Each ROW_DB As DataRow In ds.Tables("ItemType").Rows
                record = New Category.CategoryType
                ' ITEM_TYPE becomes the category code. IN_Product reads the same column into
                ' CategoryCode, which is how products point at these categories.
                record.CategoryCode = CV.String(ROW_DB("ITEM_TYPE"))
                record.CategoryName = CV.String(ROW_DB("TYPENAME"))
                record.ClassCode = "000"
                result = Oracle_Category.EditCategory_Import(record)
                If result = False Then
                    result = Oracle_Category.AddCategory_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        ' ERR holds only Oracle_Category.ERR, without the category code, so the
                        ' failing row has to be found from that message alone.
                        row.ERR = Oracle_Category.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If

                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Category.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Category.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Category.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Category.Exist_Transaction = True Then
                Oracle_Category.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Imports the ITEM table as products with fixed defaults: cost and price 0, pack size 1, class
    ''' "000", not cancelled, approved, and weight and factors 0. Per-unit prices are written
    ''' afterwards by IN_UnitOfItem. Like IN_Category it is Friend and can be run on its own.
    ''' </summary>
    Friend Shared Function IN_Product(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Product As New Product
        Dim record As Product.ProductType
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Try
            SQLServer_Drarolix.Select_Product(ds)
            row.Total = ds.Tables("ITEM").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Product.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("ITEM").Rows
                record = New Product.ProductType
                record.ItemCode = CV.String(ROW_DB("ITEMID"))
                ' Names longer than 80 characters are cut to their first 80. For example, a
                ' 95-character ITEMNAME keeps characters 1 to 80 and drops the last 15, while an
                ' 80-character name is kept whole.
                If CV.String(ROW_DB("ITEMNAME")).Length > 80 Then
                    record.ItemDesc = CV.String(ROW_DB("ITEMNAME")).Substring(0, 80)
                Else
                    record.ItemDesc = CV.String(ROW_DB("ITEMNAME"))
                End If

                ' NAMEALIAS is stored as the product's unit name. It is copied as given, not
                ' checked against the units that IN_Unit imports next.
                record.UnitName = CV.String(ROW_DB("NAMEALIAS"))
                record.Cost = 0
                record.Price = 0
                record.PackSize = 1
                record.ClassCode = "000"
                ' CategoryCode comes from ITEM_TYPE, the same column IN_Category used for category
                ' codes, which is why that step runs first.
                record.CategoryCode = CV.String(ROW_DB("ITEM_TYPE"))
                record.IsCancel = "0"
                ' VatStatus starts at "1" and becomes "0" only when SalesTax equals "EXCEPT" in
                ' any letter case. Any other string, including "Except " with a trailing space,
                ' keeps "1".
                record.VatStatus = "1"
                If CV.String(ROW_DB("SalesTax")).ToUpper.Equals("EXCEPT") = True Then
                    record.VatStatus = "0"
                End If
                record.Weight = 0
                record.Factor1 = 0
                record.Factor2 = 0
                record.Factor3 = 0
                record.Factor4 = 0
                record.Factor5 = 0
                record.IsCase = 0
                record.Approved = 1
                ' Same upsert as the other steps: an edit that reports False is followed by an
                ' add, and only a failed add ends the step.
                result = Oracle_Product.EditProduct_Import(record)
                If result = False Then
                    result = Oracle_Product.AddProduct_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = Oracle_Product.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If

                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Product.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Product.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Product.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Product.Exist_Transaction = True Then
                Oracle_Product.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Imports the UNIT table as units, with UNITID as code and TXT as name. It uses the
    ''' edit-then-add upsert and one transaction for the whole table, and like the other Friend
    ''' steps it can be run on its own.
    ''' </summary>
    Friend Shared Function IN_Unit(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Unit As New Unit
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As Unit.UnitType
        Try
            SQLServer_Drarolix.Select_Unit(ds)
            row.Total = ds.Tables("UNIT").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Unit.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("UNIT").Rows
                record = New Unit.UnitType
                record.UnitCode = CV.String(ROW_DB("UNITID"))
                record.UnitName = CV.String(ROW_DB("TXT"))
                result = Oracle_Unit.EditUnit_Import(record)
                If result = False Then
                    result = Oracle_Unit.AddUnit_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = Oracle_Unit.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If

                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Unit.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Unit.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Unit.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Unit.Exist_Transaction = True Then
                Oracle_Unit.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Each source row describes a conversion for one item and yields two unit-of-item records. The
    ''' FROMUNIT record has factor 1, price PCSPRICE and status "1". The TOUNIT record has FACTOR,
    ''' UNITPRICE and status "2". Both go through edit-then-add, so Inserted plus Updated can reach
    ''' twice Total, while Count and the bar advance once per row: 10 rows can give 20 writes.
    ''' </summary>
    Friend Shared Function IN_UnitOfItem(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_UnitOfItem As New UnitOfItem
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As UnitOfItem.UnitOfItemType
        Try
            SQLServer_Drarolix.Select_UnitOfItem(ds)
            row.Total = ds.Tables("UnitOfItem").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_UnitOfItem.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("UnitOfItem").Rows
                record = New UnitOfItem.UnitOfItemType
                record.ItemCode = CV.String(ROW_DB("ITEMID"))
                record.UnitCode = CV.String(ROW_DB("FROMUNIT"))
                ' The base record always has factor 1 and zero cost. When several rows share an
                ' item and FROMUNIT, each row sends another edit for that same base record,
                ' carrying its own PCSPRICE.
                record.UnitFactor = 1
                record.UnitPrice = CV.Double(ROW_DB("PCSPRICE"))
                record.UnitCost = 0
                record.UnitStatus = "1"
                result = Oracle_UnitOfItem.EditUnit_Import(record)
                If result = False Then
                    result = Oracle_UnitOfItem.AddUnit_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = Oracle_UnitOfItem.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If
                ' A fresh record is built instead of editing the first one, so no field of the
                ' base unit carries into the converted unit.
                record = New UnitOfItem.UnitOfItemType
                record.ItemCode = CV.String(ROW_DB("ITEMID"))
                record.UnitCode = CV.String(ROW_DB("TOUNIT"))
                ' The TOUNIT record carries FACTOR as its UnitFactor. For example, a row with
                ' FROMUNIT PCS, TOUNIT BOX and FACTOR 12 gives a PCS record with factor 1 and a
                ' BOX record with factor 12.
                record.UnitFactor = CV.Double(ROW_DB("FACTOR"))
                record.UnitPrice = CV.Double(ROW_DB("UNITPRICE"))
                record.UnitCost = 0
                record.UnitStatus = "2"
                result = Oracle_UnitOfItem.EditUnit_Import(record)
                If result = False Then
                    result = Oracle_UnitOfItem.AddUnit_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = Oracle_UnitOfItem.ERR
                        ' A failure on the second record ends the step even when the first record
                        ' of the same row was already written. The rollback in Finally undoes
                        ' both.
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_UnitOfItem.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_UnitOfItem.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_UnitOfItem.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_UnitOfItem.Exist_Transaction = True Then
                Oracle_UnitOfItem.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Region codes come from the CUSTOMERTYPE column of the REGION table and names from
    ''' REGIONNAME. IN_Customer later points each customer at one of these codes through
    ''' TDI_CUSTOMERTYPE2.
    ''' </summary>
    Private Shared Function IN_Region(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Region As New Region
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As Region.RegionType
        Try
            SQLServer_Drarolix.Select_Region(ds)
            row.Total = ds.Tables("REGION").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Region.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("REGION").Rows
                record = New Region.RegionType
                record.RegionCode = CV.String(ROW_DB("CUSTOMERTYPE"))
                record.RegionDesc = CV.String(ROW_DB("REGIONNAME"))
                result = Oracle_Region.EditRegion_Import(record)
                If result = False Then
                    result = Oracle_Region.AddRegion_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = Oracle_Region.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Region.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Region.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Region.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Region.Exist_Transaction = True Then
                Oracle_Region.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Shop types come from the CHANNEL table, which is also keyed by a CUSTOMERTYPE column.
    ''' Customers reference them through TDI_CUSTOMERTYPE, so the two steps read the same-named
    ''' column from different tables.
    ''' </summary>
    Private Shared Function IN_ShopType(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_ShopType As New ShopType
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As ShopType.ShopTypeType
        Try
            SQLServer_Drarolix.Select_ShopType(ds)
            row.Total = ds.Tables("CHANNEL").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_ShopType.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("CHANNEL").Rows
                record = New ShopType.ShopTypeType
                record.ShopTypeCode = CV.String(ROW_DB("CUSTOMERTYPE"))
                record.ShopTypeName = CV.String(ROW_DB("CHANNELNAME"))
                result = Oracle_ShopType.EditShopType_Import(record)
                If result = False Then
                    result = Oracle_ShopType.AddShopType_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = Oracle_ShopType.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_ShopType.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_ShopType.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_ShopType.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_ShopType.Exist_Transaction = True Then
                Oracle_ShopType.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Imports CUSTTABLE as customers. It splits long addresses, turns the payment term into a
    ''' credit type with a day count, and takes company and branch from Oracle_Customer. Trip group,
    ''' shop type and region codes are copied as given, so they match what the earlier steps
    ''' imported only when the source tables agree with each other.
    ''' </summary>
    Private Shared Function IN_Customer(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Customer As New Customer
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As Customer.CustomerType
        Try
            SQLServer_Drarolix.Select_Customer(ds)
            row.Total = ds.Tables("CUSTTABLE").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Customer.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("CUSTTABLE").Rows
                record = New Customer.CustomerType
                record.CustNo = CV.String(ROW_DB("ACCOUNTNUM"))
                record.CustName = CV.String(ROW_DB("NAME"))
                ' SALESPOOLID becomes GroupCode, the same code IN_TripGroup used for that
                ' salesman's trip group.
                record.GroupCode = CV.String(ROW_DB("SALESPOOLID"))
                record.ShopTypeCode = CV.String(ROW_DB("TDI_CUSTOMERTYPE"))
                record.Contact1 = ""
                record.Contact2 = ""
                record.Addr1 = CV.String(ROW_DB("ADDRESS"))
                ' Addresses over 100 characters are split: Addr1 keeps the first 100 characters
                ' and Addr2 takes all the rest, untrimmed. A 130-character ADDRESS gives 100 and
                ' 30 characters; an address of exactly 100 stays whole with Addr2 empty.
                If record.Addr1.Length > 100 Then
                    record.Addr2 = record.Addr1.Substring(100, record.Addr1.Length - 100)
                    record.Addr1 = record.Addr1.Substring(0, 100)
                Else
                    record.Addr2 = ""
                End If
                record.Postcode = CV.String(ROW_DB("ZIPCODE"))
                record.Tumbol = ""
                record.AmphurCode = ""
                record.ProvCode = ""
                record.AreaCode = CV.String(ROW_DB("STATE"))
                record.RegionCode = CV.String(ROW_DB("TDI_CUSTOMERTYPE2"))
                record.Phone = CV.String(ROW_DB("PHONE"))
                record.Status = "1"
                record.PayType = CV.String(ROW_DB("PAYMTERMID"))
                ' A term starting with "D" holds a day count: "D45" has every "D" removed and
                ' becomes Term 45. Any other term gets Term 30. PayType ends as "CR" on both
                ' branches, so every imported customer is on credit.
                If record.PayType.StartsWith("D") = True Then
                    record.Term = CV.Integer(record.PayType.Replace("D", ""))
                    record.PayType = "CR"
                Else
                    record.PayType = "CR"
                    record.Term = 30
                End If
                record.Limit = CV.Double(ROW_DB("CREDITMAX"))
                record.Balance = CV.Double(ROW_DB("CREDITLIMIT"))
                record.BusinessType = "OB"
                record.OneTime = 0
                record.PriceListNo = ""
                record.Latitude = ""
                record.Longtitude = ""
                record.Value1 = ""
                ' Value2 keeps the customer's delivery mode and Value3 its sales area.
                ' OUT_SalesOrders reads columns of these names back, using Value2 when an order
                ' has no DLVMode and Value3 as salesareaid.
                record.Value2 = CV.String(ROW_DB("DLVMODE"))
                record.Value3 = CV.String(ROW_DB("TDI_SALESAREAID"))
                record.CompanyID = Oracle_Customer.Get_CompanyID
                ' The branch lookup takes the CompanyID fetched on the line above, so that
                ' assignment must stay before this one.
                record.BranchCode = Oracle_Customer.Get_BranchCode(record.CompanyID)
                record.TemporaryBill = 0
                result = Oracle_Customer.EditCustomer_Import(record)
                If result = False Then
                    result = Oracle_Customer.AddCustomer_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        ' ERR names the customer number before the error text, so a failed import
                        ' can be traced to its source row.
                        row.ERR = record.CustNo & " / " & Oracle_Customer.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If

                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Customer.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Customer.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Customer.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Customer.Exist_Transaction = True Then
                Oracle_Customer.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Imports DeliveryAddress rows as customer branches. The branch number is built from ISPRIMARY
    ''' plus a per-customer counter, which expects all rows of one customer to arrive together. If a
    ''' customer's rows are split up, the counter restarts at 0 each time that customer reappears.
    ''' </summary>
    Private Shared Function IN_Customer_Address(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_CustomerAddress As New CustomerAddress
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As CustomerAddress.AddrType
        Try
            SQLServer_Drarolix.Select_CustomerAddress(ds)
            row.Total = ds.Tables("DeliveryAddress").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_CustomerAddress.BEGIN_TRANS()
            ' old_custno and running live across iterations. running counts the rows seen so far
            ' for the current customer and starts at 0 on that customer's first row.
            Dim old_custno As String = ""
            Dim running As Integer = 0
            For Each ROW_DB As DataRow In ds.Tables("DeliveryAddress").Rows
                record = New CustomerAddress.AddrType
                record.CustNo = CV.String(ROW_DB("ACCOUNTNUM"))
                record.BranchNo = CV.String(ROW_DB("ISPRIMARY"))
                If record.CustNo.Equals(old_custno) Then
                    running = running + 1
                Else
                    old_custno = record.CustNo
                    running = 0
                End If
                ' Only rows with ISPRIMARY "0" get the counter appended. For one customer with
                ' rows 1, 0, 0, the counter runs 0, 1, 2 and gives branch numbers "1", "01", "02";
                ' a primary row still advances the counter.
                If record.BranchNo.Equals("0") Then
                    record.BranchNo &= running.ToString
                End If
                record.BranchName = CV.String(ROW_DB("NAME"))
                record.Addr1 = CV.String(ROW_DB("ADDRESS"))
                ' Long addresses are split at 100 characters, exactly as for the customer record,
                ' with the remainder going whole into Addr2.
                If record.Addr1.Length > 100 Then
                    record.Addr2 = record.Addr1.Substring(100, record.Addr1.Length - 100)
                    record.Addr1 = record.Addr1.Substring(0, 100)
                Else
                    record.Addr2 = ""
                End If
                record.Tumbol = ""
                record.AmphurCode = ""
                record.ProvCode = ""
                record.Postcode = CV.String(ROW_DB("ZIPCODE"))
                record.Phone = CV.String(ROW_DB("PHONE"))
                ' Update first and save when the update reports False: the same upsert as the
                ' other steps, under different method names.
                result = Oracle_CustomerAddress.UpdateCustomerAddress_Import(record)
                If result = False Then
                    result = Oracle_CustomerAddress.SaveCustomerAddress_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = record.CustNo & " / " & Oracle_CustomerAddress.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If

                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_CustomerAddress.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_CustomerAddress.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_CustomerAddress.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_CustomerAddress.Exist_Transaction = True Then
                Oracle_CustomerAddress.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Delivery modes are stored as reasons of type "D", with CODE as ReasonCode and TXT as
    ''' ReasonDesc. Type "D" keeps them apart from other reason types that share the store.
    ''' </summary>
    Private Shared Function IN_DeliveryMode(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Reason As New Reason
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As Reason.Reason_Record
        Try
            SQLServer_Drarolix.Select_DeliveryMode(ds)
            row.Total = ds.Tables("DELIVERYMODE").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Reason.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("DELIVERYMODE").Rows
                record = New Reason.Reason_Record
                record.ReasonType = "D"
                record.ReasonCode = CV.String(ROW_DB("CODE"))
                record.ReasonDesc = CV.String(ROW_DB("TXT"))
                result = Oracle_Reason.EditReason_Import(record)
                If result = False Then
                    result = Oracle_Reason.AddReason_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = record.ReasonCode & " / " & Oracle_Reason.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If

                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Reason.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Reason.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Reason.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Reason.Exist_Transaction = True Then
                Oracle_Reason.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Imports open invoice balances per customer from the OUTSTANDING table. Every record is sent
    ''' with PayTotal 0 and Completely 0, and an edit of an existing invoice also sends those zeros.
    ''' </summary>
    Private Shared Function IN_Outstanding(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Outstanding As New Outstanding
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record As Outstanding.OutstandingType
        Try
            SQLServer_Drarolix.Select_OUTSTANDING(ds)
            row.Total = ds.Tables("OUTSTANDING").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Outstanding.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("OUTSTANDING").Rows
                record = New Outstanding.OutstandingType
                record.CustNo = CV.String(ROW_DB("ACCOUNTNUM"))
                record.InvNumber = CV.String(ROW_DB("INVOICE"))
                ' Dashes become slashes and only the first ten characters are kept, so anything
                ' after a ten-character date, such as a time part, is dropped.
                record.InvDate = Left(CV.String(ROW_DB("TRANSDATE")).Replace("-", "/"), 10)
                record.Balance = CV.String(ROW_DB("AMOUNTCUR"))
                record.PayTotal = 0
                record.Completely = 0
                result = Oracle_Outstanding.EditOutstanding_Import(record)
                If result = False Then
                    result = Oracle_Outstanding.AddOutstanding_Import(record)
                    If result = True Then
                        row.Inserted += 1
                        row.Result = True
                    Else
                        row.Result = False
                        row.ERR = record.CustNo & " / " & Oracle_Outstanding.ERR
                        Exit Try
                    End If
                Else
                    row.Updated += 1
                    row.Result = True
                End If
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Outstanding.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Outstanding.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Outstanding.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Outstanding.Exist_Transaction = True Then
                Oracle_Outstanding.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Rebuilds all promotions of type "DCI" from three PRICEDISCTABLE tables: headers, items per
    ''' header, and quantity steps per item. Existing DCI rows are deleted first and everything is
    ''' inserted again inside one transaction, so a failure anywhere rolls back to the previous set.
    ''' When the header table is empty, the step exits before the deletes and the existing DCI
    ''' promotions stay. Progress counts headers only.
    ''' </summary>
    Private Shared Function IN_Promotion_DCI_I(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Promotion As New Promotion
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record_item As Promotion.PromItemType
        Try
            ' All three tables are loaded up front; items and steps are later filtered in memory
            ' with DataTable.Select instead of being queried per header.
            SQLServer_Drarolix.Select_PRICEDISCTABLE_Header(ds)
            SQLServer_Drarolix.Select_PRICEDISCTABLE_Item(ds)
            SQLServer_Drarolix.Select_PRICEDISCTABLE_Step(ds)
            row.Total = ds.Tables("PRICEDISCTABLE_HEADER").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Promotion.BEGIN_TRANS()
            ' The deletes run from customer links down to headers, removing every row that refers
            ' to a header before the headers themselves.
            Oracle_Promotion.Delete_CustPromotion("DCI")
            Oracle_Promotion.Delete_PromProperty("DCI")
            Oracle_Promotion.Delete_PromStep("DCI")
            Oracle_Promotion.Delete_PromItem("DCI")
            Oracle_Promotion.Delete_PromHeader("DCI")
            For Each ROW_DB As DataRow In ds.Tables("PRICEDISCTABLE_HEADER").Rows
                Dim record As New Promotion.PromHeaderType
                record.PromType = "DCI"
                record.PromNo = CV.String(ROW_DB("ACCOUNTRELATION"))
                record.PromDesc = CV.String(ROW_DB("ACCOUNTRELATION"))
                record.Alway = 1
                ' Headers are marked Alway = 1, with CurrentDate as both start and use dates. The
                ' real validity window is carried on each step from FROMDATE and TODATE.
                record.StartDate = CurrentDate
                record.EndDate = CurrentDate
                record.Priority = 0
                record.Note = "PRICEDISCTABLE_HEADER"
                record.Approved = 1
                record.BudgetCode = ""
                record.AccountCode = CV.String(ROW_DB("ACCOUNTCODE"))
                record.SubAccountCode = ""
                record.CostCenterCode = ""
                record.TargetQty = 0
                record.TargetAmt = 0
                record.ActualQty = 0
                record.ActualAmt = 0
                record.UseAlway = 1
                record.UseStartDate = CurrentDate
                record.UseEndDate = CurrentDate
                record.Ordering = CV.String(ROW_DB("PRIORITY"))
                If record.Ordering.Equals(4) Then
                    record.Ordering = 1
                ElseIf record.Ordering.Equals(3) Then
                    record.Ordering = 2
                ElseIf record.Ordering.Equals(2) Then
                    record.Ordering = 3
                ElseIf record.Ordering.Equals(1) Then
                    record.Ordering = 4
                Else
                    record.Ordering = 0
                End If
                ' A failed header, property, item or step insert ends the step through Exit Try,
                ' and the Finally block rolls it back.
                result = Oracle_Promotion.AddPromHeader_Import(record)
                If result = False Then
                    row.Result = False
                    row.ERR = record.PromNo
                    Exit Try
                End If
                ' Each header gets one property row with TableCode and DataCode "SPC" and the
                ' header's Priority, which is always 0 in this step.
                Dim record_property As New Promotion.PromProperty
                record_property.IsRecord = False
                record_property.PromType = "DCI"
                record_property.PromNo = record.PromNo
                record_property.TableCode = "SPC"
                record_property.DataCode = "SPC"
                record_property.CreatedDate = CurrentDate
                record_property.Priority = record.Priority
                result = Oracle_Promotion.Save_PromProperty_Import(record_property)
                If result = False Then
                    row.Result = False
                    row.ERR = record.PromNo
                    Exit Try
                End If
                ' Items are picked from the already loaded item table by ACCOUNTRELATION. A header
                ' with no matching items is still inserted and counted, with no items or steps
                ' under it.
                Dim rowItem() As DataRow = ds.Tables("PRICEDISCTABLE_ITEM").Select(" ACCOUNTRELATION = " & CSQ(record.PromNo))
                For Each item As DataRow In rowItem
                    ' record_item is a single structure reused for every item. All its fields are
                    ' reassigned here, so nothing carries over from the previous item.
                    record_item.PromType = "DCI"
                    record_item.PromNo = record.PromNo
                    record_item.PromCode = CV.String(item("ITEMRELATION"))
                    record_item.BreakBy = "Q"
                    record_item.DiscFor = "B"
                    record_item.PerPC = 0
                    If Oracle_Promotion.AddPromItem_Import(record_item) = False Then
                        row.Result = False
                        row.ERR = record.PromNo & " / " & record_item.PromCode
                        Exit Try
                    End If
                    ' Step numbers restart at 1 for each item and follow the order in which Select
                    ' returns the step rows, so the first matching row becomes step 1.
                    Dim [Step] As Integer = 0
                    Dim rowStep() As DataRow = ds.Tables("PRICEDISCTABLE_STEP").Select(" ACCOUNTRELATION = " & CSQ(record.PromNo) & " and ITEMRELATION = " & CSQ(record_item.PromCode))
                    For Each itemStep As DataRow In rowStep
                        [Step] = [Step] + 1
                        Dim record_step As New Promotion.PromStepType
                        record_step.PromType = "DCI"
                        record_step.PromNo = record.PromNo
                        record_step.PromCode = record_item.PromCode
                        record_step.StepDisc = [Step]
                        record_step.BreakQty = CV.Integer(itemStep("QUANTITYAMOUNT"))
                        record_step.BreakUnitCode = CV.String(itemStep("UNITID"))
                        record_step.BreakUnitFactor = CV.Integer(itemStep("Facter"))
                        ' BreakQty is converted to base units. QUANTITYAMOUNT 2 with Facter 12
                        ' gives 24, and a factor of 0 would give a break quantity of 0.
                        record_step.BreakQty = record_step.BreakQty * record_step.BreakUnitFactor
                        record_step.BreakAmt = 0
                        ' Two percentage levels and a fixed amount come from the source row. Level
                        ' 3 stays 0, and every free-item slot stays empty with unit factor 1.
                        record_step.DiscPerLevel1 = CV.Double(itemStep("PERCENT1"))
                        record_step.DiscPerLevel2 = CV.Double(itemStep("PERCENT2"))
                        record_step.DiscPerLevel3 = 0
                        record_step.DiscBaht = CV.Double(itemStep("Disc"))
                        record_step.FreeItemCode1 = ""
                        record_step.FreeQty1 = 0
                        record_step.FreeUnitCode1 = ""
                        record_step.FreeUnitFactor1 = 1
                        record_step.FreeItemCode2 = ""
                        record_step.FreeQty2 = 0
                        record_step.FreeUnitCode2 = ""
                        record_step.FreeUnitFactor2 = 1
                        record_step.FreeItemCode3 = ""
                        record_step.FreeQty3 = 0
                        record_step.FreeUnitCode3 = ""
                        record_step.FreeUnitFactor3 = 1
                        record_step.FreeItemCode4 = ""
                        record_step.FreeQty4 = 0
                        record_step.FreeUnitCode4 = ""
                        record_step.FreeUnitFactor4 = 1
                        record_step.Point = 0
                        record_step.GLAccount1 = ""
                        record_step.GLAccount2 = ""
                        record_step.GLAccount3 = ""
                        record_step.GLAccount4 = ""
                        record_step.FreeGroup = 0
                        record_step.Free4Item = 0
                        record_step.Alway = 0
                        ' Step dates use the same dash-to-slash, first-ten-characters conversion
                        ' as outstanding invoices. With Alway 0 on the step, these dates carry the
                        ' window.
                        record_step.StartDate = Left(CV.String(itemStep("FROMDATE")).Replace("-", "/"), 10)
                        record_step.EndDate = Left(CV.String(itemStep("TODATE")).Replace("-", "/"), 10)
                        If Oracle_Promotion.AddPromStep_Import(record_step) = False Then
                            row.Result = False
                            ' ERR names both the promotion and the item, which identifies the
                            ' failing step row up to its step number.
                            row.ERR = record.PromNo & " / " & record_step.PromCode
                            Exit Try
                        End If
                        Application.DoEvents()
                    Next
                    Application.DoEvents()
                Next
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Promotion.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Promotion.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Promotion.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Promotion.Exist_Transaction = True Then
                Oracle_Promotion.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Performs the same rebuild as IN_Promotion_DCI_I, but for type "FRI" from the SUPPITEMTABLE
    ''' tables. Here each step gives a free item instead of a discount, items are keyed by Item_A,
    ''' and headers get no AccountCode. An empty header table again leaves the existing FRI
    ''' promotions in place.
    ''' </summary>
    Private Shared Function IN_Promotion_DCI_II(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Promotion As New Promotion
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record_item As Promotion.PromItemType
        Try
            SQLServer_Drarolix.Select_SUPPITEMTABLE_Header(ds)
            SQLServer_Drarolix.Select_SUPPITEMTABLE_Item(ds)
            SQLServer_Drarolix.Select_SUPPITEMTABLE_Step(ds)
            row.Total = ds.Tables("SUPPITEMTABLE_HEADER").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Promotion.BEGIN_TRANS()
            ' Same child-first delete order as the DCI step, limited to type "FRI", so DCI
            ' promotions imported just before are untouched.
            Oracle_Promotion.Delete_CustPromotion("FRI")
            Oracle_Promotion.Delete_PromProperty("FRI")
            Oracle_Promotion.Delete_PromStep("FRI")
            Oracle_Promotion.Delete_PromItem("FRI")
            Oracle_Promotion.Delete_PromHeader("FRI")
            For Each ROW_DB As DataRow In ds.Tables("SUPPITEMTABLE_HEADER").Rows
                Dim record As New Promotion.PromHeaderType
                record.PromType = "FRI"
                record.PromNo = CV.String(ROW_DB("ACCOUNTRELATION"))
                record.PromDesc = CV.String(ROW_DB("ACCOUNTRELATION"))
                record.Alway = 1
                record.StartDate = CurrentDate
                record.EndDate = CurrentDate
                record.Priority = 0
                record.Note = "SUPPITEMTABLE_HEADER"
                record.Approved = 1
                record.BudgetCode = ""
                record.AccountCode = ""
                record.SubAccountCode = ""
                record.CostCenterCode = ""
                record.TargetQty = 0
                record.TargetAmt = 0
                record.ActualQty = 0
                record.ActualAmt = 0
                record.UseAlway = 1
                record.UseStartDate = CurrentDate
                record.UseEndDate = CurrentDate
                record.Ordering = CV.String(ROW_DB("PRIORITY"))
                If record.Ordering.Equals(4) Then
                    record.Ordering = 1
                ElseIf record.Ordering.Equals(3) Then
                    record.Ordering = 2
                ElseIf record.Ordering.Equals(2) Then
                    record.Ordering = 3
                ElseIf record.Ordering.Equals(1) Then
                    record.Ordering = 4
                Else
                    record.Ordering = 0
                End If
                result = Oracle_Promotion.AddPromHeader_Import(record)
                If result = False Then
                    row.Result = False
                    row.ERR = record.PromNo
                    Exit Try
                End If
                Dim record_property As New Promotion.PromProperty
                record_property.IsRecord = False
                record_property.PromType = "FRI"
                record_property.PromNo = record.PromNo
                record_property.TableCode = "SPC"
                record_property.DataCode = "SPC"
                record_property.CreatedDate = CurrentDate
                record_property.Priority = record.Priority
                result = Oracle_Promotion.Save_PromProperty_Import(record_property)
                If result = False Then
                    row.Result = False
                    row.ERR = record.PromNo
                    Exit Try
                End If
                Dim rowItem() As DataRow = ds.Tables("SUPPITEMTABLE_ITEM").Select(" ACCOUNTRELATION = " & CSQ(record.PromNo))
                For Each item As DataRow In rowItem
                    record_item.PromType = "FRI"
                    record_item.PromNo = record.PromNo
                    record_item.PromCode = CV.String(item("Item_A"))
                    record_item.BreakBy = "Q"
                    record_item.DiscFor = "B"
                    record_item.PerPC = 0
                    If Oracle_Promotion.AddPromItem_Import(record_item) = False Then
                        row.Result = False
                        row.ERR = record.PromNo & " / " & record_item.PromCode
                        Exit Try
                    End If
                    Dim [Step] As Integer = 0
                    ' Steps for an item are selected by promotion number and Item_A, the column
                    ' this table uses in place of ITEMRELATION.
                    Dim rowStep() As DataRow = ds.Tables("SUPPITEMTABLE_STEP").Select(" ACCOUNTRELATION = " & CSQ(record.PromNo) & " and Item_A = " & CSQ(record_item.PromCode))
                    For Each itemStep As DataRow In rowStep
                        [Step] = [Step] + 1
                        Dim record_step As New Promotion.PromStepType
                        record_step.PromType = "FRI"
                        record_step.PromNo = record.PromNo
                        record_step.PromCode = record_item.PromCode
                        record_step.StepDisc = [Step]
                        record_step.BreakQty = CV.Integer(itemStep("Qty_A"))
                        record_step.BreakUnitCode = CV.String(itemStep("Unit_A"))
                        record_step.BreakUnitFactor = CV.Integer(itemStep("Factor_A"))
                        ' The buy quantity becomes base units: Qty_A 10 with Factor_A 6 gives
                        ' BreakQty 60.
                        record_step.BreakQty = record_step.BreakQty * record_step.BreakUnitFactor
                        record_step.BreakAmt = 0
                        ' All discount fields are zero in this step; the benefit is only the free
                        ' item in slot 1.
                        record_step.DiscPerLevel1 = 0
                        record_step.DiscPerLevel2 = 0
                        record_step.DiscPerLevel3 = 0
                        record_step.DiscBaht = 0
                        record_step.FreeItemCode1 = CV.String(itemStep("SUPPITEMID"))
                        record_step.FreeQty1 = CV.Integer(itemStep("SUPPITEMQTY"))
                        record_step.FreeUnitCode1 = CV.String(itemStep("SUPPITEMUNITID"))
                        record_step.FreeUnitFactor1 = CV.Integer(itemStep("SUPPITEMFactor"))
                        ' The free quantity is also turned into base units: SUPPITEMQTY 1 with
                        ' SUPPITEMFactor 12 gives 12 base units of SUPPITEMID.
                        record_step.FreeQty1 = record_step.FreeQty1 * record_step.FreeUnitFactor1
                        record_step.FreeItemCode2 = ""
                        record_step.FreeQty2 = 0
                        record_step.FreeUnitCode2 = ""
                        record_step.FreeUnitFactor2 = 1
                        record_step.FreeItemCode3 = ""
                        record_step.FreeQty3 = 0
                        record_step.FreeUnitCode3 = ""
                        record_step.FreeUnitFactor3 = 1
                        record_step.FreeItemCode4 = ""
                        record_step.FreeQty4 = 0
                        record_step.FreeUnitCode4 = ""
                        record_step.FreeUnitFactor4 = 1
                        record_step.Point = 0
                        record_step.GLAccount1 = ""
                        record_step.GLAccount2 = ""
                        record_step.GLAccount3 = ""
                        record_step.GLAccount4 = ""
                        record_step.FreeGroup = 0
                        record_step.Free4Item = 0
                        record_step.Alway = 0
                        record_step.StartDate = Left(CV.String(itemStep("FROMDATE")).Replace("-", "/"), 10)
                        record_step.EndDate = Left(CV.String(itemStep("TODATE")).Replace("-", "/"), 10)
                        If Oracle_Promotion.AddPromStep_Import(record_step) = False Then
                            row.Result = False
                            row.ERR = record.PromNo & " / " & record_step.PromCode
                            Exit Try
                        End If
                        Application.DoEvents()
                    Next
                    Application.DoEvents()
                Next
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Promotion.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Promotion.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Promotion.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Promotion.Exist_Transaction = True Then
                Oracle_Promotion.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Links customers to DCI promotions. IN_Promotion_DCI_I deleted the old links, so an empty
    ''' source leaves none. A failed save ends the step and rolls it back.
    ''' </summary>
    Private Shared Function IN_Promotion_DCI_I_Mapping(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Customer As New Customer
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record_Mapping As Customer.CustPromotion
        Try
            SQLServer_Drarolix.Select_PRICEDISCTABLE_Mapping(ds)
            row.Total = ds.Tables("PRICEDISCTABLE_Mapping").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Customer.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("PRICEDISCTABLE_Mapping").Rows
                ' record_Mapping is one structure reused for every row. Each field is set again
                ' here, so no value carries over between rows.
                record_Mapping.IsRecord = False
                record_Mapping.CustNo = CV.String(ROW_DB("ACCOUNTNUM"))
                record_Mapping.PromType = "DCI"
                record_Mapping.PromNo = CV.String(ROW_DB("ACCOUNTRELATION"))
                record_Mapping.CreatedDate = CurrentDate
                record_Mapping.CreatedTime = CurrentTime_HHmm
                ' PRIORITY is stored exactly as read from the mapping row.
                record_Mapping.Priority = CV.String(ROW_DB("PRIORITY"))
                ' Save_CustPromotion is called without an edit attempt, and neither Inserted nor
                ' Updated is incremented, so only Count reflects the links written.
                result = Oracle_Customer.Save_CustPromotion(record_Mapping)
                If result = False Then
                    row.Result = False
                    row.ERR = record_Mapping.CustNo & " / " & Oracle_Customer.ERR
                    Exit Try
                End If
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Customer.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Customer.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Customer.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Customer.Exist_Transaction = True Then
                Oracle_Customer.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Links customers to FRI promotions. IN_Promotion_DCI_II deleted the old links, so an empty
    ''' source leaves none. A failed save ends the step and rolls it back.
    ''' </summary>
    Private Shared Function IN_Promotion_DCI_II_Mapping(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Customer As New Customer
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim record_Mapping As Customer.CustPromotion
        Try
            SQLServer_Drarolix.Select_SUPPITEMTABLE_Mapping(ds)
            row.Total = ds.Tables("SUPPITEMTABLE_Mapping").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Customer.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("SUPPITEMTABLE_Mapping").Rows
                ' Same reuse as the DCI mapping: every field of the shared structure is reassigned
                ' for each row, with PromType fixed to "FRI".
                record_Mapping.IsRecord = False
                record_Mapping.CustNo = CV.String(ROW_DB("ACCOUNTNUM"))
                record_Mapping.PromType = "FRI"
                record_Mapping.PromNo = CV.String(ROW_DB("ACCOUNTRELATION"))
                record_Mapping.CreatedDate = CurrentDate
                record_Mapping.CreatedTime = CurrentTime_HHmm
                record_Mapping.Priority = CV.String(ROW_DB("PRIORITY"))
                ' As in the DCI mapping, each row is saved directly and only Count grows; a failed
                ' save reports the customer number and Oracle_Customer.ERR.
                result = Oracle_Customer.Save_CustPromotion(record_Mapping)
                If result = False Then
                    row.Result = False
                    row.ERR = record_Mapping.CustNo & " / " & Oracle_Customer.ERR
                    Exit Try
                End If
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Customer.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Customer.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Customer.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Customer.Exist_Transaction = True Then
                Oracle_Customer.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Pulls order and line statuses from the ERP for the orders listed by
    ''' Select_OrderHeader_Drarolix_Export and writes them to the local orders in one transaction.
    ''' Rows are only updated here, never inserted.
    ''' </summary>
    Private Shared Function IN_DocumentStatus(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ImportData.AffectRow
        Dim Oracle_Transac As New Transac
        Dim ds As New DataSet
        Dim row As New ImportData.AffectRow
        Dim cur_orderno As String = ""
        Dim salesStatus As String = ""
        Try
            ' The order list comes from the local Transac store. Statuses are then fetched from
            ' the source one order at a time.
            Oracle_Transac.Select_OrderHeader_Drarolix_Export(ds)
            row.Total = ds.Tables("OrderHeader").Rows.Count
            row.Result = True
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            Oracle_Transac.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("OrderHeader").Rows
                cur_orderno = CV.String(ROW_DB("OrderNo"))
                ' One source call is made per order and one more per order line below, so run time
                ' grows with both orders and lines.
                salesStatus = SQLServer_Drarolix.Get_SalesStatus(cur_orderno)

                'Update Sales Status
                result = Oracle_Transac.Update_Order_SalesStatus_Import(cur_orderno, salesStatus)
                ' Updated counts orders only; the line updates below do not add to it.
                If result = True Then
                    row.Updated += 1
                    row.Result = True
                Else
                    row.Result = False
                    row.ERR = cur_orderno & " / " & Oracle_Transac.ERR
                    Exit Try
                End If
                ' Clearing drops the previous order's lines before the next load. On the first
                ' order the table does not exist yet, so Tables returns Nothing and Clear throws;
                ' the empty Catch swallows that, and Finally still loads the lines.
                Try
                    ds.Tables("OrderDetail").Clear()
                Catch ex As Exception

                Finally
                    Oracle_Transac.Select_OrderDetail_Drarolix(ds, cur_orderno)
                End Try
                Dim cur_rowstatus As String = ""
                Dim seq As Integer = 0
                Dim itemcode As String = ""
                Dim orderedQty As Integer = 0
                Dim unitcode As String = ""
                'Update Line Status
                For Each ROW_DBline As DataRow In ds.Tables("OrderDetail").Rows
                    seq = CV.Integer(ROW_DBline("Seq"))
                    itemcode = CV.String(ROW_DBline("ItemCode"))
                    ' OrderQty is divided by UnitFactor to get the quantity in the line's own
                    ' unit, so 24 base units with factor 12 give 2. The assignment to Integer
                    ' rounds halves to even, so 30 / 12 = 2.5 becomes 2. A factor of 0 makes the
                    ' conversion throw, and the outer Catch rolls the step back.
                    orderedQty = CV.Integer(ROW_DBline("OrderQty")) / CV.Double(ROW_DBline("UnitFactor"))
                    unitcode = CV.String(ROW_DBline("UnitCode"))
                    ' The source is asked for a line status by order, item, quantity and unit.
                    ' This quantity is computed the same way OUT_SalesOrders computes the quantity
                    ' it sends out.
                    cur_rowstatus = SQLServer_Drarolix.Get_LineStatus(cur_orderno, itemcode, orderedQty, unitcode)
                    result = Oracle_Transac.Update_Order_LineStatus_Import(cur_orderno, seq, itemcode, cur_rowstatus)
                    If result = False Then
                        row.Result = False
                        row.ERR = cur_orderno & " / " & Oracle_Transac.ERR
                        ' A failed line update ends the whole step, rolling back status changes
                        ' already made to earlier orders of this run.
                        Exit Try
                    End If
                    Application.DoEvents()
                Next
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            If row.Result = True Then
                Oracle_Transac.COMMIT_TRANS()
                row.Result = True
            Else
                Oracle_Transac.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            Oracle_Transac.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            If Oracle_Transac.Exist_Transaction = True Then
                Oracle_Transac.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

#End Region

#Region "Export Data"
    ''' <summary>
    ''' Runs the single export step and shows the target table in statusLabel, with the same wait
    ''' cursor and message box handling as Import_Data. It returns the step's Result, or False when
    ''' an exception escapes.
    ''' </summary>
    Friend Shared Function Export_Data(ByRef statusLabel As System.Windows.Forms.Label, ByRef progress As ProgressBar) As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim SQLServer_Drarolix As New SQLServer_Drarolix
            statusLabel.Text = "[dbo].[orders]"
            result = OUT_SalesOrders(SQLServer_Drarolix, progress).Result
            If result = False Then Exit Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends local orders to the source as header and detail rows, then marks each one exported
    ''' locally. Two transactions run side by side, one on SQLServer_Drarolix and one on
    ''' oracle_transac. Both are committed after the last order and both are rolled back on any
    ''' failure, so one bad order stops the whole batch.
    ''' </summary>
    Private Shared Function OUT_SalesOrders(ByRef SQLServer_Drarolix As SQLServer_Drarolix, ByRef progress As ProgressBar) As ExportData.AffectRow
        Dim oracle_transac As New Transac
        Dim ds As New DataSet
        Dim row As New ExportData.AffectRow
        Dim record_header As SQLServer_Drarolix.OrderHeader
        Dim record_detail As SQLServer_Drarolix.OrderDetail
        Try
            oracle_transac.Select_OrderHeader_Drarolix(ds, True)
            row.Total = ds.Tables("OrderHeader").Rows.Count
            row.Result = True
            ' With no orders to send, the step exits before opening either transaction and reports
            ' success with Total 0.
            If row.Total = 0 Then Exit Try
            progress.Maximum = row.Total
            progress.Value = row.Count
            ' The source transaction opens first and is committed first at the end, with the local
            ' one following it.
            SQLServer_Drarolix.BEGIN_TRANS()
            oracle_transac.BEGIN_TRANS()
            For Each ROW_DB As DataRow In ds.Tables("OrderHeader").Rows
                record_header = New SQLServer_Drarolix.OrderHeader
                record_header.orderid = CV.String(ROW_DB("OrderNo"))
                record_header.username = CV.String(ROW_DB("SalesNo"))
                record_header.empid = record_header.username
                record_header.accountnum = CV.String(ROW_DB("CustNo"))
                record_header.paymentcode = ""
                record_header.dlvmode = CV.String(ROW_DB("DLVMode"))
                ' An order without its own delivery mode falls back to Value2, the customer's
                ' delivery mode stored by IN_Customer.
                If record_header.dlvmode.Equals("") = True Then
                    record_header.dlvmode = CV.String(ROW_DB("Value2"))
                End If
                record_header.reference = CV.String(ROW_DB("PONo"))
                record_header.dlvname = CV.String(ROW_DB("BranchName"))
                ' Both address lines are joined with one space, so an empty Addr2 leaves a
                ' trailing space in dlvaddress.
                record_header.dlvaddress = CV.String(ROW_DB("BranchAddr1")) & " " & CV.String(ROW_DB("BranchAddr2"))
                record_header.amount = CV.Double(ROW_DB("NetTotal"))
                ' Dates are sent with slashes removed. An empty ShipDate falls back to OrderDate,
                ' so dlvdate is empty only when OrderDate is empty too.
                record_header.dlvdate = CV.String(ROW_DB("ShipDate")).Replace("/", "")
                If record_header.dlvdate.Equals("") = True Then
                    record_header.dlvdate = CV.String(ROW_DB("OrderDate")).Replace("/", "")
                End If
                record_header.dlvRemark = CV.String(ROW_DB("Note"))
                record_header.orderdate = CV.String(ROW_DB("OrderDate")).Replace("/", "")
                record_header.orderstatusid = 1
                ' Header discounts are sums. CustDisc 5 plus ShopTypeDisc 2 gives discount4 7, and
                ' DiscPerAmt 10 plus DiscBaht 3 gives discount5 13.
                record_header.discount4 = CV.Double(ROW_DB("CustDisc")) + CV.Double(ROW_DB("ShopTypeDisc"))
                record_header.discount5 = CV.Double(ROW_DB("DiscPerAmt")) + CV.Double(ROW_DB("DiscBaht"))
                record_header.salesareaid = CV.String(ROW_DB("Value3"))
                record_header.freeproductremark = ""
                ' The salesman code is sent three times, as username, empid and salespoolid.
                record_header.salespoolid = record_header.username
                record_header.taxid = ""
                record_header.vatbranchnumber = ""
                record_header.deliverypoint = ""
                result = SQLServer_Drarolix.Save_OrderHeader(record_header)
                If result = True Then
                    ' There is no edit path: every order is saved as a new header, and Inserted
                    ' counts headers, not lines.
                    row.Inserted += 1
                    row.Result = True
                Else
                    row.Result = False
                    row.ERR = SQLServer_Drarolix.ERR
                    Exit Try
                End If
                ' Same clear-then-load as in IN_DocumentStatus. The first Clear fails on a missing
                ' table and is ignored; later ones drop the previous order's lines.
                Try
                    ds.Tables("OrderDetail").Clear()
                Catch ex As Exception

                Finally
                    oracle_transac.Select_OrderDetail_Drarolix(ds, record_header.orderid)
                End Try

                'Save Order Detail
                For Each ROW_DBline As DataRow In ds.Tables("OrderDetail").Rows
                    record_detail = New SQLServer_Drarolix.OrderDetail
                    record_detail.orderid = CV.String(ROW_DBline("OrderNo"))
                    record_detail.productid = CV.String(ROW_DBline("ItemCode"))
                    record_detail.free = CV.Bit(ROW_DBline("IsFree"))
                    ' Quantity goes out in the line's own unit, OrderQty / UnitFactor, rounded to
                    ' an integer as in IN_DocumentStatus. For example, 36 base units with factor
                    ' 12 give 3.
                    record_detail.quantity = CV.Integer(ROW_DBline("OrderQty")) / CV.Double(ROW_DBline("UnitFactor"))
                    record_detail.price = CV.Double(ROW_DBline("Price"))
                    record_detail.unitid = CV.String(ROW_DBline("UnitCode"))
                    record_detail.discount1 = CV.Double(ROW_DBline("ItemDisc"))
                    record_detail.discount2 = 0
                    record_detail.discount3 = 0
                    record_detail.lineamount = CV.Double(ROW_DBline("NetAmount"))
                    ' Free lines keep product, quantity and unit, but are sent with price, all
                    ' three discounts and the line amount set to 0.
                    If record_detail.free = 1 Then
                        record_detail.price = 0
                        record_detail.discount1 = 0
                        record_detail.discount2 = 0
                        record_detail.discount3 = 0
                        record_detail.lineamount = 0
                    End If
                    result = SQLServer_Drarolix.Save_OrderDetail(record_detail)
                    If result = False Then
                        row.Result = False
                        row.ERR = SQLServer_Drarolix.ERR
                        Exit Try
                    End If
                    Application.DoEvents()
                Next
                ' The export mark is written inside the local transaction, so it becomes permanent
                ' only with the local commit, together with every other order of the run.
                result = oracle_transac.Update_Export_OrderHeader(record_header.orderid, 1)
                If result = False Then
                    row.Result = False
                    row.ERR = record_header.orderid & " / " & oracle_transac.ERR
                    Exit Try
                End If
                row.Count += 1
                progress.Value += 1
                Application.DoEvents()
            Next
            ' The source side is committed before the local side, so the local export marks are
            ' committed after the rows they describe.
            If row.Result = True Then
                SQLServer_Drarolix.COMMIT_TRANS()
                oracle_transac.COMMIT_TRANS()
                row.Result = True
            Else
                SQLServer_Drarolix.ROLLBACK_TRANS()
                oracle_transac.ROLLBACK_TRANS()
                row.Result = False
            End If
        Catch ex As Exception
            SQLServer_Drarolix.ROLLBACK_TRANS()
            oracle_transac.ROLLBACK_TRANS()
            row.Result = False
            row.ERR = ex.Message
        Finally
            ' Only the source transaction is checked here. When it is still open, as after an Exit
            ' Try, both sides are rolled back together.
            If SQLServer_Drarolix.HasTransaction = True Then
                SQLServer_Drarolix.ROLLBACK_TRANS()
                oracle_transac.ROLLBACK_TRANS()
                row.Result = False
            End If
        End Try
        Return row
    End Function

#End Region

End Class
