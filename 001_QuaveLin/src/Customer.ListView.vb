' Builds SQL text for customer list views and loads the result into the caller's DataSet as a
' table named "Customer". Each function overwrites the shared sqlText property with a SELECT over
' Customer, left-joined to promotion, district, province, branch and region lookups. It then adds
' a WHERE that depends on branch code, shop type, trip group and whether customers outside status
' 1 and 2 are wanted, and ends with ORDER BY c.CustNo. Fill_DataSet runs whatever sqlText holds at
' that moment, so the text must be complete before it is called. Failures show a message box, and
' the function still returns dsData.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class Customer
    Inherits Database
    ''' <summary>
    ''' Reads and writes sSqlCmdText, which is not declared in this file. Every function here
    ''' replaces the whole value and then appends to it, so two queries built on one instance at the
    ''' same time would mix their text.
    ''' </summary>
    Private Property sqlText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            ' Every += below goes through this setter: each append reads the current text and
            ' writes back a longer string.
            sSqlCmdText = value
        End Set
    End Property
    
    ''' <summary>
    ''' ประวัติการแก้ไข
    ''' 11/07/2558 2105 แสดง BranchName ที่รับผิดชอบจากฐานข้อมูล
    ''' 04/01/2559 1302 แก้ไข Select_Customer_ListView ให้แสดงค่า area 
    ''' </summary>
    Friend Function Select_Customer_ListView(ByRef dsData As DataSet, ByVal _IsDisplayHolding As Boolean) As DataSet
        ' Any exception from building, filtering or filling lands in the Catch, which reports it
        ' and falls through to Return. Callers get dsData back either way and cannot tell success
        ' from failure by the return value.
        Try

            ' sqlText is assigned here, not appended to, so no text from an earlier query is left in
            ' front of this one.
            sqlText = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sqlText += " , c.PayType, c.Term, c.Limit, c.Balance"
            sqlText += " , c.OneTime, c.Status"
            sqlText += " , cp.PriceListNo"
            ' c.status is selected again here after c.Status above, and c.Addr1 is repeated below,
            ' so the result set carries both copies of each.
            sqlText += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            sqlText += " , c.Addr1"
            sqlText += " , c.TemporaryBill"
            sqlText += " , c.CompanyID, c.BranchCode, b.BranchName"
            sqlText += " , c.TaxID, c.TaxBranchID"
            sqlText += " , c.RegionCode, r.RegionDesc"
            ' This is a scalar subquery. A customer with no matching area row gets a NULL
            ' areaDesc, but SQL Server raises an error if area holds more than one row for the
            ' code, and that error ends in the Catch.
            sqlText += " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            sqlText += " FROM Customer c"
            ' The 'PRL' condition sits in the ON clause, not the WHERE, so customers without such
            ' a promotion row still appear with a NULL PriceListNo. A customer with two 'PRL' rows
            ' appears twice.
            sqlText += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            sqlText += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            ' Province joins through the district row's ProvCode, so when no Amphur row matches,
            ' ProvDesc is NULL even if c.ProvCode is set.
            sqlText += " LEFT OUTER JOIN Province p ON a.ProvCode = p.ProvCode"
            sqlText += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            sqlText += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            ' False keeps only status 1 and 2. True adds no status condition, so, for example, a
            ' customer with status 3 is listed only when True is passed.
            If _IsDisplayHolding = False Then
                sqlText += " WHERE c.status IN (1,2) "
                Filter_Security_Branch(sqlText, False, "c.")
            Else
                ' True is passed only here, where no WHERE clause has been written yet. Every
                ' other call follows a WHERE already in sqlText, so keep this argument matched to
                ' whether a WHERE comes before it.
                Filter_Security_Branch(sqlText, True, "c.")
            End If
            ' Fill_DataSet is given no query, so sqlText must hold the whole statement, ORDER BY
            ' included, before this call.
            sqlText += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            ' The error is shown to the user rather than rethrown, and dsData is returned as
            ' whatever Fill_DataSet left it.
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' ประวัติการแก้ไข
    ''' 11/07/2558 2105 แสดง BranchName ที่รับผิดชอบจากฐานข้อมูล
    ''' 04/01/2559 1302 แก้ไข Select_Customer_ListView ให้แสดงค่า area 
    ''' </summary>
    Friend Function Select_Customer_ListView(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal _IsDisplayHolding As Boolean) As DataSet
        ' Same statement as the overload above, with the branch code turned into a WHERE
        ' condition. The column list and joins are copied, so a change to one overload's SELECT
        ' must be repeated in the other to keep both tables the same shape.
        Try
            sqlText = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sqlText += " , c.PayType, c.Term, c.Limit, c.Balance"
            sqlText += " , c.OneTime, c.Status"
            sqlText += " , cp.PriceListNo"
            sqlText += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            sqlText += " , c.Addr1"
            sqlText += " , c.TemporaryBill"
            sqlText += " , c.CompanyID, c.BranchCode, b.BranchName"
            sqlText += " , c.TaxID, c.TaxBranchID"
            sqlText += " , c.RegionCode, r.RegionDesc"
            sqlText += " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            sqlText += " FROM Customer c"
            sqlText += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL' "
            sqlText += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            sqlText += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            sqlText += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            sqlText += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            ' The WHERE is written here unconditionally, so every later condition in this function
            ' starts with AND.
            sqlText += " WHERE c.BranchCode = " & CSQ(xBranchCode)
            ' With _IsDisplayHolding True only the branch condition applies; for example, branch
            ' "01" then lists customers of every status in that branch.
            If _IsDisplayHolding = False Then
                sqlText += " AND c.status  IN (1,2) "
            End If
            ' Runs whatever the holding flag is, with False because a WHERE always precedes it
            ' here.
            Filter_Security_Branch(sqlText, False, "c.")
            sqlText += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Lists every customer, with no status condition and no Filter_Security_Branch call. Its
    ''' columns differ from Select_Customer_ListView: there is no Tumbol, TaxID, TaxBranchID or
    ''' areaDesc, so code that reads both results must allow for those columns being absent.
    ''' </summary>
    Friend Function Select_Customer_ListView_Holding(ByRef dsData As DataSet) As DataSet
        Try

            sqlText = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sqlText += " , c.PayType, c.Term, c.Limit, c.Balance"
            sqlText += " , c.OneTime, c.Status"
            sqlText += " , cp.PriceListNo"
            sqlText += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            sqlText += " , c.Addr1"
            sqlText += " , c.TemporaryBill"
            sqlText += " , c.CompanyID, c.BranchCode, b.BranchName"
            sqlText += " , c.RegionCode, r.RegionDesc"
            sqlText += " FROM Customer c"
            sqlText += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL' "
            sqlText += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            sqlText += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            sqlText += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            sqlText += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            ' There is no WHERE at all, so ORDER BY follows the last join directly.
            sqlText += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function
    ''' <summary>
    ''' Same as the overload above but limited to one branch. Status is still not filtered, and the
    ''' branch security filter is not applied.
    ''' </summary>
    Friend Function Select_Customer_ListView_Holding(ByRef dsData As DataSet, ByVal xBranchCode As String) As DataSet
        Try

            sqlText = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sqlText += " , c.PayType, c.Term, c.Limit, c.Balance"
            sqlText += " , c.OneTime, c.Status"
            sqlText += " , cp.PriceListNo"
            sqlText += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            sqlText += " , c.Addr1"
            sqlText += " , c.TemporaryBill"
            sqlText += " , c.CompanyID, c.BranchCode, b.BranchName"
            sqlText += " , c.RegionCode, r.RegionDesc"
            sqlText += " FROM Customer c"
            sqlText += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL' "
            sqlText += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            sqlText += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            sqlText += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            sqlText += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            sqlText += " WHERE c.BranchCode = " & CSQ(xBranchCode)
            sqlText += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Lists only status 1 customers for one shop type and one trip group, where either argument
    ''' may be the " #1ALL" marker. No branch security filter is applied, and the columns leave out
    ''' Addr2, Tumbol and the tax fields.
    ''' </summary>
    Friend Function Select_Customer_ListView_ByShopTypeByTripGroup(ByRef dsData As DataSet, ByVal iShopType As String, ByVal iTripGroupCode As String) As DataSet
        Try
            sqlText = " SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sqlText += " , c.PayType, c.Term, c.Limit, c.Balance "


            sqlText += " , c.OneTime, c.Status"
            sqlText += " , cp.PriceListNo"
            sqlText += " , c.BusinessType, c.Value1, c.Value2, c.Value3"
            sqlText += " , c.Addr1"
            sqlText += " , c.TemporaryBill"
            sqlText += " , c.CompanyID, c.BranchCode, b.BranchName"
            sqlText += " , c.RegionCode, r.RegionDesc"
            sqlText += " FROM Customer c"
            sqlText += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            sqlText += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            sqlText += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            sqlText += " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            sqlText += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            sqlText += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"

            ' The marker is compared exactly, leading space included, so "#1ALL" without the space
            ' is taken as a real shop type code. This branch is tested first, so when both
            ' arguments are the marker, iTripGroupCode is still used below as a literal group
            ' code.
            If iShopType = " #1ALL" Then ' เลือกทุก shoptype
                ' Customers whose ShopTypeCode is NULL or missing from ShopType fail this IN, so
                ' "all" here means all customers with a listed shop type.
                sqlText += " WHERE c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
                ' Only this branch trims the group code; the other branches pass it as received. A
                ' Nothing value throws here, and the Catch reports it.
                sqlText += "  AND  c.GroupCode = " & CSQ(iTripGroupCode.Trim)
                sqlText += " AND c.status  = 1 "
            ElseIf iTripGroupCode = " #1ALL" Then
                sqlText += "  WHERE c.ShopTypeCode = " & CSQ(iShopType)
                ' Customers whose GroupCode is NULL or not in TripGroup are left out, in the same
                ' way as the shop type case above.
                sqlText += " AND c.GroupCode IN  (SELECT  GroupCode  FROM  TripGroup )"
                sqlText += " AND c.status  = 1 "
            Else
                sqlText += "  WHERE c.ShopTypeCode = " & CSQ(iShopType)
                sqlText += " AND c.GroupCode = " & CSQ(iTripGroupCode)
                sqlText += " AND c.status  = 1 "
            End If
            sqlText += " ORDER BY c.CustNo"
            ' Every function fills a table named "Customer", so repeated calls with the same
            ' dsData use the same table name.
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' ประวัติการแก้ไข
    ''' 11/07/2558 2105 แสดง BranchName ที่รับผิดชอบจากฐานข้อมูล
    ''' 04/01/2559 1302 แก้ไข Select_Customer_ListView ให้แสดงค่า area 
    ''' </summary>
    Friend Function Select_Customer_ListView_ByShopType(ByRef dsData As DataSet, ByVal iShopType As String, ByVal _IsDisplayHolding As Boolean) As DataSet
        ' Lists customers of one shop type, or of every listed shop type when iShopType is "
        ' #1ALL". A WHERE is always written first, so the branch security filter below is passed
        ' False.
        Try

            sqlText = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sqlText += " , c.PayType, c.Term, c.Limit, c.Balance "
            sqlText += " , c.OneTime, c.Status"
            sqlText += " , cp.PriceListNo"
            sqlText += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            sqlText += " , c.Addr1"
            sqlText += " , c.TemporaryBill"
            sqlText += " , c.CompanyID, c.BranchCode, b.BranchName"
            sqlText += " , c.TaxID, c.TaxBranchID"
            sqlText += " , c.RegionCode, r.RegionDesc"
            sqlText += " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            sqlText += " FROM Customer c"
            sqlText += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            sqlText += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            sqlText += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            sqlText += " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            sqlText += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            sqlText += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            If iShopType = " #1ALL" Then 'เลือกทุก shop
                sqlText += " WHERE c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
            Else
                sqlText += "  WHERE c.ShopTypeCode = " & CSQ(iShopType)
            End If
            ' The shop type WHERE above is always present, so this condition can start with AND.
            ' With _IsDisplayHolding True, customers of every status are returned.
            If _IsDisplayHolding = False Then 'ไม่เอา holding ก็ต้อง ระบุ status น้อยกว่า 3
                sqlText += " AND c.status IN (1,2) "

            End If
            Filter_Security_Branch(sqlText, False, "c.")
            sqlText += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' ประวัติการแก้ไข
    ''' 11/07/2558 2105 แสดง BranchName ที่รับผิดชอบจากฐานข้อมูล
    ''' </summary>
    Friend Function Select_Customer_ListView_ByShopTypeByTripGroup(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal iShopType As String, ByVal iTripGroupCode As String) As DataSet
        ' Branch-restricted form of the trip group query. The branch code becomes the opening
        ' WHERE, so each shop type and trip group condition begins with AND, and each arm of the
        ' If keeps only status 1 rows.
        Try
            sqlText = " SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sqlText += " , c.PayType, c.Term, c.Limit, c.Balance "
            sqlText += " , c.OneTime, c.Status"
            sqlText += " , cp.PriceListNo"
            sqlText += " , c.BusinessType, c.Value1, c.Value2, c.Value3"
            sqlText += " , c.Addr1"
            sqlText += " , c.TemporaryBill"
            sqlText += " , c.CompanyID, c.BranchCode, b.BranchName"
            sqlText += " , c.RegionCode, r.RegionDesc"
            sqlText += " FROM Customer c"
            sqlText += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            sqlText += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            sqlText += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            sqlText += " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            sqlText += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            sqlText += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            sqlText += " WHERE c.BranchCode = " & CSQ(xBranchCode)
            ' The tests run in the same order as in the overload without a branch. The shop type
            ' marker wins, so when both arguments are " #1ALL", the trip group value is trimmed
            ' and compared as a literal group code.
            If iShopType = " #1ALL" Then ' เลือกทุก shoptype
                sqlText += " AND c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
                sqlText += " AND c.GroupCode = " & CSQ(iTripGroupCode.Trim)
                sqlText += " AND c.status  = 1 "
            ElseIf iTripGroupCode = " #1ALL" Then 'เลือกทุก trip group
                sqlText += " AND c.ShopTypeCode = " & CSQ(iShopType)
                sqlText += " AND c.GroupCode IN  (SELECT  GroupCode  FROM  TripGroup )"
                sqlText += " AND c.status  = 1 "
            Else
                sqlText += " AND c.ShopTypeCode = " & CSQ(iShopType)
                sqlText += " AND c.GroupCode = " & CSQ(iTripGroupCode)
                sqlText += " AND c.status  = 1 "
            End If
            sqlText += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Branch-restricted shop type list. Unlike the overload without a branch, it does not call
    ''' Filter_Security_Branch, so the explicit branch code is the only branch condition. It selects
    ''' Tumbol but not Addr2.
    ''' </summary>
    Friend Function Select_Customer_ListView_ByShopType(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal iShopType As String, ByVal _IsDisplayHolding As Boolean) As DataSet
        Try

            sqlText = " SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            sqlText += " , c.PayType, c.Term, c.Limit, c.Balance "

            sqlText += " , c.OneTime, c.Status"
            sqlText += " , cp.PriceListNo"
            sqlText += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            sqlText += " , c.Addr1"
            sqlText += " , c.TemporaryBill"
            sqlText += " , c.CompanyID, c.BranchCode, b.BranchName"
            sqlText += " , c.TaxID, c.TaxBranchID"
            sqlText += " , c.RegionCode, r.RegionDesc"
            sqlText += " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            sqlText += " FROM Customer c"
            sqlText += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            sqlText += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            sqlText += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            sqlText += " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            sqlText += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            sqlText += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            sqlText += " WHERE c.BranchCode = " & CSQ(xBranchCode)
            ' Example: xBranchCode "01", iShopType " #1ALL" and _IsDisplayHolding False give the
            ' branch condition, then AND c.ShopTypeCode IN (SELECT ShopTypeCode FROM ShopType),
            ' then AND c.status IN (1,2).
            If iShopType = " #1ALL" Then 'เลือกทุก shop
                sqlText += " AND c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
            Else
                sqlText += " AND c.ShopTypeCode = " & CSQ(iShopType)
            End If
            If _IsDisplayHolding = False Then ' ไม่เอา holding ก็ต้อง ระบุ status น้อยกว่า 3
                sqlText += " AND c.status  IN (1,2) "
            End If
            ' ORDER BY is appended last in every function, so any new condition must be added
            ' before this line or the statement becomes invalid SQL.
            sqlText += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

End Class
