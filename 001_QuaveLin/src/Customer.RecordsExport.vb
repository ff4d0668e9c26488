Partial Public Class Customer
    Inherits Database
    ''' <summary>
    ''' The base helpers (Fill_DataSet, Execute_NonQuery, Execute_Scalar_*) take no SQL argument, so
    ''' every method below must assign this property before calling them. The last statement built
    ''' also stays here after the call and is what gets passed to Save_Log.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the result of whichever method ran last. Each method sets it on every path before
    ''' returning it, so its value is only meaningful right after a call.
    ''' </summary>
    Private Is_Complete As Boolean

    Public Structure AttributeRecord
        Friend IsRecord As Boolean
        Friend CustNo As String
        Friend TableCode As String
        Friend DataCode As String
    End Structure

    Public Structure CustPromotion
        Friend IsRecord As Boolean
        Friend CustNo As String
        Friend PromType As String
        Friend PromNo As String
        Friend CreatedDate As String
        Friend CreatedTime As String
        Friend Priority As Short
    End Structure

    Public Enum MODE As Integer
        Normal = 0
        Auto_Run = 1
        Casual = 2
    End Enum

    ''' <summary>
    ''' Fills the "CustPromotion" table of dsData with the approved promotions linked to one
    ''' customer, ordered by type, then Ordering, then number. On an error the message is shown and
    ''' dsData is returned as it was.
    ''' </summary>
    Friend Function Select_CustPromotion(ByRef dsData As DataSet, ByVal iCustNo As String) As DataSet
        Try
            sSQL = " SELECT P.Ordering,C.CustNo,C.CreatedDate,C.CreatedTime " & _
                    ",P.PromType,P.PromNo,P.PromDesc,P.Alway,P.StartDate,P.EndDate" & _
                    " FROM CustPromotion C" & _
                    " INNER JOIN PromHeader P ON C.PromType = P.PromType AND C.PromNo = P.PromNo" & _
                    " WHERE C.CustNo = " & CSQ(iCustNo) & _
                    " AND P.Approved = 1 ORDER BY P.PromType,P.Ordering,P.PromNo"
            MyBase.Fill_DataSet(dsData, "CustPromotion")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_CustPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_CustPromotion_New(ByRef dsData As DataSet, ByVal iCustNo As String, _
                                            ByVal iPromType As String, ByVal iPromNo As String) As DataSet
        Try
            ' Reads only PromHeader for one promotion type and number. No CustPromotion row is
            ' needed, so this also lists a promotion the customer is not yet linked to.
            sSQL = " SELECT P.Ordering,CreatedDate " & _
                    ",P.PromType,P.PromNo,P.PromDesc,P.Alway,P.StartDate,P.EndDate" & _
                    " FROM PromHeader P " & _
                    " WHERE P.PromType = " & CSQ(iPromType) & _
                    " AND P.PromNo = " & CSQ(iPromNo) & _
                    " AND P.Approved = 1 ORDER BY P.PromType,P.Ordering,P.PromNo"
            MyBase.Fill_DataSet(dsData, "CustPromotion")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_CustPromotion_New", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns True when at least one customer linked to the promotion has a CustomerAttribute row
    ''' with the given TableCode. For example, a count of 3 gives True and 0 gives False. Any error
    ''' also gives False, with no message.
    ''' </summary>
    Friend Function Get_Use_Attribute(ByVal ipromtype As String, ByVal ipromno As String, ByVal itablecode As String) As Boolean
        Try
            sSQL = " SELECT COUNT(DISTINCT CustNo) FROM CustomerAttribute WHERE CustNo IN " &
                   "(SELECT CustNo FROM CustPromotion WHERE PromType = " & CSQ(ipromtype) &
                   " AND PromNo = " & CSQ(ipromno) & ")" &
                   " AND TableCode = " & CSQ(itablecode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then Is_Complete = True Else Is_Complete = False
        Catch ex As Exception
            Is_Complete = False
        End Try
        Return Is_Complete
    End Function

    ''' <summary>
    ''' Same check as the three-argument overload, but the attribute row must also match DataCode. A
    ''' customer with the right TableCode and a different DataCode does not count.
    ''' </summary>
    Friend Function Get_Use_Attribute(ByVal ipromtype As String, ByVal ipromno As String, ByVal itablecode As String, ByVal idatacode As String) As Boolean
        Try
            sSQL = " SELECT COUNT(DISTINCT CustNo) FROM CustomerAttribute WHERE CustNo IN " &
                   "(SELECT CustNo FROM CustPromotion WHERE PromType = " & CSQ(ipromtype) &
                   " AND PromNo = " & CSQ(ipromno) & ")" &
                   " AND TableCode = " & CSQ(itablecode) & " AND DataCode = " & CSQ(idatacode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then Is_Complete = True Else Is_Complete = False
        Catch ex As Exception
            Is_Complete = False
        End Try
        Return Is_Complete
    End Function

    Friend Function Select_OneTime(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean
        Try
            ' The result goes to the "CustOneTime" table. True means the query ran, not that a row
            ' was found.
            sSQL = " SELECT * FROM CustOneTime c WHERE c.SalesNo = " & CSQ(xSalesNo) & " AND c.DocNo = " & CSQ(xDocNo)
            MyBase.Fill_DataSet(dsData, "CustOneTime")
            Is_Complete = True
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Select_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Get_OneTime_PayType(ByVal xSalesNo As String, ByVal xDocNo As String) As String
        ' "CA" is the result when the lookup throws. It is replaced by whatever the first scalar
        ' query returns.
        Dim xReturn As String = "CA"
        Try
            sSQL = " select ordertype from transac_header where salesno = " & CSQ(xSalesNo) & " and docno = " & CSQ(xDocNo)
            xReturn = Execute_Scalar_String()
            ' When transac_header gives an empty string, the same document number is looked up in
            ' orderheader as orderno.
            If xReturn.Equals("") Then
                sSQL = " select ordertype from orderheader where salesno = " & CSQ(xSalesNo) & " and orderno = " & CSQ(xDocNo)
                xReturn = Execute_Scalar_String()
            End If
        Catch ex As Exception
            xReturn = "CA"
        End Try
        Return xReturn
    End Function

    'กำหนดให้ Onetime ไม่สามารถซ้ำกันได้  ดังนั้นก่อน insert ให้เช็ค
    Friend Function get_Exists_Customer(ByVal xCustName As String, _
                                        ByVal xAddr1 As String, _
                                        ByVal xTumbol As String, _
                                        ByVal xAmphurCode As String) As String
        ' Returns the CustNo of the first customer with the same name, first address line, tumbol
        ' and amphur code. "limit 1" keeps it to one value when several match. An error gives "".
        Dim xReturn As String = ""
        Try
            sSQL = " select custno from customer where custname = " & CSQ(xCustName) & _
                    " and addr1 = " & CSQ(xAddr1) & " and tumbol = " & CSQ(xTumbol) & _
                    " and amphurcode = " & CSQ(xAmphurCode) & " limit 1"
            xReturn = Execute_Scalar_String()
        Catch ex As Exception
            xReturn = ""
        End Try
        Return xReturn
    End Function

    Friend Function Get_TotalCustomer(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim rInt As Integer = 0
        Try
            ' Counts customers whose GroupCode appears in any TripSchedule row for the
            ' salesperson. The date arguments do not enter the query.
            sSQL = " SELECT COUNT(CustNo) FROM Customer WHERE GroupCode IN (SELECT GroupCode FROM TripSchedule WHERE SalesNo = " & CSQ(xSalesNo) & ")"
            rInt = Execute_Scalar_Integer(False)
        Catch ex As Exception
            rInt = 0
        End Try
        Return rInt
    End Function

    Friend Function Get_TotalCustomer_Branch(ByVal xBranchCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim rInt As Integer = 0
        Try
            ' Same count as Get_TotalCustomer, widened to every salesperson of the branch through
            ' the Sales table.
            sSQL = " SELECT COUNT(CustNo) FROM Customer WHERE GroupCode IN (SELECT GroupCode FROM TripSchedule WHERE SalesNo IN (SELECT SalesNo FROM Sales WHERE BranchCode = " & CSQ(xBranchCode) & "))"
            rInt = Execute_Scalar_Integer(False)
        Catch ex As Exception
            rInt = 0
        End Try
        Return rInt
    End Function

#Region "CustomerComboSet"
    ''' <summary>
    ''' is_record selects the statement in Save_Customer_ComboSet. True refreshes the timestamp of
    ''' an existing row, and False inserts a new one.
    ''' </summary>
    Friend Structure CustomerComboSet
        Friend is_record As Boolean
        Friend CustNo As String
        Friend CSetNo As String
    End Structure

    '------CustomerComboSet------
    Friend Function Delete_Customer_ComboSet(ByVal xCSetNo As String) As Boolean
        Try
            ' Removes every customer row of the set at once. The result is True only if at least
            ' one row was deleted, so deleting an empty set returns False with no message.
            sSQL = "DELETE FROM CustomerComboSet WHERE CSetNo = " & CSQ(xCSetNo)

            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Is_Complete = True
                ' The log is written only on success. The delete, update and insert paths each set
                ' a different numeric argument of Save_Log: the fourth for delete, the third for
                ' update and the second for insert.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            Else
                Is_Complete = False
            End If
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Delete_Customer_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Save_Customer_ComboSet(rCustComboSet As CustomerComboSet) As Boolean
        Try
            ' Choosing INSERT when the row already exists, or UPDATE when it does not, either
            ' raises a database error or affects 0 rows. Either way the call returns False.
            If rCustComboSet.is_record Then
                sSQL = " UPDATE CustomerComboSet SET CreatedDateTime = GETDATE() WHERE CustNo = " & CSQ(rCustComboSet.CustNo) & " AND CSetNo = " & CSQ(rCustComboSet.CSetNo)
            Else
                sSQL = " INSERT INTO CustomerComboSet(CustNo,CSetNo,CreatedDateTime) VALUES( " & CSQ(rCustComboSet.CustNo) & "," & CSQ(rCustComboSet.CSetNo) & ",GETDATE())"
            End If

            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Is_Complete = True
                If rCustComboSet.is_record Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Is_Complete = False
            End If
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Save_Customer_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Update_Customer_ComboSet(ByVal xCSetNo As String) As Boolean
        Try
            ' Refreshes CreatedDateTime on every row of the set, not on a single customer.
            sSQL = " UPDATE CustomerComboSet SET  CreatedDateTime = GETDATE() WHERE CSetNo = " & CSQ(xCSetNo)
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Is_Complete = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                Is_Complete = False
            End If
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Update_Customer_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Exist_Customer_ComboSet(ByVal xCSetNo As String) As Boolean
        Try
            ' Returns True when the set has at least one customer row, for example a count of 2. A
            ' count of 0, or an error, gives False.
            sSQL = " SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & CSQ(xCSetNo)
            recordAffect = MyBase.Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Is_Complete = True
            Else
                Is_Complete = False
            End If
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Exist_Customer_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function
#End Region

    Public Structure CustomerType
        Friend IsRecord As Boolean
        Public CustNo As String
        Public CustName As String
        Public GroupCode As String
        Public ShopTypeCode As String
        Public Contact1 As String
        Public Contact2 As String
        Public Addr1 As String
        Public Addr2 As String
        Public Postcode As String
        Public Tumbol As String
        Public AmphurCode As String
        Public ProvCode As String
        Public Phone As String
        Public Status As String
        Public PayType As String
        Public Term As Short
        Public Limit As Double
        Public Balance As Double
        Public AvgSale As Double
        Public AvgItem As Short
        Public OneTime As Short
        Public Email As String
        Public Latitude As String
        Public Longtitude As String
        Public OnhandPoint As Single
        Public TotalSalesAmt As Double
        Public BusinessType As String
        Public Value1 As String
        Public Value2 As String
        Public Value3 As String
        Friend RegionCode As String
        Friend AreaCode As String
        Friend PriceListNo As String
        Friend TemporaryBill As Short
        Friend CompanyID As String
        Friend BranchCode As String
        Friend TaxID As String
        Friend TaxBranchID As String
        Friend IsImage As Short
    End Structure

    Public Structure CustomerPromotion
        Public IsRecord As Boolean
        Public CustNo As String
        Public DiscSeq As String
        Public PriceListNo As String
        Public DiscItem1 As String
        Public DiscItem2 As String
        Public DiscItem3 As String
        Public DiscGroup1 As String
        Public DiscGroup2 As String
        Public DiscGroup3 As String
        Public FreeItem1 As String
        Public FreeItem2 As String
        Public FreeItem3 As String
        Public FreeGroup1 As String
        Public FreeGroup2 As String
        Public FreeGroup3 As String
        Public DirectShipItem1 As String
        Public DirectShipItem2 As String
        Public DirectShipItem3 As String
        Public DirectShipGroup1 As String
        Public DirectShipGroup2 As String
        Public DirectShipGroup3 As String
    End Structure


    Friend Function Select_Customer_Export(ByRef dsData As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            ' Province and Amphur are outer-joined, so a customer with an unknown code still
            ' appears, with ProvDesc or AmphurDesc null. Amphur is matched on AmphurCode alone.
            sSQL = " SELECT C.CustNo,C.CustName,C.GroupCode,C.ShopTypeCode,C.Contact1,C.Contact2 " & _
                    ",C.Addr1,C.Addr2,C.Postcode,C.Tumbol,C.AmphurCode,C.ProvCode,C.Phone " & _
                    ",C.Status,C.PayType,C.Term,C.OneTime,C.Email " & _
                    ",C.Latitude,C.Longtitude,C.BusinessType,C.Value1,C.Value2,C.Value3 " & _
                    ",C.AreaCode,C.RegionCode,C.TemporaryBill,C.CompanyID,C.BranchCode,C.TaxID,C.TaxBranchID " & _
                    ",P.ProvDesc,A.AmphurDesc " & _
                    "FROM Customer C " & _
                    " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode " & _
                    "LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode"
            ' In modified-only mode, only customers never marked by Export_Customer are returned.
            ' A NULL Exported counts as not exported.
            If xModifiedOnly Then
                sSQL &= " WHERE (C.Exported = 0 OR C.Exported IS NULL)"
            End If
            sSQL &= " ORDER BY C.CustNo"
            MyBase.Fill_DataSet(dsData, "Customer")
            Is_Complete = True
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Select_Customer_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Export_Customer(ByVal xCustNo As String) As Boolean
        Try
            ' The Exported condition means a customer already marked keeps its first ExportedDate.
            ' The method still returns True whenever no exception occurs, even when 0 rows change.
            sSQL = " UPDATE Customer SET Exported = 1 ,ExportedDate = GETDATE() WHERE CustNo = " & CSQ(xCustNo) & " AND (Exported = 0 OR Exported IS NULL)"
            recordAffect = MyBase.Execute_NonQuery(False)
            Is_Complete = True
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Export_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Select_Customer_Filter(ByRef dsData As DataSet, Optional ByVal _bySearch As String = "") As Boolean
        'FOR AUTO FILL COMBOBOX
        Try
            ' Doubling quotes keeps the search text inside the string literal. For example, O'Neil
            ' becomes O''Neil. An empty search gives '%%', which matches every non-null CustNo or
            ' CustName.
            Dim xSearch As String = Replace(_bySearch, "'", "''")
            Me.sSQL = "SELECT DISTINCT CustNo, CustName FROM Customer" &
                       " WHERE CustNo LIKE '%" & xSearch & "%'" &
                       " OR CustName LIKE '%" & xSearch & "%'" &
                       " ORDER BY CustNo"

            Me.Fill_DataSet(dsData, "Customer")
            Is_Complete = True
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Select_Customer_Filter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Select_Customer_IN_CustNo(ByRef dsData As DataSet, ByVal _byCustNo As String) As Boolean
        'FOR AUTO FILL COMBOBOX
        Try
            ' _byCustNo is pasted into IN ( ) unchanged, so the caller must pass an already quoted
            ' comma list such as 'C001','C002'.
            Me.sSQL = "SELECT DISTINCT CustNo, CustName FROM Customer" &
                       " WHERE CustNo IN (" & _byCustNo & ")" &
                       " ORDER BY CustNo"

            Me.Fill_DataSet(dsData, "Customer")
            Is_Complete = True
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Select_Customer_Filter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Select_Customer_All_for_IsImage(ByRef dsData As DataSet, ByVal xBranchCode As String) As Boolean
        Try
            ' Lists non-one-time customers of the branch whose IsImage is still 0. Setting the
            ' flag to 1 with Update_Flag_Image removes a customer from this list.
            sSQL = " SELECT * FROM Customer WHERE OneTime=0 AND IsImage=0 AND BranchCode = " & CSQ(xBranchCode) & " ORDER BY CustNo"
            MyBase.Fill_DataSet(dsData, "Customer")
            Is_Complete = True
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Select_Customer_All_for_IsImage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Update_Flag_Image(ByVal xCustNo As String, ByVal xFlag As String) As Boolean
        Try
            ' CInt turns a flag like "1" into 1. A non-numeric flag throws before the update and
            ' ends in the Catch. RTRIM on the column and Trim on the argument make padding
            ' irrelevant, so 'C001  ' matches 'C001'.
            Me.sSQL = " update customer set isimage = " & CInt(xFlag) & " WHERE RTRIM(CustNo) = " & CSQ(xCustNo.Trim)
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Is_Complete = True
            Else
                Is_Complete = False
            End If
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Update_Flag_Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function


    Friend Function Select_Customer_Export_Cooperate(ByRef dsData As DataSet, dsDBName As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            Dim xDBName As String = ""
            sSQL = ""
            ' Each row of "SP_DBName" adds one SELECT whose table names are prefixed with that
            ' database name. The name is also returned as a constant DBName column, so the caller
            ' can tell which database a row came from.
            For Each rData As DataRow In dsDBName.Tables("SP_DBName").Rows
                xDBName = CV.String(rData("DBName"))
                sSQL &= " SELECT " & CSQ(xDBName) & " as DBName, C.CustNo,C.CustName,C.GroupCode,C.ShopTypeCode,C.Contact1,C.Contact2 " & _
                                           ",C.Addr1,C.Addr2,C.Postcode,C.Tumbol,C.AmphurCode,C.ProvCode,C.Phone " & _
                                           ",C.Status,C.PayType,C.Term,C.OneTime,C.Email " & _
                                           ",C.Latitude,C.Longtitude,C.BusinessType,C.Value1,C.Value2,C.Value3 " & _
                                           ",C.AreaCode,C.RegionCode,C.TemporaryBill,C.CompanyID,C.BranchCode,C.TaxID,C.TaxBranchID " & _
                                           ",P.ProvDesc,A.AmphurDesc " & _
                                           "FROM " & xDBName & ".Customer C " & _
                                           " LEFT OUTER JOIN " & xDBName & ".Province P ON C.ProvCode = P.ProvCode " & _
                                           "LEFT OUTER JOIN " & xDBName & ".Amphur A ON C.AmphurCode = A.AmphurCode"
                If xModifiedOnly Then
                    ' The modified-only filter is added inside each block, so it applies to every
                    ' database separately.
                    sSQL &= " WHERE (C.Exported = 0 OR C.Exported IS NULL)"
                End If
                If sSQL.Length > 0 Then
                    ' A separator is appended after every block, and the trailing one is removed
                    ' after the loop. With databases A and B this gives "SELECT … FROM A.Customer
                    ' … UNION SELECT … FROM B.Customer …". UNION also removes rows that are
                    ' identical across databases.
                    sSQL &= vbCrLf & " UNION "
                End If
                ' Lets the UI process pending messages while a long list of databases is walked.
                Application.DoEvents()
            Next

            If sSQL.EndsWith(" UNION ") Then
                ' Seven is the length of " UNION ", so only the final separator is cut off. The
                ' preceding line break is left in place.
                sSQL = sSQL.Substring(0, sSQL.Length - 7)
            End If
            ' This ORDER BY follows the last SELECT, so it sorts the combined result by database
            ' and then by customer.
            sSQL &= " ORDER BY DBName, CustNo"

            MyBase.Fill_DataSet(dsData, "Customer")
            Is_Complete = True
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Select_Customer_Export_Cooperate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

    Friend Function Export_Customer_Cooperate(ByVal xDBName As String, ByVal xCustNo As String) As Boolean
        Try
            ' xDBName must match the DBName value returned by Select_Customer_Export_Cooperate, so
            ' the flag is set in the database the row came from. As in Export_Customer, the result
            ' is True even when the customer was already marked.
            sSQL = " UPDATE " & xDBName & ".Customer SET Exported = 1 ,ExportedDate = GETDATE() WHERE CustNo = " & CSQ(xCustNo) & " AND (Exported = 0 OR Exported IS NULL)"
            recordAffect = MyBase.Execute_NonQuery(False)
            Is_Complete = True
        Catch ex As Exception
            Is_Complete = False
            MessageBox.Show(ex.Message, "Export_Customer_Cooperate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Is_Complete
    End Function

End Class
