#Region "Imports"

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Math

#End Region

Partial Public Class Customer : Inherits Database
    ''' <summary>
    ''' Reads and writes sSqlCmdText directly, so each assignment to strSql in this class changes
    ''' that shared text. Every method below first sets it to empty, so a later emptiness test can
    ''' tell whether a query was built.
    ''' </summary>
    Private Property strSql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared by all the methods here as their result holder rather than a local, so its value
    ''' lasts between calls. Each method sets it on both the success path and the Catch path before
    ''' returning it, so a stale value never leaks out.
    ''' </summary>
    Private blnReturn As Boolean

#Region "Select_Customer_Attribute_All_Fixed"

    '==== แก้ไขใหม่ 19/01/2016 ====
    'ให้ส่งค่า Filter เข้ามาครั้งเดียว โดยประกบคู่กันทีละจำนวนน้อย เช่น ส่งมา 3==10, 4==11 ให้แปลงเป็น 3,4 , 10,11 ก่อน จากนั้นดึงลูก customer ที่ select มาจาก Attribute ที่ผ่าน Filter เท่านั้น
    ' update Unionเปลี่ยนเป็น INTERSECT

    Friend Function Select_Customer_Attribute_All_Fixed(ByRef dsData As DataSet, _
                                                            ByVal xPromType As String, _
                                                            ByVal xPromNo As String, _
                                                            ByVal xAttribute_obj As Object, _
                                                            ByVal xFilter_AttrData As String, _
                                                            ByVal xBranchCode As String, _
                                                            ByVal xRegionCode As String, _
                                                            ByVal xAreaCode As String, _
                                                            ByVal xProvCode As String, _
                                                            ByVal xShopTypeCode As String, _
                                                            ByVal xPayType As String, _
                                                            ByVal xBusinessType As String, _
                                                            ByVal xDefaultChecked As Boolean) As Boolean
        ' Collects each active filter as " <predicate> AND". Several filters therefore chain into
        ' one WHERE clause with a single trailing AND, which is cut off further down.
        Dim strCondition As String = ""
        ' Holds the SELECT part alone. It is copied into strSql only when at least one filter was
        ' added, so strSql stays empty when there are no filters and the fallback below runs.
        Dim strSqlMain As String = ""
        Try
            ' Cleared first because strSql writes through to shared text that may still hold an
            ' earlier query. Without this, the emptiness test further down could see leftover text
            ' and fill from it.
            strSql = ""
            ' Lists each customer with UseChecked, the number of PromExclude rows for this
            ' promotion type and number and that customer. The count is 0 when the customer is not
            ' listed, and above 0 when it is, once per matching row.
            strSqlMain = " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM PromExclude WHERE PromType =" & _
                                        CSQ(xPromType) & " AND PromNo =" & _
                                        CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                        " FROM Customer C"

            '============================== เพิ่มเงื่อนไข 20/06/2017 ================================

            If xBranchCode.Trim <> "" And xBranchCode.Trim <> "''" Then
                ' A list that is blank, or is only two single quotes, counts as no filter and is
                ' skipped. Otherwise the text is pasted inside IN (...) as given, so the caller
                ' must pass a ready-quoted, comma-separated list such as '01','02'. The same rule
                ' holds for each region, area, province, shop type, pay type and business type
                ' check below.
                strCondition &= " BranchCode IN (" & xBranchCode & ") AND"
            End If
            If xRegionCode.Trim <> "" And xRegionCode.Trim <> "''" Then
                strCondition &= " RegionCode IN (" & xRegionCode & ") AND"
            End If
            If xAreaCode.Trim <> "" And xAreaCode.Trim <> "''" Then
                strCondition &= " AreaCode IN (" & xAreaCode & ") AND"
            End If
            If xProvCode.Trim <> "" And xProvCode.Trim <> "''" Then
                strCondition &= " ProvCode IN (" & xProvCode & ") AND"
            End If
            If xShopTypeCode.Trim <> "" And xShopTypeCode.Trim <> "''" Then
                strCondition &= " ShopTypeCode IN (" & xShopTypeCode & ") AND"
            End If
            If xPayType.Trim <> "" And xPayType.Trim <> "''" Then
                strCondition &= " PayType IN (" & xPayType & ") AND"
            End If
            If xBusinessType.Trim <> "" And xBusinessType.Trim <> "''" Then
                strCondition &= " BusinessType IN (" & xBusinessType & ") AND"
            End If

            '====================================================================================================

            If xAttribute_obj.Count > 0 Then
                ' Each entry is read as "tables==data", for example "3,4==10,11". Split takes
                ' "3,4" from before the == and "10,11" from after it, which gives TableCode IN
                ' (3,4) AND DataCode IN (10,11). Each entry adds its own IN subquery joined by
                ' AND, so a customer must match every entry, not just one. Count and For Each are
                ' resolved late on a plain Object. An entry with no == makes index (1) throw,
                ' which the Catch below reports.
                For Each objAtribute In xAttribute_obj
                    Dim strTableCode As String = Split(objAtribute, "==")(0)
                    Dim strDataCode As String = Split(objAtribute, "==")(1)
                    strCondition &= " C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute WHERE " & _
                        "TableCode IN (" & strTableCode & ") AND DataCode IN (" & strDataCode & ")) AND"
                Next

            End If

            ' An empty condition means no filter and no attribute entry was given. In that case
            ' strSql stays empty and the fallback is used.
            If strCondition.Length > 0 Then
                ' Drops the final "AND" (three characters) left by the last appended predicate.
                ' For example, " BranchCode IN ('01') AND" becomes " BranchCode IN ('01') ", and
                ' the trailing space is harmless before ORDER BY.
                strCondition = strCondition.Substring(0, strCondition.Length - 3)
                strSqlMain &= " WHERE " & strCondition
                ' ORDER BY is added only on this filtered path. Row order from the fallback
                ' depends on Select_Customer_Attribute.
                strSqlMain &= " ORDER BY CustNo"
                ' This is the only place strSql gets text in this method. Fill_DataSet below takes
                ' no query argument, so the text left in strSql is what this path depends on.
                strSql = strSqlMain
            End If

            If strSql.Trim = "" Then
                ' Runs when no filter of any kind was given. It passes two single quotes for both
                ' attribute arguments, the same no-filter marker the checks above use. Its return
                ' value is not checked, so this method still reports True unless an exception
                ' reaches the Catch.
                Select_Customer_Attribute(dsData, xPromType, xPromNo, "''", "''")
            Else
                ' Fills a table named "Customer" in the caller's DataSet. dsData is ByRef, so the
                ' caller sees the filled set.
                Call Fill_DataSet(dsData, "Customer")
            End If

            ' True means only that no exception was raised. A query that matches no customer still
            ' returns True.
            blnReturn = True
        Catch ex As Exception
            ' Any failure, from a bad attribute entry, a null argument or a database error, is
            ' shown to the user and turned into False. Callers only learn about it through that
            ' return value.
            blnReturn = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute_All_Fixed", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The result is read from the shared field, not a local. Both branches above set it first,
        ' so this value always belongs to the current call.
        Return blnReturn
    End Function

    ''' <summary>
    ''' Builds the same kind of customer list as the method above, but gives each filter its own
    ''' full SELECT and joins them with INTERSECT. Every SELECT has the same three columns, so only
    ''' rows found by all of them survive, which has the same effect as ANDing the filters. Here
    ''' UseChecked counts CustPromotion rows, and the attribute filter comes as one table list and
    ''' one data list instead of a collection of pairs.
    ''' </summary>
    Friend Function Select_Customer_Attribute_All_Fixed_2016_01_20(ByRef dsData As DataSet, _
                                                           ByVal xPromType As String, _
                                                           ByVal xPromNo As String, _
                                                           ByVal xFilter_AttrTable As String, _
                                                           ByVal xFilter_AttrData As String, _
                                                           ByVal xBranchCode As String, _
                                                           ByVal xRegionCode As String, _
                                                           ByVal xAreaCode As String, _
                                                           ByVal xProvCode As String, _
                                                           ByVal xShopTypeCode As String, _
                                                           ByVal xPayType As String, _
                                                           ByVal xDefaultChecked As Boolean) As Boolean

        Try
            ' The reset is needed here too, because the INTERSECT decisions below test whether
            ' strSql already holds text.
            strSql = ""
            If xBranchCode.Trim <> "" And xBranchCode.Trim <> "''" Then
                ' The branch filter, when present, always becomes the first operand, so it needs
                ' no leading INTERSECT.
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustPromotion WHERE PromType =" & _
                                            CSQ(xPromType) & " AND PromNo =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE BranchCode IN (" & xBranchCode & ")"
            End If

            If xRegionCode.Trim <> "" And xRegionCode.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    ' INTERSECT goes between operands only. It is added when a previous SELECT
                    ' already exists, so the first active filter, whichever it is, never starts
                    ' with a bare INTERSECT.
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustPromotion WHERE PromType =" & _
                                            CSQ(xPromType) & " AND PromNo =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE RegionCode IN (" & xRegionCode & ")"
            End If

            If xAreaCode.Trim <> "" And xAreaCode.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustPromotion WHERE PromType =" & _
                                            CSQ(xPromType) & " AND PromNo =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE AreaCode IN (" & xAreaCode & ")"
            End If

            If xProvCode.Trim <> "" And xProvCode.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustPromotion WHERE PromType =" & _
                                            CSQ(xPromType) & " AND PromNo =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE ProvCode IN (" & xProvCode & ")"
            End If

            If xShopTypeCode.Trim <> "" And xShopTypeCode.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustPromotion WHERE PromType =" & _
                                            CSQ(xPromType) & " AND PromNo =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE ShopTypeCode IN (" & xShopTypeCode & ")"
            End If

            If xPayType.Trim <> "" And xPayType.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustPromotion WHERE PromType =" & _
                                            CSQ(xPromType) & " AND PromNo =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE PayType IN (" & xPayType & ")"
            End If

            ' The attribute filter is enabled by the table list alone. The data list is pasted in
            ' without its own check, so a blank xFilter_AttrData with a set table list gives an
            ' empty IN ().
            If xFilter_AttrTable.Trim <> "" And xFilter_AttrTable.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                ' This is the last operand, and it alone carries ORDER BY CustNo, which SQL
                ' applies to the whole INTERSECT result. When no attribute filter is given, the
                ' combined query has no ORDER BY.
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustPromotion WHERE PromType =" & _
                                            CSQ(xPromType) & " AND PromNo =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute WHERE " & _
                        "TableCode IN (" & xFilter_AttrTable & ") AND DataCode IN (" & xFilter_AttrData & ")) ORDER BY CustNo"
            End If

            ' Empty only when every filter, including the attribute table list, was blank or two
            ' single quotes.
            If strSql.Trim = "" Then
                ' Unlike the method above, this passes the caller's own attribute arguments
                ' through. Given the test above, they can only be blank or two single quotes here.
                Select_Customer_Attribute(dsData, xPromType, xPromNo, xFilter_AttrTable, xFilter_AttrData)
            Else
                Call Fill_DataSet(dsData, "Customer")
            End If

            ' Set regardless of the fallback's own outcome, as in the method above.
            blnReturn = True
        Catch ex As Exception
            blnReturn = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute_All_Fixed", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnReturn
    End Function

#End Region

#Region "Select_Customer_Attribute_All_Fixed_ForBillDiscount"

    ''' <summary>
    ''' Same AND-chained build as Select_Customer_Attribute_All_Fixed, for bill discounts.
    ''' UseChecked counts CustomerPromotion rows that match DiscPrombyItem1 and DiscSeq, the
    ''' fallback is Select_Customer_Attribute_ForBillDiscount, and there is no business-type filter.
    ''' </summary>
    Friend Function Select_Customer_Attribute_All_Fixed_ForBillDiscount(ByRef dsData As DataSet, _
                                                        ByVal xPromType As String, _
                                                        ByVal xPromNo As String, _
                                                        ByVal xAttribute_obj As Object, _
                                                        ByVal xFilter_AttrData As String, _
                                                        ByVal xBranchCode As String, _
                                                        ByVal xRegionCode As String, _
                                                        ByVal xAreaCode As String, _
                                                        ByVal xProvCode As String, _
                                                        ByVal xShopTypeCode As String, _
                                                        ByVal xPayType As String, _
                                                        ByVal xDefaultChecked As Boolean) As Boolean
        ' Predicates are gathered with a trailing AND each, and the last one is cut below, exactly
        ' as in the first method.
        Dim strCondition As String = ""
        Dim strSqlMain As String = ""
        Try
            strSql = ""
            ' Uses &= on an empty string, which gives the same result as plain assignment.
            ' xPromType is matched against DiscPrombyItem1 and xPromNo against DiscSeq, so the
            ' caller's type and number map onto those two columns.
            strSqlMain &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                        CSQ(xPromType) & " AND DiscSeq =" & _
                                        CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                        " FROM Customer C"

            '============================== เพิ่มเงื่อนไข 20/06/2017 ================================

            If xBranchCode.Trim <> "" And xBranchCode.Trim <> "''" Then
                ' Blank or two single quotes means skip. Any other text is inserted raw inside IN
                ' (...), so it must already be a quoted list.
                strCondition &= " BranchCode IN (" & xBranchCode & ") AND"
            End If
            If xRegionCode.Trim <> "" And xRegionCode.Trim <> "''" Then
                strCondition &= " RegionCode IN (" & xRegionCode & ") AND"
            End If
            If xAreaCode.Trim <> "" And xAreaCode.Trim <> "''" Then
                strCondition &= " AreaCode IN (" & xAreaCode & ") AND"
            End If
            If xProvCode.Trim <> "" And xProvCode.Trim <> "''" Then
                strCondition &= " ProvCode IN (" & xProvCode & ") AND"
            End If
            If xShopTypeCode.Trim <> "" And xShopTypeCode.Trim <> "''" Then
                strCondition &= " ShopTypeCode IN (" & xShopTypeCode & ") AND"
            End If
            If xPayType.Trim <> "" And xPayType.Trim <> "''" Then
                strCondition &= " PayType IN (" & xPayType & ") AND"
            End If
            '====================================================================================================

            If xAttribute_obj.Count > 0 Then
                ' Each "tables==data" pair adds one more required CustomerAttribute subquery. For
                ' example, entries "3==10" and "4==11" demand a match for TableCode 3/DataCode 10
                ' and also for TableCode 4/DataCode 11.
                For Each objAtribute In xAttribute_obj
                    Dim strTableCode As String = Split(objAtribute, "==")(0)
                    Dim strDataCode As String = Split(objAtribute, "==")(1)
                    strCondition &= " C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute WHERE " & _
                        "TableCode IN (" & strTableCode & ") AND DataCode IN (" & strDataCode & ")) AND"
                Next

            End If

            ' With no predicates, strSql keeps the empty value set above, which sends control to
            ' the fallback.
            If strCondition.Length > 0 Then
                ' Removes the last three characters, "AND", from the final predicate so the WHERE
                ' clause ends cleanly.
                strCondition = strCondition.Substring(0, strCondition.Length - 3)
                strSqlMain &= " WHERE " & strCondition
                strSqlMain &= " ORDER BY CustNo"
                strSql = strSqlMain
            End If

            If strSql.Trim = "" Then
                ' Called with two single quotes as both attribute arguments, meaning no attribute
                ' filter. Its result is not checked here.
                Select_Customer_Attribute_ForBillDiscount(dsData, xPromType, xPromNo, "''", "''")
            Else
                Call Fill_DataSet(dsData, "Customer")
            End If

            ' True means no exception reached the Catch, even if the query matched nothing or the
            ' fallback reported failure.
            blnReturn = True
        Catch ex As Exception
            blnReturn = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute_All_Fixed", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnReturn
    End Function

    ''' <summary>
    ''' INTERSECT form of the bill-discount query. It has one full SELECT per active filter, with
    ''' the same UseChecked subquery against CustomerPromotion by DiscPrombyItem1 and DiscSeq, and
    ''' the attribute filter given as a single table list and data list.
    ''' </summary>
    Friend Function Select_Customer_Attribute_All_Fixed_ForBillDiscount_2016_01_20(ByRef dsData As DataSet, _
                                                ByVal xPromType As String, _
                                                ByVal xPromNo As String, _
                                                ByVal xFilter_AttrTable As String, _
                                                ByVal xFilter_AttrData As String, _
                                                ByVal xBranchCode As String, _
                                                ByVal xRegionCode As String, _
                                                ByVal xAreaCode As String, _
                                                ByVal xProvCode As String, _
                                                ByVal xShopTypeCode As String, _
                                                ByVal xPayType As String, _
                                                ByVal xDefaultChecked As Boolean) As Boolean

        Try
            ' Must start empty, because each block below adds INTERSECT only when strSql already
            ' has text.
            strSql = ""
            If xBranchCode.Trim <> "" And xBranchCode.Trim <> "''" Then
                ' When present, the branch filter always leads, so it never gets a preceding
                ' INTERSECT.
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                            CSQ(xPromType) & " AND DiscSeq =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE BranchCode IN (" & xBranchCode & ")"
            End If

            ' Example: branch '01' and region 'N' give "SELECT ... WHERE BranchCode IN ('01')
            ' INTERSECT SELECT ... WHERE RegionCode IN ('N')". That keeps only customers in both.
            If xRegionCode.Trim <> "" And xRegionCode.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                            CSQ(xPromType) & " AND DiscSeq =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE RegionCode IN (" & xRegionCode & ")"
            End If

            If xAreaCode.Trim <> "" And xAreaCode.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                            CSQ(xPromType) & " AND DiscSeq =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE AreaCode IN (" & xAreaCode & ")"
            End If

            If xProvCode.Trim <> "" And xProvCode.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                            CSQ(xPromType) & " AND DiscSeq =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE ProvCode IN (" & xProvCode & ")"
            End If

            If xShopTypeCode.Trim <> "" And xShopTypeCode.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                            CSQ(xPromType) & " AND DiscSeq =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE ShopTypeCode IN (" & xShopTypeCode & ")"
            End If

            If xPayType.Trim <> "" And xPayType.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                            CSQ(xPromType) & " AND DiscSeq =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE PayType IN (" & xPayType & ")"
            End If

            ' Only the table list switches this filter on. The data list goes into DataCode IN
            ' (...) unchecked.
            If xFilter_AttrTable.Trim <> "" And xFilter_AttrTable.Trim <> "''" Then
                If strSql.Trim <> "" Then
                    strSql &= " INTERSECT"
                End If
                ' ORDER BY CustNo exists only on this final operand, so results are sorted only
                ' when an attribute table list is given.
                strSql &= " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                            CSQ(xPromType) & " AND DiscSeq =" & _
                                            CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                            " FROM Customer C WHERE C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute WHERE " & _
                        "TableCode IN (" & xFilter_AttrTable & ") AND DataCode IN (" & xFilter_AttrData & ")) ORDER BY CustNo"
            End If

            ' Reached with an empty strSql only when every filter was blank or two single quotes.
            If strSql.Trim = "" Then
                ' Passes the caller's attribute arguments, which the test above limits to blank or
                ' two single quotes.
                Select_Customer_Attribute_ForBillDiscount(dsData, xPromType, xPromNo, xFilter_AttrTable, xFilter_AttrData)
            Else
                Call Fill_DataSet(dsData, "Customer")
            End If

            blnReturn = True
        Catch ex As Exception
            blnReturn = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute_All_Fixed", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnReturn
    End Function

#End Region

#Region "Select_Customer_Attribute_All_Fixed_ForPriceList"

    ''' <summary>
    ''' AND-chained build again, for price lists. UseChecked counts CustomerPromotion rows that
    ''' match DiscPrombyItem1 and PriceListNo, and the fallback is
    ''' Select_Customer_Attribute_ForPriceList.
    ''' </summary>
    Friend Function Select_Customer_Attribute_All_Fixed_ForPriceList(ByRef dsData As DataSet, _
                                                        ByVal xPromType As String, _
                                                        ByVal xPromNo As String, _
                                                        ByVal xAttribute_obj As Object, _
                                                        ByVal xFilter_AttrData As String, _
                                                        ByVal xBranchCode As String, _
                                                        ByVal xRegionCode As String, _
                                                        ByVal xAreaCode As String, _
                                                        ByVal xProvCode As String, _
                                                        ByVal xShopTypeCode As String, _
                                                        ByVal xPayType As String, _
                                                        ByVal xDefaultChecked As Boolean) As Boolean
        ' Holds " <predicate> AND" pieces. Its length decides between the filtered query and the
        ' fallback.
        Dim strCondition As String = ""
        Dim strSqlMain As String = ""
        Try
            strSql = ""
            ' xPromNo is compared with PriceListNo here, where the bill-discount method uses
            ' DiscSeq. The caller must pass a price list number, not a promotion sequence.
            strSqlMain = " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & _
                                        CSQ(xPromType) & " AND PriceListNo =" & _
                                        CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                                        " FROM Customer C"

            '============================== เพิ่มเงื่อนไข 20/06/2017 ================================

            If xBranchCode.Trim <> "" And xBranchCode.Trim <> "''" Then
                ' Same skip rule for blank or two single quotes, with the list inserted raw into
                ' IN (...). The price-list variant has no business-type filter.
                strCondition &= " BranchCode IN (" & xBranchCode & ") AND"
            End If
            If xRegionCode.Trim <> "" And xRegionCode.Trim <> "''" Then
                strCondition &= " RegionCode IN (" & xRegionCode & ") AND"
            End If
            If xAreaCode.Trim <> "" And xAreaCode.Trim <> "''" Then
                strCondition &= " AreaCode IN (" & xAreaCode & ") AND"
            End If
            If xProvCode.Trim <> "" And xProvCode.Trim <> "''" Then
                strCondition &= " ProvCode IN (" & xProvCode & ") AND"
            End If
            If xShopTypeCode.Trim <> "" And xShopTypeCode.Trim <> "''" Then
                strCondition &= " ShopTypeCode IN (" & xShopTypeCode & ") AND"
            End If
            If xPayType.Trim <> "" And xPayType.Trim <> "''" Then
                strCondition &= " PayType IN (" & xPayType & ") AND"
            End If
            '====================================================================================================

            If xAttribute_obj.Count > 0 Then
                ' Pairs such as "3,4==10,11" split into a table list and a data list. Each pair
                ' adds one required subquery, and a pair without == throws at index (1), which the
                ' Catch reports.
                For Each objAtribute In xAttribute_obj
                    Dim strTableCode As String = Split(objAtribute, "==")(0)
                    Dim strDataCode As String = Split(objAtribute, "==")(1)
                    strCondition &= " C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute WHERE " & _
                        "TableCode IN (" & strTableCode & ") AND DataCode IN (" & strDataCode & ")) AND"
                Next

            End If

            ' No predicates leaves strSql empty, so the fallback call is taken.
            If strCondition.Length > 0 Then
                ' Cuts the last "AND" so the final clause reads " ... IN (...) " before ORDER BY.
                strCondition = strCondition.Substring(0, strCondition.Length - 3)
                strSqlMain &= " WHERE " & strCondition
                strSqlMain &= " ORDER BY CustNo"
                strSql = strSqlMain
            End If

            ' The only signal for the fallback is an empty strSql. That is why strSql is set only
            ' inside the block above.
            If strSql.Trim = "" Then
                ' Two single quotes stand for no attribute filter, matching the skip rule used for
                ' the other lists.
                Select_Customer_Attribute_ForPriceList(dsData, xPromType, xPromNo, "''", "''")
            Else
                Call Fill_DataSet(dsData, "Customer")
            End If

            ' Set after either branch. The fallback's own result does not affect it.
            blnReturn = True
        Catch ex As Exception
            blnReturn = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute_All_Fixed", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The result comes from the shared field, which both the success and error paths of this
        ' call have just set.
        Return blnReturn
    End Function

#End Region

End Class
