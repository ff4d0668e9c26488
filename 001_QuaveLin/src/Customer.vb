' Customer data access built on Database. Each method writes its statement into the inherited SQL
' field, or into sSqlCmdText with bound parameters, and then calls an Execute_ or Fill_DataSet
' helper that takes no query text, reading back a single value, a row count or a filled table.
' Interactive add and edit report errors in message boxes and log successful writes through
' Save_Log. The import and GPS variants show nothing, return True or False and leave the error
' text in ERR. The SQL text, recordAffect, the Save flag and ODBC_Command's parameter list are
' shared across calls, so each statement must be built right before its execute call and bound
' parameters cleared afterwards.
Partial Public Class Customer
    Inherits Database
    ''' <summary>
    ''' Result slot shared by the import, existence and one-time methods: each sets it from the
    ''' affected or counted rows and then returns it, so its value only means something right after
    ''' such a call.
    ''' </summary>
    Private Save As Boolean
#Region "Query"
#Region "Populate Company"
    ''' <summary>
    ''' Written only by the import and GPS methods when a statement throws; nothing here clears it,
    ''' so after a later success it still holds the last failure text.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property
    ''' <summary>
    ''' Returns a single CompanyID; ORDER BY puts the lowest first, which is the one a first-row
    ''' read returns. Any error yields an empty string rather than a message.
    ''' </summary>
    Friend Function Get_CompanyID() As String
        Dim xReturn As String = ""
        Try
            SQL = " SELECT CompanyID FROM Company ORDER BY CompanyID"
            xReturn = Execute_Scalar_String()
        Catch ex As Exception
            xReturn = ""
        End Try
        Return xReturn
    End Function
    ''' <summary>
    ''' Same pattern as Get_CompanyID, limited to branches of the given company; an unknown company
    ''' and an error both give an empty string.
    ''' </summary>
    Friend Function Get_BranchCode(ByVal xCompanyID As String) As String
        Dim xReturn As String = ""
        Try
            SQL = " SELECT BranchCode FROM Branch WHERE CompanyID = " & CSQ(xCompanyID) & " ORDER BY BranchCode"
            xReturn = Execute_Scalar_String()
        Catch ex As Exception
            xReturn = ""
        End Try
        Return xReturn
    End Function
#End Region
    ''' <summary>
    ''' Returns the length of the largest CustNo, not the number itself: a largest CustNo of C00123
    ''' gives 6. On error a message box shows and 0 comes back.
    ''' </summary>
    Friend Function GetMaximumCustNo() As Integer
        Dim recordEffect As Integer = 0
        Try
            SQL = "SELECT length(max(custno)) from customer"
            recordEffect = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetMaximumCustNo")
        End Try
        Return recordEffect
    End Function
    ''' <summary>
    ''' DISTINCT still goes through a scalar read, so a group with several sales numbers yields just
    ''' one of them; errors give an empty string.
    ''' </summary>
    Friend Function Get_SalesNo_byGroupCode(ByVal xGroupCode As String) As String
        Dim xReturn As String = ""
        Try
            SQL = " SELECT DISTINCT SalesNo FROM TripSchedule WHERE GroupCode = " & CSQ(xGroupCode) & " ORDER BY GroupCode"
            xReturn = Execute_Scalar_String()
        Catch ex As Exception
            xReturn = ""
        End Try
        Return xReturn
    End Function
    ''' <summary>
    ''' Gives the character length of the SalesNo on the row with the highest GroupCode, or 0 on
    ''' error.
    ''' </summary>
    Friend Function Get_SalesNo_Length() As Integer
        Dim xReturn As Integer = 0
        Try
            SQL = " SELECT length(SalesNo) FROM TripSchedule ORDER BY GroupCode DESC"
            xReturn = Execute_Scalar_Integer(False)
        Catch ex As Exception
            xReturn = 0
        End Try
        Return xReturn
    End Function
    ''' <summary>
    ''' Looks up the customer running-number setting in RunningNumber, keyed by TransacNo equal to
    ''' the branch code; on failure it shows the error and returns an empty string.
    ''' </summary>
    Friend Function Get_Customer_Auto_Running(ByVal xBranchCode As String) As String
        Dim xReturn As String = ""
        Try
            SQL = " SELECT Customer_Auto_Running FROM RunningNumber WHERE TransacNo = " & CSQ(xBranchCode)
            xReturn = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Customer_Auto_Running")
            xReturn = ""
        End Try
        Return xReturn
    End Function
    Friend Function Get_CustNo_AutoRun(ByVal xKeyValueSearching As String) As String
        Dim xReturn As String = ""
        Try
            SQL = " SELECT MAX(CustNo) FROM Customer "
            If xKeyValueSearching.Length > 0 Then
                ' The string is converted to a number for comparison with 0 and 1, so a key of "0"
                ' or "1" adds no filter and MAX runs over all customers, while a prefix such as
                ' "C01" becomes LIKE 'C01%' and might return C01045. An empty key skips the Select
                ' entirely.
                Select Case xKeyValueSearching
                    Case 0, 1
                    Case Else
                        SQL &= " WHERE CustNo like " & CSQ(xKeyValueSearching & "%")
                End Select
            End If
            xReturn = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_CustNo_AutoRun")
            xReturn = ""
        End Try
        Return xReturn
    End Function
    ''' <summary>
    ''' Inserts a full customer row and returns the affected-row count, 1 on success. Numeric fields
    ''' such as Limit, Term and Balance are concatenated without quotes, while text fields go
    ''' through CSQ.
    ''' </summary>
    Public Function AddCustomer(ByVal record As CustomerType) As Int16
        Try
            SQL = "INSERT INTO Customer(CustNo, CustName, GroupCode, ShopTypeCode, Contact1, Contact2, Addr1, Addr2, Postcode, Tumbol, AmphurCode, ProvCode, Phone"
            ' Status and Limit are wrapped in backticks for the MySQL ODBC driver, where LIMIT is
            ' a reserved word; every other driver gets the bare names.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= ", `Status`, `Limit`"
                Case Else
                    SQL &= ", Status, Limit"
            End Select
            ' The column list must stay aligned with the VALUES list: Status and Limit from the
            ' Select sit between Phone and PayType, matching where their values appear. The last
            ' two values mark the row as not yet exported (Exported 0, ExportedDate NULL).
            SQL &= ", PayType, Term, Balance, AvgSale, AvgItem, OneTime, Email, Latitude, Longtitude, OnhandPoint, TotalSalesAmt, BusinessType, Value1, Value2, Value3, AreaCode,RegionCode, TemporaryBill, CompanyID,BranchCode,TaxID,TaxBranchID, IsImage, Exported,ExportedDate )VALUES(" & CSQ(record.CustNo.Trim) & ", " & CSQ(record.CustName) & ", " & CSQ(record.GroupCode) & ", " & CSQ(record.ShopTypeCode) & ", " & CSQ(record.Contact1) & ", " & CSQ(record.Contact2) & ", " & CSQ(record.Addr1) & ", " & CSQ(record.Addr2) & ", " & CSQ(record.Postcode) & ", " & CSQ(record.Tumbol) & ", " & CSQ(record.AmphurCode) & ", " & CSQ(record.ProvCode) & ", " & CSQ(record.Phone) & ", " & CSQ(record.Status) & ", " & record.Limit & ", " & CSQ(record.PayType) & ", " & record.Term & ", " & record.Balance & ", " & record.AvgSale & ", " & record.AvgItem & ", " & record.OneTime & ", " & CSQ(record.Email) & ", " & CSQ(record.Latitude) & ", " & CSQ(record.Longtitude) & ", " & record.OnhandPoint & ", " & record.TotalSalesAmt & ", " & CSQ(record.BusinessType) & ", " & CSQ(record.Value1) & ", " & CSQ(record.Value2) & ", " & CSQ(record.Value3) & "," & CSQ(record.AreaCode) & "," & CSQ(record.RegionCode) & "," & record.TemporaryBill & "," & CSQ(record.CompanyID) & "," & CSQ(record.BranchCode) & "," & CSQ(record.TaxID) & "," & CSQ(record.TaxBranchID) & "," & record.IsImage & ",0,NULL)"

            recordAffect = Execute_NonQuery(False)

            ' Only a successful insert is logged. Its flags 0,1,0,0,0 differ from EditCustomer's
            ' 0,0,1,0,0: the second position goes with inserts and the third with updates.
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to customer!" & ControlChars.CrLf & ex.Message, "AddCustomer", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Overwrites every editable column of an existing customer; CustNo, OnhandPoint and
    ''' TotalSalesAmt are not touched. Exported is reset to 0 and ExportedDate to NULL, so an edited
    ''' row counts as unexported again.
    ''' </summary>
    Public Function EditCustomer(ByVal record As CustomerType) As Int16
        Try
            SQL = " UPDATE Customer SET CustName = " & CSQ(record.CustName) & ", GroupCode = " & CSQ(record.GroupCode) & ", ShopTypeCode = " & CSQ(record.ShopTypeCode) & ", Contact1 = " & CSQ(record.Contact1) & ", Contact2 = " & CSQ(record.Contact2) & ", Addr1 = " & CSQ(record.Addr1) & ", Addr2 = " & CSQ(record.Addr2) & ", Postcode = " & CSQ(record.Postcode) & ", Tumbol = " & CSQ(record.Tumbol) & ", AmphurCode = " & CSQ(record.AmphurCode) & ", ProvCode = " & CSQ(record.ProvCode) & ", Phone = " & CSQ(record.Phone) & ", PayType = " & CSQ(record.PayType) & ", Term = " & record.Term & ", Balance = " & record.Balance & ", AvgSale = " & record.AvgSale & ", AvgItem = " & record.AvgItem & ", OneTime = " & record.OneTime & ", Email = " & CSQ(record.Email) & ", Latitude = " & CSQ(record.Latitude) & ", Longtitude = " & CSQ(record.Longtitude) & ", BusinessType = " & CSQ(record.BusinessType) & ", Value1 = " & CSQ(record.Value1) & ", Value2 = " & CSQ(record.Value2) & ", Value3 = " & CSQ(record.Value3) & ", AreaCode = " & CSQ(record.AreaCode) & ", RegionCode = " & CSQ(record.RegionCode) & ", TemporaryBill = " & record.TemporaryBill & ", CompanyID = " & CSQ(record.CompanyID) & ", BranchCode = " & CSQ(record.BranchCode) & ",TaxID = " & CSQ(record.TaxID) & ",TaxBranchID = " & CSQ(record.TaxBranchID) & ", IsImage = " & record.IsImage & ",Exported = 0, ExportedDate = NULL"
            ' Status and Limit come after the main list so that the MySQL driver can get
            ' backtick-quoted names.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= ", `Status` = " & CSQ(record.Status) & ", `Limit` = " & record.Limit
                Case Else
                    SQL &= ", Status = " & CSQ(record.Status) & ", Limit = " & record.Limit
            End Select
            ' RTRIM on the stored CustNo and Trim on the incoming one let a key saved with
            ' trailing spaces still match. When no row matches, 0 comes back with no message.
            SQL &= " WHERE RTRIM(CustNo) = " & CSQ(record.CustNo.Trim)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to customer!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return CShort(recordAffect)
    End Function
#Region "Import Function"
#Region "Query Import"
    ''' <summary>
    ''' Import counterpart of AddCustomer with no message box and no Save_Log entry; a failure puts
    ''' the customer number and error text into ERR and returns False. Exported, ExportedDate and
    ''' IsImage are left out so they take the table defaults, and Status and Limit are never
    ''' backtick-quoted.
    ''' </summary>
    Public Function AddCustomer_Import(ByVal record As CustomerType) As Boolean
        Try
            SQL = " INSERT INTO Customer(CustNo, CustName, GroupCode, ShopTypeCode, Contact1, Contact2, Addr1, Addr2, Postcode, Tumbol, AmphurCode, ProvCode, Phone, Status, PayType, Term, Limit, Balance, AvgSale, AvgItem, OneTime, Email, OnhandPoint, TotalSalesAmt, BusinessType, Value1, Value2, Value3, AreaCode,RegionCode, CompanyID, BranchCode, Latitude,Longtitude,TaxID,TaxBranchID,TemporaryBill) VALUES(" & CSQ(record.CustNo.Trim) & ", " & CSQ(record.CustName) & ", " & CSQ(record.GroupCode) & ", " & CSQ(record.ShopTypeCode) & ", " & CSQ(record.Contact1) & ", " & CSQ(record.Contact2) & ", " & CSQ(record.Addr1) & ", " & CSQ(record.Addr2) & ", " & CSQ(record.Postcode) & ", " & CSQ(record.Tumbol) & ", " & CSQ(record.AmphurCode) & ", " & CSQ(record.ProvCode) & ", " & CSQ(record.Phone) & ", " & CSQ(record.Status) & ", " & CSQ(record.PayType) & ", " & record.Term & ", " & record.Limit & ", " & record.Balance & ", " & record.AvgSale & ", " & record.AvgItem & ", " & record.OneTime & ", " & CSQ(record.Email) & ", " & record.OnhandPoint & ", " & record.TotalSalesAmt & ", " & CSQ(record.BusinessType) & ", " & CSQ(record.Value1) & ", " & CSQ(record.Value2) & ", " & CSQ(record.Value3) & "," & CSQ(record.AreaCode) & "," & CSQ(record.RegionCode) & "," & CSQ(record.CompanyID) & "," & CSQ(record.BranchCode) & "," & CSQ(record.Latitude) & "," & CSQ(record.Longtitude) & "," & CSQ(record.TaxID) & "," & CSQ(record.TaxBranchID) & "," & record.TemporaryBill & ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save = True
            Else
                Save = False
            End If
        Catch ex As Exception
            _ERR = record.CustNo & " : " & ex.Message
            Save = False
        End Try
        Return Save
    End Function
    ''' <summary>
    ''' Only the columns listed here are overwritten; AvgSale, AvgItem, Value1, Email, IsImage and
    ''' the export flags keep their stored values.
    ''' </summary>
    Public Function EditCustomer_Import(ByVal record As CustomerType) As Boolean
        Try
            SQL = " UPDATE Customer SET CustName = " & CSQ(record.CustName) & ", GroupCode = " & CSQ(record.GroupCode) & ", ShopTypeCode = " & CSQ(record.ShopTypeCode) & ", Contact1 = " & CSQ(record.Contact1) & ", Contact2 = " & CSQ(record.Contact2) & ", Addr1 = " & CSQ(record.Addr1) & ", Addr2 = " & CSQ(record.Addr2) & ", Postcode = " & CSQ(record.Postcode) & ", Tumbol = " & CSQ(record.Tumbol) & ", AmphurCode = " & CSQ(record.AmphurCode) & ", ProvCode = " & CSQ(record.ProvCode) & ", Phone = " & CSQ(record.Phone) & ", Status = " & CSQ(record.Status) & ", PayType = " & CSQ(record.PayType) & ", Term = " & record.Term & ", Limit = " & record.Limit & ", Balance = " & record.Balance & ", BusinessType = " & CSQ(record.BusinessType) & ", OneTime = " & record.OneTime & ", AreaCode = " & CSQ(record.AreaCode) & ", RegionCode = " & CSQ(record.RegionCode) & ", CompanyID = " & CSQ(record.CompanyID) & ", BranchCode = " & CSQ(record.BranchCode) & ", TaxID = " & CSQ(record.TaxID) & ", TaxBranchID = " & CSQ(record.TaxBranchID)
            ' Blank coordinates keep the stored ones: a Latitude of "  " trims to empty and is
            ' skipped, while "13.75" replaces the old value.
            If record.Latitude.Trim <> "" Then
                SQL &= ", Latitude = " & CSQ(record.Latitude)
            End If
            If record.Longtitude.Trim <> "" Then
                SQL &= ", Longtitude = " & CSQ(record.Longtitude)
            End If
            ' Value2 and Value3 come after the optional coordinate pairs so that each appended
            ' piece starts with its own comma.
            SQL &= ", Value2 = " & CSQ(record.Value2) & ", Value3 = " & CSQ(record.Value3)
            SQL &= " WHERE RTRIM(CustNo) = " & CSQ(record.CustNo.Trim)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save = True
            Else
                Save = False
            End If
        Catch ex As Exception
            _ERR = record.CustNo & " : " & ex.Message

            Save = False
        End Try
        Return Save
    End Function
    ''' <summary>
    ''' Inserts a bare customer row holding only the number and coordinates; every other column
    ''' takes its default. Here ERR gets the error text without the customer number.
    ''' </summary>
    Public Function SaveCustomerGPS_Import(ByVal record As CustomerType) As Boolean
        Try
            SQL = " INSERT INTO Customer(CustNo,Latitude,Longtitude) VALUES( " & CSQ(record.CustNo.Trim) & "," & CSQ(record.Latitude) & "," & CSQ(record.Longtitude) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save = True
            Else
                Save = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save = False
        End Try
        Return Save
    End Function
    ''' <summary>
    ''' Unlike EditCustomer, this matches the exact CustNo without RTRIM, so a stored key with
    ''' trailing spaces is not updated and False comes back.
    ''' </summary>
    Public Function UpdateCustomerGPS_Import(ByVal record As CustomerType) As Boolean
        Try
            SQL = " UPDATE Customer SET Latitude = " & CSQ(record.Latitude) & ",Longtitude = " & CSQ(record.Longtitude) & " WHERE CustNo = " & CSQ(record.CustNo.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save = True
            Else
                Save = False
            End If
        Catch ex As Exception
            _ERR = ex.Message

            Save = False
        End Try
        Return Save
    End Function
#End Region
#End Region
#End Region
    ''' <summary>
    ''' True when the promotion has at least one PromProperty row for the given table code.
    ''' Exist_Customer calls it once per code to decide which filters to add.
    ''' </summary>
    Public Function Exist_PromProperty(ByVal xPromType As String, ByVal xPromNo As String, ByVal xTableCode As String) As Boolean
        Try
            SQL = " SELECT Count(*) FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = " & CSQ(xTableCode)
            If Execute_Scalar_Integer(False) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exist_PromProperty")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' True when the customer has any attribute row. On an exception the message is shown and the
    ''' function falls through to the Boolean default, False.
    ''' </summary>
    Public Function Exist_CustomerAttribute(ByVal xCustNo As String) As Boolean
        Try
            SQL = " SELECT Count(CustNo) FROM CustomerAttribute WHERE CustNo = " & CSQ(xCustNo)
            Return Execute_Scalar_Integer(False) > 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exist_CustomerAttribute")
        End Try
    End Function
    ''' <summary>
    ''' Decides whether a customer qualifies for a promotion by building one COUNT query from the
    ''' promotion's properties, then running it once at the end.
    ''' </summary>
    Friend Function Exist_Customer(ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Dim xCheck As Boolean
        Dim xCondition As String = ""
        Try
            xCondition = " SELECT Count(CustNo) FROM customer WHERE CustNo = " & CSQ(xCustNo)

            ' A promotion with SPC rows is list-based: the customer only has to appear in
            ' CustPromotion, and none of the other filters or the exclusion list are added.
            xCheck = Exist_PromProperty(xPromType, xPromNo, "SPC")
            If xCheck Then
                xCondition &= " AND CustNo IN (SELECT DISTINCT CustNo FROM CustPromotion WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ")"
            Else
                ' Otherwise each kind BR, RE, AR, PR, SH and PT adds its own IN filter only if the
                ' promotion has rows of that kind, so a kind the promotion does not use restricts
                ' nothing. With rows only for BR and PT, the customer's BranchCode and PayType
                ' must be listed, and region, area, province and shop type are ignored.
                xCheck = Exist_PromProperty(xPromType, xPromNo, "BR")
                If xCheck Then
                    xCondition &= " AND BranchCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'BR')"
                End If
                xCheck = Exist_PromProperty(xPromType, xPromNo, "RE")
                If xCheck Then
                    xCondition &= " AND RegionCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'RE')"
                End If
                xCheck = Exist_PromProperty(xPromType, xPromNo, "AR")
                If xCheck Then
                    xCondition &= " AND AreaCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'AR')"
                End If
                xCheck = Exist_PromProperty(xPromType, xPromNo, "PR")
                If xCheck Then
                    xCondition &= " AND ProvCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'PR')"
                End If
                xCheck = Exist_PromProperty(xPromType, xPromNo, "SH")
                If xCheck Then
                    xCondition &= " AND ShopTypeCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'SH')"
                End If
                xCheck = Exist_PromProperty(xPromType, xPromNo, "PT")
                If xCheck Then
                    xCondition &= " AND PayType IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'PT')"
                End If

                ' The attribute test is added only when the customer has attributes. It passes if
                ' the promotion sets no attribute-table property, or if one of the customer's
                ' TableCode plus DataCode pairs appears among the promotion's properties.
                xCheck = Exist_CustomerAttribute(xCustNo)
                If xCheck Then
                    xCondition &= " AND (NOT EXISTS (SELECT 1 FROM PromProperty WHERE PromType = ? AND PromNo = ? AND TableCode IN (SELECT TableCode FROM AttributeTable)) OR CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute WHERE CustNo = " & CSQ(xCustNo) & " AND concat(TableCode , DataCode) IN (SELECT DISTINCT concat(TableCode , DataCode) FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ")))"
                    ' The two ? markers in the NOT EXISTS clause are positional, filled by
                    ' Set_Parameters with type and number in that order. This call comes after
                    ' every Exist_ lookup above, and Finally clears the parameters so they do not
                    ' carry over to the next command.
                    Set_Parameters(xPromType, xPromNo)
                End If
                ' In this branch a customer on PromExclude is rejected whatever matched above: a
                ' customer in the right branch but listed in PromExclude counts 0 and gets False.
                xCondition &= " AND CustNo NOT IN (SELECT DISTINCT CustNo FROM PromExclude WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ")"
            End If
            SQL = xCondition
            recordAffect = Execute_Scalar_Integer(False)
            ' Any positive count means the customer passed every condition that was added.
            If recordAffect > 0 Then
                Exist_Customer = True
            Else
                Exist_Customer = False
            End If
        Catch ex As Exception
            Exist_Customer = False
            MessageBox.Show(ex.Message, "Exist_Customer")
        Finally
            ' Runs whether or not parameters were set, leaving the shared command empty.
            ODBC_Command.Parameters.Clear()
        End Try
    End Function
    ''' <summary>
    ''' Plain existence check by exact CustNo; errors are swallowed and read as not found.
    ''' </summary>
    Friend Function Exist_Customer(ByVal xCustNo As String) As Boolean
        Try
            SQL = " SELECT COUNT(CustNo) FROM Customer WHERE CustNo = " & CSQ(xCustNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Save = True
            Else
                Save = False
            End If
        Catch ex As Exception
            Save = False
        End Try
        Return Save
    End Function
    ''' <summary>
    ''' Counts only rows flagged OneTime = 1, so a regular customer with the same number gives
    ''' False.
    ''' </summary>
    Friend Function Exist_Customer_OneTime(ByVal xCustNo As String) As Boolean
        Try
            SQL = " SELECT COUNT(CustNo) FROM Customer WHERE OneTime = 1 AND CustNo = " & CSQ(xCustNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Save = True
            Else
                Save = False
            End If
        Catch ex As Exception
            Save = False
        End Try
        Return Save
    End Function
    Friend Function Save_Customer_OneTime(ByVal record As CustomerType) As Boolean
        Try
            ' Inserts only for a new record (IsRecord False); an existing one is left as stored and
            ' False comes back. Columns such as Term, Limit and Balance take their table defaults.
            If record.IsRecord = False Then
                'INSERT
                SQL = " INSERT INTO Customer(CustNo, CustName, GroupCode, ShopTypeCode, Contact1, Contact2, Addr1, Addr2, Postcode, Tumbol, AmphurCode, ProvCode, Phone, Status, PayType, OneTime, BusinessType, Value1, Value2, Value3, AreaCode,RegionCode, CompanyID, BranchCode, Latitude,Longtitude,TaxID,TaxBranchID) VALUES(" & CSQ(record.CustNo.Trim) & ", " & CSQ(record.CustName) & ", " & CSQ(record.GroupCode) & ", " & CSQ(record.ShopTypeCode) & ", " & CSQ(record.Contact1) & ", " & CSQ(record.Contact2) & ", " & CSQ(record.Addr1) & ", " & CSQ(record.Addr2) & ", " & CSQ(record.Postcode) & ", " & CSQ(record.Tumbol) & ", " & CSQ(record.AmphurCode) & ", " & CSQ(record.ProvCode) & ", " & CSQ(record.Phone) & ", " & CSQ(record.Status) & ", " & CSQ(record.PayType) & ", " & record.OneTime & ", " & CSQ(record.BusinessType) & ", " & CSQ(record.Value1) & ", " & CSQ(record.Value2) & ", " & CSQ(record.Value3) & "," & CSQ(record.AreaCode) & "," & CSQ(record.RegionCode) & "," & CSQ(record.CompanyID) & "," & CSQ(record.BranchCode) & "," & CSQ(record.Latitude) & "," & CSQ(record.Longtitude) & "," & CSQ(record.TaxID) & "," & CSQ(record.TaxBranchID) & ")"
            Else
                Return False
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save = True
            Else
                Save = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_Customer_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return Save
    End Function
    ''' <summary>
    ''' Returns one shop type code, the lowest under ORDER BY, or an empty string on error.
    ''' </summary>
    Friend Function Get_ShopTypeCode_1() As String
        Try
            SQL = " SELECT ShopTypeCode FROM ShopType ORDER BY ShopTypeCode"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The visit days of a customer's route: 1 on each day the customer is visited.
    ''' </summary>
    Public Structure VisitPattern
        ''' <summary>
        ''' True only when Get_Customer_VisitPattern found a CustomerRoute row.
        ''' </summary>
        Public IsRecord As Boolean
        Public CustNo As String
        Public RouteNo As String
        Public Sunday As Short
        Public Monday As Short
        Public Tuesday As Short
        Public Wednesday As Short
        Public Thursday As Short
        Public Friday As Short
        Public Saturday As Short
    End Structure

    ''' <summary>
    ''' Reads the visit days of the customer's first route (by RouteNo) from CustomerRoute. With no
    ''' route, IsRecord is False and every day is 0.
    ''' </summary>
    Friend Function Get_Customer_VisitPattern(ByRef rVisitP As VisitPattern, ByVal iCustNo As String) As Boolean
        ' rVisitP is replaced with a fresh structure first, so nothing from a previous pattern
        ' survives when no route is found.
        Dim ds As New DataSet
        rVisitP = New VisitPattern
        rVisitP.CustNo = iCustNo
        Try
            ' This query is built in sSqlCmdText with a bound ? parameter rather than in SQL, and
            ' Fill_DataSet loads the result under the table name CustomerRoute.
            sSqlCmdText = "SELECT RouteNo, Sunday, Monday, Tuesday, Wednesday, Thursday, Friday, Saturday"
            sSqlCmdText &= " FROM CustomerRoute WHERE CustNo = ? ORDER BY RouteNo"
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("?", iCustNo)
            Fill_DataSet(ds, "CustomerRoute")
            ' Contains guards against a fill that produced no table. When a customer has several
            ' routes, only the first row, the lowest RouteNo, is used.
            If ds.Tables.Contains("CustomerRoute") AndAlso ds.Tables("CustomerRoute").Rows.Count > 0 Then
                With ds.Tables("CustomerRoute").Rows(0)
                    rVisitP.IsRecord = True
                    rVisitP.RouteNo = CV.String(.Item("RouteNo"))
                    rVisitP.Sunday = CV.Short(.Item("Sunday"))
                    rVisitP.Monday = CV.Short(.Item("Monday"))
                    rVisitP.Tuesday = CV.Short(.Item("Tuesday"))
                    rVisitP.Wednesday = CV.Short(.Item("Wednesday"))
                    rVisitP.Thursday = CV.Short(.Item("Thursday"))
                    rVisitP.Friday = CV.Short(.Item("Friday"))
                    rVisitP.Saturday = CV.Short(.Item("Saturday"))
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Customer_VisitPattern", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Clearing here keeps the bound CustNo off the shared command for the next query.
            ODBC_Command.Parameters.Clear()
        End Try
        ' The return value mirrors IsRecord, so False covers both no route and an error raised
        ' before a row was read.
        Return rVisitP.IsRecord
    End Function
End Class
