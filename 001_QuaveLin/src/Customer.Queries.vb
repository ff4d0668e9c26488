Imports System.Data.SqlClient
Partial Public Class Customer
    Inherits Database
    ''' <summary>
    ''' Shared result flag used by the Boolean helpers below. Every path of each method sets it
    ''' before returning, so a value never carries over from an earlier call.
    ''' </summary>
    Private blnResult As Boolean

    ''' <summary>
    ''' Reports whether another customer has the same name, first address line, tumbol and amphur
    ''' code. The custno &lt;&gt; clause leaves the record itself out, so re-saving customer C001
    ''' unchanged matches only rows with a different number.
    ''' </summary>
    Friend Function Exist_Customer(ByVal xCustNo As String, ByVal xCustName As String, ByVal xAddr1 As String, ByVal xTumbol As String, ByVal xAmphurCode As String) As Boolean
        Try
            ' Each method builds its statement in the inherited sSQL field right before the
            ' Execute_ or Fill_ call that uses it, so that order must be kept.
            sSQL = " select count(custno) from customer" & _
              " where custname = " & mFunction.CSQ(xCustName) & _
              " and addr1 = " & mFunction.CSQ(xAddr1) & _
              " and tumbol = " & mFunction.CSQ(xTumbol) & _
              " and amphurcode = " & mFunction.CSQ(xAmphurCode) & _
              " and custno <> " & mFunction.CSQ(xCustNo)
            ' The count comes back as an integer; any value of 1 or more means at least one other
            ' customer shares these address details.
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            ' The message is kept in _ERR so the caller can read why the check failed.
            _ERR = ex.Message
            ' A failed query counts as "exists", so a caller that refuses duplicates will also
            ' refuse the save when the check itself errors.
            blnResult = True
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' True when at least one Province row has exactly this code. Errors give False and are not
    ''' recorded in _ERR.
    ''' </summary>
    Friend Function Exist_ProvCode(ByVal xProvCode As String) As Boolean
        Try
            sSQL = " SELECT COUNT(ProvCode) FROM Province WHERE ProvCode = " & CSQ(xProvCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            ' Unlike Exist_Customer, a query error here reads as "not found".
            blnResult = False
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' This single-argument overload adds no wildcards. LIKE therefore acts as an exact match
    ''' unless the caller's value itself contains % or _.
    ''' </summary>
    Friend Function Exist_AmphurCode(ByVal xAmphurCode As String) As Boolean
        Try
            ' Example: "1001" matches only 1001, but "10%" would match every code starting with
            ' 10.
            sSQL = " SELECT COUNT(AmphurCode) FROM Amphur WHERE AmphurCode LIKE " & CSQ(xAmphurCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            blnResult = False
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Both values are wrapped in % on each side, so this checks for codes that contain the given
    ''' text, not codes that equal it.
    ''' </summary>
    Friend Function Exist_AmphurCode(ByVal xAmphurCode As String, ByVal xProvCode As String) As Boolean
        Try
            ' Example: amphur "01" with province "10" matches AmphurCode 1001 under ProvCode 10,
            ' and also 2015 under 210. Empty arguments become "%%", which matches every row.
            sSQL = " SELECT COUNT(AmphurCode) FROM Amphur WHERE AmphurCode LIKE " & CSQ("%" & xAmphurCode & "%") & " AND ProvCode LIKE " & CSQ("%" & xProvCode & "%")
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            blnResult = False
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' Looks up a province code from part of its description. Returns "" only when the query
    ''' throws; when nothing matches, the value is whatever Execute_Scalar_String returns for no
    ''' rows.
    ''' </summary>
    Friend Function Get_ProvCode_by_ProvDesc(ByVal xProvDesc As String) As String
        Try
            ' There is no ORDER BY. When several descriptions contain the text (for example
            ' "Nakhon" within several names), the query does not fix which code comes back.
            sSQL = " SELECT ProvCode FROM Province WHERE ProvDesc LIKE " & CSQ("%" & xProvDesc & "%")
            Get_ProvCode_by_ProvDesc = Execute_Scalar_String()
        Catch ex As Exception
            Get_ProvCode_by_ProvDesc = ""
        End Try
    End Function
    ''' <summary>
    ''' Same partial-description lookup for amphurs, across all provinces.
    ''' </summary>
    Friend Function Get_AmphurCode_by_AmphurDesc(ByVal xAmphurDesc As String) As String
        Try
            sSQL = " SELECT AmphurCode FROM Amphur WHERE AmphurDesc LIKE " & CSQ("%" & xAmphurDesc & "%")
            Get_AmphurCode_by_AmphurDesc = Execute_Scalar_String()
        Catch ex As Exception
            Get_AmphurCode_by_AmphurDesc = ""
        End Try
    End Function
    ''' <summary>
    ''' Narrows the description match to provinces whose code contains xProvCode. Being another
    ''' substring match, it can still cover more than one province.
    ''' </summary>
    Friend Function Get_AmphurCode_by_AmphurDesc(ByVal xAmphurDesc As String, ByVal xProvCode As String) As String
        Try
            ' Example: AmphurDesc text "Mueang" with province "1" matches every Mueang amphur
            ' whose ProvCode contains the digit 1.
            sSQL = " SELECT AmphurCode FROM Amphur WHERE AmphurDesc LIKE " & CSQ("%" & xAmphurDesc & "%") & " AND ProvCode LIKE " & CSQ("%" & xProvCode & "%")
            Get_AmphurCode_by_AmphurDesc = Execute_Scalar_String()
        Catch ex As Exception
            Get_AmphurCode_by_AmphurDesc = ""
        End Try
    End Function
    ''' <summary>
    ''' Inserts a bare customer row holding only CustNo and Balance. True means the insert reported
    ''' at least one affected row.
    ''' </summary>
    Function AddCustomerCredit_Import(ByVal record As CustomerType) As Boolean
        Try
            sSQL = "INSERT INTO Customer(CustNo, Balance)"
            sSQL = sSQL & " VALUES("
            sSQL = sSQL & CSQ(record.CustNo)
            ' Balance is concatenated as a number without quoting, so it goes into the VALUES list
            ' as a numeric literal.
            sSQL = sSQL & ", " & record.Balance
            sSQL = sSQL & ")"
            ' A duplicate CustNo or a constraint error surfaces as an exception. The catch below
            ' turns it into False, with the reason in _ERR.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            blnResult = False
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Overwrites only Balance for an existing CustNo. False when no row has that number or when
    ''' the update throws.
    ''' </summary>
    Function EditCustomerCredit_Import(ByVal record As CustomerType) As Boolean
        Try
            sSQL = "UPDATE Customer SET"
            sSQL = sSQL & " Balance = " & record.Balance

            ' Matches CustNo directly, without the RTRIM used by the delete and lookup methods
            ' further down.
            sSQL = sSQL & " WHERE CustNo = " & CSQ(record.CustNo)
            ' A count of 0 means the customer was not found, and it is reported the same way as a
            ' failure.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            blnResult = False
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' Deletes by customer number for the import path. It writes no log and shows no message box;
    ''' errors go to _ERR.
    ''' </summary>
    Function DeleteCustomer_Import(ByVal iCustNo As String) As Boolean
        Try
            sSQL = "DELETE FROM Customer WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)
            ' True as soon as the statement runs, even if no row matched, so callers cannot tell
            ' "deleted" from "not there".
            blnResult = True
        Catch ex As Exception
            _ERR = ex.Message
            blnResult = False
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' Interactive delete. It returns the number of deleted rows as Int16 and reports errors in a
    ''' message box rather than through _ERR.
    ''' </summary>
    Function DeleteCustomer(ByVal iCustNo As String) As Int16
        Try
            sSQL = "DELETE FROM Customer WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo)
            ' RTRIM on the column lets a stored number with trailing spaces still match the
            ' argument.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Only a delete that removed rows is logged, and the statement text in sSQL is
                ' passed to LANRERO.Save_Log.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            ' Forces a 0 return after an error, so callers can treat 0 as "nothing deleted" in
            ' both cases.
            recordAffect = 0
            MessageBox.Show("Could not delete record from customer!" & vbCrLf & ex.Message, "DeleteCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The conversion runs outside the Try. A count above 32767 would raise OverflowException
        ' to the caller instead of being caught.
        DeleteCustomer = CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Returns the customer name, or "" when the query throws. The preset "" is the result whenever
    ''' the assignment inside the Try is not reached.
    ''' </summary>
    Function GetCustomerName(ByVal iCustNo As String) As String
        GetCustomerName = ""
        Try
            sSQL = "SELECT CustName FROM Customer WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo)
            GetCustomerName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Reads the name stored for a one-time customer, which is keyed by salesman and document
    ''' number rather than by CustNo.
    ''' </summary>
    Function GetCustomerName_OneTime(ByVal iSalesNo As String, ByVal iDocNo As String) As String
        GetCustomerName_OneTime = ""
        Try
            sSQL = "SELECT CustName FROM CustOneTime WHERE SalesNo = " & mFunction.CSQ(iSalesNo) & " AND DocNo =" & mFunction.CSQ(iDocNo)
            GetCustomerName_OneTime = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns the customer's credit Term as Int16. It starts at 0, so a failed read gives 0 after
    ''' the error message is shown.
    ''' </summary>
    Function GetCreditTerm(ByVal iCustNo As String) As Int16
        GetCreditTerm = 0
        Try
            sSQL = "SELECT Term FROM Customer WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo)
            ' CShort throws inside the Try if Term exceeds the Int16 range. That case lands in the
            ' message box and leaves the preset 0.
            GetCreditTerm = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCreditTerm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns the PayType text, or "" after an error message.
    ''' </summary>
    Function GetPayType(ByVal iCustNo As String) As String
        GetPayType = ""
        Try
            sSQL = "SELECT PayType FROM Customer WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo)
            GetPayType = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetPayType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Sets Balance to the rounded value. It returns True, and writes a log entry, only when
    ''' exactly one row changed.
    ''' </summary>
    Friend Function UpdateCustomer_CreditBalance(ByVal iCustNo As String, ByVal iBalanceCredit As Double)
        Try
            ' Rounded to 4 places before being written, so 12.345678 is stored as 12.3457.
            sSQL = "  update customer set Balance = " & Math.Round(iBalanceCredit, 4)
            sSQL = sSQL & " WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)
            ' Zero rows (unknown customer) and more than one row (several numbers equal after
            ' RTRIM) both give False and skip the log.
            If recordAffect = 1 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
                blnResult = True
            Else
                blnResult = False
            End If

        Catch ex As Exception
            _ERR = ex.Message
            blnResult = False
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' On error it shows the message and returns Double's default of 0, which cannot be told apart
    ''' from a real zero balance.
    ''' </summary>
    Friend Function GetBalanceCredit(ByVal iCustNo As String) As Double
        Try
            sSQL = "select Balance from customer where RTRIM(CustNO) = " & mFunction.CSQ(iCustNo)
            GetBalanceCredit = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetBalanceCredit")
        End Try
    End Function

    ''' <summary>
    ''' Returns the name only when the customer is assigned to the given route. Otherwise the inner
    ''' select yields no row and the outer one finds nothing.
    ''' </summary>
    Function GetCustomerNameByCustNoByRoute(ByVal iCustNo As String, ByVal iRouteNo As String) As String
        GetCustomerNameByCustNoByRoute = ""
        Try
            ' With = and a subquery, SQL Server raises an error if CustomerRoute holds the same
            ' CustNo/RouteNo pair twice, and that error ends in the message box.
            sSQL = "SELECT CustName FROM Customer WHERE CustNo = (SELECT CustNo FROM CustomerRoute WHERE CustNo = " & mFunction.CSQ(iCustNo) & " AND RouteNo = " & mFunction.CSQ(iRouteNo) & ")"
            GetCustomerNameByCustNoByRoute = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerNameByCustNoByRoute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads one customer with amphur, province, branch and price-list columns into a table named
    ''' "Customer" inside a new DataSet. The DataSet is returned even after an error, possibly with
    ''' no tables.
    ''' </summary>
    Overloads Function GetCustomerByCustNo(ByVal iCustNo As String) As DataSet
        GetCustomerByCustNo = New DataSet
        Try
            sSQL = "SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, c.Contact1, c.Contact2, c.Addr1, c.Addr2, c.Postcode, c.Tumbol"
            sSQL = sSQL & ", c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc, c.Phone, c.Status, c.PayType, c.Term, c.Limit, c.Balance"
            sSQL = sSQL & ", c.AvgSale, c.AvgItem, c.OneTime, c.Email, c.Latitude, c.Longtitude, c.OnhandPoint, c.TotalSalesAmt"
            sSQL = sSQL & ", c.BusinessType, c.Value1, c.Value2, c.Value3, c.AreaCode,c.RegionCode, c.TemporaryBill, cp.PriceListNo, c.CompanyID, c.BranchCode, b.BranchName ,c.TaxID,c.TaxBranchID"
            sSQL = sSQL & " FROM Customer c"
            ' These are LEFT joins, so a customer missing from any lookup table still comes back
            ' with NULLs there. Several CustomerPromotion rows for one CustNo produce one result
            ' row each.
            sSQL = sSQL & " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo"
            sSQL = sSQL & " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode"
            sSQL = sSQL & " LEFT OUTER JOIN Province p ON c.ProvCode = p.ProvCode"
            sSQL = sSQL & " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            ' The argument is trimmed at both ends and the column on the right, so " C001 "
            ' matches a stored "C001  ".
            sSQL = sSQL & " WHERE RTRIM(c.CustNo) = " & mFunction.CSQ(iCustNo.Trim)
            Call Fill_DataSet(GetCustomerByCustNo, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerByCustNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Substring search on customer name. An empty argument becomes '%%' and returns every
    ''' customer.
    ''' </summary>
    Function GetCustomerByCustName(ByVal iCustName As String) As DataSet
        GetCustomerByCustName = New DataSet
        Try
            sSQL = "SELECT CustNo, CustName, RouteNo, ShopTypeCode, Contact1, Contact2, Addr1, Addr2"
            sSQL = sSQL & ", Postcode, Tumbol, AmphurCode, ProvCode, Phone, Status, PayType, Term, Limit, Balance"
            sSQL = sSQL & ", AvgSale, AvgItem"
            sSQL = sSQL & ", OneTime, Email, Latitude, Longtitude"
            sSQL = sSQL & ", BusinessType, Value1, Value2, Value3"
            sSQL = sSQL & " FROM Customer"
            sSQL = sSQL & " WHERE CustName Like " & mFunction.CSQ("%" & iCustName & "%")
            Call Fill_DataSet(GetCustomerByCustName, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerByCustName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns a DataTable named "Customer" rather than a DataSet, filled through Fill_DataTable,
    ''' for customers of one GroupCode sorted by CustNo.
    ''' </summary>
    Function GetCustomerByTripGroup(ByVal iGroupCode As String) As DataTable
        GetCustomerByTripGroup = New DataTable("Customer")
        Try
            sSQL = "SELECT CustNo, CustName, GroupCode, ShopTypeCode, Contact1, Contact2, Addr1, Addr2, Postcode, Tumbol, AmphurCode, ProvCode"
            sSQL = sSQL & ", Phone, Status, PayType, Term, Limit, Balance"
            sSQL = sSQL & ", AvgSale, AvgItem"
            sSQL = sSQL & ", OneTime, Email, Latitude, Longtitude"
            sSQL = sSQL & ", BusinessType, Value1, Value2, Value3"
            sSQL = sSQL & " FROM Customer"
            sSQL = sSQL & " WHERE GroupCode = " & mFunction.CSQ(iGroupCode)
            sSQL = sSQL & " ORDER BY CustNo"
            Call Fill_DataTable(GetCustomerByTripGroup, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerByTripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Lists every customer with amphur and province descriptions, sorted by CustNo.
    ''' </summary>
    Function GetCustomerListAll() As DataSet
        GetCustomerListAll = New DataSet
        Try
            sSQL = " SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sSQL = sSQL & " , c.PayType, c.Term, c.Limit, c.Balance"
            sSQL = sSQL & " , c.OneTime, c.Status"
            sSQL = sSQL & " , cp.PriceListNo"
            sSQL = sSQL & " , c.BusinessType, c.Value1, c.Value2, c.Value3"
            sSQL = sSQL & " FROM Customer c"
            sSQL = sSQL & " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo"
            ' The amphur join needs both AmphurCode and ProvCode to match, so an amphur code filed
            ' under the wrong province yields NULL descriptions.
            sSQL = sSQL & " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            ' Province is joined through the amphur row, not through c.ProvCode. When the amphur
            ' join fails, ProvDesc is NULL even if the customer's province code is valid.
            sSQL = sSQL & " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            sSQL = sSQL & " ORDER BY c.CustNo"
            Call Fill_DataSet(GetCustomerListAll, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerListAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reduced column list for one GroupCode. PriceListNo here comes from the Customer table
    ''' itself, not from CustomerPromotion.
    ''' </summary>
    Function GetCustomerListByTripGroup_(ByVal iGroupCode As String) As DataSet
        GetCustomerListByTripGroup_ = New DataSet
        Try
            sSQL = " SELECT CustNo, CustName, PayType, Term, Limit, Balance, PriceListNo, ShopTypeCode, ProvCode, AmphurCode, AreaCode, OneTime, Status"
            sSQL = sSQL & " FROM Customer"
            sSQL = sSQL & " WHERE GroupCode = " & mFunction.CSQ(iGroupCode)
            sSQL = sSQL & " ORDER BY CustNo"
            Call Fill_DataSet(GetCustomerListByTripGroup_, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerListByTripGroup_", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Customers on the given route that also have the given shop type. IN tolerates duplicate
    ''' CustomerRoute rows without repeating customers.
    ''' </summary>
    Function GetCustomerListByRouteNoByShopType(ByVal iRouteNo As String, ByVal iShopType As String) As DataSet
        GetCustomerListByRouteNoByShopType = New DataSet
        Try

            sSQL = " SELECT CustNo, CustName, PayType, Term, Limit, Balance, PriceListNo, ShopTypeCode, ProvCode, AmphurCode, AreaCode"
            sSQL = sSQL & ", OneTime, Status"
            sSQL = sSQL & " FROM Customer"
            sSQL = sSQL & " WHERE CustNo in (SELECT CustNo FROM CustomerRoute WHERE RouteNo = " & mFunction.CSQ(iRouteNo) & ")"
            sSQL = sSQL & " AND ShopTypeCode = " & mFunction.CSQ(iShopType)
            sSQL = sSQL & " ORDER BY CustNo"
            Call Fill_DataSet(GetCustomerListByRouteNoByShopType, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerListByRouteNoByShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same route and shop-type filter as the list version above, but with contact, address and
    ''' coordinate columns.
    ''' </summary>
    Function GetCustomerByRouteNoByShopType(ByVal iRouteNo As String, ByVal iShopType As String) As DataSet
        GetCustomerByRouteNoByShopType = New DataSet
        Try
            sSQL = "SELECT CustNo, CustName, RouteNo, ShopTypeCode, Contact1, Contact2, Addr1, Addr2"
            sSQL = sSQL & ", Postcode, Tumbol, AmphurCode, ProvCode, Phone, Status, PayType, Term, Limit, Balance"
            sSQL = sSQL & ", AvgSale, AvgItem"
            sSQL = sSQL & ", OneTime, AreaCode, Email, Latitude, Longtitude"
            sSQL = sSQL & " FROM Customer"
            sSQL = sSQL & " WHERE CustNo in (SELECT CustNo FROM CustomerRoute WHERE RouteNo = " & mFunction.CSQ(iRouteNo) & ")"
            sSQL = sSQL & " AND ShopTypeCode = " & mFunction.CSQ(iShopType)
            sSQL = sSQL & " ORDER BY CustNo"
            Call Fill_DataSet(GetCustomerByRouteNoByShopType, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerByRouteNoByShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Customers on any route in an inclusive range of route numbers. Each customer appears once
    ''' even when it is on several routes in the range.
    ''' </summary>
    Function GetCustomerByBetweenRouteNo(ByVal iFromRouteNo As String, ByVal iToRouteNo As String) As DataSet
        GetCustomerByBetweenRouteNo = New DataSet
        Try
            sSQL = "SELECT CustNo, CustName, RouteNo, ShopTypeCode, Contact1, Contact2, Addr1, Addr2"
            sSQL = sSQL & ", Postcode, Tumbol, AmphurCode, ProvCode, Phone, Status, PayType, Term, Limit, Balance"
            sSQL = sSQL & ", AvgSale, AvgItem"
            sSQL = sSQL & ", OneTime, AreaCode, Email, Latitude, Longtitude"
            sSQL = sSQL & " FROM Customer"
            ' BETWEEN compares the route numbers as strings. For example, '01' to '10' includes
            ' '05' and also '1', but not '2'.
            sSQL = sSQL & " WHERE CustNo in (SELECT CustNo FROM CustomerRoute WHERE RouteNo Between " & mFunction.CSQ(iFromRouteNo) & " AND " & mFunction.CSQ(iToRouteNo) & ")"
            sSQL = sSQL & " ORDER BY CustNo"
            Call Fill_DataSet(GetCustomerByBetweenRouteNo, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerByBetweenRouteNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Full customer list without any filter or joins, sorted by CustNo.
    ''' </summary>
    Function GetCustomerAll() As DataSet
        GetCustomerAll = New DataSet
        Try
            sSQL = "SELECT CustNo, CustName, GroupCode, ShopTypeCode, Contact1, Contact2, Addr1, Addr2"
            sSQL = sSQL & ", Postcode, Tumbol, AmphurCode, ProvCode, Phone, Status, PayType, Term, Limit, Balance"
            sSQL = sSQL & ", AvgSale, AvgItem"
            sSQL = sSQL & ", OneTime, AreaCode, Email, Latitude, Longtitude"
            sSQL = sSQL & " FROM Customer"
            sSQL = sSQL & " ORDER BY CustNo"
            Call Fill_DataSet(GetCustomerAll, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetCustomerAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Finds the one-time customer on the salesman's route and returns it as a string. After an
    ''' error the function returns Nothing, because no value is assigned.
    ''' </summary>
    Function GetOneTimeCode(ByVal iSalesNo As String) As String
        Try
            sSQL = "SELECT CustNo, CustName, GroupCode, ShopTypeCode, Contact1, Contact2, Addr1, Addr2"
            sSQL = sSQL & ", Postcode, Tumbol, AmphurCode, ProvCode, Phone, Status, PayType, Term, Limit, Balance"
            sSQL = sSQL & ", AvgSale, AvgItem"
            sSQL = sSQL & ", OneTime, AreaCode, Email, Latitude, Longtitude"
            sSQL = sSQL & " FROM Customer"
            ' CustNo is the first column in the select list.
            sSQL = sSQL & " WHERE OneTime = 1"
            ' The = subquery fails with an error if RouteInfo lists the salesman on more than one
            ' route. No route gives no row and no customer.
            sSQL = sSQL & " AND RouteNo = (SELECT r.RouteNo FROM RouteInfo r WHERE r.SalesNo = " & mFunction.CSQ(iSalesNo) & ")"
            GetOneTimeCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "GetOneTimeCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' True when a customer row with exactly this number exists.
    ''' </summary>
    Function ExistCustomer(ByVal iCustNo As String) As Boolean
        Dim strReturn As String
        Try
            sSQL = "SELECT CustNo FROM Customer"
            sSQL = sSQL & " WHERE CustNo = " & mFunction.CSQ(iCustNo)
            ' If this throws, strReturn keeps its initial Nothing.
            strReturn = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbCrLf & ex.Message, "ExistCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' In Visual Basic, a Nothing string equals "". A missing row and a failed query therefore
        ' both give False.
        If strReturn = "" Then
            ExistCustomer = False
        Else
            ExistCustomer = True
        End If
    End Function
    ''' <summary>
    ''' Returns the DiscSeq of the customer's promotion row, or "" on error, without showing a
    ''' message.
    ''' </summary>
    Function GetDiscSeq(ByVal iCustNo As String) As String
        Try
            sSQL = "SELECT DiscSeq FROM CustomerPromotion WHERE CustNo = " & mFunction.CSQ(iCustNo)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Price list is read only from a promotion row whose first item discount type is 'PRL'.
    ''' Otherwise there is no row to read.
    ''' </summary>
    Function GetPriceListNo(ByVal iCustNo As String) As String
        Try
            sSQL = "SELECT PriceListNo FROM CustomerPromotion WHERE DiscPromByItem1 ='PRL' and CustNo = " & mFunction.CSQ(iCustNo)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
