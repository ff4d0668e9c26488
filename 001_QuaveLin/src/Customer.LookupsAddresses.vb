' Reads customers, their price-list sequence, addresses, coordinates and tax details from the
' database, and updates a customer's price-list sequence. Each method writes its SQL into mSQLCmd
' and then calls an inherited helper such as Fill_DataTable, Execute_Scalar_String or
' Execute_NonQuery, none of which receives the SQL as an argument. Because the statement travels
' through this shared field, a method that calls another query method must finish those calls
' before it builds its own statement. The address builders rely on this: they call
' IsAddressBangkok and GetSettingPrintAddress first, because each call overwrites mSQLCmd. Most
' readers report errors in a message box and return an empty table, an empty string or False
' rather than throwing.
Partial Public Class Customer
    Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText, which the inherited execute and fill helpers read. Each assignment
    ''' replaces the pending statement, and each &amp;= appends to it.
    ''' </summary>
    Private Property mSQLCmd() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared result flag for Exist_OneTime and IsAddressBangkok. Each call sets it again before
    ''' returning it, so it carries nothing from one call to the next.
    ''' </summary>
    Private blnExist As Boolean

#Region "Read"
    ''' <summary>
    ''' Returns every customer whose Status is not NULL, ordered by CustNo. If the query fails, an
    ''' empty table named "Customer" is returned after the error message.
    ''' </summary>
    Public Function GetCustomerLookup() As DataTable
        Dim oDT As New DataTable("Customer")
        Try
            mSQLCmd = " SELECT C.CustNo, C.CustName, C.Addr1"
            ' The correlated subquery takes the DiscSeq of the customer's 'PRL' promotion row. A
            ' customer without one gets '' instead of NULL. The subquery is scalar, so it errors
            ' if a customer has more than one 'PRL' row.
            mSQLCmd &= " ,ISNULL((SELECT CP2.DiscSeq FROM CustomerPromotion CP2 WHERE CP2.DiscPromByItem1 = 'PRL' AND CP2.CustNo = C.CustNo),'') AS PriceListNo"
            ' The two OR branches together match any non-NULL Status, so this condition drops only
            ' rows where Status is NULL.
            mSQLCmd &= " FROM Customer C WHERE (C.Status = 0 or C.Status <> 0) "
            mSQLCmd &= " ORDER BY C.CustNo"
            Fill_DataTable(oDT, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbNewLine & ex.Message, "GetCustomerLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return oDT
    End Function
    ''' <summary>
    ''' Unlike the other overloads, this one leaves out Addr1. Each filter is added only when its
    ''' inputs are usable. A Nothing argument throws on .Length, and the Catch turns that into the
    ''' error message and an empty table.
    ''' </summary>
    Public Function GetCustomerLookup(groupCode1 As String, groupCode2 As String, shoptype1 As String, shoptype2 As String, provCode As String, AmphurCode As String) As DataTable
        Dim oDT As New DataTable("Customer")
        Try
            mSQLCmd = " SELECT C.CustNo, C.CustName"
            mSQLCmd &= " ,ISNULL((SELECT CP2.DiscSeq FROM CustomerPromotion CP2 WHERE CP2.DiscPromByItem1 = 'PRL' AND CP2.CustNo = C.CustNo),'') AS PriceListNo"
            mSQLCmd &= " FROM Customer C WHERE (C.Status = 0 or C.Status <> 0) "
            ' Both bounds must be non-empty, or no group filter is added; one filled bound alone
            ' is ignored. The range is inclusive and uses string comparison. For example, '01' to
            ' '03' also matches '02A'. The shop-type range below follows the same rule.
            If groupCode1.Length > 0 And groupCode2.Length > 0 Then
                mSQLCmd &= " AND (C.groupCode >= " & CSQ(groupCode1)
                mSQLCmd &= " AND C.groupCode <= " & CSQ(groupCode2) & ")"
            End If
            If shoptype1.Length > 0 And shoptype2.Length > 0 Then
                mSQLCmd &= " AND (C.ShopTypeCode >= " & CSQ(shoptype1)
                mSQLCmd &= " AND C.ShopTypeCode <= " & CSQ(shoptype2) & ")"
            End If
            ' " #0Select" is treated like an empty value, so that selection adds no province
            ' filter.
            If provCode.Length > 0 And provCode <> " #0Select" Then
                mSQLCmd &= " AND C.ProvCode = " & CSQ(provCode)
                ' The district filter is nested under the province check, so a district code is
                ' ignored whenever no province filter applies.
                If AmphurCode.Length > 0 And AmphurCode <> " #0Select" Then
                    mSQLCmd &= " AND C.AmphurCode = " & CSQ(AmphurCode)
                End If
            End If

            mSQLCmd &= " ORDER BY C.CustNo"
            Fill_DataTable(oDT, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbNewLine & ex.Message, "GetCustomerLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return oDT
    End Function
    ''' <summary>
    ''' Exact match on one group code, with no Status condition, so customers of any status,
    ''' including NULL, are returned.
    ''' </summary>
    Public Function GetCustomerLookup(iGroupCode As String) As DataTable
        Dim oDT As New DataTable("Customer")
        Try
            mSQLCmd = " SELECT C.CustNo, C.CustName, C.Addr1"
            mSQLCmd &= " ,ISNULL((SELECT CP2.DiscSeq FROM CustomerPromotion CP2 WHERE CP2.DiscPromByItem1 = 'PRL' AND CP2.CustNo = C.CustNo),'') AS PriceListNo"
            mSQLCmd &= " FROM Customer C"
            mSQLCmd &= " WHERE C.GroupCode = " & CSQ(iGroupCode)
            mSQLCmd &= " ORDER BY C.CustNo"
            Fill_DataTable(oDT, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbNewLine & ex.Message, "GetCustomerLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return oDT
    End Function
    ''' <summary>
    ''' BETWEEN includes both ends. If iGroupCode sorts after iGroupCode2, no rows match and an
    ''' empty table is returned.
    ''' </summary>
    Public Function GetCustomerLookup(ByVal iGroupCode As String, ByVal iGroupCode2 As String) As DataTable
        Dim oDT As New DataTable("Customer")
        Try
            mSQLCmd = " SELECT C.CustNo, C.CustName, C.Addr1"
            mSQLCmd &= " ,ISNULL((SELECT CP2.DiscSeq FROM CustomerPromotion CP2 WHERE CP2.DiscPromByItem1 = 'PRL' AND CP2.CustNo = C.CustNo),'') AS PriceListNo"
            mSQLCmd &= " FROM Customer C"
            mSQLCmd &= " WHERE GroupCode Between " & CSQ(iGroupCode) & " AND " & CSQ(iGroupCode2)
            mSQLCmd &= " ORDER BY C.CustNo"
            Fill_DataTable(oDT, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbNewLine & ex.Message, "GetCustomerLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return oDT
    End Function

    ''' <summary>
    ''' Lists only customers that have at least one CustomerPurchase row for the given PeriodID. IN
    ''' removes duplicates, so a customer with many purchases appears once.
    ''' </summary>
    Public Function GetCustomerLookup_HaveAccPur(ByVal iPeriodID As String) As DataTable
        Dim oDT As New DataTable("Customer")
        Try
            mSQLCmd = "SELECT CustNo, CustName FROM Customer WHERE CustNo in (SELECT CustNo FROM CustomerPurchase WHERE PeriodID = " & CSQ(iPeriodID) & ") ORDER BY CustNo"
            Fill_DataTable(oDT, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbNewLine & ex.Message, "GetCustomerLookup_HaveAccPur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return oDT
    End Function

    Friend Function Select_By_SalesNo(ByVal xSalesNo As String) As DataTable
        Dim dt As New DataTable("Customer")
        Try
            ' Returns all Customer columns for every customer whose group appears in any of this
            ' salesperson's trip schedules.
            mSQLCmd = " select * from customer where groupcode in (select distinct groupcode from tripschedule where salesno = " & CSQ(xSalesNo) & ") order by custno"
            Fill_DataTable(dt, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbNewLine & ex.Message, "Select_By_SalesNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function
#End Region
#Region "Update"
    ''' <summary>
    ''' This updates only the customer's 'PRL' row, whose DiscSeq the lookups read as its price
    ''' list; its other promotion rows keep their own. The result is the number of rows changed.
    ''' </summary>
    Public Function UpdateDiscSeq(ByVal iCustNo As String, ByVal iDiscSeq As String) As Int16
        Try
            mSQLCmd = " UPDATE CustomerPromotion SET"
            ' Both inputs are trimmed, and RTRIM on the stored CustNo lets a value padded with
            ' trailing blanks still match. On failure the count is forced to 0, so callers can
            ' test for > 0 to detect success.
            mSQLCmd &= " DiscSeq = " & CSQ(iDiscSeq.Trim)
            mSQLCmd &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            mSQLCmd &= " AND DiscPromByItem1 = 'PRL'"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to customer!" & vbNewLine & ex.Message, "UpdateDiscSeq", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
#End Region
#Region "Read Detail"
    ''' <summary>
    ''' True only when a customer with this exact CustNo is flagged OneTime = 1. A missing customer,
    ''' OneTime of 0 and a failed query all give False.
    ''' </summary>
    Public Function Exist_OneTime(ByVal iCustNo As String) As Boolean
        Try
            mSQLCmd = " SELECT COUNT(CustNo) FROM Customer"
            mSQLCmd &= " WHERE CustNo = " & CSQ(iCustNo)
            mSQLCmd &= " AND OneTime = 1"
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                blnExist = True
            Else
                blnExist = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbNewLine & ex.Message, "Exist_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnExist = False
        End Try
        Return blnExist
    End Function

    ''' <summary>
    ''' Called before any Try in the address builders, so it must not throw. Its own Catch returns
    ''' False without a message, and a failure therefore picks the non-Bangkok prefixes.
    ''' </summary>
    Private Function IsAddressBangkok(ByVal iCustNo As String) As Boolean
        Try
            mSQLCmd = " SELECT COUNT(C.CustNo)"
            mSQLCmd &= " FROM Customer C"
            mSQLCmd &= " INNER JOIN Province P ON C.ProvCode = P.ProvCode"
            mSQLCmd &= " WHERE RTRIM(C.CustNo) = " & CSQ(iCustNo.Trim)
            ' Matches on province code '10', or on a province description containing either Thai
            ' text pattern. Because of the INNER JOIN, a customer whose ProvCode has no Province
            ' row counts as not Bangkok.
            mSQLCmd &= " AND (P.ProvCode ='10' OR P.ProvDesc LIKE '%กรุงเทพ%' OR P.ProvDesc LIKE '%กทม%')"
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                blnExist = True
            Else
                blnExist = False
            End If
        Catch ex As Exception
            blnExist = False
        End Try
        Return blnExist
    End Function
    ''' <summary>
    ''' Reads Value1 of the SystemConf row with this PropertyName. On error it shows the message and
    ''' returns "", which the address builders treat like any value other than "1".
    ''' </summary>
    Private Function GetSettingPrintAddress(ByVal byPntName As String) As String
        Dim PrintSetting As String = ""
        Try
            mSQLCmd = "SELECT  Value1   FROM SystemConf  WHERE PropertyName = " & CSQ(byPntName)
            PrintSetting = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read " & byPntName)
        End Try

        Return PrintSetting
    End Function
    ''' <summary>
    ''' Adds a placeholder row with BranchNo '-2' at the top of the customer's branches, for
    ''' selection lists.
    ''' </summary>
    Public Function GetCustomerBranch_All(ByVal iCustNo As String) As DataTable
        Dim iCustomerAddress As New DataTable
        Try
            ' The placeholder comes from the CustomerAddress table, and UNION removes duplicates.
            ' So it appears once while the table has any row, and it does not appear at all when
            ' the table is empty.
            mSQLCmd = "  select '-2' as BranchNo,'== Select==' as BranchName from CustomerAddress"
            mSQLCmd &= " union "
            mSQLCmd &= " select BranchNo, BranchName from CustomerAddress Where CustNo =" & CSQ(iCustNo)
            Fill_DataTable(iCustomerAddress, "CustomerAddress")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get CustomerBranch got error")
        End Try
        Return iCustomerAddress
    End Function
    ''' <summary>
    ''' Reads the coordinates of one shipping branch into the ByRef outputs. Column names are used
    ''' exactly as stored, including "longtitude".
    ''' </summary>
    Public Sub GetCoordinate(ByVal iCustNo As String, ByVal iShippingNo As String, ByRef ilat As String, ByRef iLong As String)
        Dim iCutDT As New DataTable
        Try
            mSQLCmd = "select latitude,longtitude from customeraddress "
            mSQLCmd &= " where custno =" & CSQ(iCustNo)
            mSQLCmd &= " and branchno =" & CSQ(iShippingNo)
            Fill_DataTable(iCutDT, "CustomerAddress")
            ' Only the first row is used. Both outputs are set to "" when no row matches or the
            ' query fails, so callers never see values from before the call.
            If iCutDT.Rows.Count > 0 Then
                ilat = CV.String(iCutDT.Rows(0)("latitude"))
                iLong = CV.String(iCutDT.Rows(0)("longtitude"))
            Else
                ilat = ""
                iLong = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCoordinate")
            ilat = ""
            iLong = ""
        End Try


    End Sub
    ''' <summary>
    ''' Same contract as the branch overload, but it reads the coordinates stored on the Customer
    ''' row itself.
    ''' </summary>
    Public Sub GetCoordinate(ByVal iCustNo As String, ByRef ilat As String, ByRef iLong As String)
        Dim iCutDT As New DataTable
        Try
            mSQLCmd = "select latitude,longtitude from customer "
            mSQLCmd &= " where custno =" & CSQ(iCustNo)
            Fill_DataTable(iCutDT, "CustomerAddress")
            If iCutDT.Rows.Count > 0 Then
                ilat = CV.String(iCutDT.Rows(0)("latitude"))
                iLong = CV.String(iCutDT.Rows(0)("longtitude"))
            Else
                ilat = ""
                iLong = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCoordinate")
            ilat = ""
            iLong = ""
        End Try


    End Sub
    ''' <summary>
    ''' Builds one address string for a customer's shipping branch. The "Use_Print_Amphur_Province"
    ''' setting decides whether district, province and postcode are added, and
    ''' "Use_PrintPrefixAddress" decides whether Thai labels go before them. Any error gives "".
    ''' </summary>
    Public Function GetCustomerAddress_by_Customer_Shipping(ByVal iCustNo As String, ByVal iShippingNo As String) As String
        Dim oResult As String = ""
        ' This runs before the final SQL is built, because IsAddressBangkok and
        ' GetSettingPrintAddress both overwrite mSQLCmd.
        Dim IsBangkok As Boolean = IsAddressBangkok(iCustNo)
        Try
            Dim PrintAddress As String = GetSettingPrintAddress("Use_Print_Amphur_Province")
            ' Only the exact string "1" turns a setting on. For example, with the first setting
            ' "1" and the second "0", the result is Addr1 Addr2 District Province Postcode without
            ' labels.
            If PrintAddress = "1" Then
                Dim PrintPrefixAddress As String = GetSettingPrintAddress("Use_PrintPrefixAddress")
                If PrintPrefixAddress = "1" Then
                    If (IsBangkok = True) Then
                        ' Bangkok addresses use the แขวง/เขต labels and a bare province name. Each
                        ' part is picked from the same CustomerAddress row by CustNO and BranchNo,
                        ' and a missing part is left out.
                        mSQLCmd = "select concat(Addr1 , ' ' , Addr2 , ISNULL((select concat(' แขวง' , tumbol) from CustomerAddress C1" _
                        & " WHERE C1.CustNO=C.CustNO AND C1.BranchNo=C.BranchNo AND C1.tumbol <> ''),'')" _
                        & " , ISNULL((select concat(' เขต' , A.amphurDesc) from CustomerAddress C1 LEFT OUTER JOIN Amphur A ON C1.AmphurCode = A.AmphurCode WHERE C1.CustNO=C.CustNO AND C1.BranchNo=C.BranchNo AND C1.AmphurCode <> ''),'')" _
                        & " , ISNULL((select concat(' ' , P.ProvDesc) from CustomerAddress C1 LEFT OUTER JOIN Province P ON C1.ProvCode = P.ProvCode WHERE C1.CustNO=C.CustNO AND C1.BranchNo=C.BranchNo AND  C1.ProvCode <> ''),'') , ' ' , C.PostCode) AS Address1 from CustomerAddress C "
                    Else
                        mSQLCmd = "select concat(Addr1 , ' ' , Addr2 , ISNULL((select concat(' ต.' , tumbol) from CustomerAddress C1" _
                        & " WHERE C1.CustNO=C.CustNO AND C1.BranchNo=C.BranchNo AND C1.tumbol <> ''),'')" _
                        & " , ISNULL((select concat(' อ.' , A.amphurDesc) from CustomerAddress C1 LEFT OUTER JOIN Amphur A ON C1.AmphurCode = A.AmphurCode WHERE C1.CustNO=C.CustNO AND C1.BranchNo=C.BranchNo AND C1.AmphurCode <> ''),'')" _
                        & " , ISNULL((select concat(' จ.' , P.ProvDesc) from CustomerAddress C1 LEFT OUTER JOIN Province P ON C1.ProvCode = P.ProvCode WHERE C1.CustNO=C.CustNO AND C1.BranchNo=C.BranchNo AND  C1.ProvCode <> ''),'') , ' ' , C.PostCode) AS Address1 from CustomerAddress C "
                    End If
                Else
                    ' With LEFT JOINs, an unknown district or province code gives '' in that
                    ' position instead of dropping the address. The separating spaces stay.
                    mSQLCmd = " SELECT concat(C.Addr1,' ',C.Addr2,' ',ISNULL(A.AmphurDesc,''),' ',ISNULL(P.ProvDesc,''),' ',C.Postcode) "
                    mSQLCmd &= " FROM CustomerAddress C "
                    mSQLCmd &= " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode "
                    mSQLCmd &= " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode "
                End If

            Else
                ' Each branch leaves the statement without a WHERE clause. The filter below is
                ' appended to whichever form was chosen.
                mSQLCmd = " SELECT concat(C.Addr1,' ',C.Addr2) FROM CustomerAddress C "
            End If
            ' Matches on both customer and branch. With no matching row, the scalar read returns
            ' nothing and the result is whatever the helper gives for that case.
            mSQLCmd &= " WHERE RTRIM(C.CustNo) = " & CSQ(iCustNo.Trim)
            mSQLCmd &= " AND C.BranchNo = " & CSQ(iShippingNo.Trim)
            oResult = Execute_Scalar_String()
        Catch
            oResult = ""
        End Try
        Return oResult
    End Function

    ''' <summary>
    ''' Same layout rules as the shipping version, but it reads the address stored on the Customer
    ''' row, so only CustNo filters it.
    ''' </summary>
    Public Function GetCustomerAddress_by_Customer(ByVal iCustNo As String) As String
        Dim oResult As String = ""
        Dim IsBangkok As Boolean = IsAddressBangkok(iCustNo)
        Try
            Dim PrintAddress As String = GetSettingPrintAddress("Use_Print_Amphur_Province")
            If PrintAddress = "1" Then
                Dim PrintPrefixAddress As String = GetSettingPrintAddress("Use_PrintPrefixAddress")
                If PrintPrefixAddress = "1" Then
                    If (IsBangkok = True) Then
                        ' A part whose code is blank returns no row and ISNULL makes it empty,
                        ' so it is left out instead of blanking the whole address.
                        mSQLCmd = "select concat(Addr1 , ' ' , Addr2 , ISNULL((select concat(' แขวง' , tumbol) from Customer C1" _
                        & " WHERE C1.CustNO=C.CustNO AND C1.tumbol <> ''),'') , ISNULL((select concat(' เขต' , A.amphurDesc) from Customer C1 LEFT OUTER JOIN Amphur A ON C1.AmphurCode = A.AmphurCode WHERE C1.CustNO=C.CustNO AND C1.AmphurCode <> ''),'') , ISNULL((select concat(' ' , P.ProvDesc) from Customer C1 LEFT OUTER JOIN Province P ON C1.ProvCode = P.ProvCode WHERE C1.CustNO=C.CustNO AND  C1.ProvCode <> ''),'') , ' ' , C.PostCode) AS Address1 from Customer C "
                    Else
                        mSQLCmd = "select concat(Addr1 , ' ' , Addr2 , ISNULL((select concat(' ต.' , tumbol) from Customer C1" _
                        & " WHERE C1.CustNO=C.CustNO AND C1.tumbol <> ''),'') , ISNULL((select concat(' อ.' , A.amphurDesc) from Customer C1 LEFT OUTER JOIN Amphur A ON C1.AmphurCode = A.AmphurCode WHERE C1.CustNO=C.CustNO AND C1.AmphurCode <> ''),'') , ISNULL((select concat(' จ.' , P.ProvDesc) from Customer C1 LEFT OUTER JOIN Province P ON C1.ProvCode = P.ProvCode WHERE C1.CustNO=C.CustNO AND  C1.ProvCode <> ''),'') , ' ' , C.PostCode) AS Address1 from Customer C "
                    End If
                Else
                    mSQLCmd = " SELECT concat(C.Addr1,' ',C.Addr2,' ',ISNULL(A.AmphurDesc,''),' ',ISNULL(P.ProvDesc,''),' ',C.Postcode) "
                    mSQLCmd &= " FROM Customer C "
                    mSQLCmd &= " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode "
                    mSQLCmd &= " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode "
                End If

            Else
                mSQLCmd = " SELECT concat(C.Addr1,' ',C.Addr2) FROM Customer C "
            End If
            ' RTRIM and Trim let padded CustNo values match. The prefixed forms correlate their
            ' subqueries on C1.CustNO = C.CustNO.
            mSQLCmd &= " WHERE RTRIM(C.CustNo) = " & CSQ(iCustNo.Trim)
            oResult = Execute_Scalar_String()
        Catch
            oResult = ""
        End Try
        Return oResult
    End Function

    ''' <summary>
    ''' One-time customers have just two forms: Addr1 and Addr2 alone, or with unlabelled district,
    ''' province and postcode. The prefix setting is not read here.
    ''' </summary>
    Public Function GetCustomerAddress_by_OneTime(ByVal iCustNo As String) As String
        Dim oResult As String = ""
        Dim IsBangkok As Boolean = IsAddressBangkok(iCustNo)
        Try
            Dim PrintAddress As String = GetSettingPrintAddress("Use_Print_Amphur_Province")
            If PrintAddress = "1" Then
                ' Postcode is not wrapped in ISNULL, so how a NULL postcode shows depends on how
                ' concat handles NULL.
                mSQLCmd = " SELECT concat(C.Addr1,' ',C.Addr2,' ',ISNULL(A.AmphurDesc,''),' ',ISNULL(P.ProvDesc,''),' ',C.Postcode) "
                mSQLCmd &= " FROM CustOneTime C "
                mSQLCmd &= " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode "
                mSQLCmd &= " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode "
            Else
                mSQLCmd = " SELECT concat(C.Addr1,' ',C.Addr2) FROM CustOneTime C "
            End If
            mSQLCmd &= " WHERE RTRIM(C.CustNo) = " & CSQ(iCustNo.Trim)
            oResult = Execute_Scalar_String()
        Catch
            oResult = ""
        End Try
        Return oResult
    End Function
    ''' <summary>
    ''' Builds the full unlabelled address, including Tumbol, whatever the print settings are.
    ''' Unlike the other readers, it shows an error message on failure and then returns "".
    ''' </summary>
    Public Function GetAddress(ByVal iCustNo As String) As String
        Dim oResult As String = ""
        Try
            mSQLCmd = " SELECT concat(C.Addr1, ' ', C.Addr2, ' ', ISNULL(C.Tumbol,''), ' ', ISNULL(A.AmphurDesc,''), ' ', ISNULL(P.ProvDesc,''), ' ', C.Postcode) AS Address"
            mSQLCmd &= " FROM Customer C"
            mSQLCmd &= " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode"
            ' The district must match on both code and province. Province is then reached through
            ' the district, so a district that does not match also blanks the province. For
            ' example, ProvCode '20' with a district listed under another province gives "Addr1
            ' Addr2 Tumbol   Postcode".
            mSQLCmd &= " AND C.ProvCode = A.ProvCode"
            mSQLCmd &= " LEFT OUTER JOIN Province P ON A.ProvCode = P.ProvCode"
            mSQLCmd &= " WHERE RTRIM(C.CustNo) = " & CSQ(iCustNo.Trim)
            oResult = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return oResult
    End Function
    ''' <summary>
    ''' The tax readers return "" on error, without a message. Customer readers match on trimmed
    ''' CustNo.
    ''' </summary>
    Friend Function Get_TaxID(ByVal iCustNo As String) As String
        Dim oResult As String
        Try
            mSQLCmd = " SELECT TaxID FROM Customer WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            oResult = Execute_Scalar_String()
        Catch
            oResult = ""
        End Try
        Return oResult
    End Function
    Friend Function Get_TaxBranchID(ByVal iCustNo As String) As String
        Dim oResult As String
        Try
            mSQLCmd = " SELECT TaxBranchID FROM Customer WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            oResult = Execute_Scalar_String()
        Catch
            oResult = ""
        End Try
        Return oResult
    End Function
    ''' <summary>
    ''' The one-time variants are keyed by the CustOneTime document number, not by CustNo.
    ''' </summary>
    Friend Function Get_TaxID_OneTime(ByVal iDocNo As String) As String
        Dim oResult As String
        Try
            mSQLCmd = " SELECT TaxID FROM CustOneTime WHERE RTRIM(DocNo) = " & CSQ(iDocNo.Trim)
            oResult = Execute_Scalar_String()
        Catch
            oResult = ""
        End Try
        Return oResult
    End Function
    Friend Function Get_TaxBranchID_OneTime(ByVal iDocNo As String) As String
        Dim oResult As String
        Try
            mSQLCmd = " SELECT TaxBranchID FROM CustOneTime WHERE RTRIM(DocNo) = " & CSQ(iDocNo.Trim)
            oResult = Execute_Scalar_String()
        Catch
            oResult = ""
        End Try
        Return oResult
    End Function
    ''' <summary>
    ''' Fills the caller's DataSet with a "Customer" table and returns that same instance. SeqNo is
    ''' always 0, so rows are in effect ordered by CustNo.
    ''' </summary>
    Friend Function Select_CustomerByGroup(ByRef dsData As DataSet, ByVal iGroupCode As String) As DataSet
        Try
            mSQLCmd = " SELECT 0 AS SeqNo, CustNo, CustName, Addr1, GroupCode FROM Customer WHERE GroupCode = " & CSQ(iGroupCode) & " ORDER BY SeqNo,CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read customer data!" & vbNewLine & ex.Message, "Select_CustomerByGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns the Value3 column of the customer row as the van number, or "" if the read fails.
    ''' </summary>
    Friend Function Get_VanNo(ByVal iCustNo As String) As String

        Dim oResult As String
        Try
            mSQLCmd = " SELECT Value3 FROM Customer WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            oResult = Execute_Scalar_String()
        Catch
            oResult = ""
        End Try
        Return oResult

    End Function


#End Region


End Class
