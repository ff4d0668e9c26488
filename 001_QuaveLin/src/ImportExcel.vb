' Loads master data and opening stock from sheets of an Excel workbook into the application's
' tables. Each Import_ function begins a transaction on one entity object, reads one named sheet
' into a DataSet, and walks its rows. For each row it cleans the text, then upserts the record: an
' Exist_ check picks an Edit_ or an Add_ call. Totals go into an ImportData.AffectRow as Total,
' Inserted, Updated and Count. A failing row is skipped and logged through SaveErrorFile, an
' exception rolls everything back, and a finished loop commits. The shared _Cancel flag, set
' through Cancel while DoEvents pumps the UI, stops any loop at its next row, and AddImportInfo
' lists the counts in a grid.
Imports C1.Win.C1FlexGrid
Imports System.IO

''' <summary>
''' All members are Shared, so the class is used without an instance and its flags are common to
''' every import that runs in the process.
''' </summary>
Public Class ImportExcel
    ''' <summary>
    ''' Receives the Boolean returned by side calls that are kept out of the row counts, such as
    ''' membership saves, employee saves and last-modified updates; being Shared, it holds whatever
    ''' the most recent such call returned.
    ''' </summary>
    Private Shared Result As Boolean
    ''' <summary>
    ''' Shared stop flag checked once per row by every import loop; when True the loop rolls back,
    ''' appends "| User Cancel " to ERR and returns. Nothing in this class sets it back to False, so
    ''' after a cancel every later import stops at its first row until Cancel is assigned False.
    ''' </summary>
    Private Shared _Cancel As Boolean = False
    Friend Shared ExcelFile_Imported As New Collection

    ''' <summary>
    ''' Write-only entry point for the stop flag; because each loop calls Application.DoEvents after
    ''' every saved row, a UI handler can assign True in the middle of an import and the next row
    ''' sees it.
    ''' </summary>
    Friend Shared WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            _Cancel = value
        End Set
    End Property

#Region "Import"
    ''' <summary>
    ''' Imports the Customer sheet, matching columns by header name. For every row it first makes
    ''' sure the row's trip group and group membership exist, then upserts the customer by CustNo.
    ''' After the loop, UpdateCustomerPromotion_Import_All_Customer runs once before the commit.
    ''' Inserted and Updated count customers only, and Count counts rows that were not skipped.
    ''' </summary>
    Friend Shared Function Import_Customer(ByRef iProgress As System.Windows.Forms.ProgressBar, _
                                           ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        ' Counts data rows from 1 in DataSet order and is incremented before any skip, so the line
        ' number written to the error file stays aligned with the sheet even after failed rows.
        Dim intLineError As Integer = 0

        ' CustomerInfo is one structure reused for every row; every field the loop sets is
        ' reassigned on each pass, so no value set by the loop carries over from the previous row.
        Dim Customer As New Customer
        Dim CustomerInfo As Customer.CustomerType = Nothing

        Dim TripGroup As New TripGroup
        Dim TripGroupMember As New TripGroupMember
        Dim TripGroupInfo As TripGroup.TripGroupType = Nothing
        Dim TripGroupMemberInfo As TripGroupMember.TripGroupMemberType = Nothing

        ' The transaction opens before the file and sheet checks, so every later exit, including
        ' the early Returns inside the Try, has to be ended by the Finally block below.
        Customer.BEGIN_TRANS()
        Try
            ' When the path does not exist, the loop is skipped and the empty transaction is
            ' committed, returning Result True with every count at its default.
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[Customer$]")
                ' A Nothing DataSet is reported as success with ERR set to "Nothing", which lets
                ' the caller tell this case apart from an empty sheet, whose ERR stays blank.
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                ' Failures for this sheet go to Customer.err in the Import folder under the
                ' application's start-up directory; SaveErrorFile appends, so entries from earlier
                ' runs stay in the file.
                FileError = Application.StartupPath & "\Import\" & "\Customer.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                ' With zero rows the method returns before touching the progress bar or writing
                ' anything; the Finally block then rolls back the transaction that is still open.
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If

                ' Maximum equals the row count while Value is set from Count, which grows only on
                ' rows that saved, so after skipped rows the bar stops short of full.
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0
                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    ' Each text cell is trimmed and has ChrW(160), the non-breaking space,
                    ' replaced by an ordinary space, so codes pasted from other documents compare
                    ' equal to typed ones in the Exist_ lookups.
                    CustomerInfo.CustNo = CV.String(Row("cuscod")).Trim
                    CustomerInfo.CustNo = CustomerInfo.CustNo.Replace(ChrW(160), " ")
                    CustomerInfo.CustName = CV.String(Row("cusnam")).Trim
                    CustomerInfo.CustName = CustomerInfo.CustName.Replace(ChrW(160), " ")
                    ' Over-length text is cut with Left rather than rejected: names to 80
                    ' characters, address lines to 120, phone and contact to 40. A 95-character
                    ' name is stored as its first 80.
                    If CustomerInfo.CustName.Length > 80 Then CustomerInfo.CustName = Left(CustomerInfo.CustName, 80)
                    CustomerInfo.Value1 = CV.String(Row("prenam")).Trim
                    CustomerInfo.Value1 = CustomerInfo.Value1.Replace(ChrW(160), " ")
                    CustomerInfo.ShopTypeCode = CV.String(Row("custyp")).Trim
                    CustomerInfo.ShopTypeCode = CustomerInfo.ShopTypeCode.Replace(ChrW(160), " ")
                    CustomerInfo.Addr1 = CV.String(Row("addr01")).Trim
                    CustomerInfo.Addr1 = CustomerInfo.Addr1.Replace(ChrW(160), " ")
                    If CustomerInfo.Addr1.Length > 120 Then CustomerInfo.Addr1 = Left(CustomerInfo.Addr1, 120)
                    CustomerInfo.Addr2 = CV.String(Row("addr02")).Trim
                    CustomerInfo.Addr2 = CustomerInfo.Addr2.Replace(ChrW(160), " ")
                    If CustomerInfo.Addr2.Length > 120 Then CustomerInfo.Addr2 = Left(CustomerInfo.Addr2, 120)
                    CustomerInfo.ProvCode = CV.String(Row("addr03")).Trim
                    CustomerInfo.ProvCode = CustomerInfo.ProvCode.Replace(ChrW(160), " ")
                    ' Column addr03 may hold a province code or a province description: a value
                    ' that is not a known code is looked up by description and replaced with the
                    ' code found, while a blank value stays blank without any lookup.
                    If CustomerInfo.ProvCode.Trim <> "" Then
                        If Not Customer.Exist_ProvCode(CustomerInfo.ProvCode) Then
                            CustomerInfo.ProvCode = Customer.Get_ProvCode_by_ProvDesc(CustomerInfo.ProvCode)
                        End If
                    End If
                    '-------------Postcode-----------------
                    CustomerInfo.Postcode = CV.String(Row("zipcod")).Trim
                    CustomerInfo.Postcode = CustomerInfo.Postcode.Replace(ChrW(160), " ")
                    '-------------Customer Telephon-----------------
                    CustomerInfo.Phone = CV.String(Row("telnum")).Trim
                    CustomerInfo.Phone = CustomerInfo.Phone.Replace(ChrW(160), " ")
                    If CustomerInfo.Phone.Length > 40 Then CustomerInfo.Phone = Left(CustomerInfo.Phone, 40)
                    '-------------Customer Term-----------------
                    CustomerInfo.Term = CV.Integer(Row("paytrm"))
                    CustomerInfo.Contact1 = CV.String(Row("contact")).Trim
                    CustomerInfo.Contact1 = CustomerInfo.Contact1.Replace(ChrW(160), " ")
                    If CustomerInfo.Contact1.Length > 40 Then CustomerInfo.Contact1 = Left(CustomerInfo.Contact1, 40)
                    CustomerInfo.Status = CV.String(Row("status")).Trim
                    ' Only an exact "A" after trimming gives status "1"; every other value, blank
                    ' included, stores "0".
                    If CustomerInfo.Status.Trim = "A" Then
                        CustomerInfo.Status = "1"
                    Else
                        CustomerInfo.Status = "0"
                    End If
                    ' GroupCode joins slmcod with dlvby, or with "00" when dlvby is blank. For
                    ' example, slmcod "VN01" with a blank dlvby gives "VN0100", and "S2" with "B"
                    ' gives "S2B". The joined code also names the trip group upserted below.
                    CustomerInfo.GroupCode = CV.String(Row("slmcod")).Trim
                    If CV.String(Row("dlvby")).Trim <> "" Then
                        CustomerInfo.GroupCode &= CV.String(Row("dlvby")).Trim
                    Else
                        CustomerInfo.GroupCode &= "00"
                    End If
                    ' The group code prefix decides the types. "VN0100" with Term 0 gets VS and
                    ' CA, and the same code with Term 30 gets VS and CQ. "S2B" gets OB and CR
                    ' whatever the Term.
                    If CustomerInfo.GroupCode.StartsWith("VN") Then
                        CustomerInfo.BusinessType = "VS"
                        CustomerInfo.PayType = "CA"
                        If CustomerInfo.Term > 0 Then CustomerInfo.PayType = "CQ"
                    Else
                        CustomerInfo.BusinessType = "OB"
                        CustomerInfo.PayType = "CR"
                    End If
                    '-------------Customer TaxID-----------------
                    Try
                        ' The Try lets a sheet without a taxid column import with a blank TaxID;
                        ' DataRow throws when a named column is absent, and without this the whole
                        ' import would roll back.
                        CustomerInfo.TaxID = CV.String(Row("taxid")).Trim
                    Catch ex As Exception
                        CustomerInfo.TaxID = ""
                    End Try
                    '-------------Customer Tax Branch ID-----------------
                    Try
                        ' A branch ID is kept only alongside a tax ID. A TaxID with a blank
                        ' taxbranchid defaults the branch to "00000". No TaxID blanks the branch,
                        ' and a missing taxbranchid column also yields blank.
                        If CustomerInfo.TaxID.Trim <> "" Then
                            CustomerInfo.TaxBranchID = CV.String(Row("taxbranchid")).Trim
                            If CustomerInfo.TaxBranchID.Trim = "" Then CustomerInfo.TaxBranchID = "00000"
                        Else
                            CustomerInfo.TaxBranchID = ""
                        End If
                    Catch ex As Exception
                        CustomerInfo.TaxBranchID = ""
                    End Try

                    ' Company and branch come from the database on every row, not from the sheet;
                    ' BranchCode is derived from the CompanyID just fetched, so these two calls
                    ' must stay in this order.
                    CustomerInfo.CompanyID = Customer.Get_CompanyID
                    CustomerInfo.BranchCode = Customer.Get_BranchCode(CustomerInfo.CompanyID)
                    CustomerInfo.Latitude = ""
                    CustomerInfo.Longtitude = ""
                    CustomerInfo.TemporaryBill = 0

                    ' The cancel check sits after parsing but before any write for the current
                    ' row, so nothing from this row is saved and the rollback discards every
                    ' earlier row.
                    If _Cancel = True Then
                        Customer.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    '--------------------------Add/Update TripGroup--------------------------
                    TripGroupInfo.GroupCode = CustomerInfo.GroupCode
                    ' The trip group is keyed and named by the customer's GroupCode and tied to
                    ' the customer's branch. Once the first row naming a group creates it, each
                    ' later row naming the same group edits it again.
                    TripGroupInfo.GroupName = CustomerInfo.GroupCode
                    TripGroupInfo.BranchCode = CustomerInfo.BranchCode
                    If TripGroup.Exist_TripGroup(CustomerInfo.GroupCode) Then
                        TripGroup.EditTripGroup_Import(TripGroupInfo)
                    Else
                        TripGroup.AddTripGroup_Import(TripGroupInfo)
                    End If

                    TripGroupMemberInfo.GroupCode = TripGroupInfo.GroupCode
                    TripGroupMemberInfo.CustNo = CustomerInfo.CustNo
                    ' IsRecord is True when the group and customer pair was found and False
                    ' otherwise, and only a new pair gets a SeqNo from Get_Max_Member. The save
                    ' result lands in the shared Result unchecked, so a failed membership save
                    ' does not skip the customer.
                    If TripGroupMember.Exist_TripGroupMember(TripGroupMemberInfo.GroupCode, TripGroupMemberInfo.CustNo) Then
                        TripGroupMemberInfo.IsRecord = True
                    Else
                        TripGroupMemberInfo.IsRecord = False
                        TripGroupMemberInfo.SeqNo = TripGroupMember.Get_Max_Member(TripGroupMemberInfo.GroupCode)
                    End If
                    '-----------------------Add/Edit TripGroupMember---------------------------
                    Result = TripGroupMember.Save_TripGroupMember_Import(TripGroupMemberInfo)
                    '==============================================================================
                    '--------------------------------Add/Edit Customer-----------------------------
                    If Customer.Exist_Customer(CustomerInfo.CustNo) Then
                        ' A failed Edit or Add appends the quoted CustNo to ERR, logs the row and
                        ' moves on without counting it. Group and membership writes already made
                        ' for that row stay in the transaction.
                        RowReturn.Result = Customer.EditCustomer_Import(CustomerInfo)
                        If RowReturn.Result Then
                            RowReturn.Updated += 1
                        Else
                            ' Because ERR accumulates across rows, the Error line logged for the
                            ' third failing row lists all three CustNos, not just its own.
                            RowReturn.ERR &= CSQ(CustomerInfo.CustNo) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "CustNo=" & CustomerInfo.CustNo)
                            Continue For
                        End If
                    Else
                        RowReturn.Result = Customer.AddCustomer_Import(CustomerInfo)
                        If RowReturn.Result Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR &= CSQ(CustomerInfo.CustNo) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "CustNo=" & CustomerInfo.CustNo)
                            Continue For
                        End If
                    End If
                    '==============================================================================
                    RowReturn.Count += 1
                    ' DoEvents lets the form repaint the bar and process a cancel click between
                    ' rows, which is how _Cancel can change during the loop.
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                ' Runs once, after every row has been written and before the commit, so it works
                ' on the complete imported set; cancel and exceptions leave before reaching it.
                Customer.UpdateCustomerPromotion_Import_All_Customer()
                DB.CloseConnection()
            End If
            ' Row-level failures do not stop the commit, so rows that saved are kept and only the
            ' logged rows are missing; this line is also reached when the file does not exist.
            Customer.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            ' Any exception, from reading the sheet to a lookup, discards the whole import. The
            ' message is appended to ERR after any row keys already listed, Result becomes False,
            ' and the message is shown.
            Customer.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Nothing-sheet and empty-sheet Returns skip both commit and rollback, and a
            ' cancel may already have rolled back, so the check on Exist_Transaction ends whatever
            ' is still open without rolling back twice.
            If Customer.Exist_Transaction Then Customer.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Imports the TripGroup sheet by column position (code, name, branch), upserting each group by
    ''' GroupCode. It has no zero-row Return, so an empty sheet sets the bar's Maximum to 0, runs no
    ''' iterations and commits.
    ''' </summary>
    Friend Shared Function Import_TripGroup(ByRef iProgress As System.Windows.Forms.ProgressBar, _
                                            ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim TripGroup As New TripGroup
        Dim TripGroupInfo As TripGroup.TripGroupType

        TripGroup.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[TripGroup$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\TripGroup.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0
                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    ' Resetting the structure on each row clears any field an earlier row set, so
                    ' only the three sheet columns are passed to the save.
                    TripGroupInfo = Nothing
                    TripGroupInfo.GroupCode = CV.String(Row(0))
                    TripGroupInfo.GroupCode = TripGroupInfo.GroupCode.Replace(ChrW(160), " ")
                    TripGroupInfo.GroupName = CV.String(Row(1))
                    TripGroupInfo.GroupName = TripGroupInfo.GroupName.Replace(ChrW(160), " ")
                    TripGroupInfo.BranchCode = CV.String(Row(2))
                    TripGroupInfo.BranchCode = TripGroupInfo.BranchCode.Replace(ChrW(160), " ")

                    If _Cancel = True Then
                        TripGroup.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    If TripGroup.Exist_TripGroup(TripGroupInfo.GroupCode) Then
                        RowReturn.Result = TripGroup.EditTripGroup_Import(TripGroupInfo)
                        If RowReturn.Result Then
                            RowReturn.Updated += 1
                        Else
                            RowReturn.ERR &= CSQ(TripGroupInfo.GroupCode) & ","
                            ' The log line carries GroupCode, GroupName and BranchCode together
                            ' with the row number, so the failing sheet row can be matched without
                            ' opening the DataSet.
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "GroupCode=" & TripGroupInfo.GroupCode & ", GroupName=" & TripGroupInfo.GroupName & ", BranchCode=" & TripGroupInfo.BranchCode)
                            Continue For
                        End If
                    Else
                        RowReturn.Result = TripGroup.AddTripGroup_Import(TripGroupInfo)
                        If RowReturn.Result Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR &= CSQ(TripGroupInfo.GroupCode) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "GroupCode=" & TripGroupInfo.GroupCode & ", GroupName=" & TripGroupInfo.GroupName & ", BranchCode=" & TripGroupInfo.BranchCode)
                            Continue For
                        End If
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            TripGroup.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            TripGroup.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_TripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If TripGroup.Exist_Transaction Then TripGroup.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Imports the TripSchedule sheet of sales number, group code and visit date by position. Each
    ''' row adds one schedule entry, then the group's member list is brought in line with the
    ''' customers currently assigned to that group. Every saved row counts as Updated, and there is
    ''' no Exist_ check, so repeated rows are left to AddTripSchedule_Import to accept or refuse.
    ''' </summary>
    Friend Shared Function Import_TripSchedule(ByRef iProgress As System.Windows.Forms.ProgressBar, _
                                               ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim TripSchedule As New TripSchedule
        Dim TripGroup As New TripGroup
        Dim TripGroupMember As New TripGroupMember
        Dim TripScheduleInfo As TripSchedule.TripScheduleType

        TripSchedule.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[TripSchedule$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\TripSchedule.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0
                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    TripScheduleInfo.SalesNo = CV.String(Row(0))
                    TripScheduleInfo.SalesNo = TripScheduleInfo.SalesNo.Replace(ChrW(160), " ")
                    TripScheduleInfo.GroupCode = CV.String(Row(1))
                    TripScheduleInfo.GroupCode = TripScheduleInfo.GroupCode.Replace(ChrW(160), " ")
                    ' VisitDate is kept as text from the cell, with no date parsing in this
                    ' method.
                    TripScheduleInfo.VisitDate = CV.String(Row(2))
                    TripScheduleInfo.VisitDate = TripScheduleInfo.VisitDate.Replace(ChrW(160), " ")

                    If _Cancel = True Then
                        TripSchedule.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    RowReturn.Result = TripSchedule.AddTripSchedule_Import(TripScheduleInfo)
                    If RowReturn.Result Then
                        ' Membership is rebuilt when it has drifted. If the member table has rows
                        ' for the group but their count differs from the customer count, say 5
                        ' members against 6 customers, all members are deleted and recreated as 1
                        ' to 6. With no member rows the delete runs anyway before creating them.
                        ' Equal counts leave the list as it is.
                        If TripGroupMember.Has_Customer(TripScheduleInfo.GroupCode) Then
                            Dim cntCustomerInGroupTripCustomer As Integer = TripGroupMember.Get_Count_TripGroupMember(TripScheduleInfo.GroupCode)
                            Dim cntCustomerInGroupCustomer As Integer = TripGroupMember.Get_Count_Customer(TripScheduleInfo.GroupCode)

                            If cntCustomerInGroupTripCustomer <> cntCustomerInGroupCustomer Then
                                TripGroupMember.DeleteTripGroupMember(TripScheduleInfo.GroupCode)
                                'Re-Create TripGroupMember
                                Create_Customer_Trip(TripScheduleInfo.GroupCode)
                            End If
                        Else
                            TripGroupMember.DeleteTripGroupMember(TripScheduleInfo.GroupCode)
                            Create_Customer_Trip(TripScheduleInfo.GroupCode)
                        End If
                        '=============================
                        Result = TripSchedule.Update_TripGroupMember_last_modified(TripScheduleInfo.GroupCode)
                        ' Both last-modified updates run for every saved schedule row, whether or
                        ' not membership was rebuilt, and their results go to Result without being
                        ' checked.
                        Result = TripSchedule.Update_TripGroup_last_modified(TripScheduleInfo.GroupCode)
                        '=============================
                        RowReturn.Updated += 1
                    Else
                        ' Schedule rows have no single key, so ERR and the log carry SalesNo,
                        ' GroupCode and VisitDate together.
                        RowReturn.ERR &= CSQ(TripScheduleInfo.SalesNo & " " & TripScheduleInfo.GroupCode & " " & TripScheduleInfo.VisitDate) & ","
                        SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "SalesNo=" & TripScheduleInfo.SalesNo & ", GroupCode=" & TripScheduleInfo.GroupCode & ", VisitDate=" & TripScheduleInfo.VisitDate)
                        Continue For
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            TripSchedule.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            TripSchedule.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_TripSchedule", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If TripSchedule.Exist_Transaction Then TripSchedule.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Rebuilds trip-group membership from the customers Select_CustomerByGroup returns for the
    ''' code, numbering them 1, 2, 3 in the order of the "Customer" table. Each member is first
    ''' edited and added only when the edit reports False, so it works whether or not earlier rows
    ''' remain. It runs inside the caller's transaction, and the caller does not read its return
    ''' value.
    ''' </summary>
    Private Shared Function Create_Customer_Trip(ByVal iGroupCode As String) As Boolean
        Dim Customer As New Customer
        Dim TripGroupMember As New TripGroupMember

        Try
            Dim DS As New DataSet
            Customer.Select_CustomerByGroup(DS, iGroupCode)
            Dim mySeq As Integer = 1
            '----Add TripMemberGroup----
            For Each R As DataRow In DS.Tables("Customer").Rows
                Dim TripGroupMemberInfo As New TripGroupMember.TripGroupMemberType
                ' GroupCode is read from each returned customer row rather than from iGroupCode.
                TripGroupMemberInfo.GroupCode = CV.String(R("GroupCode"))
                TripGroupMemberInfo.CustNo = CV.String(R("CustNo"))
                TripGroupMemberInfo.SeqNo = mySeq

                If Not TripGroupMember.EditTripGroupMember(TripGroupMemberInfo) Then
                    TripGroupMember.AddTripGroupMember(TripGroupMemberInfo)
                End If
                mySeq += 1
            Next
        Catch ex As Exception
            ' Errors are shown and passed on, so the calling import rolls back its own
            ' transaction.
            MessageBox.Show(ex.Message, "Create_Customer_Trip", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Imports PriceList rows of list number, item, unit, factor and price. Whenever the number in
    ''' column 0 changes, the price list header is created or edited, and each row's item line is
    ''' then upserted by list, item and unit. Only item lines count in Inserted and Updated; header
    ''' writes are not counted.
    ''' </summary>
    Friend Shared Function Import_PriceList(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim PriceList As New PriceList
        Dim PriceListInfo As PriceList.PriceListType = Nothing
        Dim PriceListItemInfo As PriceList.PriceListItemType = Nothing

        PriceList.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[PriceList$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\PriceList.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0

                ' Tracks the last header written so consecutive rows of one list reuse it. For
                ' list numbers P1, P1, P2, P1 the header is upserted at rows 1, 3 and 4. A blank
                ' number at the top of the sheet equals this initial empty value, so no header is
                ' written for it.
                Dim PriceListNo_Old As String = "" 'old Price List No
                Dim PriceListNo_New As String
                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    PriceListNo_New = CV.String(Row(0)).Trim

                    If PriceListNo_New <> PriceListNo_Old Then
                        ' The description copies the number, and PriceRequest 0 and Approved 1 are
                        ' fixed for every imported list.
                        PriceListInfo.PriceListNo = PriceListNo_New
                        PriceListInfo.PriceListDesc = PriceListInfo.PriceListNo
                        PriceListInfo.PriceRequest = 0
                        PriceListInfo.Approved = 1
                        If PriceList.Exist_PriceList(PriceListInfo.PriceListNo) Then
                            RowReturn.Result = PriceList.EditPriceList_Import(PriceListInfo)
                            If RowReturn.Result Then
                            Else
                                RowReturn.ERR &= CSQ(PriceListInfo.PriceListNo) & ","
                                SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "PriceListNo=" & PriceListInfo.PriceListNo)
                                Continue For
                            End If
                        Else
                            RowReturn.Result = PriceList.AddPriceList_Import(PriceListInfo)
                            If RowReturn.Result Then
                            Else
                                RowReturn.ERR &= CSQ(PriceListInfo.PriceListNo) & ","
                                SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "PriceListNo=" & PriceListInfo.PriceListNo)
                                Continue For
                            End If
                        End If
                        ' Old is updated only after the header saved. A failed header write leaves
                        ' through Continue For first, so the next row with the same number tries
                        ' the header again.
                        PriceListNo_Old = PriceListNo_New
                    End If
                    '-------------------------------------------------------------------------
                    PriceListItemInfo.PriceListNo = PriceListNo_New
                    PriceListItemInfo.ItemCode = CV.String(Row(1)).Trim
                    PriceListItemInfo.UnitCode = CV.String(Row(2)).Trim
                    PriceListItemInfo.UnitFactor = CV.String(Row(3)).Trim
                    PriceListItemInfo.UnitPrice = CV.String(Row(4)).Trim
                    PriceListItemInfo.UnitVat = 0
                    '-------------------------------------------------------------------------
                    If _Cancel = True Then
                        PriceList.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If
                    ' Item lines are keyed by list number, item code and unit code, so the same
                    ' item in two units makes two lines, and a repeated triple in the sheet edits
                    ' the line saved by the earlier row.
                    If PriceList.Exist_PriceListItem(PriceListItemInfo.PriceListNo, PriceListItemInfo.ItemCode, PriceListItemInfo.UnitCode) Then
                        RowReturn.Result = PriceList.EditPriceListItem_Import(PriceListItemInfo)
                        If RowReturn.Result Then
                            RowReturn.Updated += 1
                        Else
                            RowReturn.ERR &= CSQ(PriceListItemInfo.ItemCode) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "ItemCode=" & PriceListItemInfo.ItemCode & "UnitCode=" & PriceListItemInfo.UnitCode)
                            Continue For
                        End If
                    Else
                        RowReturn.Result = PriceList.AddPriceListItem_Import(PriceListItemInfo)
                        If RowReturn.Result Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR &= CSQ(PriceListItemInfo.ItemCode) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "ItemCode=" & PriceListItemInfo.ItemCode & "UnitCode=" & PriceListItemInfo.UnitCode)
                            Continue For
                        End If
                    End If
                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            PriceList.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            PriceList.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_PriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If PriceList.Exist_Transaction Then PriceList.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Imports the Van sheet of van number and warehouse code by position. It first makes sure a
    ''' default van "000" exists, then upserts each van by number with company and branch taken from
    ''' the database.
    ''' </summary>
    Friend Shared Function Import_Van(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim Van As New Van
        Dim VanInfo As Van.VanType = Nothing

        Van.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[Van$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\Van.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0

                ' Company and branch are read once before the loop and applied to every van,
                ' instead of being refetched per row as in the customer import.
                Dim CompanyID As String = Van.Get_CompanyID
                Dim BranchCode As String = Van.Get_BranchCode

                ' The default van is created outside the counts: it is not added to Inserted and
                ' its save result is not checked. Import_Salesman creates the same van and assigns
                ' it to salesmen whose van cell is blank.
                If Not Van.Exist_Van("000") Then
                    VanInfo = Nothing
                    VanInfo.VanNo = "000"
                    VanInfo.VanDesc = "Van Default"
                    VanInfo.CarLicense = "000"
                    VanInfo.CompanyID = CompanyID
                    VanInfo.BranchCode = BranchCode

                    Van.AddVan_Import(VanInfo)
                End If

                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    ' VanInfo is not reset between rows, but every field the loop passes on is
                    ' reassigned. VanDesc copies the number, and CarLicense and PrefixCode are set
                    ' blank.
                    VanInfo.VanNo = CV.String(Row(0))
                    VanInfo.VanNo = VanInfo.VanNo.Replace(ChrW(160), " ")
                    VanInfo.VanDesc = VanInfo.VanNo
                    VanInfo.CarLicense = ""
                    VanInfo.CompanyID = CompanyID
                    VanInfo.BranchCode = BranchCode

                    VanInfo.WHCode = CV.String(Row(1))
                    VanInfo.WHCode = VanInfo.WHCode.Replace(ChrW(160), " ")
                    VanInfo.PrefixCode = ""

                    If _Cancel = True Then
                        Van.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    If Van.Exist_Van(VanInfo.VanNo) Then
                        RowReturn.Result = Van.EditVan_Import(VanInfo)
                        If RowReturn.Result Then
                            RowReturn.Updated += 1
                        Else
                            RowReturn.ERR &= CSQ(VanInfo.VanNo) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "VanNo=" & VanInfo.VanNo)
                            Continue For
                        End If
                    Else
                        RowReturn.Result = Van.AddVan_Import(VanInfo)
                        If RowReturn.Result Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR &= CSQ(VanInfo.VanNo) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "VanNo=" & VanInfo.VanNo)
                            Continue For
                        End If
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            Van.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            Van.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Van", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Van.Exist_Transaction Then Van.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Imports the Salesman sheet of salesman number and van number. For each row it also upserts a
    ''' matching employee record and replaces its branch link, then upserts the salesman itself. The
    ''' employee work runs before the cancel check and is neither counted nor checked. Only the
    ''' Sales upsert drives Inserted, Updated and the error log.
    ''' </summary>
    Friend Shared Function Import_Salesman(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim Van As New Van
        Dim Sales As New Sales
        Dim Employee As New Employee
        Dim VanInfo As Van.VanType = Nothing
        Dim SalesInfo As Sales.SalesType = Nothing


        Sales.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[Salesman$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\Salesman.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0
                Dim CompanyID As String = Van.Get_CompanyID
                Dim BranchCode As String = Van.Get_BranchCode

                '-----------------------------------------------------------------------------------
                If Not Van.Exist_Van("000") Then
                    VanInfo = Nothing
                    VanInfo.VanNo = "000"
                    VanInfo.VanDesc = "Van Default"
                    VanInfo.CarLicense = "000"
                    VanInfo.CompanyID = CompanyID
                    VanInfo.BranchCode = BranchCode

                    Van.AddVan_Import(VanInfo)
                End If

                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    ' SalesInfo is cleared on each row. The name defaults to the number, the
                    ' password is blank, and the supervisor is fixed at "Sup01".
                    SalesInfo = Nothing
                    SalesInfo.SalesNo = CV.String(Row(0))
                    SalesInfo.SalesNo = SalesInfo.SalesNo.Replace(ChrW(160), " ")
                    SalesInfo.SalesName = SalesInfo.SalesNo
                    SalesInfo.Passwd = ""
                    SalesInfo.SupNo = "Sup01"
                    SalesInfo.CompanyID = CompanyID
                    SalesInfo.BranchCode = BranchCode
                    ' A blank van cell falls back to the default van "000" made sure of above, so
                    ' every salesman refers to some van.
                    If CV.String(Row(1)) <> "" Then
                        SalesInfo.VanNo = CV.String(Row(1))
                        SalesInfo.VanNo = SalesInfo.VanNo.Replace(ChrW(160), " ")
                    Else
                        SalesInfo.VanNo = "000"
                    End If

                    SalesInfo.PaymentCode = ""
                    '-----------------------------------------------------------------------------------
                    '-----------------------------------------------------------------------------------
                    Dim Emp As Employee.EmployeeRecord = Nothing
                    ' The employee mirrors the salesman: same code and name, status "N", position
                    ' "P01" and manager "Sup01", with every personal, address and contact field
                    ' blank.
                    Emp.EmpCode = SalesInfo.SalesNo
                    Emp.EmpName = SalesInfo.SalesName
                    Emp.EmpStatus = "N"
                    Emp.PositionCode = "P01"
                    Emp.ManagerNo = "Sup01"
                    Emp.CompanyID = SalesInfo.CompanyID
                    Emp.BranchCode = SalesInfo.BranchCode
                    Emp.PersonelID = "" '--ID
                    Emp.Address1 = "" '--Address1
                    Emp.Address2 = "" '--Address2
                    Emp.Tumbol = "" '--Tumbol
                    Emp.AmphurCode = "" '--District Code
                    Emp.ProvCode = "" '--Province Code
                    Emp.Postcode = "" '--Postcode
                    Emp.Phone = "" '--Phone
                    Emp.Email = "" '--Email
                    Emp.Contact1 = ""
                    Emp.Contact2 = ""
                    Emp.BirthDay = ""

                    If Employee.Exist_Employee(Emp.EmpCode) Then
                        Result = Employee.Edit_Employee_Import(Emp)
                    Else
                        Result = Employee.Add_Employee_Import(Emp)
                    End If


                    ' Existing branch links for the employee are deleted first and one is then
                    ' saved for the current company and branch, so importing the same sheet again
                    ' does not add further link rows.
                    Employee.Delete_EmpOfBranch(Emp.EmpCode)

                    Dim EmpBranchInfo As New Employee.EmpOfBranchRecord
                    EmpBranchInfo.EmpCode = Emp.EmpCode
                    EmpBranchInfo.CompanyID = SalesInfo.CompanyID
                    EmpBranchInfo.BranchCode = SalesInfo.BranchCode

                    Result = Employee.Save_EmpOfBranch(EmpBranchInfo)
                    '-----------------------------------------------------------------------------------
                    If _Cancel = True Then
                        Sales.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    If Sales.Exist_Salesman(SalesInfo.SalesNo) Then
                        RowReturn.Result = Sales.EditSales_Import(SalesInfo)
                        If RowReturn.Result Then
                            RowReturn.Updated += 1
                        Else
                            RowReturn.ERR &= CSQ(SalesInfo.SalesNo) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "SalesNo=" & SalesInfo.SalesNo)
                            Continue For
                        End If
                    Else
                        RowReturn.Result = Sales.AddSales_Import(SalesInfo)
                        If RowReturn.Result Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR &= CSQ(SalesInfo.SalesNo) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "SalesNo=" & SalesInfo.SalesNo)
                            Continue For
                        End If
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            Sales.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            Sales.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Sales.Exist_Transaction Then Sales.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Replaces salesman-to-product assignments with the SalesProduct sheet's pairs.
    ''' Delete_Product_Sales_Import runs once, after the empty-sheet check, so a missing or empty
    ''' sheet leaves existing assignments in place while a sheet with rows clears them first. Every
    ''' saved pair counts as Inserted.
    ''' </summary>
    Friend Shared Function Import_Salesman_Product(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim Sales As New Sales

        Sales.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Dim SalesNo As String
                Dim ItemCode As String
                Ds = DB.GetDataExcel("[SalesProduct$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\SalesProduct.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0

                ' The delete runs inside the transaction, so a cancel or an exception restores the
                ' previous assignments along with undoing the new ones.
                Sales.Delete_Product_Sales_Import()

                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    SalesNo = CV.String(Row(0))
                    SalesNo = SalesNo.Replace(ChrW(160), " ")
                    ItemCode = CV.String(Row(1))
                    ItemCode = ItemCode.Replace(ChrW(160), " ")

                    If _Cancel = True Then
                        Sales.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    RowReturn.Result = Sales.Save_Product_Sales_Import(False, SalesNo, ItemCode)
                    If RowReturn.Result Then
                        RowReturn.Inserted += 1
                    Else
                        RowReturn.ERR &= CSQ(ItemCode) & ","
                        SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "SalesNo=" & SalesNo & ", ItemCode=" & ItemCode)
                        Continue For
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            Sales.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            Sales.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Salesman_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Sales.Exist_Transaction Then Sales.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Imports sales targets by position: salesman, year-month, target type, code, month, amount
    ''' and quantity. Existing targets are replaced one salesman-and-period block at a time. CInt
    ''' and CDbl convert month, amount and quantity, so a non-numeric cell throws and rolls back the
    ''' whole import instead of skipping the row.
    ''' </summary>
    Friend Shared Function Import_SalesTarget(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim Sales As New Sales

        Dim SalesNo_New As String = ""
        Dim YearMonth_New As String = ""
        Dim TargetType_New, TargetCode_New, TargetMonth_New As String
        Dim TargetAmt_New, TargetQty_New As String
        Dim key As String = ""
        RowReturn.ERR = ""
        Sales.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[SalesTarget$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                ' The log file name keeps the $ from the sheet name, giving SalesTarget$.err.
                FileError = Application.StartupPath & "\Import\" & "\SalesTarget$.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0

                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    SalesNo_New = CV.String(Row(0))
                    SalesNo_New = SalesNo_New.Replace(ChrW(160), " ")
                    YearMonth_New = CV.String(Row(1))

                    TargetType_New = CV.String(Row(2))
                    TargetCode_New = CV.String(Row(3))
                    TargetMonth_New = CV.String(Row(4))
                    TargetAmt_New = CV.String(Row(5))
                    TargetQty_New = CV.String(Row(6))

                    ' Targets for a salesman and period are deleted when that pair first appears
                    ' after a different pair, so each block of consecutive rows replaces the
                    ' stored set. For rows (S1,M1), (S1,M1), (S2,M1), deletes run before rows 1
                    ' and 3. If (S1,M1) came back later, its second block would delete what the
                    ' first block saved.
                    If Not key.Equals(SalesNo_New & YearMonth_New) Then
                        Sales.Delete_SalesTarget_Import(SalesNo_New, YearMonth_New)
                        key = SalesNo_New & YearMonth_New
                    End If

                    ' A new block's delete has already run when this check fires; the rollback on
                    ' cancel undoes it.
                    If _Cancel = True Then
                        Sales.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    RowReturn.Result = Sales.Save_SalesTarget_Import(False, SalesNo_New, YearMonth_New, TargetType_New, TargetCode_New, CInt(TargetMonth_New), CDbl(TargetAmt_New), CDbl(TargetQty_New))
                    If RowReturn.Result Then
                        RowReturn.Inserted += 1
                    Else
                        RowReturn.ERR &= CSQ(TargetCode_New) & ","
                        SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "SalesNo=" & SalesNo_New & ", YearMonth=" & YearMonth_New & ", TargetType=" & TargetType_New & ", TargetCode=" & TargetCode_New)
                        Continue For
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            Sales.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            Sales.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_SalesTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Sales.Exist_Transaction Then Sales.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function

    ''' <summary>
    ''' Loads opening warehouse stock from the BeginStockWHS sheet of warehouse, item and quantity
    ''' as receive documents. Consecutive rows with the same warehouse share one document header.
    ''' Each row adds a numbered detail line and overwrites the stock record for that warehouse and
    ''' item. Inserted counts documents, Count counts detail lines, and Updated is not used.
    ''' </summary>
    Friend Shared Function Import_Stock_WH(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim Transac As New Transac
        Dim StockOnVan As New StockOnVan
        Dim DocNumber As New DocNumber
        Dim Unit As New UnitOfItem
        Dim THInfo As Transac.TransacHeaderType = Nothing
        Dim TDInfo As Transac.TransacDetailType = Nothing

        Dim SupNo_New, SupNo_Old, WHCode_New, WHCode_Old As String
        Dim DocNo As String = ""
        Dim TransacType_Old As String
        Dim TransacType_New As String
        Dim RefNo As String
        ' Seq_new is a Short, so one document passing 32767 lines would raise an overflow and roll
        ' back the whole import.
        Dim Seq_new As Short
        Dim DocNetTotal As Double = 0

        Transac.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[BeginStockWHS$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If

                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\BeginStockWHS.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If

                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0
                SupNo_Old = ""
                WHCode_Old = ""
                TransacType_Old = ""

                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    RefNo = ""
                    ' The type is fixed at "A" and the supplier is fetched on every row. A new
                    ' document therefore starts when the warehouse changes or Get_SupplierCode
                    ' returns a different value.
                    TransacType_New = "A"
                    SupNo_New = Transac.Get_SupplierCode

                    WHCode_New = CV.String(Row(0))
                    WHCode_New = WHCode_New.Replace(ChrW(160), " ")

                    ' Starting a new document first closes the previous one by writing its net
                    ' total from the lines summed since it began. WHCode_Old is empty only before
                    ' the first document, which is how the first pass skips this.
                    If SupNo_New <> SupNo_Old OrElse WHCode_New <> WHCode_Old OrElse TransacType_New <> TransacType_Old Then
                        'first time not Update
                        If WHCode_Old <> "" Then
                            Transac.Update_NetTotal_Import(DocNo, TransacType_New, DocNetTotal)
                        End If

                        Select Case TransacType_New.ToUpper()
                            Case "A"
                                ' GenDocNo produces the next received-from-supplier number for the
                                ' branch. UpdateDocNo_Import records it only after the header has
                                ' saved.
                                DocNo = DocNumber.GenDocNo(Transac.Get_BranchCode(), DocNumber.TransactionType.Received_Supplier, True, 1)
                            Case Else
                                DocNo = ""
                                RowReturn.ERR = TransacType_New & " : Invalid TransacType Data.!!!"
                                SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "WH=" & WHCode_New & ", TransacType=" & THInfo.TransacType)
                                Continue For
                        End Select

                        ' The header stores the supplier in FromVanNo and the warehouse in VanNo,
                        ' is stamped with LANRERO.CurrentDate and CurrentTime_HHmm, and is marked
                        ' approved, stock-updating and exported.
                        THInfo.DocNo = DocNo
                        THInfo.TransacType = TransacType_New
                        THInfo.DocDate = LANRERO.CurrentDate
                        THInfo.DocTime = LANRERO.CurrentTime_HHmm
                        THInfo.RefNo = RefNo
                        THInfo.RefDate = ""
                        THInfo.FromVanNo = SupNo_New
                        THInfo.VanNo = WHCode_New
                        THInfo.SalesNo = ""
                        THInfo.CompanyID = Transac.Get_CompanyID
                        THInfo.BranchCode = Transac.Get_BranchCode
                        THInfo.DocStatus = "N"
                        THInfo.Approved = 1
                        THInfo.UpdateStk = 1
                        THInfo.Export = 1
                        ' AddTransacHeader_Import signals success with 1. On failure ERR is
                        ' replaced, not appended, with Transac.ERR, and the row is skipped before
                        ' the Old values are set, so the next row tries a new header again.
                        If Transac.AddTransacHeader_Import(THInfo) = 1 Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR = Transac.ERR
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "WH=" & WHCode_New & ", TransacType=" & THInfo.TransacType)
                            Continue For
                        End If
                        Select Case TransacType_New.ToUpper()
                            Case "A"
                                DocNumber.UpdateDocNo_Import(DocNo, DocNumber.TransactionType.Received_Supplier)
                        End Select

                        ' Remembering the keys and resetting the sequence to 1 and the running
                        ' total to 0 marks where the new document's lines begin.
                        SupNo_Old = SupNo_New
                        WHCode_Old = WHCode_New
                        TransacType_Old = TransacType_New
                        Seq_new = 1
                        DocNetTotal = 0
                    End If
                    '==================================================================================
                    TDInfo.DocNo = DocNo
                    TDInfo.TransacType = TransacType_New
                    TDInfo.Seq = Seq_new
                    TDInfo.ItemCode = CV.String(Row(1))
                    TDInfo.ItemCode = TDInfo.ItemCode.Replace(ChrW(160), " ") 'ExcelChar
                    TDInfo.IsFree = 0
                    ' Every line is stored in the item's smallest unit with factor 1, so the
                    ' column 2 quantity is read as a count of that unit, and the price is looked
                    ' up for that same unit.
                    TDInfo.UnitCode = Unit.Get_UnitCode_Smallest_Import(TDInfo.ItemCode)
                    TDInfo.UnitCode = TDInfo.UnitCode.Replace(ChrW(160), " ") 'ExcelChar
                    TDInfo.UnitFactor = 1
                    TDInfo.Qty = CV.Integer(Row(2))
                    TDInfo.Price = Unit.Get_UnitPrice_Import(TDInfo.ItemCode, TDInfo.UnitCode)
                    ' Amount stays 0 for warehouse stock, so DocNetTotal and the total written for
                    ' these documents stay 0, unlike the van import, which multiplies quantity by
                    ' price.
                    TDInfo.Amount = 0
                    TDInfo.InvNumber = ""
                    TDInfo.InvDate = ""
                    TDInfo.RTypeCode = ""

                    TDInfo.KeyInQty = TDInfo.Qty
                    TDInfo.NetAmount = TDInfo.Amount

                    ' Seq_new and DocNetTotal advance as soon as the detail saves; if the stock
                    ' save then fails, the detail stays in the document but the row is left out of
                    ' Count.
                    If Transac.AddTransacDetail_Import(TDInfo) = 1 Then
                        DocNetTotal += TDInfo.Amount
                        Seq_new += 1

                        Dim SOV As New StockOnVan.StockOnVanType
                        ' The stock record for the warehouse and item is fetched and its OnhandQty
                        ' replaced by the imported quantity, not added to it, and DamageQty is
                        ' reset to 0.
                        SOV = StockOnVan.Get_StockOnVan(THInfo.VanNo, TDInfo.ItemCode)
                        SOV.OnhandQty = TDInfo.Qty
                        SOV.DamageQty = 0

                        RowReturn.Result = StockOnVan.Save_StockOnVan_Import(SOV)
                        If RowReturn.Result Then
                        Else
                            RowReturn.ERR = StockOnVan.ERR
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "WH=" & WHCode_New & ", TransacType=" & THInfo.TransacType & ", ItemCode=" & TDInfo.ItemCode)
                            Continue For
                        End If
                    Else
                        RowReturn.ERR = Transac.ERR
                        SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "WH=" & WHCode_New & ", TransacType=" & THInfo.TransacType & ", ItemCode=" & TDInfo.ItemCode)
                        Continue For
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                ' The last document never meets a change of key inside the loop, so its total is
                ' written here once the rows run out.
                If WHCode_Old <> "" Then
                    Transac.Update_NetTotal_Import(DocNo, TransacType_New, DocNetTotal)
                End If
                DB.CloseConnection()
            End If
            Transac.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            Transac.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Stock_WH", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Transac.Exist_Transaction Then Transac.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Loads opening van stock from BeginStockVan (van, item, quantity) as transfer-to-van
    ''' documents of type "1". It follows Import_Stock_WH, except that the source warehouse, branch
    ''' and salesman are looked up from the van number. Line amounts are quantity times price, so
    ''' document totals carry real values.
    ''' </summary>
    Friend Shared Function Import_Stock_Van(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim Transac As New Transac
        Dim StockOnVan As New StockOnVan
        Dim DocNumber As New DocNumber
        Dim Unit As New UnitOfItem
        Dim THInfo As Transac.TransacHeaderType = Nothing
        Dim TDInfo As Transac.TransacDetailType = Nothing

        Dim WHCode_New, WHCode_Old, VanNo_New, VanNo_Old As String
        Dim DocNo As String = ""
        Dim TransacType_Old As String
        Dim TransacType_New As String
        Dim RefNo As String
        Dim Seq_new As Short
        Dim DocNetTotal As Double = 0

        Transac.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[BeginStockVan$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If

                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\BeginStockVan.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If

                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0
                WHCode_Old = ""
                VanNo_Old = ""
                TransacType_Old = ""

                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    RefNo = ""
                    TransacType_New = "1"

                    VanNo_New = CV.String(Row(0))
                    ' The warehouse is looked up from the van rather than read from the sheet, and
                    ' the new-document test compares both, so consecutive rows of one van share a
                    ' document.
                    WHCode_New = Transac.Get_WHCode(VanNo_New)
                    WHCode_New = WHCode_New.Replace(ChrW(160), " ")

                    If WHCode_New <> WHCode_Old OrElse VanNo_New <> VanNo_Old OrElse TransacType_New <> TransacType_Old Then
                        'first time not Update
                        If VanNo_Old <> "" Then
                            Transac.Update_NetTotal_Import(DocNo, TransacType_New, DocNetTotal)
                        End If

                        Dim BranchCode As String = ""
                        ' The document number series is chosen by the van's branch from
                        ' Get_BranchCode_ByVan rather than the session branch, so vans of
                        ' different branches draw numbers separately.
                        BranchCode = Transac.Get_BranchCode_ByVan(VanNo_New)
                        Select Case TransacType_New.ToUpper()
                            Case "1"
                                DocNo = DocNumber.GenDocNo(BranchCode, DocNumber.TransactionType.ToVanType, True, 1)
                            Case Else
                                DocNo = ""
                                RowReturn.ERR = TransacType_New & " : Invalid TransacType Data.!!!"
                                SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "WH=" & VanNo_New & ", TransacType=" & THInfo.TransacType)
                                Continue For
                        End Select

                        THInfo.DocNo = DocNo
                        THInfo.TransacType = TransacType_New
                        THInfo.DocDate = LANRERO.CurrentDate
                        THInfo.DocTime = LANRERO.CurrentTime_HHmm
                        THInfo.RefNo = RefNo
                        THInfo.RefDate = ""
                        ' The direction is the reverse of the warehouse import: the warehouse is
                        ' the source in FromVanNo and the van is VanNo, so the stock record below
                        ' is keyed by van.
                        THInfo.FromVanNo = WHCode_New
                        THInfo.VanNo = VanNo_New
                        THInfo.SalesNo = Transac.Get_SalesNo(THInfo.VanNo)
                        THInfo.CompanyID = Transac.Get_CompanyID
                        THInfo.BranchCode = Transac.Get_BranchCode_ByVan(THInfo.VanNo)
                        THInfo.DocStatus = "N"
                        THInfo.Approved = 1
                        THInfo.UpdateStk = 1
                        THInfo.Export = 1
                        If Transac.AddTransacHeader_Import(THInfo) = 1 Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR = Transac.ERR
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "WH=" & VanNo_New & ", TransacType=" & THInfo.TransacType)
                            Continue For
                        End If

                        Select Case TransacType_New.ToUpper()
                            Case "1"
                                DocNumber.UpdateDocNo_Import(DocNo, DocNumber.TransactionType.ToVanType)
                        End Select

                        WHCode_Old = WHCode_New
                        VanNo_Old = VanNo_New
                        TransacType_Old = TransacType_New
                        Seq_new = 1
                        DocNetTotal = 0
                    End If

                    '==================================================================================
                    TDInfo.DocNo = DocNo
                    TDInfo.TransacType = TransacType_New
                    TDInfo.Seq = Seq_new
                    TDInfo.ItemCode = CV.String(Row(1))
                    TDInfo.ItemCode = TDInfo.ItemCode.Replace(ChrW(160), " ") 'ExcelChar
                    TDInfo.IsFree = 0
                    TDInfo.UnitCode = Unit.Get_UnitCode_Smallest_Import(TDInfo.ItemCode)
                    TDInfo.UnitCode = TDInfo.UnitCode.Replace(ChrW(160), " ") 'ExcelChar
                    TDInfo.UnitFactor = 1
                    TDInfo.Qty = CV.Integer(Row(2))
                    TDInfo.Price = Unit.Get_UnitPrice_Import(TDInfo.ItemCode, TDInfo.UnitCode)
                    ' Example: Qty 12 at a looked-up price of 3.5 gives Amount 42. That amount is
                    ' added to DocNetTotal and written as the document total when the van changes
                    ' or the loop ends.
                    TDInfo.Amount = TDInfo.Qty * TDInfo.Price
                    TDInfo.InvNumber = ""
                    TDInfo.InvDate = ""
                    TDInfo.RTypeCode = ""

                    TDInfo.KeyInQty = TDInfo.Qty
                    TDInfo.NetAmount = TDInfo.Amount

                    If Transac.AddTransacDetail_Import(TDInfo) = 1 Then
                        DocNetTotal += TDInfo.Amount
                        Seq_new += 1

                        Dim SOV As New StockOnVan.StockOnVanType
                        SOV = StockOnVan.Get_StockOnVan(THInfo.VanNo, TDInfo.ItemCode)
                        SOV.OnhandQty = TDInfo.Qty
                        SOV.DamageQty = 0

                        RowReturn.Result = StockOnVan.Save_StockOnVan_Import(SOV)
                        If RowReturn.Result Then
                        Else
                            RowReturn.ERR = StockOnVan.ERR
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "WH=" & VanNo_New & ", TransacType=" & THInfo.TransacType & ", ItemCode=" & TDInfo.ItemCode)
                            Continue For
                        End If
                    Else
                        RowReturn.ERR = Transac.ERR
                        SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "WH=" & VanNo_New & ", TransacType=" & THInfo.TransacType & ", ItemCode=" & TDInfo.ItemCode)
                        Continue For
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                If VanNo_Old <> "" Then
                    Transac.Update_NetTotal_Import(DocNo, TransacType_New, DocNetTotal)
                End If
                DB.CloseConnection()
            End If
            Transac.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            Transac.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Stock_Van", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Transac.Exist_Transaction Then Transac.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function

    ''' <summary>
    ''' Imports the Item sheet by header name, upserting products by ItemCode. Width, Length,
    ''' Height, Volume and Point map to Factor1 through Factor5, and IsMustSell maps to Factor9.
    ''' Every imported product is stored as approved.
    ''' </summary>
    Friend Shared Function Import_Item(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim Item As New Product
        Dim ItemInfo As Product.ProductType = Nothing

        Item.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[Item$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If
                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\Item.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0
                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    '--------------Column ItemCode-------------------
                    ItemInfo.ItemCode = CV.String(Row("ItemCode")).Trim
                    ItemInfo.ItemCode = ItemInfo.ItemCode.Replace(ChrW(160), " ")
                    ItemInfo.ItemDesc = CV.String(Row("ItemDesc")).Trim
                    ItemInfo.ItemDesc = ItemInfo.ItemDesc.Replace(ChrW(160), " ")
                    ' Descriptions longer than 80 characters are cut to their first 80 instead of
                    ' failing the row.
                    If ItemInfo.ItemDesc.Length > 80 Then ItemInfo.ItemDesc = Left(ItemInfo.ItemDesc, 80)

                    ItemInfo.ClassCode = CV.String(Row("ClassCode")).Trim
                    ItemInfo.ClassCode = ItemInfo.ClassCode.Replace(ChrW(160), " ")
                    ItemInfo.CategoryCode = CV.String(Row("CategoryCode")).Trim
                    ItemInfo.CategoryCode = ItemInfo.CategoryCode.Replace(ChrW(160), " ")
                    ' CChar keeps only the first character of the cell text, so "Y" and "Yes" both
                    ' store Y.
                    ItemInfo.IsCancel = CChar(CV.String(Row("IsCancel")))
                    ItemInfo.VatStatus = CChar(CV.String(Row("VatStatus")))
                    ItemInfo.Weight = CV.Double(Row("Weight"))
                    ItemInfo.Factor1 = CV.Double(Row("Width"))
                    ItemInfo.Factor2 = CV.Double(Row("Length"))
                    ItemInfo.Factor3 = CV.Double(Row("Height"))
                    ItemInfo.Factor4 = CV.Double(Row("Volume"))
                    ItemInfo.Factor5 = CV.Double(Row("Point"))
                    ItemInfo.Factor9 = CV.Double(Row("IsMustSell"))
                    ItemInfo.IsCase = CV.Integer(Row("IsCase"))
                    ItemInfo.Approved = 1

                    If _Cancel = True Then
                        Item.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    ' A row whose ItemCode is already present edits that product, so a code
                    ' repeated in the sheet is saved by its first row and overwritten by the later
                    ' one.
                    If Item.Exist_Product(ItemInfo.ItemCode) Then
                        RowReturn.Result = Item.EditProduct_Import(ItemInfo)
                        If RowReturn.Result Then
                            RowReturn.Updated += 1
                        Else
                            RowReturn.ERR &= CSQ(ItemInfo.ItemCode) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "ItemCode=" & ItemInfo.ItemCode)
                            Continue For
                        End If
                    Else
                        RowReturn.Result = Item.AddProduct_Import(ItemInfo)
                        If RowReturn.Result Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR &= CSQ(ItemInfo.ItemCode) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "ItemCode=" & ItemInfo.ItemCode)
                            Continue For
                        End If
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            Item.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            Item.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Item.Exist_Transaction Then Item.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
    ''' <summary>
    ''' Imports item units keyed by item and unit code, with factor, price, cost and the EAN13
    ''' column as barcode, storing each unit with status "1". Both stock imports read the smallest
    ''' unit and its price back through UnitOfItem, so their lines depend on the units already
    ''' present.
    ''' </summary>
    Friend Shared Function Import_UnitOfItem(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal ImportPath As String) As ImportData.AffectRow
        Dim RowReturn As New ImportData.AffectRow
        Dim FileError As String
        Dim intLineError As Integer = 0

        Dim Unit As New UnitOfItem
        Dim UnitInfo As UnitOfItem.UnitOfItemType = Nothing

        Unit.BEGIN_TRANS()
        Try
            If File.Exists(ImportPath) Then
                Dim DB As New DatabaseExcel(ImportPath)
                Dim Ds As New DataSet
                Ds = DB.GetDataExcel("[UnitOfItem$]")
                If Ds Is Nothing Then
                    RowReturn.Result = True
                    RowReturn.ERR = "Nothing"
                    Return RowReturn
                End If

                RowReturn.Result = True
                RowReturn.ERR = ""

                FileError = Application.StartupPath & "\Import\" & "\UnitOfItem.err"
                RowReturn.Total = Ds.Tables(0).Rows.Count
                If RowReturn.Total = 0 Then
                    RowReturn.Result = True
                    Return RowReturn
                End If
                iProgress.Maximum = RowReturn.Total
                iProgress.Value = 0
                For Each Row As DataRow In Ds.Tables(0).Rows
                    intLineError += 1
                    '--------------Column ItemCode-------------------
                    UnitInfo.ItemCode = CV.String(Row("ItemCode")).Trim
                    UnitInfo.ItemCode = UnitInfo.ItemCode.Replace(ChrW(160), " ")
                    UnitInfo.UnitCode = CV.String(Row("UnitCode")).Trim
                    UnitInfo.UnitCode = UnitInfo.UnitCode.Replace(ChrW(160), " ")
                    UnitInfo.UnitFactor = CV.Double(Row("UnitFactor"))
                    UnitInfo.UnitPrice = CV.Double(Row("UnitPrice"))
                    UnitInfo.UnitCost = CV.Double(Row("UnitCost"))
                    UnitInfo.Barcode = CV.String(Row("EAN13")).Trim
                    UnitInfo.Barcode = UnitInfo.Barcode.Replace(ChrW(160), " ")
                    UnitInfo.UnitStatus = "1"

                    If _Cancel = True Then
                        Unit.ROLLBACK_TRANS()
                        RowReturn.ERR &= "| User Cancel "
                        Return RowReturn
                    End If

                    If Unit.Exist_UnitOfItem(UnitInfo.ItemCode, UnitInfo.UnitCode) Then
                        RowReturn.Result = Unit.EditUnit_Import(UnitInfo)
                        If RowReturn.Result Then
                            RowReturn.Updated += 1
                        Else
                            RowReturn.ERR &= CSQ(UnitInfo.ItemCode) & ","
                            ' The log line names both item and unit code, because one item can
                            ' fail in one unit and succeed in another.
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "ItemCode=" & UnitInfo.ItemCode & " UnitCode=" & UnitInfo.UnitCode)
                            Continue For
                        End If
                    Else
                        RowReturn.Result = Unit.AddUnit_Import(UnitInfo)
                        If RowReturn.Result Then
                            RowReturn.Inserted += 1
                        Else
                            RowReturn.ERR &= CSQ(UnitInfo.ItemCode) & ","
                            SaveErrorFile("", FileError, intLineError, RowReturn.ERR, "ItemCode=" & UnitInfo.ItemCode & " UnitCode=" & UnitInfo.UnitCode)
                            Continue For
                        End If
                    End If

                    RowReturn.Count += 1
                    iProgress.Value = RowReturn.Count
                    Application.DoEvents()
                Next
                DB.CloseConnection()
            End If
            Unit.COMMIT_TRANS()
            RowReturn.Result = True
        Catch ex As Exception
            Unit.ROLLBACK_TRANS()
            RowReturn.ERR &= "| " & ex.Message & " "
            RowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_UnitOfItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Unit.Exist_Transaction Then Unit.ROLLBACK_TRANS()
        End Try
        Return RowReturn
    End Function
#End Region

#Region "Import Info"
    '
    ' Summary:
    '     Adds a row with the import counts to the info grid
    Friend Shared Function AddImportInfo(ByRef InfoGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal TableName As String, ByVal Total_rwos As Integer, ByVal Insert_rows As Integer, ByVal Update_rows As Integer) As Boolean
        ' Returns True unless writing to the grid raises an IOException; any other exception is
        ' not caught here and reaches the caller.
        Dim res As Boolean = True
        Try
            With InfoGrid
                ' Using Rows.Count as the insert index appends after the last row, and the same
                ' index addresses the new row's cells. Columns are looked up by name, so the grid
                ' must define colTableName, colTotal, colInsert and colUpdate.
                Dim r As Integer = .Rows.Count
                .Rows.Insert(r)
                .Item(r, "colTableName") = TableName
                .Item(r, "colTotal") = Total_rwos
                .Item(r, "colInsert") = Insert_rows
                .Item(r, "colUpdate") = Update_rows


                .Row = r ' select the last added import
            End With
        Catch ioex As IO.IOException
            res = False
            MessageBox.Show("Could not create importinfo.txt!" & vbCrLf & ioex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return res
    End Function

    '
    ' Summary:
    '     Create a text file with error lines
    ' 
    Private Shared Function SaveErrorFile(ByVal fileOriginalPath As String, ByVal fileErrorPath As String, ByVal intLineError As Integer, ByVal ErrorMessage As String, ByVal Text As String) As String
        ' Opens the log in Create mode when it is absent and in Append mode otherwise. Each call
        ' adds three lines, for line number, key text and error, each stamped with
        ' LANRERO.CurrentDate and CurrentTime_HHmmss.
        Try
            Dim fs As FileStream
            Dim sw2 As StreamWriter
            If System.IO.File.Exists(fileErrorPath) = False Then
                ' If the Import folder under the start-up directory does not exist, FileStream
                ' throws, the message box below is shown, and the calling import carries on with
                ' its next row.
                fs = New FileStream(fileErrorPath, FileMode.Create)
                ' Encoding.Default writes the text in the system's ANSI code page rather than
                ' UTF-8.
                sw2 = New StreamWriter(fs, System.Text.Encoding.Default)
            Else
                fs = New FileStream(fileErrorPath, FileMode.Append)
                sw2 = New StreamWriter(fs, System.Text.Encoding.Default)
            End If
            sw2.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Line :" & intLineError.ToString)
            sw2.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Text :" & Text)
            sw2.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Error :" & ErrorMessage)

            sw2.Close()
            sw2.Close()
            fs.Close()
            fs.Dispose()
        Catch ex As Exception
            ' Logging failures are shown but not rethrown, so they never reach the calling
            ' import's Catch or roll back its transaction.
            MessageBox.Show(ex.Message, "SaveErrorFile")
        End Try
    End Function

#End Region

End Class
