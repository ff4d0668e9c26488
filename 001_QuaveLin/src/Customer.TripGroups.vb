' Builds and runs the customer queries and updates used for trip-group work: list views narrowed
' by branch, province, district, shop type, trip group and free text, a discount lookup, and
' updates that move customers between trip groups. Each method first writes its statement into SQL
' and only then calls Fill_DataSet or Execute_NonQuery, which take no query text, so the text must
' be complete before that call. Where the text uses ? markers, the values go into
' ODBC_Command.Parameters, and a Finally block clears that shared list so the next command does
' not start with these values. Other methods splice values into the text through CSQ instead.
' Errors are caught inside each method and shown in a message box, or kept in _ERR for the import
' update, so callers see a failure only as a False result or a DataSet left unfilled.
Imports System.Data.SqlClient

Partial Public Class Customer
    Inherits Database
    ''' <summary>
    ''' Every method below builds its statement through this property and then calls Fill_DataSet or
    ''' Execute_NonQuery without passing any text, so what is stored in sSqlCmdText is the statement
    ''' those calls follow.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Result shared by the update and delete methods. Being a field, it keeps the last outcome
    ''' between calls, and each of those methods sets it on every path that returns it.
    ''' </summary>
    Private ret As Boolean

#Region " Constructors "

#End Region

#Region " Shared Function "

#End Region

#Region " Public Property "

#End Region

#Region " Private Function "

#End Region

#Region " Public Function "

#End Region

#Region " From VB6 "
#End Region

#Region " From VB6 --> VB.Net "

    '================================================================ Select_Customer_ListView()
    Friend Function Select_Customer_ListView_ByProvince_Amphur( _
              ByRef dsData As DataSet, _
              ByVal xBranchCode As String, _
              ByVal iProvince As String, _
              ByVal iAmphur As String, _
              ByVal _IsDisplayHolding As Boolean, _
              Optional ByVal xSearchText As String = "") As DataSet
        ' Lists customers for the list view with district, province, branch and region names and
        ' the PRL price list, narrowed by status, branch, province, district and free text, then
        ' fills the table Customer of dsData ordered by customer number.
        Try
            SQL = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, " & _
                        "c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"

            SQL &= " , c.PayType, c.Term, c.Limit, c.Balance "
            SQL &= " , c.OneTime, c.Status"
            SQL &= " , cp.PriceListNo"
            SQL &= " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            SQL &= " , c.Addr1"
            SQL &= " , c.TemporaryBill"
            SQL &= " , c.CompanyID, c.BranchCode, b.BranchName"
            SQL &= " , c.TaxID, c.TaxBranchID"
            SQL &= " , c.RegionCode, r.RegionDesc"
            ' The table column is spelled Longtitude; the alias hands it to callers as Longitude.
            SQL &= " , c.Latitude, c.Longtitude as Longitude "
            ' A scalar subquery per row, so a customer whose area code matches no area row gets a
            ' NULL areaDesc rather than being dropped.
            SQL &= " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            SQL &= " FROM Customer c"
            ' The PRL test sits in the ON clause, not in WHERE, so customers without a PRL
            ' promotion still appear, with PriceListNo NULL.
            SQL &= " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            ' Province is joined through a.ProvCode, so when no district row matches both codes,
            ' ProvDesc also comes back NULL even if c.ProvCode is set.
            SQL &= " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            SQL &= " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            SQL &= " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            SQL &= " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            SQL &= " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"

            ' Without the holding flag only status 1 and 2 are listed; with it, status 0 is added.
            If _IsDisplayHolding = False Then
                SQL &= " WHERE c.status  IN (1,2) "
            Else
                SQL &= " WHERE c.status  IN (0,1,2) "
            End If
            ' " #1ALL" and " #0Select", leading space included, mean no filter on that column and
            ' are compared exactly, so any other string, even "#1ALL" without the space, is used
            ' as a code.
            If xBranchCode <> " #1ALL" Then SQL &= " AND c.BranchCode = " & CSQ(xBranchCode)
            ' Example: iProvince "P1" and iAmphur " #0Select" add only AND c.ProvCode = CSQ("P1"),
            ' so the whole province is listed.
            If Not (iProvince = " #1ALL" Or iProvince = " #0Select") Then SQL &= " AND c.ProvCode = " & CSQ(iProvince)
            If Not (iAmphur = " #1ALL" Or iAmphur = " #0Select") Then SQL &= " AND c.AmphurCode = " & CSQ(iAmphur)
            ' Blank or all-space text adds nothing, but non-blank text is used untrimmed: " ab" is
            ' searched as "% ab%" in customer number, name and first address line.
            If Not xSearchText.Trim.Equals("") Then
                SQL &= " AND (c.CustNo like " & CSQ("%" & xSearchText & "%") _
                     & " or c.CustName like " & CSQ("%" & xSearchText & "%") _
                     & " or c.Addr1 like " & CSQ("%" & xSearchText & "%") _
                     & ")"
            End If
            SQL &= " ORDER BY c.CustNo"

            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            ' The error is shown and not rethrown, and dsData is still returned, so the caller
            ' gets no separate failure signal.
            MessageBox.Show(ex.Message, "Select_Customer_ListView", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    '================================================================ Select_Customer_ListView()
    Friend Function Select_Customer_ListView_ByShopType_TripGroup( _
               ByRef dsData As DataSet, _
               ByVal xBranchCode As String, _
               ByVal iShopType As String, _
               ByVal iTripGroup As String, _
               ByVal _IsDisplayHolding As Boolean, _
               Optional ByVal xSearchText As String = "") As DataSet
        ' Same columns, joins, status, branch and text rules as the province variant, but narrowed
        ' by shop type and trip group instead of province and district.
        Try
            SQL = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, " & _
                        "c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"

            SQL &= " , c.PayType, c.Term, c.Limit, c.Balance "
            SQL &= " , c.OneTime, c.Status"
            SQL &= " , cp.PriceListNo"
            SQL &= " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            SQL &= " , c.Addr1"
            SQL &= " , c.TemporaryBill"
            SQL &= " , c.CompanyID, c.BranchCode, b.BranchName"
            SQL &= " , c.TaxID, c.TaxBranchID"
            SQL &= " , c.RegionCode, r.RegionDesc"
            SQL &= " , c.Latitude, c.Longtitude as Longitude "
            SQL &= " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            SQL &= " FROM Customer c"
            SQL &= " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            SQL &= " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            SQL &= " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            SQL &= " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            SQL &= " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            SQL &= " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"


            If _IsDisplayHolding = False Then
                SQL &= " WHERE c.status  IN (1,2) "
            Else
                SQL &= " WHERE c.status  IN (0,1,2) "
            End If
            If xBranchCode <> " #1ALL" Then SQL &= " AND c.BranchCode = " & CSQ(xBranchCode)
            ' Example: iShopType " #0Select" and iTripGroup "G1" add only AND c.GroupCode =
            ' CSQ("G1"), so every shop type in that group is listed.
            If Not (iShopType = " #1ALL" Or iShopType = " #0Select") Then SQL &= " AND c.ShopTypeCode = " & CSQ(iShopType)
            If Not (iTripGroup = " #1ALL" Or iTripGroup = " #0Select") Then SQL &= " AND c.GroupCode = " & CSQ(iTripGroup)
            If Not xSearchText.Trim.Equals("") Then
                SQL &= " AND (c.CustNo like " & CSQ("%" & xSearchText & "%") _
                     & " or c.CustName like " & CSQ("%" & xSearchText & "%") _
                     & " or c.Addr1 like " & CSQ("%" & xSearchText & "%") _
                     & ")"
            End If
            SQL &= " ORDER BY c.CustNo"

            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    '================================================================ Select_Customer_ListView()
    Friend Function Select_Customer_ListView_Holding_ByShopTypeByTripGroup( _
               ByRef dsData As DataSet, _
               ByVal iShopType As String, _
               ByVal iTripGroupCode As String) As DataSet
        ' Unlike the other list methods there is no status or branch filter, so customers of every
        ' status and branch are candidates.
        Try
            ' เพิ่ม c.PayType, c.Term, c.Limit, c.Balance -> Lookup หน้า Sales -> Make Sales Credit
            SQL = " Select c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, " & _
                        "c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"

            SQL &= " , c.PayType, c.Term, c.Limit, c.Balance"
            SQL &= " , c.OneTime, c.Status"
            SQL &= " , cp.PriceListNo"
            SQL &= " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            SQL &= " , c.Addr1"
            SQL &= " , c.TemporaryBill"
            SQL &= " , c.CompanyID, c.BranchCode, b.BranchName"
            SQL &= " , c.RegionCode, r.RegionDesc"
            SQL &= " FROM Customer c"
            SQL &= " LEFT OUTER JOIN CustomerPromotion cp On c.CustNo = cp.CustNo And cp.DiscPromByItem1 = 'PRL' "
            SQL &= " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            SQL &= " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            SQL &= " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            SQL &= " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            ' Shop type is checked first. When both arguments are " #1ALL", this branch runs and
            ' the trip group is limited to codes in TripGroup. The IN list keeps only customers
            ' whose shop type exists in ShopType. " #0Select" gets no special handling here.
            If iShopType = " #1ALL" Then
                SQL &= " WHERE c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
                If iTripGroupCode = " #1ALL" Then
                    ' Under " #1ALL" a customer whose GroupCode is NULL or missing from TripGroup
                    ' is left out, so "all" here is narrower than no filter at all.
                    SQL &= " AND c.GroupCode IN  (SELECT  GroupCode  FROM  TripGroup )"
                Else
                    SQL &= "  AND  c.GroupCode = " & CSQ(iTripGroupCode.Trim)
                End If
            ElseIf iTripGroupCode = " #1ALL" Then
                SQL &= "  WHERE c.ShopTypeCode = " & CSQ(iShopType)
                SQL &= " AND c.GroupCode IN  (SELECT  GroupCode  FROM  TripGroup )"
            Else
                SQL &= "  WHERE c.ShopTypeCode = " & CSQ(iShopType)
                SQL &= " AND c.GroupCode = " & CSQ(iTripGroupCode)
            End If
            SQL &= " ORDER BY c.CustNo"

            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    '================================================================ Select_Customer_ListView()
    Friend Function Select_Customer_ListView_Holding_ByShopTypeByTripGroup( _
               ByRef dsData As DataSet, _
               ByVal xBranchCode As String, _
               ByVal iShopType As String, _
               ByVal iTripGroupCode As String) As DataSet
        ' Same shop-type and trip-group branching as the overload above, but every row must match
        ' xBranchCode exactly; there is no " #1ALL" for the branch, and " #0Select" is taken as a
        ' real code. Region columns are not selected here.
        Try
            SQL = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, " & _
                        "c.ShopTypeCode, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"

            SQL &= " , c.PayType, c.Term, c.Limit, c.Balance "
            SQL &= " , c.OneTime, c.Status"
            SQL &= " , cp.PriceListNo"
            SQL &= " , c.BusinessType, c.status, c.Value1, c.Value2, c.Value3"
            SQL &= " , c.Addr1"
            SQL &= " , c.TemporaryBill"
            SQL &= " , c.CompanyID, c.BranchCode, b.BranchName"
            SQL &= " FROM Customer c"
            SQL &= " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL' "
            SQL &= " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            SQL &= " LEFT OUTER JOIN Province p On a.ProvCode = p.ProvCode"
            SQL &= " LEFT OUTER JOIN ShopType st On c.ShopTypeCode = st.ShopTypeCode"
            SQL &= " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            ' The branch test always opens WHERE, which lets every later condition start with AND.
            SQL &= " WHERE c.BranchCode = " & CSQ(xBranchCode)
            If iShopType = " #1ALL" Then
                SQL &= " AND c.ShopTypeCode IN  (SELECT  ShopTypeCode  FROM  ShopType )"
                If iTripGroupCode = " #1ALL" Then
                    SQL &= " AND c.GroupCode IN  (SELECT  GroupCode  FROM  TripGroup )"
                Else
                    SQL &= " AND  c.GroupCode = " & CSQ(iTripGroupCode.Trim)
                End If
            ElseIf iTripGroupCode = " #1ALL" Then
                SQL &= " AND c.ShopTypeCode = " & CSQ(iShopType)
                SQL &= " AND c.GroupCode IN  (SELECT  GroupCode  FROM  TripGroup )"
            Else
                SQL &= " AND c.ShopTypeCode = " & CSQ(iShopType)
                SQL &= " AND c.GroupCode = " & CSQ(iTripGroupCode)
            End If
            SQL &= " ORDER BY c.CustNo"

            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    '================================================================ Select_Customer_ListView_Filter()
    Friend Function Select_Customer_Filter_ListView(ByRef dsData As DataSet, _
                                                    ByVal xFilter As String) As DataSet
        ' Free-text customer list with no status filter; an empty filter lists every customer
        ' before Filter_Security_Branch is applied.
        Try
            SQL = " SELECT c.CustNo, c.CustName, c.Addr1,c.Addr2, c.GroupCode, " & _
                        "c.ShopTypeCode, c.Tumbol, c.AmphurCode, a.AmphurDesc, c.ProvCode, p.ProvDesc"

            SQL &= " , c.PayType, c.Term, c.Limit, c.Balance"
            SQL &= " , c.OneTime, c.Status"
            SQL &= " , cp.PriceListNo"
            SQL &= " , c.BusinessType, c.Value1, c.Value2, c.Value3"
            SQL &= " , c.Addr1"
            SQL &= " , c.TemporaryBill"
            SQL &= " , c.CompanyID, c.BranchCode, b.BranchName"
            SQL &= " , c.RegionCode, r.RegionDesc"
            SQL &= " , (select AreaDesc from area where areacode = c.areacode) as areaDesc"
            SQL &= " FROM Customer c"
            SQL &= " LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo AND cp.DiscPromByItem1 = 'PRL'"
            SQL &= " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode"
            SQL &= " LEFT OUTER JOIN Province p ON a.ProvCode = p.ProvCode"
            SQL &= " LEFT OUTER JOIN Branch b ON c.BranchCode = b.BranchCode"
            SQL &= " LEFT OUTER JOIN Region r ON c.RegionCode = r.RegionCode"
            ' The length test does not trim, so a single space still adds a WHERE and searches for
            ' "% %".
            If xFilter.Length > 0 Then
                SQL &= " WHERE (c.CustNo LIKE " & CSQ("%" & xFilter & "%")
                SQL &= " OR c.CustName LIKE " & CSQ("%" & xFilter & "%")
                SQL &= " OR c.Addr1 LIKE " & CSQ("%" & xFilter & "%")
                SQL &= " )"
            End If
            ' Gets the text built so far, False and the Customer alias prefix "c.", after the
            ' optional search clause and before ORDER BY.
            Filter_Security_Branch(SQL, False, "c.")
            SQL &= " ORDER BY c.CustNo"

            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_ListView", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    '================================================================ Lookup_Customer()
    Friend Function Lookup_Customer(ByRef dsData As DataSet) As DataSet
        ' Every customer comes back because of the outer join; ISNULL turns a missing CU header
        ' into DiscSeq '' and Approved 0.
        Try
            SQL = " SELECT C.CustNo,C.CustName,ISNULL(H.DiscSeq,'') AS DiscSeq ,ISNULL(H.Approved,0) AS Approved" & _
                  " FROM Customer C" & _
                  " LEFT OUTER JOIN DiscSeqHeader H ON C.CustNo = H.DiscSeq AND H.DiscType ='CU'" & _
                  " ORDER BY C.CustNo"

            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Customer", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    '================================================================ Update_TripGroup()
    Friend Function Update_TripGroup(ByVal iCustNo As String, ByVal iTripGroupCode As String) As Boolean
        ' RTRIM on the column and Trim on the input let stored trailing blanks match: input " C01
        ' " finds a row stored as "C01  ".
        Try
            SQL = " UPDATE Customer SET"
            SQL &= " GroupCode = " & CSQ(iTripGroupCode.Trim)
            SQL &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            RecordAffect = Execute_NonQuery(False)
            ' True and a log entry only when at least one row changed; an unknown number returns
            ' False with no log.
            If RecordAffect > 0 Then
                ret = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                ret = False
            End If
        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Update_TripGroup", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Moves every customer of the province (and, when given, district and sub-district) to the
    ''' trip group. An empty province moves none.
    ''' </summary>
    Friend Function Update_TripGroup(ByVal iTripGroupCode As String, ByVal iProvCode As String, ByVal iAmphurCode As String, ByVal iTumbol As String) As Boolean
        If iProvCode = "" Then Return False
        Try
            ' The ? markers are filled in the order parameters are added, so group, province,
            ' district and sub-district are added in the same order their markers appear.
            SQL = " UPDATE Customer SET GroupCode = ? WHERE ProvCode = ?"
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("@g", iTripGroupCode.Trim)
            ODBC_Command.Parameters.AddWithValue("@p", iProvCode)
            ' The colon puts two statements under one If, so the text and its parameter are added
            ' together or not at all. Example: iAmphurCode "A1" and iTumbol "" give WHERE ProvCode
            ' = ? AND AmphurCode = ? with three parameters.
            If iAmphurCode <> "" Then SQL &= " AND AmphurCode = ?" : ODBC_Command.Parameters.AddWithValue("@a", iAmphurCode)
            If iTumbol <> "" Then SQL &= " AND Tumbol = ?" : ODBC_Command.Parameters.AddWithValue("@t", iTumbol)
            ' The test is >= 0, so a province with no matching customers still returns True.
            ret = Execute_NonQuery(False) >= 0
        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Update_TripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Puts the customers of a comma list of CSQ-quoted numbers into the trip group.
    ''' </summary>
    Friend Function Update_TripGroup_byCustNo(ByVal iTripGroupCode As String, ByVal iQuotedCustNos As String) As Boolean
        Try
            ' Cleared first so values from an earlier command do not shift the markers of this
            ' one.
            ODBC_Command.Parameters.Clear()
            ' The group value is added before the WHERE text is built because its ? is the first
            ' marker in the statement.
            ODBC_Command.Parameters.AddWithValue("@g", iTripGroupCode.Trim)
            SQL = " UPDATE Customer SET GroupCode = ? WHERE" & In_Parameters("CustNo", iQuotedCustNos)
            ' The test is > 0, so a list in which no number exists returns False, unlike the
            ' province update.
            ret = Execute_NonQuery(False) > 0
        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Update_TripGroup_byCustNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return ret
    End Function

    Friend Function Delete_TripGroupMember_byCustNo(ByVal iQuotedCustNos As String) As Boolean
        Try
            ' The test is >= 0, so True is returned even when no member rows were deleted.
            SQL = " DELETE FROM TripGroupMember" & Where_In_Parameters("CustNo", iQuotedCustNos)
            ret = Execute_NonQuery(False) >= 0
        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Delete_TripGroupMember_byCustNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Shared prefix for the place queries; Province is joined on c.ProvCode directly, so ProvDesc
    ''' shows even when the district row is missing.
    ''' </summary>
    Private Const Select_Customer_Place As String = " SELECT c.CustNo, c.CustName, c.GroupCode, p.ProvDesc, a.AmphurDesc, c.Tumbol FROM Customer c" &
        " LEFT JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode LEFT JOIN Province p ON c.ProvCode = p.ProvCode"

    Friend Function Select_Customer_by_TripGroup(ByRef dsData As DataSet, ByVal iTripGroupCode As String) As DataSet
        Try
            ' Exact match on the group code as given; the value is not trimmed, unlike the updates
            ' that set it.
            SQL = Select_Customer_Place & " WHERE c.GroupCode = ? ORDER BY c.CustNo"
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("@g", iTripGroupCode)
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_by_TripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Customers of the branch, narrowed by the comma lists of CSQ-quoted provinces, districts and
    ''' sub-districts that are not empty.
    ''' </summary>
    Friend Function Select_Customer_by_Province(ByRef dsData As DataSet, ByVal iBranchCode As String, ByVal iProvCodes As String, ByVal iAmphurCodes As String, ByVal iTumbols As String) As DataSet
        Try
            ODBC_Command.Parameters.Clear()
            ' The branch value fills both markers, so an empty branch makes '' = '' true and lists
            ' every branch; "B1" keeps only rows with BranchCode B1.
            SQL = Select_Customer_Place & " WHERE (? = '' OR c.BranchCode = ?)"
            ODBC_Command.Parameters.AddWithValue("@b1", iBranchCode)
            ODBC_Command.Parameters.AddWithValue("@b2", iBranchCode)
            ' Each list that is not empty adds one AND condition; with all three empty, every
            ' customer of the branch test is returned.
            If iProvCodes <> "" Then SQL &= " AND" & In_Parameters("c.ProvCode", iProvCodes)
            If iAmphurCodes <> "" Then SQL &= " AND" & In_Parameters("c.AmphurCode", iAmphurCodes)
            If iTumbols <> "" Then SQL &= " AND" & In_Parameters("c.Tumbol", iTumbols)
            SQL &= " ORDER BY c.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_by_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    '================================================================ Update_TripGroup_Import()
    Friend Function Update_TripGroup_Import(ByVal iCustNo As String, ByVal iTripGroupCode As String) As Boolean
        ' Same update as Update_TripGroup by customer number, but nothing is logged and no message
        ' box is shown.
        Try
            SQL = " UPDATE Customer SET"
            SQL &= " GroupCode = " & CSQ(iTripGroupCode.Trim)
            SQL &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                ret = True
            Else
                ret = False
            End If
        Catch ex As Exception
            ' The message is kept in _ERR, so a caller that gets False reads the reason from
            ' there.
            _ERR = ex.Message
            ret = False
        End Try

        Return ret
    End Function

    Public Function GetConfig_Amphur_Prov(ByVal dsPrint As DataSet, ByVal PntName As String) As DataSet
        Try
            ' Reads Value1 of the SystemConf rows whose PropertyName equals PntName into the table
            ' SystemConf of dsPrint.
            SQL = "SELECT  Value1   FROM SystemConf  WHERE PropertyName = " & CSQ(PntName)
            Fill_DataSet(dsPrint, "SystemConf")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetConfig_Amphur_Prov", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsPrint
    End Function

    ''' <summary>
    ''' Test column Longtitude
    ''' </summary>
    ''' <param name="iCustNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCustomerByCustNoTest(ByVal iCustNo As String) As DataSet
        ' A new DataSet on each call, so the result does not carry tables from the caller; after
        ' an error it is returned as it stands.
        Dim ds As DataSet = New DataSet

        Try
            ' CustomerPromotion is joined without the PRL test and Amphur on AmphurCode alone, so
            ' each matching row joins and a customer can come back in more than one row.
            SQL = "SELECT c.CustNo, c.CustName, c.GroupCode, c.ShopTypeCode, " & _
                        "c.Contact1, c.Contact2, c.Addr1, c.Addr2, c.Postcode, c.Tumbol, c.AmphurCode, a.AmphurDesc, " & _
                        "c.ProvCode, p.ProvDesc, c.Phone, c.Status, c.PayType, c.Term, " & _
                        "c.Limit, c.Balance, c.AvgSale, c.AvgItem, c.OneTime, c.Email, c.Latitude, " & _
                        "c.Longtitude, c.OnhandPoint, c.TotalSalesAmt, " & _
                        "c.BusinessType, c.Value1, c.Value2, c.Value3, c.AreaCode,c.RegionCode, " & _
                        "c.TemporaryBill, cp.PriceListNo " & _
                   "FROM Customer c " & _
                    "LEFT OUTER JOIN CustomerPromotion cp ON c.CustNo = cp.CustNo " & _
                    "LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode " & _
                    "LEFT OUTER JOIN Province p ON c.ProvCode = p.ProvCode " & _
                   "WHERE RTRIM(c.CustNo) = " & CSQ(iCustNo.Trim)
            Fill_DataSet(ds, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & ControlChars.NewLine & ex.Message, "GetCustomerByCustNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ds
    End Function

    Public Function Setlect_PriceList_byAttribute() As DataTable
        ' Despite its name, ds is a DataTable, filled and returned directly.
        Dim ds As New DataTable
        Try
            ' Only approved price lists whose number appears as a PromNo under PromType 'GPL' in
            ' PromProperty, ordered by price list number.
            SQL = " SELECT *  FROM GroupPrice WHERE Approved = 1 AND PriceListNo IN (SELECT DISTINCT PromNo FROM PromProperty WHERE PromType = 'GPL') ORDER BY PriceListNo"
            Fill_DataTable(ds, "GroupPrice")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Setlect_PriceList_byAttribute")
        End Try
        Return ds
    End Function

#End Region

End Class
