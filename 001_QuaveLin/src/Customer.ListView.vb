Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class Customer
    Inherits Database
    Private Property d() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    
    ''' <summary>
    ''' ประวัติการแก้ไข
    ''' 11/07/2558 2105 แสดง BranchName ที่รับผิดชอบจากฐานข้อมูล
    ''' 04/01/2559 1302 แก้ไข Select_Customer_ListView ให้แสดงค่า area 
    ''' </summary>
    Friend Function Select_Customer_ListView(ByRef dsData As DataSet, ByVal _IsDisplayHolding As Boolean) As DataSet
        Try

            ' d is assigned here, not appended to, so no text from an earlier query is left in
            ' front of this one.
            d = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            d += " , c.PayType, c.Term, c.Limit, c.Balance"
            d += " , c.OneTime, c.Status"
            d += " , cp.PriceListNo"
            d += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            d += " , c.Addr1"
            d += " , c.TemporaryBill"
            d += " , c.CompanyID, c.BranchCode, b.BranchName"
            d += " , c.TaxID, c.TaxBranchID"
            d += " , c.RegionCode, r.RegionDesc"
            ' This subquery must find at most one Area row per code. A second row with the same
            ' areacode makes the query fail, and the Catch below turns that into a message.
            d += " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            d += " FROM Customer c"
            ' Only the promotion row with DiscPromByItem1 'PRL' supplies PriceListNo. A customer
            ' with two such rows appears twice in the list, and one with none still appears with a
            ' null price list.
            d += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            ' Amphur must match on both amphur and province code. Province is joined through
            ' a.ProvCode, not c.ProvCode, so when the amphur is not found ProvDesc is null even
            ' though c.ProvCode has a value.
            d += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            d += " LEFT OUTER JOIN Province p ON a.ProvCode = p.ProvCode"
            d += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            d += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            ' Without holding customers, only status 1 and 2 are kept. With them, no status
            ' condition is added, so every status value is listed.
            If _IsDisplayHolding = False Then
                d += " WHERE c.status IN (1,2) "
                Filter_Security_Branch(d, False, "c.")
            Else
                ' True is passed only here, where no WHERE clause has been written yet. Every
                ' other call follows a WHERE already in d, so keep this argument matched to
                ' whether a WHERE comes before it.
                Filter_Security_Branch(d, True, "c.")
            End If
            ' Fill_DataSet is given no query, so d must hold the whole statement, ORDER BY
            ' included, before this call.
            d += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            ' The error is shown and not rethrown. The caller receives dsData as it stood when the
            ' error occurred.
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
        Try
            d = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            d += " , c.PayType, c.Term, c.Limit, c.Balance"
            d += " , c.OneTime, c.Status"
            d += " , cp.PriceListNo"
            d += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            d += " , c.Addr1"
            d += " , c.TemporaryBill"
            d += " , c.CompanyID, c.BranchCode, b.BranchName"
            d += " , c.TaxID, c.TaxBranchID"
            d += " , c.RegionCode, r.RegionDesc"
            d += " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            d += " FROM Customer c"
            d += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL' "
            d += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            d += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            d += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            d += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            ' The security filter is still added after this branch condition, so a row must
            ' satisfy both to be listed.
            d += " WHERE c.BranchCode = " & CSQ(xBranchCode)
            If _IsDisplayHolding = False Then
                d += " AND c.status  IN (1,2) "
            End If
            Filter_Security_Branch(d, False, "c.")
            d += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' No WHERE is added, so customers of every status and every branch are listed, with no branch
    ''' security filter.
    ''' </summary>
    Friend Function Select_Customer_ListView_Holding(ByRef dsData As DataSet) As DataSet
        Try

            d = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            d += " , c.PayType, c.Term, c.Limit, c.Balance"
            d += " , c.OneTime, c.Status"
            d += " , cp.PriceListNo"
            d += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            d += " , c.Addr1"
            d += " , c.TemporaryBill"
            d += " , c.CompanyID, c.BranchCode, b.BranchName"
            d += " , c.RegionCode, r.RegionDesc"
            d += " FROM Customer c"
            d += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL' "
            d += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            d += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            d += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            d += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            d += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function
    ''' <summary>
    ''' Limited to one branch, but still with no status condition and no security filter.
    ''' </summary>
    Friend Function Select_Customer_ListView_Holding(ByRef dsData As DataSet, ByVal xBranchCode As String) As DataSet
        Try

            d = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            d += " , c.PayType, c.Term, c.Limit, c.Balance"
            d += " , c.OneTime, c.Status"
            d += " , cp.PriceListNo"
            d += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            d += " , c.Addr1"
            d += " , c.TemporaryBill"
            d += " , c.CompanyID, c.BranchCode, b.BranchName"
            d += " , c.RegionCode, r.RegionDesc"
            d += " FROM Customer c"
            d += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL' "
            d += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            d += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            d += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            d += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            d += " WHERE c.BranchCode = " & CSQ(xBranchCode)
            d += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Only status 1 is listed, so status 2 is left out as well as holding, unlike the shop-type
    ''' lists. No branch security filter is added.
    ''' </summary>
    Friend Function Select_Customer_ListView_ByShopTypeByTripGroup(ByRef dsData As DataSet, ByVal iShopType As String, ByVal iTripGroupCode As String) As DataSet
        Try
            d = " SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            d += " , c.PayType, c.Term, c.Limit, c.Balance "


            d += " , c.OneTime, c.Status"
            d += " , cp.PriceListNo"
            d += " , c.BusinessType, c.Value1, c.Value2, c.Value3"
            d += " , c.Addr1"
            d += " , c.TemporaryBill"
            d += " , c.CompanyID, c.BranchCode, b.BranchName"
            d += " , c.RegionCode, r.RegionDesc"
            d += " FROM Customer c"
            d += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            d += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            d += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            d += " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            d += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            d += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"

            ' " #1ALL", with its leading space, is the value meaning every shop type. This test
            ' runs first, so when both arguments are " #1ALL" the trip group is still matched
            ' against that text as a literal code.
            If iShopType = " #1ALL" Then ' เลือกทุก shoptype
                ' Choosing every shop type through IN on ShopType still drops customers whose
                ' ShopTypeCode is null or not in ShopType, so it is not the same as having no
                ' shop-type condition.
                d += " WHERE c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
                ' Trim is applied to the trip group only in this branch, and the other branches
                ' pass the codes as given. A null trip group throws here and ends in the message
                ' box.
                d += "  AND  c.GroupCode = " & CSQ(iTripGroupCode.Trim)
                d += " AND c.status  = 1 "
            ElseIf iTripGroupCode = " #1ALL" Then
                d += "  WHERE c.ShopTypeCode = " & CSQ(iShopType)
                ' In the same way, choosing every trip group keeps only customers whose GroupCode
                ' exists in TripGroup.
                d += " AND c.GroupCode IN  (SELECT  GroupCode  FROM  TripGroup )"
                d += " AND c.status  = 1 "
            Else
                d += "  WHERE c.ShopTypeCode = " & CSQ(iShopType)
                d += " AND c.GroupCode = " & CSQ(iTripGroupCode)
                d += " AND c.status  = 1 "
            End If
            d += " ORDER BY c.CustNo"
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
        Try

            d = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            d += " , c.PayType, c.Term, c.Limit, c.Balance "
            d += " , c.OneTime, c.Status"
            d += " , cp.PriceListNo"
            d += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            d += " , c.Addr1"
            d += " , c.TemporaryBill"
            d += " , c.CompanyID, c.BranchCode, b.BranchName"
            d += " , c.TaxID, c.TaxBranchID"
            d += " , c.RegionCode, r.RegionDesc"
            d += " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            d += " FROM Customer c"
            d += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            d += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            d += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            d += " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            d += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            d += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            ' The same " #1ALL" value, leading space included, selects every shop type.
            If iShopType = " #1ALL" Then 'เลือกทุก shop
                d += " WHERE c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
            Else
                d += "  WHERE c.ShopTypeCode = " & CSQ(iShopType)
            End If
            If _IsDisplayHolding = False Then 'ไม่เอา holding ก็ต้อง ระบุ status น้อยกว่า 3
                d += " AND c.status IN (1,2) "

            End If
            ' False here because the shop-type WHERE above always comes first.
            Filter_Security_Branch(d, False, "c.")
            d += " ORDER BY c.CustNo"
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
        Try
            d = " SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            d += " , c.PayType, c.Term, c.Limit, c.Balance "
            d += " , c.OneTime, c.Status"
            d += " , cp.PriceListNo"
            d += " , c.BusinessType, c.Value1, c.Value2, c.Value3"
            d += " , c.Addr1"
            d += " , c.TemporaryBill"
            d += " , c.CompanyID, c.BranchCode, b.BranchName"
            d += " , c.RegionCode, r.RegionDesc"
            d += " FROM Customer c"
            d += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            d += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            d += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            d += " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            d += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            d += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            d += " WHERE c.BranchCode = " & CSQ(xBranchCode)
            ' Shop type, trip group and status are joined with AND after the branch WHERE, and no
            ' security filter is added.
            If iShopType = " #1ALL" Then ' เลือกทุก shoptype
                d += " AND c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
                d += " AND c.GroupCode = " & CSQ(iTripGroupCode.Trim)
                d += " AND c.status  = 1 "
            ElseIf iTripGroupCode = " #1ALL" Then 'เลือกทุก trip group
                d += " AND c.ShopTypeCode = " & CSQ(iShopType)
                d += " AND c.GroupCode IN  (SELECT  GroupCode  FROM  TripGroup )"
                d += " AND c.status  = 1 "
            Else
                d += " AND c.ShopTypeCode = " & CSQ(iShopType)
                d += " AND c.GroupCode = " & CSQ(iTripGroupCode)
                d += " AND c.status  = 1 "
            End If
            d += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Unlike the overload without a branch code, this one adds no Filter_Security_Branch call.
    ''' </summary>
    Friend Function Select_Customer_ListView_ByShopType(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal iShopType As String, ByVal _IsDisplayHolding As Boolean) As DataSet
        Try

            d = " SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"
            d += " , c.PayType, c.Term, c.Limit, c.Balance "

            d += " , c.OneTime, c.Status"
            d += " , cp.PriceListNo"
            d += " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            d += " , c.Addr1"
            d += " , c.TemporaryBill"
            d += " , c.CompanyID, c.BranchCode, b.BranchName"
            d += " , c.TaxID, c.TaxBranchID"
            d += " , c.RegionCode, r.RegionDesc"
            d += " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            d += " FROM Customer c"
            d += " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            d += " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            d += " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            d += " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            d += " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            d += " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            d += " WHERE c.BranchCode = " & CSQ(xBranchCode)
            If iShopType = " #1ALL" Then 'เลือกทุก shop
                d += " AND c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
            Else
                d += " AND c.ShopTypeCode = " & CSQ(iShopType)
            End If
            If _IsDisplayHolding = False Then ' ไม่เอา holding ก็ต้อง ระบุ status น้อยกว่า 3
                d += " AND c.status  IN (1,2) "
            End If
            d += " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

End Class
