''' <summary>
''' Each Friend Shared function imports one kind of record from InterfaceObj into the local database
''' and returns an AffectRow. The AffectRow holds the source row count, rows processed, inserted,
''' updated and deleted, an overall Result, and the last error in ERR.
''' </summary>
Public Class ImportLogic
    ''' <summary>
    ''' Shared by every import method. It holds the outcome of the most recent database or stamp
    ''' call and is meaningful only right after the call that set it.
    ''' </summary>
    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Imports companies. Every import here follows the same pattern. It reads the source table and
    ''' opens one transaction. Rows marked A or M are edited, or added if the edit returns False,
    ''' and rows marked D are deleted. Finally it stamps the source and commits.
    ''' </summary>
    Friend Shared Function Company(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' BEGIN_TRANS, COMMIT_TRANS, ROLLBACK_TRANS, Exist_Transaction and ERR are all used on
        ' this one object. The row writes, the transaction control and the error text the caller
        ' sees therefore come from the same instance for the whole run.
        Dim DBComp As New Company
        ' The DataSet starts empty and the interface call below fills it. The row count and the
        ' loop both read its table "Company", so that name must match the table Select_Company
        ' creates.
        Dim LANRERO_DSET As New DataSet
        ' This first instance is never written. Each kept row replaces it with a fresh record
        ' before any field is set.
        Dim Comp As New Company.CompanyType
        Dim row As DataRow

        ' Nothing gives a default AffectRow, so Count, Inserted, Updated and Deleted start at
        ' zero.
        Dim oAffectRow As ImportData.AffectRow = Nothing

        ' Everything from the source read to the commit sits in this one Try. An exception at any
        ' step, including a field conversion or a database call, reaches the same Catch and
        ' Finally and is reported through ERR.
        Try
            ' If no table named "Company" exists afterwards, Tables("Company") gives Nothing and
            ' the Rows access on the next line throws. The Catch turns that into a failed result,
            ' with the exception text in ERR.
            InterfaceObj.Select_Company(LANRERO_DSET)

            ' Result starts True, so an empty source is reported as success.
            oAffectRow.Total = LANRERO_DSET.Tables("Company").Rows.Count
            oAffectRow.Result = True

            ' An empty source returns before BEGIN_TRANS. No transaction is opened and the source
            ' is not stamped.
            If oAffectRow.Total = 0 Then Exit Try

            ' The bar's Maximum is Total. Count also rises for skipped rows, so Value ends exactly
            ' at Maximum.
            iProgress.Maximum = oAffectRow.Total
            ' Count is still zero here, so this line puts the bar back at its start after any
            ' earlier import. Maximum is set first because a ProgressBar throws when Value falls
            ' outside Minimum to Maximum.
            iProgress.Value = oAffectRow.Count

            ' The transaction opens only after the empty check, so on an empty run the Finally
            ' test of Exist_Transaction finds nothing to roll back. Every write below belongs to
            ' this transaction until the commit or a rollback.
            Call DBComp.BEGIN_TRANS()

            ' Rows are taken in the order the source read returned them. The loop never adds or
            ' removes rows, which For Each over a DataRowCollection requires.
            For Each row In LANRERO_DSET.Tables("Company").Rows

                ' Rows whose key starts with character code 26 are skipped but still counted. An
                ' empty or null key makes Asc throw, which lands in Catch and rolls back the whole
                ' import.
                If Asc(row("CompanyID")) <> 26 Then

                    ' A new record per row keeps fields of the previous company from carrying over
                    ' into this one.
                    Comp = New Company.CompanyType

                    ' Columns are read by name. If a column is missing from the source table, the
                    ' DataRow indexer throws and the whole import rolls back through the Catch.
                    Comp.CompanyID = CV.String(row("CompanyID"))
                    Comp.CompanyName = CV.String(row("CompanyName"))
                    Comp.Addr1 = CV.String(row("Addr1"))
                    Comp.Addr2 = CV.String(row("Addr2"))
                    Comp.Tel = CV.String(row("Tel"))
                    Comp.Fax = CV.String(row("Fax"))
                    Comp.Website = CV.String(row("Website"))
                    Comp.TaxID = CV.String(row("TaxID"))
                    ' Branch fields are blanked on every company write, including edits.
                    Comp.BranchCode = ""
                    Comp.BranchName = ""

                    ' Status is compared upper-cased. Any value other than A, M or D leaves the
                    ' local data unchanged, but the row is still counted.
                    Select Case CV.String(row("Status")).ToUpper
                        ' A and M take the same path: an edit first, then an insert if the edit
                        ' returns False. An A row for an existing company becomes an update, and
                        ' an M row for a missing one becomes an insert.
                        Case "A", "M"
                            ' A False update is followed by SaveCompany. An existing row therefore
                            ' counts as Updated and a new row as Inserted.
                            Result = DBComp.UpdateCompany(Comp)

                            If Not Result Then
                                Result = DBComp.SaveCompany(Comp)

                                If Result Then
                                    ' Inserted counts rows whose edit returned False and whose
                                    ' save succeeded. For example, five A rows, three of them
                                    ' already present, end with Updated 3 and Inserted 2.
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    ' ERR takes the text held by DBComp after the failed save. The
                                    ' Catch replaces it only if an exception follows.
                                    oAffectRow.ERR = DBComp.ERR
                                    ' Exit Try skips the stamp and commit. The Finally block finds
                                    ' the open transaction and rolls it back.
                                    Exit Try
                                End If
                            Else
                                ' Updated counts every row for which UpdateCompany returned True,
                                ' whether its Status was A or M.
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' A failed delete records ERR and ends the run, which is then rolled back.
                            Result = DBComp.DeleteCompany(Comp.CompanyID)

                            If Result Then
                                ' Deleted counts only delete calls that returned True.
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBComp.ERR
                                Exit Try
                            End If
                    End Select
                End If

                ' When a run leaves through Exit Try, Count stops before the failing row. For
                ' example, a failure on the fourth row returns Count 3, which shows how far the
                ' run got before everything was rolled back.
                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                ' DoEvents lets the form repaint and respond between rows while the import runs.
                Application.DoEvents()
            Next

            ' The source is stamped and the local work committed only while Result is still True
            ' once the loop has finished.
            If oAffectRow.Result Then
                ' The source is stamped before the local commit. If stamping fails, the local
                ' changes are rolled back, so nothing is kept locally without a stamp.
                Result = InterfaceObj.Process_Stamp_Company("LANRERO.IASCMP")

                ' A failed stamp sets Result False but writes nothing into ERR. The caller then
                ' gets no error text for this failure.
                If Result Then
                    ' The commit is the last step on the success path. The Finally block still
                    ' checks Exist_Transaction afterwards.
                    Call DBComp.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBComp.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                ' This branch discards every write of the run. ERR keeps the text recorded where
                ' Result was set False.
                Call DBComp.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            ' Catch also runs for errors raised before BEGIN_TRANS, such as a failed source read.
            Call DBComp.ROLLBACK_TRANS()
            oAffectRow.Result = False
            ' ex.Message replaces any ERR recorded earlier in the run, so the caller sees only the
            ' exception text.
            oAffectRow.ERR = ex.Message
        Finally
            ' Runs after every exit from the Try block. Any transaction still open at this point
            ' is rolled back and the run is reported as failed.
            If DBComp.Exist_Transaction Then
                Call DBComp.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        ' Assigning to the function name sets the return value. The success, early-exit and Catch
        ' paths all reach this line, so the caller gets the counters and Result from each of them.
        Company = oAffectRow
    End Function

    ''' <summary>
    ''' Imports branches. Every branch is tied to the local company, not to a company named in the
    ''' source row.
    ''' </summary>
    Friend Shared Function Branch(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' As in Company, one Branch object carries the transaction, the CompanyID lookup and every
        ' branch write. Its ERR is what a failed row reports.
        Dim DBBranch As New Branch
        Dim LANRERO_DSET As New DataSet
        Dim BranchRec As New Branch.BranchType
        Dim row As DataRow
        ' Starts empty and is filled only after BEGIN_TRANS. On an empty source it is never read.
        Dim CompanyID As String = ""

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Branch(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Branch").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            ' The transaction is opened before Get_CompanyID, so that lookup runs on the same
            ' object while its transaction is open.
            Call DBBranch.BEGIN_TRANS()

            ' CompanyID is read once after the transaction begins and given to every branch
            ' written in this run.
            CompanyID = DBBranch.Get_CompanyID()

            For Each row In LANRERO_DSET.Tables("Branch").Rows

                ' Rows are skipped on a BranchCode starting with character code 26. An empty or
                ' null BranchCode makes Asc throw, and every branch written so far is rolled back.
                If Asc(row("BranchCode")) <> 26 Then

                    BranchRec = New Branch.BranchType

                    ' BranchCode is the key for both the edit lookup and the delete.
                    BranchRec.BranchCode = CV.String(row("BranchCode"))
                    ' BranchName is filled from the source column CompanyName.
                    BranchRec.BranchName = CV.String(row("CompanyName"))
                    BranchRec.Addr1 = CV.String(row("Addr1"))
                    BranchRec.Addr2 = CV.String(row("Addr2"))
                    BranchRec.Tel = CV.String(row("Tel"))
                    BranchRec.Fax = CV.String(row("Fax"))
                    BranchRec.Website = CV.String(row("Website"))
                    BranchRec.TaxID = CV.String(row("TaxID"))
                    ' Fields with no source column are blanked on every write, so an edit here
                    ' also clears them.
                    BranchRec.Latitude = ""
                    BranchRec.Longitude = ""
                    BranchRec.Person1 = ""
                    BranchRec.Person2 = ""
                    BranchRec.Person3 = ""
                    BranchRec.Person4 = ""
                    BranchRec.LinkMap = ""

                    ' For example, if Get_CompanyID returned "C1", every branch added or edited in
                    ' this run is stored with CompanyID "C1", whatever company the source meant.
                    BranchRec.CompanyID = CompanyID

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' A False edit is read as "branch not present yet", so
                            ' AddBranch_Import is tried next. Only a failed add stops the run.
                            Result = DBBranch.EditBranch_Import(BranchRec)

                            If Not Result Then
                                Result = DBBranch.AddBranch_Import(BranchRec)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBBranch.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' The delete uses BranchCode alone. The CompanyID set above does not
                            ' take part in choosing the row.
                            Result = DBBranch.DeleteBranch_Import(BranchRec.BranchCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed branch delete sets Result False and records ERR but
                                ' does not leave the loop. The next rows are still read and
                                ' written in the same transaction.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBBranch.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Branches are stamped through Process_Stamp_Branch, with the same key string as
                ' the company import. Most imports below use the general Process_Stamp instead.
                Result = InterfaceObj.Process_Stamp_Branch("LANRERO.IASCMP")

                If Result Then
                    Call DBBranch.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBBranch.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBBranch.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBBranch.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBBranch.Exist_Transaction Then
                Call DBBranch.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        ' Returned on the success, early-exit and Catch paths alike.
        Branch = oAffectRow
    End Function

    ''' <summary>
    ''' Imports vans. Before the rows are processed, it makes sure the default van "000" exists,
    ''' since sales imports fall back to it.
    ''' </summary>
    Friend Shared Function Van(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Van object holds the transaction, the default-van check, the CompanyID lookup and
        ' every row write.
        Dim DBVan As New Van
        Dim LANRERO_DSET As New DataSet
        Dim VanRec As New Van.VanType
        Dim row As DataRow
        ' Filled from local data after BEGIN_TRANS. It is read only when the default van has to be
        ' created.
        Dim CompanyID As String = ""

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Van(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Van").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            ' The transaction begins before the default van is checked, so the Exist_Van lookup
            ' and any add of van "000" run inside it.
            Call DBVan.BEGIN_TRANS()

            ' CompanyID is read once from local data after the transaction begins. It is used only
            ' for the default van; source rows keep their own CompanyID.
            CompanyID = DBVan.Get_CompanyID()

            ' The default van is created inside the transaction, so a failed import removes it
            ' again. A source row with VanNo "000" then edits this same van.
            If DBVan.Exist_Van("000") = False Then
                VanRec = New Van.VanType

                VanRec.VanNo = "000"
                VanRec.VanDesc = "Van Default"
                VanRec.CarLicense = "000"
                VanRec.CompanyID = CompanyID

                ' The outcome of this add goes into the shared Result field and is not tested
                ' before the row loop starts.
                Result = DBVan.AddVan_Import(VanRec)
            End If

            For Each row In LANRERO_DSET.Tables("Van").Rows

                ' Rows are skipped on a VanNo starting with character code 26. An empty VanNo
                ' makes Asc throw, and the run is rolled back, default van included.
                If Asc(row("VanNo")) <> 26 Then

                    VanRec = New Van.VanType

                    VanRec.VanNo = CV.String(row("VanNo"))
                    VanRec.VanDesc = CV.String(row("VanDesc"))
                    VanRec.CarLicense = CV.String(row("CarLicense"))
                    ' Unlike branches, each van keeps the CompanyID, BranchCode and PrefixCode
                    ' from its own source row.
                    VanRec.CompanyID = CV.String(row("CompanyID"))
                    VanRec.BranchCode = CV.String(row("BranchCode"))
                    VanRec.PrefixCode = CV.String(row("PrefixCode"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' A False edit is read as "van not present yet", so AddVan_Import
                            ' follows. Only a failed add ends the run.
                            Result = DBVan.EditVan_Import(VanRec)

                            If Not Result Then
                                Result = DBVan.AddVan_Import(VanRec)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBVan.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' The delete is keyed by VanNo alone. The other fields of the record
                            ' are not passed.
                            Result = DBVan.DeleteVan_Import(VanRec.VanNo)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' As with branches, a failed van delete marks Result False and
                                ' records ERR without leaving the loop.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBVan.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Vans are stamped through the general Process_Stamp with their own key string.
                ' Only a True return lets the commit happen.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASWHT")

                If Result Then
                    Call DBVan.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBVan.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBVan.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBVan.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBVan.Exist_Transaction Then
                Call DBVan.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        ' Returned on the success, early-exit and Catch paths alike.
        Van = oAffectRow
    End Function

    ''' <summary>
    ''' Imports salespeople and mirrors each one as an employee record. A salesperson without a van
    ''' is tied to van "000".
    ''' </summary>
    Friend Shared Function Sales(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' DBSales owns the transaction. DBEMP and DBVan are separate objects, and their calls in
        ' this method never open, commit or roll back a transaction themselves.
        Dim DBSales As New Sales
        Dim SalesRec As New Sales.SalesType
        ' Used only for the employee mirror. Its ERR is not read in this method.
        Dim DBEMP As New Employee
        Dim DBVan As New Van
        Dim LANRERO_DSET As New DataSet
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Sales(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Sales").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            ' BEGIN_TRANS, COMMIT_TRANS and ROLLBACK_TRANS are called only on DBSales in this
            ' method, never on DBVan or DBEMP.
            Call DBSales.BEGIN_TRANS()

            ' Salespeople with no VanNo are given van "000", so that van is created first if it is
            ' missing. This goes through DBVan, a separate object from DBSales, and uses AddVan
            ' rather than AddVan_Import.
            If DBVan.Exist_Van("000") = False Then
                Dim Van As New Van.VanType

                Van.VanNo = "000"
                Van.VanDesc = "Van Default"
                Van.CarLicense = "000"
                Van.CompanyID = DBVan.Get_CompanyID()

                ' The outcome of AddVan goes into Result and is not tested before the loop.
                Result = DBVan.AddVan(Van)
            End If

            Dim CompanyID As String = DBSales.GetCompanyID()

            For Each row In LANRERO_DSET.Tables("Sales").Rows

                ' Rows are skipped on SalesNo. The same value becomes the employee code below.
                If Asc(row("SalesNo")) <> 26 Then

                    SalesRec = New Sales.SalesType

                    ' SalesNo is the key for the sales edit, the sales delete and the employee
                    ' lookup.
                    SalesRec.SalesNo = CV.String(row("SalesNo"))
                    SalesRec.SalesName = CV.String(row("SalesName"))
                    ' Passwd is copied into the sales record as read.
                    SalesRec.Passwd = CV.String(row("Passwd"))
                    SalesRec.SupNo = CV.String(row("SupNo"))
                    ' The source row's CompanyID goes to the sales record and, below, to the
                    ' employee mirror.
                    SalesRec.CompanyID = CV.String(row("CompanyID"))

                    ' An empty VanNo maps to the default van "000".
                    If CV.String(row("VanNo")) <> "" Then
                        SalesRec.VanNo = CV.String(row("VanNo"))
                    Else
                        ' For example, a row with an empty VanNo is stored with VanNo "000", and a
                        ' row with VanNo "V12" keeps "V12".
                        SalesRec.VanNo = "000"
                    End If

                    SalesRec.PaymentCode = CV.String(row("PaymentCode"))
                    SalesRec.BranchCode = CV.String(row("BranchCode"))
                    SalesRec.PrefixCode = CV.String(row("PrefixCode"))

                    ' The employee mirror is written for every kept row before Status is checked,
                    ' including rows marked D. EmpStatus "N" and PositionCode "P01" are fixed, and
                    ' the other personal fields are blank.
                    Dim _Employee As New Employee.EmployeeRecord

                    ' EmpCode equals SalesNo. This ties each salesperson to its employee record,
                    ' and it is the key Exist_Employee checks.
                    _Employee.EmpCode = SalesRec.SalesNo
                    _Employee.EmpName = SalesRec.SalesName
                    _Employee.EmpStatus = "N"
                    _Employee.PositionCode = "P01"
                    _Employee.ManagerNo = ""
                    _Employee.CompanyID = SalesRec.CompanyID
                    ' The employee's BranchCode and CompanyID follow the sales record, so an edit
                    ' moves the employee along with the salesperson.
                    _Employee.BranchCode = SalesRec.BranchCode
                    _Employee.PersonelID = ""
                    _Employee.Address1 = ""
                    _Employee.Address2 = ""
                    _Employee.Tumbol = ""
                    _Employee.AmphurCode = ""
                    _Employee.ProvCode = ""
                    _Employee.Postcode = ""
                    _Employee.Phone = ""
                    _Employee.Email = ""
                    _Employee.Contact1 = ""
                    _Employee.Contact2 = ""
                    _Employee.BirthDay = ""

                    ' An existing employee is edited; otherwise one is added.
                    If DBEMP.Exist_Employee(_Employee.EmpCode) = True Then
                        ' The employee write's result goes into Result and is replaced by the
                        ' sales write below without being tested. A failed employee write
                        ' therefore does not stop the import.
                        Result = DBEMP.Edit_Employee_Import(_Employee)
                    Else
                        Result = DBEMP.Add_Employee_Import(_Employee)
                    End If

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' EditSales_Import is tried first. A False return leads to
                            ' AddSales_Import, and that decides whether the row counts as Updated
                            ' or Inserted.
                            Result = DBSales.EditSales_Import(SalesRec)

                            If Not Result Then
                                Result = DBSales.AddSales_Import(SalesRec)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBSales.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' No employee delete is called for a D row. The mirror was already
                            ' written above, before Status was read.
                            Result = DBSales.Delete_Sales_Import(SalesRec.SalesNo)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed sales delete records ERR and marks Result False but
                                ' carries on with the next row.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBSales.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Stamped through the general call with the sales key. A False return rolls back
                ' every sales write of the run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASEMP")

                If Result Then
                    Call DBSales.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBSales.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBSales.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBSales.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBSales.Exist_Transaction Then
                Call DBSales.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        ' Returned on the success, early-exit and Catch paths alike.
        Sales = oAffectRow
    End Function

    ''' <summary>
    ''' The brackets let the keyword Class serve as the method name. Imports product classes under
    ''' their ClassCode.
    ''' </summary>
    Friend Shared Function [Class](ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One ProductClass object holds the transaction and every class write.
        Dim DBClass As New ProductClass
        Dim LANRERO_DSET As New DataSet
        ' Named with a trailing underscore because Class is a keyword and also this method's name.
        Dim Class_ As New ProductClass.ClassType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Class(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Class").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBClass.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Class").Rows

                ' Rows are skipped on a ClassCode starting with character code 26. An empty
                ' ClassCode throws and rolls the run back.
                If Asc(row("ClassCode")) <> 26 Then

                    Class_ = New ProductClass.ClassType

                    Class_.ClassCode = CV.String(row("ClassCode"))
                    Class_.ClassName = CV.String(row("ClassName"))
                    ' Each class keeps the CompanyID from its own source row.
                    Class_.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return is read as "class not present yet" and
                            ' leads to AddClass_Import.
                            Result = DBClass.EditClass_Import(Class_)

                            If Not Result Then
                                Result = DBClass.AddClass_Import(Class_)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBClass.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Deleted by ClassCode alone. This method makes no call on categories
                            ' that carry this ClassCode.
                            Result = DBClass.DeleteClass_Import(Class_.ClassCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed class delete records ERR and leaves Result False, but
                                ' the loop goes on to the next row.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBClass.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Classes are stamped with their own key. A False return rolls back every class
                ' write of the run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASITC")

                If Result Then
                    Call DBClass.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBClass.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBClass.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBClass.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBClass.Exist_Transaction Then
                Call DBClass.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        ' The brackets are needed here too, because the function name being assigned is the
        ' keyword Class.
        [Class] = oAffectRow
    End Function

    ''' <summary>
    ''' Imports product categories. Each category carries the ClassCode it belongs to.
    ''' </summary>
    Friend Shared Function Category(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Category object holds the transaction and every category write.
        Dim DBCate As New Category
        Dim LANRERO_DSET As New DataSet
        Dim Cate As New Category.CategoryType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Category(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Category").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBCate.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Category").Rows

                ' Rows are skipped on a CategoryCode starting with character code 26. An empty
                ' code throws and rolls the run back.
                If Asc(row("CategoryCode")) <> 26 Then

                    Cate = New Category.CategoryType

                    Cate.CategoryCode = CV.String(row("CategoryCode"))
                    Cate.CategoryName = CV.String(row("CategoryName"))
                    ' ClassCode is copied as read. This method does not check that the class
                    ' exists locally.
                    Cate.ClassCode = CV.String(row("ClassCode"))
                    Cate.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return leads to AddCategory_Import, and a failed
                            ' add ends the run.
                            Result = DBCate.EditCategory_Import(Cate)

                            If Not Result Then
                                Result = DBCate.AddCategory_Import(Cate)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBCate.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' ClassCode is not passed to the delete call; CategoryCode alone
                            ' identifies the row.
                            Result = DBCate.DeleteCategory_Import(Cate.CategoryCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed category delete records ERR and leaves Result False
                                ' without ending the loop.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBCate.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Categories are stamped with their own key. Only a True return lets the commit
                ' run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASIMC")

                If Result Then
                    Call DBCate.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBCate.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBCate.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBCate.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBCate.Exist_Transaction Then
                Call DBCate.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Category = oAffectRow
    End Function

    ''' <summary>
    ''' Imports products. Descriptions are capped at 60 characters, and pack size is always 1.
    ''' </summary>
    Friend Shared Function Item(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Product object holds the transaction and every product write.
        Dim DBProduct As New Product
        Dim Prod As New Product.ProductType
        Dim LANRERO_DSET As New DataSet
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Item(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Item").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBProduct.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Item").Rows

                ' Rows are skipped on an ItemCode starting with character code 26. An empty
                ' ItemCode throws and rolls back every product written so far.
                If Asc(row("ItemCode")) <> 26 Then

                    Prod = New Product.ProductType

                    Prod.ItemCode = CV.String(row("ItemCode"))

                    ' ItemDesc keeps only its first 60 characters. For example, a 75-character
                    ' description is stored as characters 1 to 60.
                    If CV.String(row("ItemDesc")).Length > 60 Then
                        ' Substring(0, 60) takes the characters at positions 0 to 59. A
                        ' description of 60 characters or fewer goes through the Else branch
                        ' whole.
                        Prod.ItemDesc = CV.String(row("ItemDesc")).Substring(0, 60)
                    Else
                        Prod.ItemDesc = CV.String(row("ItemDesc"))
                    End If

                    ' Every imported product gets PackSize 1, whatever the source holds.
                    Prod.PackSize = 1
                    Prod.ClassCode = CV.String(row("ClassCode"))
                    Prod.CategoryCode = CV.String(row("CategoryCode"))
                    ' IsCancel and VatStatus are stored as the text read from the source, with no
                    ' mapping.
                    Prod.IsCancel = CV.String(row("IsCancel"))
                    Prod.VatStatus = CV.String(row("VatStatus"))
                    ' Weight and the five factors below are read as Double values.
                    Prod.Weight = CV.Double(row("Weight"))
                    ' Width, Long, Height, Volume and Point are stored in Factor1 to Factor5, in
                    ' that order.
                    Prod.Factor1 = CV.Double(row("Width"))
                    Prod.Factor2 = CV.Double(row("Long"))
                    Prod.Factor3 = CV.Double(row("Height"))
                    Prod.Factor4 = CV.Double(row("Volume"))
                    Prod.Factor5 = CV.Double(row("Point"))
                    ' IsCase is read through CV.Short into the record's IsCase field.
                    Prod.IsCase = CV.Short(row("IsCase"))
                    ' Each product keeps the CompanyID from its own source row.
                    Prod.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return is read as a new product and leads to
                            ' AddProduct_Import.
                            Result = DBProduct.EditProduct_Import(Prod)

                            If Not Result Then
                                Result = DBProduct.AddProduct_Import(Prod)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBProduct.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Deleted by ItemCode alone. This method makes no call on the item's
                            ' units or price list entries.
                            Result = DBProduct.DeleteProduct_Import(Prod.ItemCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed product delete records ERR and leaves Result False
                                ' while the loop continues.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBProduct.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Products are stamped with their own key. A False return rolls back every product
                ' write.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASPM1")

                If Result Then
                    Call DBProduct.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBProduct.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBProduct.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBProduct.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBProduct.Exist_Transaction Then
                Call DBProduct.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Item = oAffectRow
    End Function

    ''' <summary>
    ''' Imports units of measure by UnitCode.
    ''' </summary>
    Friend Shared Function Unit(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Unit object holds the transaction and every unit write.
        Dim DBUnit As New Unit
        Dim LANRERO_DSET As New DataSet
        Dim UnitRec As New Unit.UnitType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Unit(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Unit").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBUnit.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Unit").Rows

                ' Rows are skipped on a UnitCode starting with character code 26. An empty code
                ' throws and rolls the run back.
                If Asc(row("UnitCode")) <> 26 Then

                    UnitRec = New Unit.UnitType

                    UnitRec.UnitCode = CV.String(row("UnitCode"))
                    UnitRec.UnitName = CV.String(row("UnitName"))
                    ' Each unit keeps the CompanyID from its own source row.
                    UnitRec.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return leads to AddUnit_Import, and a failed add
                            ' ends the run.
                            Result = DBUnit.EditUnit_Import(UnitRec)

                            If Not Result Then
                                Result = DBUnit.AddUnit_Import(UnitRec)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBUnit.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Deleted by UnitCode alone. The product-unit rows that use this code
                            ' are a separate import and are not called here.
                            Result = DBUnit.DeleteUnit_Import(UnitRec.UnitCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed unit delete records ERR and leaves Result False without
                                ' leaving the loop.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBUnit.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Units are stamped with their own key. Only a True return lets the commit run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASUNT")

                If Result Then
                    Call DBUnit.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBUnit.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBUnit.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBUnit.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBUnit.Exist_Transaction Then
                Call DBUnit.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Unit = oAffectRow
    End Function

    ''' <summary>
    ''' Imports the units allowed for each product, with factor, price and cost per unit.
    ''' </summary>
    Friend Shared Function UnitOfItem(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One UnitOfItem object holds the transaction and every product-unit write.
        Dim DBUOM As New UnitOfItem
        Dim LANRERO_DSET As New DataSet
        ' Inside this method the local name Unit hides the shared Unit import function, so every
        ' Unit member access below works on this record.
        Dim Unit As New UnitOfItem.UnitOfItemType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_UnitOfItem(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("UnitOfItem").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBUOM.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("UnitOfItem").Rows

                ' Only ItemCode is tested for character code 26. UnitCode is not checked here.
                If Asc(row("ItemCode")) <> 26 Then

                    Unit = New UnitOfItem.UnitOfItemType

                    Unit.ItemCode = CV.String(row("ItemCode"))
                    Unit.UnitCode = CV.String(row("UnitCode"))
                    ' UnitFactor, UnitPrice and UnitCost are read as Double values.
                    Unit.UnitFactor = CV.Double(row("UnitFactor"))
                    Unit.UnitPrice = CV.Double(row("UnitPrice"))
                    Unit.UnitCost = CV.Double(row("UnitCost"))
                    Unit.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first, with the whole record including ItemCode and UnitCode. A
                            ' False return leads to AddUnit_Import on the same object.
                            Result = DBUOM.EditUnit_Import(Unit)

                            If Not Result Then
                                Result = DBUOM.AddUnit_Import(Unit)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBUOM.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' A product unit is deleted by ItemCode and UnitCode together, so
                            ' other units of the same item stay.
                            Result = DBUOM.DeleteUnit_Import(Unit.ItemCode, Unit.UnitCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed product-unit delete records ERR and leaves Result
                                ' False, but the loop continues.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBUOM.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Product units are stamped with their own key. A False return rolls back every
                ' product-unit write.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASUOM")

                If Result Then
                    Call DBUOM.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBUOM.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBUOM.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBUOM.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBUOM.Exist_Transaction Then
                Call DBUOM.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        ' The function name here refers to the return value, not to the UnitOfItem type used in
        ' the declarations above.
        UnitOfItem = oAffectRow
    End Function

    ''' <summary>
    ''' Imports sales regions by RegionCode.
    ''' </summary>
    Friend Shared Function Region(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Region object holds the transaction and every region write.
        Dim DBReg As New Region
        Dim LANRERO_DSET As New DataSet
        Dim Reg As New Region.RegionType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Region(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Region").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBReg.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Region").Rows

                ' Rows are skipped on a RegionCode starting with character code 26. An empty code
                ' throws and rolls the run back.
                If Asc(row("RegionCode")) <> 26 Then

                    Reg = New Region.RegionType

                    Reg.RegionCode = CV.String(row("RegionCode"))
                    Reg.RegionDesc = CV.String(row("RegionDesc"))
                    ' Each region keeps the CompanyID from its own source row.
                    Reg.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return leads to AddRegion_Import, and a failed
                            ' add ends the run.
                            Result = DBReg.EditRegion_Import(Reg)

                            If Not Result Then
                                Result = DBReg.AddRegion_Import(Reg)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBReg.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Deleted by RegionCode alone. The CompanyID read above is not passed.
                            Result = DBReg.DeleteRegion_Import(Reg.RegionCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed region delete records ERR and leaves Result False while
                                ' the loop continues.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBReg.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Regions are stamped with their own key. Only a True return lets the commit run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASRGC")

                If Result Then
                    Call DBReg.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBReg.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBReg.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBReg.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBReg.Exist_Transaction Then
                Call DBReg.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Region = oAffectRow
    End Function

    ''' <summary>
    ''' Imports sales areas by AreaCode.
    ''' </summary>
    Friend Shared Function Area(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Area object holds the transaction and every area write.
        Dim DBArea As New Area
        Dim LANRERO_DSET As New DataSet
        Dim AreaRec As New Area.AreaType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Area(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Area").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBArea.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Area").Rows

                ' Rows are skipped on an AreaCode starting with character code 26. An empty code
                ' throws and rolls the run back.
                If Asc(row("AreaCode")) <> 26 Then

                    AreaRec = New Area.AreaType

                    AreaRec.AreaCode = CV.String(row("AreaCode"))
                    AreaRec.AreaDesc = CV.String(row("AreaDesc"))
                    AreaRec.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return leads to AddArea_Import, and a failed add
                            ' ends the run.
                            Result = DBArea.EditArea_Import(AreaRec)

                            If Not Result Then
                                Result = DBArea.AddArea_Import(AreaRec)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBArea.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Deleted by AreaCode alone.
                            Result = DBArea.DeleteArea_Import(AreaRec.AreaCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed area delete records ERR and leaves Result False without
                                ' ending the loop.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBArea.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Areas are stamped with their own key. A False return rolls back every area
                ' write.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASARC")

                If Result Then
                    Call DBArea.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBArea.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBArea.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBArea.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBArea.Exist_Transaction Then
                Call DBArea.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Area = oAffectRow
    End Function

    ''' <summary>
    ''' Imports shop types by ShopTypeCode.
    ''' </summary>
    Friend Shared Function ShopType(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One ShopType object holds the transaction and every shop type write.
        Dim DBShopType As New ShopType
        Dim LANRERO_DSET As New DataSet
        Dim ShopTypeRec As New ShopType.ShopTypeType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_ShopType(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("ShopType").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBShopType.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("ShopType").Rows

                ' Rows are skipped on a ShopTypeCode starting with character code 26. An empty
                ' code throws and rolls the run back.
                If Asc(row("ShopTypeCode")) <> 26 Then

                    ShopTypeRec = New ShopType.ShopTypeType

                    ShopTypeRec.ShopTypeCode = CV.String(row("ShopTypeCode"))
                    ShopTypeRec.ShopTypeName = CV.String(row("ShopTypeName"))
                    ShopTypeRec.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return leads to AddShopType_Import, and a failed
                            ' add ends the run.
                            Result = DBShopType.EditShopType_Import(ShopTypeRec)

                            If Not Result Then
                                Result = DBShopType.AddShopType_Import(ShopTypeRec)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBShopType.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Deleted by ShopTypeCode alone.
                            Result = DBShopType.DeleteShopType_Import(ShopTypeRec.ShopTypeCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed shop type delete records ERR and leaves Result False
                                ' while the loop continues.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBShopType.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Shop types are stamped with their own key. Only a True return lets the commit
                ' run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASCTY")

                If Result Then
                    Call DBShopType.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBShopType.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBShopType.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBShopType.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBShopType.Exist_Transaction Then
                Call DBShopType.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        ShopType = oAffectRow
    End Function

    ''' <summary>
    ''' Imports provinces by ProvCode.
    ''' </summary>
    Friend Shared Function Province(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Province object holds the transaction and every province write.
        Dim DBProvince As New Province
        Dim LANRERO_DSET As New DataSet
        Dim ProvinceRec As New Province.ProvinceType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Province(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Province").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBProvince.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Province").Rows

                ' Rows are skipped on a ProvCode starting with character code 26. An empty code
                ' throws and rolls the run back.
                If Asc(row("ProvCode")) <> 26 Then

                    ProvinceRec = New Province.ProvinceType

                    ProvinceRec.ProvCode = CV.String(row("ProvCode"))
                    ProvinceRec.ProvDesc = CV.String(row("ProvDesc"))
                    ProvinceRec.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return leads to AddProvince_Import, and a failed
                            ' add ends the run.
                            Result = DBProvince.EditProvince_Import(ProvinceRec)

                            If Not Result Then
                                Result = DBProvince.AddProvince_Import(ProvinceRec)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBProvince.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Deleted by ProvCode alone. This method makes no call on districts
                            ' that carry this ProvCode.
                            Result = DBProvince.DeleteProvince_Import(ProvinceRec.ProvCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed province delete records ERR and leaves Result False
                                ' without leaving the loop.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBProvince.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Provinces are stamped with their own key. A False return rolls back every
                ' province write.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASSAC")

                If Result Then
                    Call DBProvince.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBProvince.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBProvince.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBProvince.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBProvince.Exist_Transaction Then
                Call DBProvince.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Province = oAffectRow
    End Function

    ''' <summary>
    ''' Imports districts. Each one belongs to a province through ProvCode.
    ''' </summary>
    Friend Shared Function Amphur(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Amphur object holds the transaction and every district write.
        Dim DBAmphur As New Amphur
        Dim LANRERO_DSET As New DataSet
        Dim Amp As New Amphur.AmphurType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Amphur(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Amphur").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBAmphur.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Amphur").Rows

                ' Only AmphurCode is tested for character code 26. ProvCode is read as it is.
                If Asc(row("AmphurCode")) <> 26 Then

                    Amp = New Amphur.AmphurType

                    Amp.AmphurCode = CV.String(row("AmphurCode"))
                    Amp.AmphurDesc = CV.String(row("AmphurDesc"))
                    ' ProvCode is copied as read. This method does not check that the province
                    ' exists locally.
                    Amp.ProvCode = CV.String(row("ProvCode"))
                    Amp.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first, with the whole record including ProvCode. A False return
                            ' leads to AddAmphur_Import.
                            Result = DBAmphur.EditAmphur_Import(Amp)

                            If Not Result Then
                                Result = DBAmphur.AddAmphur_Import(Amp)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBAmphur.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' A district is deleted by AmphurCode and ProvCode together, so the
                            ' same code under another province stays.
                            Result = DBAmphur.DeleteAmphur_Import(Amp.AmphurCode, Amp.ProvCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed district delete records ERR and leaves Result False
                                ' while the loop continues.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBAmphur.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Districts are stamped with their own key. Only a True return lets the commit
                ' run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASCWC")

                If Result Then
                    Call DBAmphur.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBAmphur.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBAmphur.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBAmphur.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBAmphur.Exist_Transaction Then
                Call DBAmphur.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Amphur = oAffectRow
    End Function

    ''' <summary>
    ''' Imports customers and keeps one promotion row per customer that points at the customer's
    ''' PriceListNo.
    ''' </summary>
    Friend Shared Function Customer(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Customer object holds the transaction and both the customer and the promotion
        ' writes, so a rollback covers them together.
        Dim DBCust As New Customer
        Dim LANRERO_DSET As New DataSet
        Dim Cust As New Customer.CustomerType
        ' CustPromo is created once and reused for every row. IsRecord, CustNo and PriceListNo are
        ' overwritten before each save.
        Dim CustPromo As New Customer.CustomerPromotion
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Customer(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Customer").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBCust.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Customer").Rows

                ' Rows are skipped on a CustNo starting with character code 26. An empty CustNo
                ' throws and rolls back every customer written so far.
                If Asc(row("CustNo")) <> 26 Then

                    Cust = New Customer.CustomerType

                    Cust.CustNo = CV.String(row("CustNo"))
                    Cust.CustName = CV.String(row("CustName"))
                    ' ShopTypeCode, AmphurCode, ProvCode, AreaCode and RegionCode are copied as
                    ' read. This method does not look them up locally.
                    Cust.ShopTypeCode = CV.String(row("ShopTypeCode"))
                    Cust.Contact1 = CV.String(row("Contact1"))
                    Cust.Contact2 = CV.String(row("Contact2"))
                    Cust.Addr1 = CV.String(row("Addr1"))
                    Cust.Addr2 = CV.String(row("Addr2"))
                    Cust.Postcode = CV.String(row("Postcode"))
                    Cust.Tumbol = CV.String(row("Tumbol"))
                    Cust.AmphurCode = CV.String(row("AmphurCode"))
                    Cust.ProvCode = CV.String(row("ProvCode"))
                    Cust.AreaCode = CV.String(row("AreaCode"))
                    Cust.RegionCode = CV.String(row("RegionCode"))
                    Cust.Phone = CV.String(row("Phone"))
                    ' Cust.Status takes the source column CustStatus. The row's own Status column,
                    ' read further down, only chooses between edit, add and delete.
                    Cust.Status = CV.String(row("CustStatus"))
                    ' IIf evaluates both arguments, so CV.String(row("PayType")).ToUpper runs even
                    ' when the column is null. A null PayType becomes "CA", and any other value is
                    ' upper-cased.
                    Cust.PayType = IIf(IsDBNull(row("PayType")), "CA", CV.String(row("PayType")).ToUpper)
                    ' Term is read as an Integer, and Limit and Balance as Double values.
                    Cust.Term = CV.Integer(row("Term"))
                    Cust.Limit = CV.Double(row("Limit"))
                    Cust.Balance = CV.Double(row("Balance"))
                    Cust.BusinessType = CV.String(row("BusinessType"))
                    ' OneTime is read through CV.Bit.
                    Cust.OneTime = CV.Bit(row("OneTime"))
                    ' PriceListNo is stored on the customer and copied below into the promotion
                    ' record.
                    Cust.PriceListNo = CV.String(row("PriceListNo"))
                    Cust.Latitude = CV.String(row("Latitude"))
                    ' Longtitude is spelled the same way in the source column and in the record
                    ' field.
                    Cust.Longtitude = CV.String(row("Longtitude"))
                    ' GroupCode is the source GroupCode followed by at most two characters of
                    ' TripGroup. For example, GroupCode "G1" with TripGroup "ABC" gives "G1AB",
                    ' and with TripGroup "7" it gives "G17".
                    If CV.String(row("TripGroup")).Length > 2 Then
                        Cust.GroupCode = CV.String(row("GroupCode")) & CV.String(row("TripGroup")).Substring(0, 2)
                    Else
                        Cust.GroupCode = CV.String(row("GroupCode")) & CV.String(row("TripGroup"))
                    End If
                    ' Each customer keeps the CompanyID from its own source row.
                    Cust.CompanyID = CV.String(row("CompanyID"))
                    ' Value3 keeps the plain GroupCode, without the TripGroup suffix.
                    Cust.Value3 = CV.String(row("GroupCode"))
                    ' Imported customers always start with TemporaryBill 0.
                    Cust.TemporaryBill = 0


                    ' The promotion lookup runs before the customer is written, so IsRecord
                    ' reflects the state before this row.
                    CustPromo.IsRecord = DBCust.Exist_CustomerPromotion(Cust.CustNo)
                    ' CustNo and PriceListNo are overwritten for every kept row, so the reused
                    ' promotion record always matches the current customer.
                    CustPromo.CustNo = Cust.CustNo
                    CustPromo.PriceListNo = Cust.PriceListNo

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return is read as a new customer and leads to
                            ' AddCustomer_Import.
                            Result = DBCust.EditCustomer_Import(Cust)

                            If Not Result Then
                                Result = DBCust.AddCustomer_Import(Cust)

                                If Result Then
                                    ' A newly inserted customer always gets a new promotion row.
                                    ' Its result does not change the counters.
                                    Result = DBCust.SaveCustomerPromotion_Import(CustPromo)

                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    ' The error names the customer and price list ahead of the
                                    ' database message, for example "C001 / P01 / " followed by
                                    ' the message.
                                    oAffectRow.ERR = Cust.CustNo & " / " & Cust.PriceListNo & " / " & DBCust.ERR
                                    Exit Try
                                End If
                            Else
                                ' An existing promotion row is updated; otherwise one is inserted.
                                ' The customer is counted as Updated either way.
                                If CustPromo.IsRecord Then
                                    ' The promotion write's result is stored in Result and not
                                    ' tested. The customer still counts as Updated if the
                                    ' promotion write fails.
                                    Result = DBCust.UpdateCustomerPromotion_Import(CustPromo)
                                Else
                                    Result = DBCust.SaveCustomerPromotion_Import(CustPromo)
                                End If

                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' A delete removes the customer only. The promotion row is not touched
                            ' here.
                            Result = DBCust.DeleteCustomer_Import(Cust.CustNo)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                oAffectRow.Result = False
                                ' A failed customer delete stores only DBCust.ERR, without the
                                ' CustNo and PriceListNo prefix used for a failed add, and the
                                ' loop continues.
                                oAffectRow.ERR = DBCust.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Customers are stamped with their own key. A False return rolls back both the
                ' customer and promotion writes of the run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASCM1")

                If Result Then
                    Call DBCust.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBCust.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBCust.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBCust.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBCust.Exist_Transaction Then
                Call DBCust.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Customer = oAffectRow
    End Function

    ''' <summary>
    ''' Imports customer delivery addresses, one per CustNo and BranchNo pair.
    ''' </summary>
    Friend Shared Function CustomerAddress(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One CustomerAddress object holds the transaction and every address write.
        Dim DBAddr As New CustomerAddress
        Dim LANRERO_DSET As New DataSet
        Dim Addr As New CustomerAddress.AddrType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_CustomerAddress(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("CustomerAddress").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBAddr.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("CustomerAddress").Rows

                ' Both CustNo and BranchNo are checked. A row where either value starts with
                ' character code 26 is skipped but counted.
                If Asc(row("CustNo")) <> 26 Then
                    ' BranchNo is tested only after CustNo has passed. An empty BranchNo throws
                    ' just as an empty CustNo does.
                    If Asc(row("BranchNo")) <> 26 Then

                        Addr = New CustomerAddress.AddrType

                        Addr.CustNo = CV.String(row("CustNo"))
                        ' CustNo and BranchNo together identify the address, as the delete below
                        ' shows.
                        Addr.BranchNo = CV.String(row("BranchNo"))
                        Addr.BranchName = CV.String(row("BranchName"))
                        Addr.Addr1 = CV.String(row("Addr1"))
                        Addr.Addr2 = CV.String(row("Addr2"))
                        Addr.Tumbol = CV.String(row("Tumbol"))
                        Addr.AmphurCode = CV.String(row("AmphurCode"))
                        Addr.ProvCode = CV.String(row("ProvCode"))
                        Addr.Postcode = CV.String(row("Postcode"))
                        Addr.Phone = CV.String(row("Phone"))
                        ' Each address keeps the CompanyID from its own source row.
                        Addr.CompanyID = CV.String(row("CompanyID"))

                        Select Case CV.String(row("Status")).ToUpper
                            Case "A", "M"
                                ' Here the edit call is named UpdateCustomerAddress_Import and the
                                ' add call SaveCustomerAddress_Import. A False update leads to the
                                ' save, as in the other imports.
                                Result = DBAddr.UpdateCustomerAddress_Import(Addr)

                                If Not Result Then
                                    Result = DBAddr.SaveCustomerAddress_Import(Addr)

                                    If Result Then
                                        oAffectRow.Inserted += 1
                                        oAffectRow.Result = True
                                    Else
                                        oAffectRow.Result = False
                                        oAffectRow.ERR = DBAddr.ERR
                                        Exit Try
                                    End If
                                Else
                                    oAffectRow.Updated += 1
                                    oAffectRow.Result = True
                                End If

                            Case "D"
                                ' An address is deleted by CustNo and BranchNo together, leaving
                                ' the customer's other addresses in place.
                                Result = DBAddr.DeleteCustomerAddress_Import(Addr.CustNo, Addr.BranchNo)

                                If Result Then
                                    oAffectRow.Deleted += 1
                                    oAffectRow.Result = True
                                Else
                                    ' A failed address delete records ERR and leaves Result False
                                    ' without ending the loop.
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBAddr.ERR
                                End If
                        End Select
                    End If
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Addresses are stamped with their own key. Only a True return lets the commit
                ' run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASSTO")

                If Result Then
                    Call DBAddr.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBAddr.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBAddr.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBAddr.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBAddr.Exist_Transaction Then
                Call DBAddr.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        CustomerAddress = oAffectRow
    End Function

    ''' <summary>
    ''' Imports coupons. The source columns are spelled CuponCode and CuponDesc, and they are read
    ''' under those names.
    ''' </summary>
    Friend Shared Function Coupon(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Coupon object holds the transaction and every coupon write.
        Dim DBCoupon As New Coupon
        Dim LANRERO_DSET As New DataSet
        ' The local record is named Cupon, matching the source column spelling, while its fields
        ' use the Coupon spelling.
        Dim Cupon As New Coupon.CouponType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Coupon(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Coupon").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBCoupon.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Coupon").Rows

                ' Rows are skipped on a CuponCode starting with character code 26. An empty code
                ' throws and rolls the run back.
                If Asc(row("CuponCode")) <> 26 Then

                    Cupon = New Coupon.CouponType

                    Cupon.CouponCode = CV.String(row("CuponCode"))
                    Cupon.CouponDesc = CV.String(row("CuponDesc"))
                    ' Value is read as a Double.
                    Cupon.Value = CV.Double(row("Value"))

                    ' Start and end dates are converted with CV.StringDateEN, the same conversion
                    ' used for the other source dates in this file.
                    Cupon.StartDate = CV.StringDateEN(row("StartDate"))
                    Cupon.EndDate = CV.StringDateEN(row("EndDate"))

                    ' CompanyID is read here and is part of the key passed to the delete below.
                    Cupon.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' The edit call is Update_Coupon_Import. A False return leads to
                            ' Save_Coupon_Import.
                            Result = DBCoupon.Update_Coupon_Import(Cupon)

                            If Not Result Then
                                Result = DBCoupon.Save_Coupon_Import(Cupon)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBCoupon.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Unlike most deletes here, a coupon is deleted by CompanyID and
                            ' CouponCode together.
                            Result = DBCoupon.Delete_Coupon_Import(Cupon.CompanyID, Cupon.CouponCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed coupon delete records ERR and leaves Result False while
                                ' the loop continues.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBCoupon.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Coupons are stamped with their own key. A False return rolls back every coupon
                ' write.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASCUP")

                If Result Then
                    Call DBCoupon.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBCoupon.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBCoupon.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBCoupon.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBCoupon.Exist_Transaction Then
                Call DBCoupon.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Coupon = oAffectRow
    End Function

    ''' <summary>
    ''' Imports banks by BankCode.
    ''' </summary>
    Friend Shared Function Bank(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One Bank object holds the transaction and every bank write.
        Dim DBBank As New Bank
        Dim LANRERO_DSET As New DataSet
        Dim BankRec As New Bank.BankType
        Dim row As DataRow

        Dim oAffectRow As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_Bank(LANRERO_DSET)

            oAffectRow.Total = LANRERO_DSET.Tables("Bank").Rows.Count
            oAffectRow.Result = True

            If oAffectRow.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRow.Total
            iProgress.Value = oAffectRow.Count

            Call DBBank.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("Bank").Rows

                ' Rows are skipped on a BankCode starting with character code 26. An empty code
                ' throws and rolls the run back.
                If Asc(row("BankCode")) <> 26 Then

                    BankRec = New Bank.BankType

                    BankRec.BankCode = CV.String(row("BankCode"))
                    BankRec.BankName = CV.String(row("BankName"))
                    BankRec.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return leads to AddBank_Import, and a failed add
                            ' ends the run.
                            Result = DBBank.EditBank_Import(BankRec)

                            If Not Result Then
                                Result = DBBank.AddBank_Import(BankRec)

                                If Result Then
                                    oAffectRow.Inserted += 1
                                    oAffectRow.Result = True
                                Else
                                    oAffectRow.Result = False
                                    oAffectRow.ERR = DBBank.ERR
                                    Exit Try
                                End If
                            Else
                                oAffectRow.Updated += 1
                                oAffectRow.Result = True
                            End If

                        Case "D"
                            ' Deleted by BankCode alone.
                            Result = DBBank.DeleteBank_Import(BankRec.BankCode)

                            If Result Then
                                oAffectRow.Deleted += 1
                                oAffectRow.Result = True
                            Else
                                ' A failed bank delete records ERR and leaves Result False without
                                ' leaving the loop.
                                oAffectRow.Result = False
                                oAffectRow.ERR = DBBank.ERR
                            End If
                    End Select
                End If

                oAffectRow.Count += 1

                iProgress.Value = oAffectRow.Count
                Application.DoEvents()
            Next

            If oAffectRow.Result Then
                ' Banks are stamped with their own key. Only a True return lets the commit run.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASBNK")

                If Result Then
                    Call DBBank.COMMIT_TRANS()
                    oAffectRow.Result = True
                Else
                    Call DBBank.ROLLBACK_TRANS()
                    oAffectRow.Result = False
                End If
            Else
                Call DBBank.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        Catch ex As Exception
            Call DBBank.ROLLBACK_TRANS()
            oAffectRow.Result = False
            oAffectRow.ERR = ex.Message
        Finally
            If DBBank.Exist_Transaction Then
                Call DBBank.ROLLBACK_TRANS()
                oAffectRow.Result = False
            End If
        End Try

        Bank = oAffectRow
    End Function

    ''' <summary>
    ''' Imports price lists from GroupPrice and, for each list, its items from GroupPriceList, all
    ''' in one transaction. Items are reached only through their header. An item whose PriceListNo
    ''' has no header row in this batch is not written here.
    ''' </summary>
    Friend Shared Function GroupPrice(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One PriceList object holds the transaction and every header and item write, so a
        ' rollback removes both.
        Dim DBPrice As New PriceList
        Dim LANRERO_DSET As New DataSet
        Dim PrcList As New PriceList.PriceListType
        Dim PrcBody As New PriceList.PriceListItemType
        Dim row As DataRow
        ' Items are reached through a DataView, so each one arrives as a DataRowView rather than a
        ' DataRow.
        Dim itemRow As DataRowView

        Dim oAffectRowList As ImportData.AffectRow = Nothing
        ' Item counters are kept separately, but this structure is never returned. Item failures
        ' reach the caller only through the header result and ERR.
        Dim oAffectRowListItem As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_GroupPrice(LANRERO_DSET)
            ' Both reads fill the same DataSet, one into GroupPrice and one into GroupPriceList.
            ' The header loop and the item view depend on those two table names.
            InterfaceObj.Select_GroupPriceList(LANRERO_DSET)

            ' One DefaultView is reused for every header, and its RowFilter is replaced each time.
            Dim oDvPriceListItem As DataView = LANRERO_DSET.Tables("GroupPriceList").DefaultView

            oAffectRowList.Total = LANRERO_DSET.Tables("GroupPrice").Rows.Count
            oAffectRowList.Result = True

            ' Total for items counts every item row in the batch, including items whose header is
            ' not in this batch.
            oAffectRowListItem.Total = LANRERO_DSET.Tables("GroupPriceList").Rows.Count
            oAffectRowListItem.Result = True

            ' Only the header count decides the early exit. Items alone never open a transaction
            ' or stamp the source.
            If oAffectRowList.Total = 0 Then Exit Try

            ' The bar follows headers only. A header with many items holds the bar still until
            ' they are all done.
            iProgress.Maximum = oAffectRowList.Total
            iProgress.Value = oAffectRowList.Count

            ' The transaction opens once, after the empty check, and covers all headers and their
            ' items.
            Call DBPrice.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("GroupPrice").Rows

                ' An empty or null PriceListNo makes Asc throw, and every list and item written so
                ' far is rolled back.
                If Asc(row("PriceListNo")) <> 26 Then

                    PrcList = New PriceList.PriceListType

                    PrcList.PriceListNo = CV.String(row("PriceListNo"))
                    PrcList.PriceListDesc = CV.String(row("PriceListDesc"))
                    ' Each list keeps the CompanyID from its own source row.
                    PrcList.CompanyID = CV.String(row("CompanyID"))

                    Select Case CV.String(row("Status")).ToUpper
                        Case "A", "M"
                            ' Edit first. A False return is read as a new list and leads to
                            ' AddPriceList_Import.
                            Result = DBPrice.EditPriceList_Import(PrcList)

                            If Not Result Then
                                Result = DBPrice.AddPriceList_Import(PrcList)

                                If Result Then
                                    oAffectRowList.Inserted += 1
                                    oAffectRowList.Result = True
                                Else
                                    oAffectRowList.Result = False
                                    oAffectRowList.ERR = DBPrice.ERR
                                    ' A failed list insert ends the run and rolls back every list
                                    ' and item written so far.
                                    Exit Try
                                End If
                            Else
                                oAffectRowList.Updated += 1
                                oAffectRowList.Result = True
                            End If

                        Case "D"
                            ' The list's items are deleted before the list itself. Only the result
                            ' of the second call is tested.
                            Result = DBPrice.DeleteGroupPriceList(PrcList.PriceListNo)
                            Result = DBPrice.DeleteGroupPrice(PrcList.PriceListNo)

                            If Result Then
                                oAffectRowList.Deleted += 1
                                oAffectRowList.Result = True
                            Else
                                ' A failed list delete ends the run, unlike a failed delete in
                                ' most single-table imports in this file.
                                oAffectRowList.Result = False
                                oAffectRowList.ERR = DBPrice.ERR
                                Exit Try
                            End If
                    End Select

                    ' The item loop runs for every header kept above, whatever its Status. Items
                    ' of a list marked D are still applied, each with its own Status.
                    oDvPriceListItem.RowFilter = " PriceListNo = " & CSQ(PrcList.PriceListNo)

                    ' For Each over the DataView yields only the item rows that pass the current
                    ' filter. A header with no items in this batch runs no inner iteration.
                    For Each itemRow In oDvPriceListItem
                        ' Items are skipped on an ItemCode starting with character code 26. An
                        ' empty ItemCode throws and rolls back the whole run.
                        If Asc(itemRow("ItemCode")) <> 26 Then

                            PrcBody = New PriceList.PriceListItemType

                            ' PriceListNo comes from the item row, which the filter above matched
                            ' to the current header.
                            PrcBody.PriceListNo = CV.String(itemRow("PriceListNo"))
                            PrcBody.ItemCode = CV.String(itemRow("ItemCode"))
                            PrcBody.UnitCode = CV.String(itemRow("UnitCode"))
                            PrcBody.UnitFactor = CV.Double(itemRow("UnitFactor"))
                            PrcBody.UnitPrice = CV.Double(itemRow("UnitPrice"))
                            ' Each item keeps the CompanyID from its own row.
                            PrcBody.CompanyID = CV.String(itemRow("CompanyID"))

                            Select Case CV.String(itemRow("Status")).ToUpper
                                Case "A", "M"
                                    ' Edit first. A False return is read as a new item and leads
                                    ' to AddPriceListItem_Import.
                                    Result = DBPrice.EditPriceListItem_Import(PrcBody)

                                    If Not Result Then
                                        Result = DBPrice.AddPriceListItem_Import(PrcBody)

                                        If Result Then
                                            oAffectRowListItem.Inserted += 1
                                            oAffectRowListItem.Result = True
                                        Else
                                            oAffectRowListItem.Result = False
                                            ' Item failures are copied onto the list result and
                                            ' ERR, since only oAffectRowList is returned.
                                            oAffectRowList.Result = False
                                            oAffectRowList.ERR = DBPrice.ERR
                                            Exit Try
                                        End If
                                    Else
                                        ' Updated counts on the item structure only, which the
                                        ' caller never receives.
                                        oAffectRowListItem.Updated += 1
                                        oAffectRowListItem.Result = True
                                    End If

                                Case "D"
                                    ' A single item is deleted by PriceListNo and ItemCode.
                                    Result = DBPrice.DeleteGroupPriceList(PrcBody.PriceListNo, PrcBody.ItemCode)

                                    If Result Then
                                        oAffectRowListItem.Deleted += 1
                                        oAffectRowListItem.Result = True
                                    Else
                                        oAffectRowListItem.Result = False
                                        ' A failed item delete is copied onto the list result and
                                        ' ends the run.
                                        oAffectRowList.Result = False
                                        oAffectRowList.ERR = DBPrice.ERR
                                        Exit Try
                                    End If
                            End Select
                        End If

                        ' Item Count rises for every filtered row, skipped ones included, but only
                        ' the header Count is shown on the bar.
                        oAffectRowListItem.Count += 1

                        ' Progress moves per header only. DoEvents keeps the form responsive while
                        ' a large list's items are processed.
                        Application.DoEvents()
                    Next
                End If

                ' Header Count rises once per header after all its items, so it equals the number
                ' of headers fully processed.
                oAffectRowList.Count += 1

                iProgress.Value = oAffectRowList.Count
                Application.DoEvents()
            Next

            If oAffectRowList.Result Then
                ' The headers and their items commit under this one stamp key. The standalone item
                ' import uses a different key.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASPT0")

                If Result Then
                    Call DBPrice.COMMIT_TRANS()
                    oAffectRowList.Result = True
                Else
                    Call DBPrice.ROLLBACK_TRANS()
                    oAffectRowList.Result = False
                End If
            Else
                Call DBPrice.ROLLBACK_TRANS()
                oAffectRowList.Result = False
            End If
        Catch ex As Exception
            Call DBPrice.ROLLBACK_TRANS()
            oAffectRowList.Result = False
            oAffectRowList.ERR = ex.Message
        Finally
            If DBPrice.Exist_Transaction Then
                Call DBPrice.ROLLBACK_TRANS()
                oAffectRowList.Result = False
            End If
        End Try

        ' Only the header structure is returned. Its Count, Inserted, Updated and Deleted describe
        ' headers, not items.
        GroupPrice = oAffectRowList
    End Function

    ''' <summary>
    ''' Imports price list items on their own, without headers, under a separate source stamp. A
    ''' failed delete also leaves the loop and rolls the run back.
    ''' </summary>
    Friend Shared Function GroupPriceList_(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One PriceList object holds the transaction and every item write.
        Dim DBPrice As New PriceList
        Dim LANRERO_DSET As New DataSet
        Dim PrcBody As New PriceList.PriceListItemType
        Dim row As DataRow

        ' Despite the name, this structure counts items, since no headers are read here.
        Dim oAffectRowList As ImportData.AffectRow = Nothing

        Try
            ' Only the item table is read. No header is created, edited or checked by this method.
            InterfaceObj.Select_GroupPriceList(LANRERO_DSET)

            oAffectRowList.Total = LANRERO_DSET.Tables("GroupPriceList").Rows.Count
            oAffectRowList.Result = True

            If oAffectRowList.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRowList.Total
            iProgress.Value = oAffectRowList.Count

            Call DBPrice.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("GroupPriceList").Rows

                ' Both PriceListNo and ItemCode are checked. A row where either value starts with
                ' character code 26 is skipped but counted.
                If Asc(row("PriceListNo")) <> 26 Then
                    If Asc(row("ItemCode")) <> 26 Then

                        PrcBody = New PriceList.PriceListItemType

                        ' PriceListNo is taken from the item row as it is. This method does not
                        ' check that the list exists locally.
                        PrcBody.PriceListNo = CV.String(row("PriceListNo"))
                        PrcBody.ItemCode = CV.String(row("ItemCode"))
                        PrcBody.UnitCode = CV.String(row("UnitCode"))
                        PrcBody.UnitFactor = CV.Double(row("UnitFactor"))
                        PrcBody.UnitPrice = CV.Double(row("UnitPrice"))
                        ' Each item keeps the CompanyID from its own row.
                        PrcBody.CompanyID = CV.String(row("CompanyID"))

                        Select Case CV.String(row("Status")).ToUpper
                            Case "A", "M"
                                ' Edit first. A False return leads to AddPriceListItem_Import, and
                                ' a failed add ends the run.
                                Result = DBPrice.EditPriceListItem_Import(PrcBody)

                                If Not Result Then
                                    Result = DBPrice.AddPriceListItem_Import(PrcBody)

                                    If Result Then
                                        oAffectRowList.Inserted += 1
                                        oAffectRowList.Result = True
                                    Else
                                        oAffectRowList.Result = False
                                        oAffectRowList.ERR = DBPrice.ERR
                                        Exit Try
                                    End If
                                Else
                                    oAffectRowList.Updated += 1
                                    oAffectRowList.Result = True
                                End If

                            Case "D"
                                ' A single item is deleted by PriceListNo and ItemCode, leaving
                                ' the list's other items in place.
                                Result = DBPrice.DeleteGroupPriceList(PrcBody.PriceListNo, PrcBody.ItemCode)

                                If Result Then
                                    oAffectRowList.Deleted += 1
                                    oAffectRowList.Result = True
                                Else
                                    oAffectRowList.Result = False
                                    oAffectRowList.ERR = DBPrice.ERR
                                    Exit Try
                                End If
                        End Select
                    End If
                End If

                ' Count rises for every row, including rows skipped by either character-26 test.
                oAffectRowList.Count += 1

                iProgress.Value = oAffectRowList.Count
                Application.DoEvents()
            Next

            If oAffectRowList.Result Then
                ' Items imported this way are stamped with their own key, separate from the
                ' header-and-item import.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASPT2")

                If Result Then
                    Call DBPrice.COMMIT_TRANS()
                    oAffectRowList.Result = True
                Else
                    Call DBPrice.ROLLBACK_TRANS()
                    oAffectRowList.Result = False
                End If
            Else
                Call DBPrice.ROLLBACK_TRANS()
                oAffectRowList.Result = False
            End If
        Catch ex As Exception
            Call DBPrice.ROLLBACK_TRANS()
            oAffectRowList.Result = False
            oAffectRowList.ERR = ex.Message
        Finally
            If DBPrice.Exist_Transaction Then
                Call DBPrice.ROLLBACK_TRANS()
                oAffectRowList.Result = False
            End If
        End Try

        GroupPriceList_ = oAffectRowList
    End Function

    ''' <summary>
    ''' Imports receivable documents from ARHeader together with their ARDetail lines. It opens an
    ''' outstanding balance for each newly inserted header. Only the header counters are returned,
    ''' so line failures are copied into them to reach the caller.
    ''' </summary>
    Friend Shared Function ARHeader(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One AR object holds the transaction and every header, line and outstanding write, so a
        ' rollback removes all three together.
        Dim DBCNDN As New AR
        Dim LANRERO_DSET As New DataSet
        ' The header record, replaced by a new instance for each kept row.
        Dim CNDN As New AR.HEADER
        ' Despite its prefix, this is a line record of type AR.DETAIL, refilled for each line. All
        ' line writes go through DBCNDN.
        Dim DBCNDN_Item As New AR.DETAIL
        Dim row As DataRow
        Dim itemRow As DataRowView
        ' Rebuilt for every kept header, but written only when that header is newly inserted.
        Dim oOutStand As New AR.OutstandingRecord

        Dim oAffectRowCNDN As ImportData.AffectRow = Nothing
        ' Line counters are tracked here. The caller sees only the header structure, into which
        ' line failures are copied.
        Dim oAffectRowCNDN_Item As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_ARHeader(LANRERO_DSET)
            ' Headers and lines are read into one DataSet. Lines are picked per header through a
            ' filtered DataView.
            InterfaceObj.Select_ARDetail(LANRERO_DSET)

            ' One DefaultView is reused for every header, and its RowFilter is replaced each time.
            Dim oDvCNDNItem As DataView = LANRERO_DSET.Tables("ARDetail").DefaultView

            oAffectRowCNDN.Total = LANRERO_DSET.Tables("ARHeader").Rows.Count
            oAffectRowCNDN.Result = True

            ' Counts every line in the batch, including lines whose header is not in this batch
            ' and so are never reached.
            oAffectRowCNDN_Item.Total = LANRERO_DSET.Tables("ARDetail").Rows.Count
            oAffectRowCNDN_Item.Result = True

            ' With no headers, no transaction is opened and nothing is stamped, even if ARDetail
            ' has rows.
            If oAffectRowCNDN.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRowCNDN.Total
            iProgress.Value = oAffectRowCNDN.Count

            ' The transaction opens once, after the empty check, and covers every header, line and
            ' outstanding write in the run.
            Call DBCNDN.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("ARHeader").Rows

                ' Both DocNo and TransacType are checked. A row where either value starts with
                ' character code 26 is skipped but still counted.
                If Asc(row("DocNo")) <> 26 Then
                    ' TransacType is tested only after DocNo has passed. An empty value in either
                    ' column makes Asc throw and rolls the run back.
                    If Asc(row("TransacType")) <> 26 Then

                        CNDN = New AR.HEADER

                        CNDN.DocNo = CV.String(row("DocNo"))
                        CNDN.TransacType = CV.String(row("TransacType"))
                        ' DocDate and ShipDate go through CV.StringDateEN, while RefDate below is
                        ' taken with CV.String as it stands.
                        CNDN.DocDate = CV.StringDateEN(row("DocDate"))
                        CNDN.DocTime = CV.String(row("DocTime"))
                        CNDN.ShipDate = CV.StringDateEN(row("ShipDate"))
                        CNDN.SalesNo = CV.String(row("SalesNo"))
                        CNDN.CustNo = CV.String(row("CustNo"))
                        CNDN.RefNo = CV.String(row("RefNo"))
                        ' RefDate is copied as read, with no date conversion.
                        CNDN.RefDate = CV.String(row("RefDate"))
                        CNDN.VatType = CV.String(row("VatType"))
                        CNDN.TotalBeforeDisc = CV.Double(row("TotalBeforeDisc"))
                        CNDN.CustDisc = CV.Double(row("CustDisc"))
                        CNDN.ShopTypeDisc = CV.Double(row("ShopTypeDisc"))
                        CNDN.TotalAfterDisc = CV.Double(row("TotalAfterDisc"))
                        CNDN.VatTotal = CV.Double(row("VatTotal"))
                        ' NetTotal is the amount copied into the outstanding Balance below, with
                        ' its sign set by TransacType.
                        CNDN.NetTotal = CV.Double(row("NetTotal"))
                        CNDN.DocStatus = CV.String(row("DocStatus"))
                        CNDN.OrderType = CV.String(row("OrderType"))
                        ' CompanyID, BranchCode and DocCode come from the source header row.
                        CNDN.CompanyID = CV.String(row("CompanyID"))
                        CNDN.BranchCode = CV.String(row("BranchCode"))
                        CNDN.DocCode = CV.String(row("DocCode"))

                        oOutStand = New AR.OutstandingRecord
                        ' IsRecord starts False on each new outstanding record.
                        oOutStand.IsRecord = False
                        oOutStand.CustNo = CNDN.CustNo
                        ' The outstanding row is tied to the document through InvNumber, the
                        ' source DocNo, and to the customer through CustNo.
                        oOutStand.InvNumber = CNDN.DocNo
                        ' InvDate takes DocDate after its CV.StringDateEN conversion.
                        oOutStand.InvDate = CNDN.DocDate
                        ' The balance sign depends on TransacType. Type "4" is stored negative,
                        ' and every other type is stored positive. For example, NetTotal 1250.00
                        ' gives Balance -1250.00 for type "4" and 1250.00 for type "3".
                        If CNDN.TransacType = "4" Then
                            oOutStand.Balance = -CNDN.NetTotal
                        ElseIf CNDN.TransacType = "3" Then
                            oOutStand.Balance = CNDN.NetTotal
                        Else
                            oOutStand.Balance = CNDN.NetTotal
                        End If
                        ' A new outstanding row starts unpaid, with PayTotal 0 and Completely 0.
                        oOutStand.PayTotal = 0
                        oOutStand.Completely = 0

                        Select Case CV.String(row("Status")).ToUpper
                            Case "A", "M"
                                ' Update first. A False return is read as a new document and leads
                                ' to Save_ARHeader_Import.
                                Result = DBCNDN.Update_ARHeader_Import(CNDN)

                                If Not Result Then
                                    Result = DBCNDN.Save_ARHeader_Import(CNDN)

                                    If Result Then
                                        ' The outstanding row is written only when the header is
                                        ' new. An updated header leaves any existing outstanding
                                        ' row as it was.
                                        Result = DBCNDN.Save_OutStanding_Import(oOutStand)

                                        ' A failed outstanding save aborts the whole run even
                                        ' though the header save succeeded. The rollback then
                                        ' removes that header too.
                                        If Not Result Then
                                            oAffectRowCNDN.Result = False
                                            oAffectRowCNDN.ERR = DBCNDN.ERR
                                            Exit Try
                                        End If

                                        oAffectRowCNDN.Inserted += 1
                                        oAffectRowCNDN.Result = True
                                    Else
                                        oAffectRowCNDN.Result = False
                                        oAffectRowCNDN.ERR = DBCNDN.ERR
                                        Exit Try
                                    End If
                                Else
                                    oAffectRowCNDN.Updated += 1
                                    oAffectRowCNDN.Result = True
                                End If

                            Case "D"
                                ' Lines are deleted before the header, both by DocNo and
                                ' TransacType. Only the header delete decides the counted result.
                                ' The outstanding row is not removed here.
                                Result = DBCNDN.Delete_ARDetail(CNDN.DocNo, CNDN.TransacType)
                                Result = DBCNDN.Delete_ARHeader(CNDN.DocNo, CNDN.TransacType)

                                If Result Then
                                    oAffectRowCNDN.Deleted += 1
                                    oAffectRowCNDN.Result = True
                                Else
                                    ' A failed header delete records ERR and leaves Result False,
                                    ' but its lines and the following headers are still processed.
                                    oAffectRowCNDN.Result = False
                                    oAffectRowCNDN.ERR = DBCNDN.ERR
                                End If
                        End Select

                        ' Lines are matched on both DocNo and TransacType, so a line is tied to
                        ' the header with the same number and type.
                        oDvCNDNItem.RowFilter = " DocNo = " & CSQ(CNDN.DocNo) & " AND TransacType = " & CSQ(CNDN.TransacType)

                        ' Every line row passing the filter is still applied with its own Status,
                        ' also when the header was just deleted above.
                        For Each itemRow In oDvCNDNItem
                            ' Lines are skipped on an ItemCode starting with character code 26. An
                            ' empty ItemCode throws and rolls back the whole run.
                            If Asc(itemRow("ItemCode")) <> 26 Then

                                DBCNDN_Item = New AR.DETAIL

                                DBCNDN_Item.DocNo = CV.String(itemRow("DocNo"))
                                DBCNDN_Item.TransacType = CV.String(itemRow("TransacType"))
                                ' Seq and Qty are read as Integer values, and the amounts and
                                ' discounts as Double values.
                                DBCNDN_Item.Seq = CV.Integer(itemRow("Seq"))
                                DBCNDN_Item.ItemCode = CV.String(itemRow("ItemCode"))
                                ' IsFree is read through CV.Bit and is one of the values that
                                ' identify a line for deletion.
                                DBCNDN_Item.IsFree = CV.Bit(itemRow("IsFree"))
                                DBCNDN_Item.Qty = CV.Integer(itemRow("Qty"))
                                DBCNDN_Item.UnitCode = CV.String(itemRow("UnitCode"))
                                DBCNDN_Item.UnitFactor = CV.Double(itemRow("UnitFactor"))
                                DBCNDN_Item.Price = CV.Double(itemRow("Price"))
                                DBCNDN_Item.Amount = CV.Double(itemRow("Amount"))
                                DBCNDN_Item.ItemDisc = CV.Double(itemRow("ItemDisc"))
                                DBCNDN_Item.AvgGroupDisc = CV.Double(itemRow("AvgGroupDisc"))
                                DBCNDN_Item.AvgCustDisc = CV.Double(itemRow("AvgCustDisc"))
                                DBCNDN_Item.AvgShopTypeDisc = CV.Double(itemRow("AvgShopTypeDisc"))
                                DBCNDN_Item.NetAmount = CV.Double(itemRow("NetAmount"))
                                DBCNDN_Item.VatAmount = CV.Double(itemRow("VatAmount"))
                                DBCNDN_Item.CompanyID = CV.String(itemRow("CompanyID"))
                                DBCNDN_Item.BranchCode = CV.String(itemRow("BranchCode"))
                                ' CompanyID, BranchCode and DocCode come from the line row, not
                                ' from its header.
                                DBCNDN_Item.DocCode = CV.String(itemRow("DocCode"))

                                Select Case CV.String(itemRow("Status")).ToUpper
                                    Case "A", "M"
                                        ' Update first. A False return is read as a new line and
                                        ' leads to Save_ARDetail_Import.
                                        Result = DBCNDN.Update_ARDetail_Import(DBCNDN_Item)

                                        If Not Result Then
                                            Result = DBCNDN.Save_ARDetail_Import(DBCNDN_Item)

                                            If Result Then
                                                oAffectRowCNDN_Item.Inserted += 1
                                                oAffectRowCNDN_Item.Result = True
                                            Else
                                                oAffectRowCNDN_Item.Result = False
                                                ' A line failure also marks the header result and
                                                ' ERR, since the header counters are what the caller
                                                ' receives.
                                                oAffectRowCNDN.Result = False
                                                oAffectRowCNDN.ERR = DBCNDN.ERR
                                                Exit Try
                                            End If
                                        Else
                                            oAffectRowCNDN_Item.Updated += 1
                                            oAffectRowCNDN_Item.Result = True
                                        End If

                                    Case "D"
                                        ' A single line is identified for deletion by DocNo,
                                        ' TransacType, Seq, ItemCode and IsFree together.
                                        Result = DBCNDN.Delete_ARDetail(DBCNDN_Item.DocNo, DBCNDN_Item.TransacType, DBCNDN_Item.Seq, DBCNDN_Item.ItemCode, DBCNDN_Item.IsFree)

                                        If Result Then
                                            oAffectRowCNDN_Item.Deleted += 1
                                            oAffectRowCNDN_Item.Result = True
                                        Else
                                            oAffectRowCNDN_Item.Result = False
                                            oAffectRowCNDN.Result = False
                                            ' A failed line delete marks the header result False
                                            ' and copies ERR, but the loop goes on to the next
                                            ' line.
                                            oAffectRowCNDN.ERR = DBCNDN.ERR
                                        End If
                                End Select
                            End If

                            ' Line Count rises for every filtered line, skipped ones included.
                            ' Only the header Count moves the bar.
                            oAffectRowCNDN_Item.Count += 1

                            ' Progress moves per header only. DoEvents here keeps the form
                            ' responsive while a long document's lines are processed.
                            Application.DoEvents()
                        Next
                    End If
                End If

                oAffectRowCNDN.Count += 1

                iProgress.Value = oAffectRowCNDN.Count
                Application.DoEvents()
            Next

            If oAffectRowCNDN.Result Then
                ' Headers, their lines and outstanding rows commit under this one stamp key. The
                ' standalone line import uses a different key.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASAM2")

                If Result Then
                    Call DBCNDN.COMMIT_TRANS()
                    oAffectRowCNDN.Result = True
                Else
                    Call DBCNDN.ROLLBACK_TRANS()
                    oAffectRowCNDN.Result = False
                End If
            Else
                Call DBCNDN.ROLLBACK_TRANS()
                oAffectRowCNDN.Result = False
            End If
        Catch ex As Exception
            Call DBCNDN.ROLLBACK_TRANS()
            oAffectRowCNDN.Result = False
            oAffectRowCNDN.ERR = ex.Message
        Finally
            If DBCNDN.Exist_Transaction Then
                Call DBCNDN.ROLLBACK_TRANS()
                oAffectRowCNDN.Result = False
            End If
        End Try

        ' Only the header structure is returned. The line counters stay inside this method.
        ARHeader = oAffectRowCNDN
    End Function

    ''' <summary>
    ''' Imports ARDetail rows on their own, without headers or outstanding balances, under a
    ''' separate source stamp. A failed delete also ends the run and rolls it back.
    ''' </summary>
    Friend Shared Function ARDetail_(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' One AR object holds the transaction and every line write.
        Dim DBCNDN As New AR
        Dim LANRERO_DSET As New DataSet
        Dim DBCNDN_Item As New AR.DETAIL
        Dim row As DataRow

        Dim oAffectRowCNDN_Item As ImportData.AffectRow = Nothing

        Try
            ' Only the line table is read. No header or outstanding row is written by this method.
            InterfaceObj.Select_ARDetail(LANRERO_DSET)

            oAffectRowCNDN_Item.Total = LANRERO_DSET.Tables("ARDetail").Rows.Count
            oAffectRowCNDN_Item.Result = True

            If oAffectRowCNDN_Item.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectRowCNDN_Item.Total
            iProgress.Value = oAffectRowCNDN_Item.Count

            Call DBCNDN.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("ARDetail").Rows

                ' Rows are skipped when DocNo, or after it TransacType, starts with character code
                ' 26. ItemCode is not tested here.
                If Asc(row("DocNo")) <> 26 Then
                    If Asc(row("TransacType")) <> 26 Then

                        DBCNDN_Item = New AR.DETAIL

                        DBCNDN_Item.DocNo = CV.String(row("DocNo"))
                        DBCNDN_Item.TransacType = CV.String(row("TransacType"))
                        ' Seq and Qty are read as Integer values, and IsFree through CV.Bit, the
                        ' same as in ARHeader.
                        DBCNDN_Item.Seq = CV.Integer(row("Seq"))
                        DBCNDN_Item.ItemCode = CV.String(row("ItemCode"))
                        DBCNDN_Item.IsFree = CV.Bit(row("IsFree"))
                        DBCNDN_Item.Qty = CV.Integer(row("Qty"))
                        DBCNDN_Item.UnitCode = CV.String(row("UnitCode"))
                        DBCNDN_Item.UnitFactor = CV.Double(row("UnitFactor"))
                        DBCNDN_Item.Price = CV.Double(row("Price"))
                        DBCNDN_Item.Amount = CV.Double(row("Amount"))
                        DBCNDN_Item.ItemDisc = CV.Double(row("ItemDisc"))
                        DBCNDN_Item.AvgGroupDisc = CV.Double(row("AvgGroupDisc"))
                        DBCNDN_Item.AvgCustDisc = CV.Double(row("AvgCustDisc"))
                        DBCNDN_Item.AvgShopTypeDisc = CV.Double(row("AvgShopTypeDisc"))
                        DBCNDN_Item.NetAmount = CV.Double(row("NetAmount"))
                        DBCNDN_Item.VatAmount = CV.Double(row("VatAmount"))
                        DBCNDN_Item.CompanyID = CV.String(row("CompanyID"))
                        DBCNDN_Item.BranchCode = CV.String(row("BranchCode"))
                        DBCNDN_Item.DocCode = CV.String(row("DocCode"))

                        Select Case CV.String(row("Status")).ToUpper
                            Case "A", "M"
                                ' Update first. A False return leads to Save_ARDetail_Import, and
                                ' a failed save ends the run.
                                Result = DBCNDN.Update_ARDetail_Import(DBCNDN_Item)

                                If Not Result Then
                                    Result = DBCNDN.Save_ARDetail_Import(DBCNDN_Item)

                                    If Result Then
                                        oAffectRowCNDN_Item.Inserted += 1
                                        oAffectRowCNDN_Item.Result = True
                                    Else
                                        oAffectRowCNDN_Item.Result = False
                                        oAffectRowCNDN_Item.ERR = DBCNDN.ERR
                                        Exit Try
                                    End If
                                Else
                                    oAffectRowCNDN_Item.Updated += 1
                                    oAffectRowCNDN_Item.Result = True
                                End If

                            Case "D"
                                ' The same five-part key as in ARHeader: DocNo, TransacType, Seq,
                                ' ItemCode and IsFree.
                                Result = DBCNDN.Delete_ARDetail(DBCNDN_Item.DocNo, DBCNDN_Item.TransacType, DBCNDN_Item.Seq, DBCNDN_Item.ItemCode, DBCNDN_Item.IsFree)

                                If Result Then
                                    oAffectRowCNDN_Item.Deleted += 1
                                    oAffectRowCNDN_Item.Result = True
                                Else
                                    oAffectRowCNDN_Item.Result = False
                                    oAffectRowCNDN_Item.ERR = DBCNDN.ERR
                                    Exit Try
                                End If
                        End Select
                    End If
                End If

                ' Count rises for every row, including rows skipped by either character-26 test.
                oAffectRowCNDN_Item.Count += 1

                iProgress.Value = oAffectRowCNDN_Item.Count
                Application.DoEvents()
            Next

            If oAffectRowCNDN_Item.Result Then
                ' Lines imported this way are stamped with their own key, separate from the
                ' header-and-line import.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASSM3")

                If Result Then
                    Call DBCNDN.COMMIT_TRANS()
                    oAffectRowCNDN_Item.Result = True
                Else
                    Call DBCNDN.ROLLBACK_TRANS()
                    oAffectRowCNDN_Item.Result = False
                End If
            Else
                Call DBCNDN.ROLLBACK_TRANS()
                oAffectRowCNDN_Item.Result = False
            End If
        Catch ex As Exception
            Call DBCNDN.ROLLBACK_TRANS()
            oAffectRowCNDN_Item.Result = False
            oAffectRowCNDN_Item.ERR = ex.Message
        Finally
            If DBCNDN.Exist_Transaction Then
                Call DBCNDN.ROLLBACK_TRANS()
                oAffectRowCNDN_Item.Result = False
            End If
        End Try

        ARDetail_ = oAffectRowCNDN_Item
    End Function

    ''' <summary>
    ''' Single-document form of the van import. DocType "1" and "7" each become one local document,
    ''' numbered from the ToVan or Transfer sequence. Lines adjust stock on the header's VanNo. It
    ''' uses the same two source stamps as ToVanHeader.
    ''' </summary>
    Friend Shared Function ToVanHeader_OLD(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        ' DBTrans holds the transaction. DBStock and DBDoc are separate objects whose stock and
        ' numbering calls run while it is open, but none of them is committed or rolled back here.
        Dim DBTrans As New Transac
        Dim DBStock As New StockOnVan
        Dim DBRequest As New Request
        Dim DBDoc As New DocNumber
        ' A single stock record is created here and reused for every line that has no stock row
        ' yet.
        Dim Stock As New StockOnVan.StockOnVanType
        Dim Trans As New Transac.TransacHeaderType
        Dim Trans_Item As New Transac.TransacDetailType
        Dim LANRERO_DSET As New DataSet
        Dim row As DataRow
        Dim itemRow As DataRowView
        ' Holds the local number drawn for the current header. Each line is written under it, and
        ' it is passed to UpdateDocNo_Import once the lines are done.
        Dim NewDocNo As String = ""
        Dim DocType As String
        ' Header counters, the only structure returned. Stock and line failures are copied into
        ' it.
        Dim oAffectTrans As ImportData.AffectRow = Nothing
        Dim oAffectTrans_Item As ImportData.AffectRow = Nothing

        Try
            InterfaceObj.Select_ToVanHeader(LANRERO_DSET)
            ' Both reads fill the same DataSet. Headers come from ToVanHeader and lines from
            ' ToVanDetail, matched later by the source DocNo.
            InterfaceObj.Select_ToVanDetail(LANRERO_DSET)

            Dim oDvTransItem As DataView = LANRERO_DSET.Tables("ToVanDetail").DefaultView

            oAffectTrans.Total = LANRERO_DSET.Tables("ToVanHeader").Rows.Count
            oAffectTrans.Result = True

            oAffectTrans_Item.Total = LANRERO_DSET.Tables("ToVanDetail").Rows.Count
            oAffectTrans_Item.Result = True

            ' With no headers the method returns before any transaction, numbering or stamp.
            ' Waiting line rows are left as they are.
            If oAffectTrans.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectTrans.Total
            iProgress.Value = oAffectTrans.Count

            ' One transaction covers every header, line and stock change. An Exit Try leaves it
            ' open for the Finally block to roll back.
            Call DBTrans.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("ToVanHeader").Rows

                If Asc(row("DocNo")) <> 26 Then
                    ' DocType is tested only after DocNo has passed. An empty value in either
                    ' column makes Asc throw and rolls the run back.
                    If Asc(row("DocType")) <> 26 Then

                        Trans = New Transac.TransacHeaderType

                        DocType = CV.String(row("DocType"))

                        ' The comparison is on DocType as read, with no case change. Only the
                        ' exact values "1" and "7" draw a number.
                        Select Case DocType
                            Case "1" ' TO VAN BACKEND
                                ' The number is drawn for the header's BranchCode. The counter
                                ' itself is advanced only after the lines are written.
                                NewDocNo = DBDoc.GenDocNo(CV.String(row("BranchCode")), DocNumber.TransactionType.ToVanType, True, 1)
                            Case "7" ' Transfer BACKEND
                                ' Transfers draw from the TransferType sequence for the header's
                                ' BranchCode, with the same other arguments as DocType "1".
                                NewDocNo = DBDoc.GenDocNo(CV.String(row("BranchCode")), DocNumber.TransactionType.TransferType, True, 1)
                            Case Else
                                ' An unknown DocType shows a modal message box and leaves NewDocNo
                                ' empty. The header and its lines are then attempted with that
                                ' empty number.
                                MessageBox.Show(DocType & " : Invalid TransacType Data.!!!", "TransacType", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                NewDocNo = ""
                        End Select

                        ' The local document number replaces the source number. The source DocNo
                        ' is kept in RefNo below.
                        Trans.DocNo = NewDocNo
                        Trans.TransacType = DocType
                        ' The local document is dated today. The source document's date is kept in
                        ' RefDate, and its number in RefNo.
                        Trans.DocDate = ConvertDateToLANREROFormat(Today.Date)

                        ' RefNo holds the source DocNo. The line filter below depends on it.
                        Trans.RefNo = CV.String(row("DocNo"))
                        Trans.RefDate = CV.StringDateEN(row("DocDate"))

                        Trans.SalesNo = CV.String(row("SalesNo"))
                        Trans.VanNo = CV.String(row("VanNo"))
                        Trans.NetTotal = CV.Double(row("NetTotal"))
                        ' Every imported header starts with DocStatus "N".
                        Trans.DocStatus = "N"
                        Trans.CompanyID = CV.String(row("CompanyID"))
                        Trans.BranchCode = CV.String(row("BranchCode"))
                        Trans.DocCode = CV.String(row("DocCode"))

                        Select Case CV.String(row("Status")).ToUpper
                            Case "A", "M"
                                ' Headers are only ever added, never edited. Any return value
                                ' other than 1 aborts the import.
                                If DBTrans.AddTransacHeader_Import(Trans) = 1 Then
                                    ' Inserted counts headers only. Lines have their own counter,
                                    ' which is not returned.
                                    oAffectTrans.Inserted += 1
                                Else
                                    oAffectTrans.Result = False
                                    oAffectTrans.ERR = DBTrans.ERR
                                    Exit Try
                                End If

                            Case "D"
                                ' A header marked D is only counted. Nothing is removed locally.
                                oAffectTrans.Deleted += 1
                        End Select

                        ' Lines are matched by the source DocNo kept in RefNo.
                        oDvTransItem.RowFilter = " DocNo = " & CSQ(Trans.RefNo)

                        For Each itemRow In oDvTransItem
                            ' Unlike the Asc tests elsewhere, this check skips lines with an empty
                            ' ItemCode quietly, without throwing.
                            If CV.String(itemRow("ItemCode")) <> "" Then
                                Trans_Item = New Transac.TransacDetailType

                                ' Lines take the new local number and the header's DocType, not
                                ' the values in the source line.
                                Trans_Item.DocNo = NewDocNo
                                Trans_Item.TransacType = DocType
                                ' Seq is kept from the source line, so line order and numbering
                                ' follow the source document.
                                Trans_Item.Seq = CV.Integer(itemRow("Seq"))
                                Trans_Item.ItemCode = CV.String(itemRow("ItemCode"))
                                ' The quantity typed in the source unit goes into KeyInQty. Qty
                                ' holds the converted amount.
                                Trans_Item.KeyInQty = CV.Integer(itemRow("Qty"))
                                Trans_Item.UnitCode = CV.String(itemRow("UnitCode"))
                                Trans_Item.UnitFactor = CV.Double(itemRow("UnitFactor"))
                                ' Qty is KeyInQty times UnitFactor, rounded by CInt. For example,
                                ' 4 with factor 6 gives 24.
                                Trans_Item.Qty = CInt(Trans_Item.KeyInQty * Trans_Item.UnitFactor)
                                Trans_Item.Price = CV.Double(itemRow("Price"))
                                Trans_Item.Amount = CV.Double(itemRow("Amount"))

                                Select Case CV.String(itemRow("Status")).ToUpper
                                    Case "A", "M"
                                        ' A return value of 1 means the line was added. Any other
                                        ' value ends the run through the Else branch below.
                                        If DBTrans.AddTransacDetail_Import(Trans_Item) = 1 Then
                                            oAffectTrans_Item.Inserted += 1

                                            ' The stock lookup uses the header's VanNo and the
                                            ' line's ItemCode. It decides between changing an
                                            ' existing stock row and adding a new one.
                                            If DBStock.Exist_StockOnVan(Trans.VanNo, Trans_Item.ItemCode) Then ' Update Stock On Van

                                                ' This test reduces to DocType <> "7". An existing
                                                ' stock row is changed only for transfers. For
                                                ' DocType "1" the jump skips the stock change.
                                                If DocType = "1" OrElse DocType <> "7" Then
                                                    GoTo NextSeq
                                                End If

                                                Dim result1 As Integer ' 1 = Success
                                                ' Only a return value of 1 counts as success. Any
                                                ' other value aborts the whole import.
                                                result1 = DBStock.UpdateOnhandQty_Import(Trans.VanNo, Trans_Item.ItemCode, Trans_Item.Qty, True)

                                                Select Case result1
                                                    Case 1
                                                        GoTo NextSeq
                                                    Case Else
                                                        oAffectTrans_Item.Result = False
                                                        oAffectTrans.Result = False
                                                        oAffectTrans.ERR = DBStock.ERR
                                                        Exit Try
                                                End Select
                                            Else
                                                ' VanNo and ItemCode are set on the reused stock
                                                ' record for each line that has no stock row yet.
                                                Stock.VanNo = Trans.VanNo
                                                Stock.ItemCode = Trans_Item.ItemCode

                                                ' This test reduces to DocType = "7". Only transfers
                                                ' set PackSize and OnhandQty before the stock row is
                                                ' added.
                                                If DocType <> "1" AndAlso DocType = "7" Then
                                                    Stock.PackSize = 1
                                                    Stock.OnhandQty = Trans_Item.Qty
                                                End If

                                                ' AddStockOnVan_Import must return 1. Any other
                                                ' value ends the run, rolling back this header's
                                                ' lines and everything before it.
                                                If DBStock.AddStockOnVan_Import(Stock) = 1 Then
                                                    GoTo NextSeq
                                                Else
                                                    oAffectTrans_Item.Result = False
                                                    oAffectTrans.Result = False
                                                    oAffectTrans.ERR = DBStock.ERR
                                                    Exit Try
                                                End If
                                            End If
                                        Else
                                            ' A failed line add copies DBTrans.ERR onto the header
                                            ' result and ends the run.
                                            oAffectTrans_Item.Result = False
                                            oAffectTrans.Result = False
                                            oAffectTrans.ERR = DBTrans.ERR
                                            Exit Try
                                        End If

                                    Case "D"
                                        ' Lines marked D are only counted. Nothing local is
                                        ' removed.
                                        oAffectTrans_Item.Deleted += 1
                                End Select
                            End If
' Every GoTo above lands here, so DoEvents still runs for lines that left the stock logic early.
NextSeq:

                            Application.DoEvents()
                        Next

                        ' The counter is advanced after all lines of the header, and only for
                        ' DocType "1" or "7". An unknown DocType advances no sequence.
                        Select Case DocType
                            Case "1"
                                DBDoc.UpdateDocNo_Import(NewDocNo, DocNumber.TransactionType.ToVanType)
                            Case "7"
                                DBDoc.UpdateDocNo_Import(NewDocNo, DocNumber.TransactionType.TransferType)
                        End Select
                    End If
                End If

                ' Count rises once per header, including headers skipped by either character-26
                ' test.
                oAffectTrans.Count += 1

                iProgress.Value = oAffectTrans.Count
                Application.DoEvents()
            Next

            If oAffectTrans.Result Then
                ' Both source stamps must succeed before the local commit.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASIM0")

                If Result Then
                    ' The second stamp is tried only after the first has succeeded. A failure of
                    ' either leaves the local work rolled back.
                    Result = InterfaceObj.Process_Stamp("LANRERO.IASIM2")

                    If Result Then
                        Call DBTrans.COMMIT_TRANS()
                        oAffectTrans.Result = True
                    Else
                        Call DBTrans.ROLLBACK_TRANS()
                        oAffectTrans.Result = False
                    End If
                Else
                    Call DBTrans.ROLLBACK_TRANS()
                    oAffectTrans.Result = False
                End If
            Else
                Call DBTrans.ROLLBACK_TRANS()
                oAffectTrans.Result = False
            End If
        Catch ex As Exception
            Call DBTrans.ROLLBACK_TRANS()
            oAffectTrans.Result = False
            oAffectTrans.ERR = ex.Message
        Finally
            If DBTrans.Exist_Transaction Then
                Call DBTrans.ROLLBACK_TRANS()
                oAffectTrans.Result = False
            End If
        End Try

        ' Returned on the success, early-exit and Catch paths alike.
        ToVanHeader_OLD = oAffectTrans
    End Function

    ''' <summary>
    ''' Imports van transfer documents from the head office into local transaction headers and
    ''' lines. Only DocCode "221" is accepted. DocType "1" becomes a receipt into ToWhs and DocType
    ''' "2" becomes a return out of FromWhs. When iUpdateStock is True, each line also moves van
    ''' stock. Otherwise only the documents are written, with UpdateStk 0.
    ''' </summary>
    Friend Shared Function ToVanHeader(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal iUpdateStock As Boolean) As ImportData.AffectRow
        ' DBTrans holds the transaction. DBStock, DBDoc and DBVan are separate objects used for
        ' stock, numbering and warehouse lookups while it is open.
        Dim DBTrans As New Transac
        Dim DBStock As New StockOnVan
        Dim DBRequest As New Request
        Dim DBDoc As New DocNumber
        ' Used for the warehouse checks and for the branch lookups that choose the number sequence
        ' and the header BranchCode.
        Dim DBVan As New Van
        Dim Trans As New Transac.TransacHeaderType
        Dim Trans_Item As New Transac.TransacDetailType
        Dim LANRERO_DSET As New DataSet
        Dim row As DataRow
        Dim itemRow As DataRowView
        ' The four document variables get no initial value. Every header path that reaches the
        ' line loop assigns all four, either in a "221" branch or in the Case Else branch.
        Dim NewDocNo As String
        Dim NewRefNo As String
        Dim NewRecvDocNo As String
        Dim NewRecvRefNo As String
        Dim DocType As String
        Dim DocCode As String
        Dim oAffectTrans As ImportData.AffectRow = Nothing
        Dim oAffectTrans_Item As ImportData.AffectRow = Nothing
        ' FromWhs and ToWhs are set per header and read inside the line loop for the stock
        ' changes.
        Dim FromWhs As String
        Dim ToWhs As String
        Dim oDvTransItem As DataView
        ' Shared between the header Status and each line's Status. Inside the line loop it holds
        ' the line's value.
        Dim Status As String = ""

        Try
            ' Headers and details land in the same DataSet as the tables ToVanHeader and
            ' ToVanDetail. Details are matched to their header later through a filtered DataView,
            ' not through a DataRelation.
            InterfaceObj.Select_ToVanHeader_NEW(LANRERO_DSET)
            InterfaceObj.Select_ToVanDetail_NEW(LANRERO_DSET)

            oDvTransItem = LANRERO_DSET.Tables("ToVanDetail").DefaultView

            oAffectTrans.Total = LANRERO_DSET.Tables("ToVanHeader").Rows.Count
            oAffectTrans.Result = True

            oAffectTrans_Item.Total = LANRERO_DSET.Tables("ToVanDetail").Rows.Count
            oAffectTrans_Item.Result = True

            ' With no headers the method returns before a transaction is opened. Nothing is
            ' stamped, and Result stays True even if detail rows are waiting.
            If oAffectTrans.Total = 0 Then Exit Try

            iProgress.Maximum = oAffectTrans.Total
            iProgress.Value = oAffectTrans.Count

            ' One transaction covers every header, line and stock change in this run. Any Exit Try
            ' below leaves it open, and the Finally block then rolls all of it back.
            Call DBTrans.BEGIN_TRANS()

            For Each row In LANRERO_DSET.Tables("ToVanHeader").Rows

                If Asc(row("DocNo")) <> 26 Then
                    If Asc(row("DocType")) <> 26 Then

                        Trans = New Transac.TransacHeaderType

                        DocType = CV.String(row("DocType"))
                        DocCode = CV.String(row("DocCode"))

                        ' ToUpper has no effect on the digit codes "1" and "2". It only matters if
                        ' DocType holds letters.
                        Select Case DocType.ToUpper
                            Case "1" ' TO VAN BACKEND
                                ' Only DocCode "221" is handled. Any other code stops the whole
                                ' import, so one unknown header also discards every header already
                                ' written in this run.
                                Select Case DocCode
                                    Case "221"
                                        ' All four numbers are reset for each header, so the line
                                        ' loop writes to only one document. For DocType "1" only
                                        ' NewRecvDocNo gets a value, so lines go to the receipt
                                        ' alone.
                                        NewDocNo = ""
                                        NewRefNo = ""
                                        NewRecvDocNo = ""
                                        NewRecvRefNo = ""
                                        ' For a receipt only ToWhs is checked. FromWhs is read and
                                        ' stored in FromVanNo without a check.
                                        FromWhs = CV.String(row("FromWhs"))
                                        ToWhs = CV.String(row("ToWhs"))

                                        ' The target warehouse must exist under the header's
                                        ' BranchCode. If it does not, the import stops with
                                        ' "Invalid ToVanNo" followed by the warehouse in ERR.
                                        If DBVan.Exist_Warehouse(CV.String(row("BranchCode")), ToWhs) Then
                                            Dim DocBranchCode As String = ""

                                            ' Looked up once for numbering. The same lookup fills
                                            ' the header BranchCode further down.
                                            DocBranchCode = DBVan.Get_BranchCode(ToWhs)

                                            ' The receipt number is drawn from the
                                            ' Received_Supplier sequence of the branch that owns
                                            ' ToWhs, not from the header's own BranchCode.
                                            NewRecvDocNo = DBDoc.GenDocNo(DocBranchCode, DocNumber.TransactionType.Received_Supplier, True, 1)
                                            ' TransacType "A" marks a receipt. In the line loop,
                                            ' only this type adds stock to ToWhs.
                                            NewRecvRefNo = "A"

                                            Trans.DocNo = NewRecvDocNo
                                            Trans.TransacType = NewRecvRefNo
                                            ' The local document is dated by LANRERO.CurrentDate.
                                            ' The source date goes to RefDate.
                                            Trans.DocDate = LANRERO.CurrentDate
                                            ' RefNo keeps the source DocNo. The detail filter
                                            ' after this block matches on it, so it must be set
                                            ' before the line loop runs.
                                            Trans.RefNo = CV.String(row("DocNo"))
                                            Trans.RefDate = CV.StringDateEN(row("DocDate"))
                                            Trans.SalesNo = CV.String(row("SalesNo"))
                                            ' VanNo is the receiving warehouse, and FromVanNo
                                            ' records where the goods came from.
                                            Trans.VanNo = ToWhs
                                            Trans.FromVanNo = FromWhs
                                            Trans.NetTotal = CV.Double(row("NetTotal"))
                                            Trans.DocStatus = "N"

                                            ' UpdateStk on the header records whether this run
                                            ' also changed van stock for the document.
                                            If iUpdateStock = True Then
                                                Trans.UpdateStk = 1
                                            Else
                                                Trans.UpdateStk = 0
                                            End If

                                            Trans.CompanyID = CV.String(row("CompanyID"))
                                            ' This is the same lookup as DocBranchCode, so the
                                            ' receipt header is stored under the branch whose
                                            ' sequence issued its number.
                                            Trans.BranchCode = DBVan.Get_BranchCode(ToWhs)
                                            Trans.DocCode = CV.String(row("DocCode"))

                                            ' The header Status decides only whether the header is
                                            ' added or just counted. Lines use their own Status.
                                            Status = CV.String(row("Status"))

                                            Select Case Status.ToUpper
                                                Case "A", "M"
                                                    If DBTrans.AddTransacHeader_Import(Trans) = 1 Then
                                                        oAffectTrans.Inserted += 1
                                                    Else
                                                        oAffectTrans.Result = False
                                                        oAffectTrans.ERR = DBTrans.ERR
                                                        Exit Try
                                                    End If

                                                ' A header marked D is only counted. No local
                                                ' document is removed, and its lines are still read
                                                ' below, each with its own Status.
                                                Case "D"
                                                    oAffectTrans.Deleted += 1
                                            End Select

                                        Else
                                            oAffectTrans.Result = False
                                            oAffectTrans.ERR = "Invalid ToVanNo " & ToWhs
                                            Exit Try
                                        End If
                                    Case Else
                                        oAffectTrans.Result = False
                                        oAffectTrans.ERR = "Invalid DocCode " & DocCode
                                        Exit Try
                                End Select
                            ' DocType "2" follows the same DocCode rule as "1", with FromWhs
                            ' checked instead of ToWhs.
                            Case "2" ' Return from Van BackEnd
                                Select Case DocCode
                                    Case "221"
                                        NewDocNo = ""
                                        NewRefNo = ""
                                        NewRecvDocNo = ""
                                        NewRecvRefNo = ""
                                        FromWhs = CV.String(row("FromWhs"))
                                        ToWhs = CV.String(row("ToWhs"))

                                        ' For a return, the source warehouse FromWhs must exist
                                        ' under the header's BranchCode. A missing one stops the
                                        ' import with "Invalid FromVanNo".
                                        If DBVan.Exist_Warehouse(CV.String(row("BranchCode")), FromWhs) Then

                                            Dim DocBranchCode As String = ""
                                            ' The return number sequence is chosen by the branch
                                            ' of ToWhs. The header's BranchCode is set separately
                                            ' from FromWhs further down.
                                            DocBranchCode = DBVan.Get_BranchCode(ToWhs)

                                            ' Only NewDocNo and NewRefNo get values on this path.
                                            ' The receipt pair stays empty, so lines go to the
                                            ' return document alone.
                                            NewDocNo = DBDoc.GenDocNo(DocBranchCode, DocNumber.TransactionType.Return_Supplier, True, 1)
                                            ' TransacType "B" marks a return. In the line loop,
                                            ' only this type takes stock out of FromWhs.
                                            NewRefNo = "B"

                                            Trans.DocNo = NewDocNo
                                            Trans.TransacType = NewRefNo
                                            Trans.DocDate = LANRERO.CurrentDate
                                            Trans.RefNo = CV.String(row("DocNo"))
                                            Trans.RefDate = CV.StringDateEN(row("DocDate"))
                                            Trans.SalesNo = CV.String(row("SalesNo"))
                                            Trans.FromVanNo = FromWhs
                                            ' VanNo is ToWhs for a return too, while FromVanNo
                                            ' names the warehouse the stock leaves.
                                            Trans.VanNo = ToWhs
                                            Trans.NetTotal = CV.Double(row("NetTotal"))

                                            Trans.DocStatus = "N"

                                            If iUpdateStock = True Then
                                                Trans.UpdateStk = 1
                                            Else
                                                Trans.UpdateStk = 0
                                            End If

                                            Trans.CompanyID = CV.String(row("CompanyID"))
                                            ' For example, with FromWhs in branch B1 and ToWhs in
                                            ' branch B2, the number comes from B2's
                                            ' Return_Supplier sequence while the header is stored
                                            ' under B1.
                                            Trans.BranchCode = DBVan.Get_BranchCode(FromWhs)
                                            Trans.DocCode = CV.String(row("DocCode"))

                                            Status = CV.String(row("Status"))

                                            Select Case Status.ToUpper
                                                ' M and A both add a new header. Headers are never
                                                ' edited by this import.
                                                Case "M", "A"
                                                    If DBTrans.AddTransacHeader_Import(Trans) = 1 Then
                                                        oAffectTrans.Inserted += 1
                                                    Else
                                                        oAffectTrans.Result = False
                                                        oAffectTrans.ERR = DBTrans.ERR
                                                        Exit Try
                                                    End If

                                                Case "D"
                                                    oAffectTrans.Deleted += 1
                                            End Select

                                        Else
                                            oAffectTrans.Result = False
                                            oAffectTrans.ERR = "Invalid FromVanNo " & FromWhs
                                            Exit Try
                                        End If
                                    Case Else
                                        oAffectTrans.Result = False
                                        oAffectTrans.ERR = "Invalid DocCode " & DocCode
                                        Exit Try
                                End Select

                            Case Else
                                ' MessageBox.Show is modal, so the import waits here until the
                                ' user closes the box. No header is written for this row.
                                MessageBox.Show(DocType & " : Invalid TransacType Data.!!!", "TransacType", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                ' All four numbers are cleared, so neither line block below runs
                                ' for this header, and its lines are neither written nor counted.
                                NewDocNo = ""
                                NewRefNo = ""
                                NewRecvDocNo = ""
                                NewRecvRefNo = ""
                        End Select

                        ' Lines are selected by the source DocNo alone. DocType and DocCode are
                        ' not part of the filter.
                        oDvTransItem.RowFilter = " DocNo = " & CSQ(Trans.RefNo)

                        For Each itemRow In oDvTransItem
                            ' Lines with an empty ItemCode are skipped, and no counter records
                            ' them.
                            If CV.String(itemRow("ItemCode")) <> "" Then
                                Trans_Item = New Transac.TransacDetailType
                                ' This overwrites the header Status, and the same line Status then
                                ' drives whichever of the two blocks below runs.
                                Status = CV.String(itemRow("Status"))

                                ' The return document gets this line only when the header drew a
                                ' return number.
                                If NewDocNo.Trim <> "" Then
                                    Trans_Item = New Transac.TransacDetailType

                                    Trans_Item.DocNo = NewDocNo
                                    Trans_Item.TransacType = NewRefNo
                                    Trans_Item.Seq = CV.Integer(itemRow("Seq"))
                                    Trans_Item.ItemCode = CV.String(itemRow("ItemCode"))
                                    Trans_Item.KeyInQty = CV.Integer(itemRow("Qty"))
                                    Trans_Item.UnitCode = CV.String(itemRow("UnitCode"))
                                    Trans_Item.UnitFactor = CV.Double(itemRow("UnitFactor"))
                                    ' Qty is the base-unit quantity, KeyInQty times UnitFactor.
                                    ' CInt rounds to the nearest whole number, with halves going
                                    ' to the even number. For example, 3 with factor 12 gives 36,
                                    ' and 5 with factor 0.5 gives 2.5, which is stored as 2.
                                    Trans_Item.Qty = CInt(Trans_Item.KeyInQty * Trans_Item.UnitFactor)
                                    Trans_Item.Price = CV.Double(itemRow("Price"))
                                    Trans_Item.Amount = CV.Double(itemRow("Amount"))

                                    Select Case Status.ToUpper
                                        Case "A", "M"
                                            ' A return value of 1 means the line was added. Any
                                            ' other value ends the run through the Else branch.
                                            If DBTrans.AddTransacDetail_Import(Trans_Item) = 1 Then
                                                oAffectTrans_Item.Inserted += 1

                                                ' With iUpdateStock False, only the document line is
                                                ' written and van stock is left unchanged.
                                                If iUpdateStock = True Then
                                                    Dim _Stock As StockOnVan.StockOnVanType

                                                    _Stock = New StockOnVan.StockOnVanType
                                                    ' The FromWhs stock row is read, reduced by the line
                                                    ' quantity and saved back. For example, an onhand of
                                                    ' 100 with a line of 36 leaves 64.
                                                    _Stock = DBStock.Get_StockOnVan(FromWhs, Trans_Item.ItemCode)

                                                    If NewRefNo = "B" Then
                                                        _Stock.PackSize = 1
                                                        ' PackSize is set to 1 on every stock row this
                                                        ' import saves, whatever value was read.
                                                        _Stock.OnhandQty = _Stock.OnhandQty - Trans_Item.Qty

                                                        ' The stock row is saved whole through
                                                        ' Save_StockOnVan_Import, and a True return is the
                                                        ' only success.
                                                        Result = DBStock.Save_StockOnVan_Import(_Stock)

                                                        ' The empty Then branch is the success path. A
                                                        ' failed stock save aborts the whole import.
                                                        If Result Then
                                                        Else
                                                            oAffectTrans_Item.Result = False
                                                            oAffectTrans.Result = False
                                                            oAffectTrans.ERR = DBStock.ERR
                                                            Exit Try
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                oAffectTrans_Item.Result = False
                                                oAffectTrans.Result = False
                                                oAffectTrans.ERR = DBTrans.ERR
                                                Exit Try
                                            End If

                                        Case "D"
                                            ' A line marked D is counted only. No local line or
                                            ' stock is removed.
                                            oAffectTrans_Item.Deleted += 1
                                    End Select
                                End If

                                ' The receipt document gets this line only when the header drew a
                                ' receipt number.
                                If NewRecvDocNo.Trim <> "" Then
                                    Trans_Item = New Transac.TransacDetailType

                                    Trans_Item.DocNo = NewRecvDocNo
                                    Trans_Item.TransacType = NewRecvRefNo
                                    Trans_Item.Seq = CV.Integer(itemRow("Seq"))
                                    Trans_Item.ItemCode = CV.String(itemRow("ItemCode"))
                                    Trans_Item.KeyInQty = CV.Integer(itemRow("Qty"))
                                    Trans_Item.UnitCode = CV.String(itemRow("UnitCode"))
                                    Trans_Item.UnitFactor = CV.Double(itemRow("UnitFactor"))
                                    ' Qty is converted the same way as on the return path,
                                    ' KeyInQty times UnitFactor through CInt.
                                    Trans_Item.Qty = CInt(Trans_Item.KeyInQty * Trans_Item.UnitFactor)
                                    Trans_Item.Price = CV.Double(itemRow("Price"))
                                    Trans_Item.Amount = CV.Double(itemRow("Amount"))

                                    Select Case Status.ToUpper
                                        Case "A", "M"
                                            If DBTrans.AddTransacDetail_Import(Trans_Item) = 1 Then
                                                ' Inserted counts a line once, because for any
                                                ' header only one of the two line blocks runs.
                                                oAffectTrans_Item.Inserted += 1

                                                If iUpdateStock = True Then
                                                    Dim _Stock As StockOnVan.StockOnVanType

                                                    _Stock = New StockOnVan.StockOnVanType
                                                    ' The ToWhs stock row is read and increased by the
                                                    ' line quantity. For example, an onhand of 100 plus
                                                    ' a line of 36 gives 136.
                                                    _Stock = DBStock.Get_StockOnVan(ToWhs, Trans_Item.ItemCode)

                                                    ' The Select Case on NewRecvRefNo admits only "A",
                                                    ' which the receipt path always sets.
                                                    Select Case NewRecvRefNo.ToUpper
                                                        Case "A"
                                                            _Stock.PackSize = 1
                                                            ' The receipt adds the converted Qty to the ToWhs
                                                            ' onhand value, and the return path subtracts it
                                                            ' from FromWhs.
                                                            _Stock.OnhandQty = _Stock.OnhandQty + Trans_Item.Qty

                                                            Result = DBStock.Save_StockOnVan_Import(_Stock)

                                                            If Result Then

                                                            Else
                                                                oAffectTrans_Item.Result = False
                                                                oAffectTrans.Result = False
                                                                oAffectTrans.ERR = DBStock.ERR
                                                                Exit Try
                                                            End If
                                                    End Select
                                                End If
                                            Else
                                                oAffectTrans_Item.Result = False
                                                oAffectTrans.Result = False
                                                oAffectTrans.ERR = DBTrans.ERR
                                                Exit Try
                                            End If

                                        Case "D"
                                            oAffectTrans_Item.Deleted += 1
                                    End Select
                                End If
                            End If

                            ' Runs for every filtered line, including lines skipped for an empty
                            ' ItemCode.
                            Application.DoEvents()
                        Next

                        ' The document counter is advanced only after all lines of the header are
                        ' written. It is advanced only for the DocType and DocCode pairs that drew
                        ' a number above.
                        Select Case DocType.ToUpper
                            Case "1"
                                Select Case DocCode
                                    Case "221"
                                        ' Advances the Received_Supplier counter with the receipt
                                        ' number drawn for this header.
                                        DBDoc.UpdateDocNo_Import(NewRecvDocNo, DocNumber.TransactionType.Received_Supplier)
                                End Select
                            Case "2"
                                Select Case DocCode
                                    Case "221"
                                        ' Advances the Return_Supplier counter with the return
                                        ' number drawn for this header.
                                        DBDoc.UpdateDocNo_Import(NewDocNo, DocNumber.TransactionType.Return_Supplier)
                                End Select
                        End Select
                    End If
                End If

                ' Count rises once per header, including headers skipped by either character-26
                ' test or left unwritten by an unknown DocType.
                oAffectTrans.Count += 1

                iProgress.Value = oAffectTrans.Count
                Application.DoEvents()
            Next

            If oAffectTrans.Result Then
                ' Both source stamps must succeed before the local commit. If either one fails,
                ' the local documents and stock changes are rolled back.
                Result = InterfaceObj.Process_Stamp("LANRERO.IASIM0")

                If Result = True Then
                    ' The second stamp is tried only after the first has returned True.
                    Result = InterfaceObj.Process_Stamp("LANRERO.IASIM2")

                    If Result = True Then
                        Call DBTrans.COMMIT_TRANS()
                        oAffectTrans.Result = True
                    Else
                        Call DBTrans.ROLLBACK_TRANS()
                        oAffectTrans.Result = False
                    End If
                Else
                    Call DBTrans.ROLLBACK_TRANS()
                    oAffectTrans.Result = False
                End If
            Else
                Call DBTrans.ROLLBACK_TRANS()
                oAffectTrans.Result = False
            End If
        Catch ex As Exception
            Call DBTrans.ROLLBACK_TRANS()
            oAffectTrans.Result = False
            oAffectTrans.ERR = ex.Message
        Finally
            If DBTrans.Exist_Transaction Then
                Call DBTrans.ROLLBACK_TRANS()
                oAffectTrans.Result = False
            End If
        End Try

        ' Returned on the success, early-exit and Catch paths alike. Only header counters reach
        ' the caller.
        ToVanHeader = oAffectTrans
    End Function


End Class
