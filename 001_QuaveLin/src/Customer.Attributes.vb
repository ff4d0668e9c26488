Imports System.Data.SqlClient
Imports QuaveLin.mDeclaration
Imports QuaveLin.mFunction
Partial Public Class Customer : Inherits Database
    ''' <summary>
    ''' Command text for this partial class, kept in sSqlCmdText. The promotion methods in the other
    ''' part of Customer read and write the same field through msSQL. Each method here sets it
    ''' before calling Execute_NonQuery, Execute_Scalar_Integer, Fill_DataSet or Fill_DataTable,
    ''' which take no text argument, so the text must be set first.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Result flag shared by the Boolean methods below. Each of them sets it on every path before
    ''' returning it, so a value left by an earlier call never leaks into a later result.
    ''' </summary>
    Private blnHasRecord As Boolean

#Region "Customer Promotion"
    ''' <summary>
    ''' Adds a promotion row for each customer that has none, with DiscPromByItem1 'PRL', DiscSeq
    ''' 'PriceList' and an empty PriceListNo, and returns the number of rows inserted. recordAffect
    ''' is cleared first, so when the insert throws, the message is shown and 0 is returned.
    ''' </summary>
    Public Function UpdateCustomerPromotion_Import_All_Customer() As Integer
        Try
            Me.recordAffect = 0
            Me.cmdText = " insert into customerpromotion(CustNo,DiscPromByItem1,DiscSeq,PriceListNo)"
            Me.cmdText &= " SELECT Custno,'PRL','PriceList','' FROM Customer WHERE Custno Not in (select Custno from customerpromotion)"
            Me.recordAffect = Me.Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "UpdateCustomerPromotion_Import_All_Customer")
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Removes every row of CustomerPromotion, whatever the customer or type. It returns True for
    ''' any count of zero or more, so an already empty table still gives True, and it returns False
    ''' only on an exception or a negative count.
    ''' </summary>
    Public Function DeleteCustomerPromtion() As Boolean
        Try
            Me.cmdText = "DELETE FROM CustomerPromotion"
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect >= 0 Then
                blnHasRecord = True
            Else
                blnHasRecord = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteCustomerPromtion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnHasRecord = False
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' Deletes the bill-discount rows ('BLL') whose DiscSeq matches, for all customers. It returns
    ''' True unless an exception is raised, even when no row matched.
    ''' </summary>
    Public Function DeleteCustomer_BillDiscount(ByVal DiscSeq As String) As Boolean
        Try
            Me.cmdText = "DELETE FROM CustomerPromotion"
            Me.cmdText &= " WHERE DiscSeq = " & CSQ(DiscSeq)
            Me.cmdText &= " AND DiscPromByItem1 = 'BLL' "
            Me.recordAffect = Me.Execute_NonQuery(False)
            blnHasRecord = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteCustomerPromtion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnHasRecord = False
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' Deletes the price-list rows ('PRL') that point at one price list number, across all
    ''' customers. PriceListNo is compared exactly, without trimming.
    ''' </summary>
    Public Function DeleteCustomer_PriceList_byNo(ByVal No As String) As Boolean
        Try
            Me.cmdText = "DELETE FROM CustomerPromotion"
            Me.cmdText &= " WHERE PriceListNo = " & CSQ(No)
            Me.cmdText &= " AND DiscPromByItem1 = 'PRL' "
            Me.recordAffect = Me.Execute_NonQuery(False)
            blnHasRecord = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteCustomerPromtion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnHasRecord = False
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' Deletes only the customer's 'PRL' rows. RTRIM on the column and Trim on the argument let
    ''' keys stored with trailing spaces match input with spaces around it.
    ''' </summary>
    Public Function DeleteCustomer_PriceList(ByVal iCustNo As String) As Boolean
        Try
            Me.cmdText = "DELETE FROM CustomerPromotion"
            Me.cmdText &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            Me.cmdText &= " AND DiscPromByItem1 = 'PRL' "
            Me.recordAffect = Me.Execute_NonQuery(False)
            blnHasRecord = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteCustomerPromtion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnHasRecord = False
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' This overload deletes all of the customer's promotion rows, of any type, with the same
    ''' trimmed key match.
    ''' </summary>
    Public Function DeleteCustomerPromtion(ByVal iCustNo As String) As Boolean
        Try
            Me.cmdText = "DELETE FROM CustomerPromotion"
            Me.cmdText &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            Me.recordAffect = Me.Execute_NonQuery(False)
            blnHasRecord = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteCustomerPromtion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnHasRecord = False
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' Fills the "Customer" table of the DataSet that was passed in with the customers whose
    ''' promotion row points at the given price list. The same DataSet is returned on success and
    ''' after an error, so the caller cannot tell the two apart by the return value.
    ''' </summary>
    Public Function Select_CustomerPriceList(ByVal dsCust As DataSet, ByVal iPriceListNo As String) As DataSet
        Try
            Me.cmdText = " SELECT C.CustNo,C.CustName"
            Me.cmdText &= " FROM Customer C"
            Me.cmdText &= " INNER JOIN CustomerPromotion CP ON RTRIM(C.CustNo) = RTRIM(CP.CustNo)"
            Me.cmdText &= " WHERE RTRIM(CP.PriceListNo) = " & CSQ(iPriceListNo.Trim)
            Me.cmdText &= " ORDER BY C.CustNo"
            Me.Fill_DataSet(dsCust, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SA_Select_CustomerPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsCust
    End Function
    ''' <summary>
    ''' CustNo is compared exactly here, with no RTRIM or Trim, so a key that differs only in
    ''' trailing spaces gives False. The count of 0 or less, or an exception, gives False.
    ''' </summary>
    Friend Function Exist_CustomerPromotion(ByVal iCustNo As String) As Boolean
        Try
            Me.cmdText = " SELECT COUNT(CustNo) FROM CustomerPromotion WHERE CustNo = " & CSQ(iCustNo)
            Me.recordAffect = Me.Execute_Scalar_Integer(False)
            If Me.recordAffect > 0 Then
                blnHasRecord = True
            Else
                blnHasRecord = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exist_CustomerPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnHasRecord = False
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' Appends a branch restriction to the caller's SQL. icmdtext is ByRef, so the caller's string
    ''' changes as well as the return value. GroupID is lowercased and trimmed before the match, so
    ''' "Admin " counts as an admin group, and the listed groups get nothing appended, not even the
    ''' keyword. Pass WHERE_Condition True when the query has no WHERE yet, and False to add the
    ''' clause with AND.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"

                Case Else
                    If WHERE_Condition = True Then
                        icmdtext &= " WHERE"
                    Else
                        icmdtext &= " AND"
                    End If
                    ' Both UserID and EmpCode must be non-blank. Otherwise " 1 = 0" is appended,
                    ' which makes the query return no rows at all.
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext &= " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & _
                                CSQ(Login_Account.EmpCode) & ")"
                    Else
                        ' No employee link for this user, so no branch is allowed.
                        icmdtext &= " 1 = 0"
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function
    ''' <summary>
    ''' The narrower rule: SalesNo must be the user's own EmpCode or that of an employee whose
    ''' ManagerNo is the user.
    ''' </summary>
    Friend Function Filter_Security_Sales_OLD(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"

                Case Else
                    If WHERE_Condition = True Then
                        icmdtext &= " WHERE"
                    Else
                        icmdtext &= " AND"
                    End If
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext &= " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & _
                                CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        ' No employee link for this user, so no SalesNo is allowed.
                        icmdtext &= " 1 = 0"
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function
    ''' <summary>
    ''' Widens the rule down the ManagerNo chain. SalesNo may be the user, direct reports (ManagerNo
    ''' = user), their reports, and so on to four levels below. Example: A manages B, B manages C, C
    ''' manages D, D manages E, E manages F. For user A this admits A, B, C, D and E, but not F.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"

                Case Else
                    If WHERE_Condition = True Then
                        icmdtext &= " WHERE"
                    Else
                        icmdtext &= " AND"
                    End If
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext &= " SalesNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & _
                                CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & _
                                " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & _
                                CSQ(Login_Account.EmpCode) & ") OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & _
                                CSQ(Login_Account.EmpCode) & "))" & _
                                " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & _
                                CSQ(Login_Account.EmpCode) & "))) )"
                    Else
                        ' No employee link for this user, so no SalesNo is allowed.
                        icmdtext &= " 1 = 0"
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function
#End Region
#Region "Relation CustomerLookup"
    ''' <summary>
    ''' Province and amphur codes are ready-made, quoted, comma-separated lists that are put into IN
    ''' (...) as given. An empty string or one of the sentinels "' #0Select'" or "' #1ALL'" skips
    ''' that filter. A list holding several values is used even if it contains a sentinel.
    ''' </summary>
    Public Function Select_CustomerLookup(ByVal _byProvinceCode As String, ByVal _byAmphurCode As String, Optional ByVal _byShopType As String = "") As DataTable
        Try
            cmdText = "SELECT DISTINCT C.CustNo, C.CustName"
            cmdText &= " FROM  Customer C LEFT JOIN TripSchedule T ON C.groupCode = T.groupCode "
            cmdText &= " LEFT JOIN Sales S ON T.SalesNo = S.SalesNo "
            ' Lp_SalesCode is also pasted in as a list. Because the WHERE tests S.SalesNo, only
            ' customers linked through TripSchedule to one of those sales codes survive the LEFT
            ' JOINs.
            cmdText &= " WHERE S.SalesNo IN (" & Lp_SalesCode & ")"
            If _byProvinceCode.Length > 0 And _byProvinceCode <> "' #0Select'" And _byProvinceCode <> "' #1ALL'" Then
                cmdText &= " AND ProvCode IN (" & _byProvinceCode & ")"
            End If
            If _byAmphurCode.Length > 0 And _byAmphurCode <> "' #0Select'" And _byAmphurCode <> "' #1ALL'" Then
                cmdText &= " AND AmphurCode IN (" & _byAmphurCode & ")"
            End If
            ' The shop type list is applied only when it is non-empty, and it is likewise put in
            ' unquoted.
            If _byShopType.Length > 0 Then
                cmdText &= " and C.ShopTypeCode IN (" & _byShopType & ")"
            End If
            cmdText &= " ORDER BY CustNo"
            ' Results go into a new DataTable named PaymentHeader. On error the method returns
            ' Nothing rather than an empty table, so callers must check for Nothing.
            Dim dtData As New DataTable("PaymentHeader")
            Fill_DataTable(dtData, "PaymentHeader")
            Return dtData
        Catch ex As Exception
            MessageBox.Show("Could not read Customer Lookup" & vbNewLine & ex.Message, "Select_CustomerLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The same lookup without province or amphur filters. It is limited only by Lp_SalesCode and
    ''' the optional shop type list.
    ''' </summary>
    Public Function Select_CustomerLookup(Optional ByVal _byShopType As String = "") As DataTable
        Try
            cmdText = "SELECT DISTINCT C.CustNo, C.CustName"
            cmdText &= " FROM  Customer C LEFT JOIN TripSchedule T ON C.groupCode = T.groupCode "
            cmdText &= " LEFT JOIN Sales S ON T.SalesNo = S.SalesNo "
            cmdText &= " WHERE S.SalesNo IN (" & Lp_SalesCode & ")"
            If _byShopType.Length > 0 Then
                cmdText &= " and C.ShopTypeCode IN (" & _byShopType & ")"
            End If
            cmdText &= " ORDER BY CustNo"
            Dim dtData As New DataTable("PaymentHeader")
            Fill_DataTable(dtData, "PaymentHeader")
            Return dtData
        Catch ex As Exception
            MessageBox.Show("Could not read Customer Lookup" & vbNewLine & ex.Message, "Select_CustomerLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region
#Region "Select Report"
    ''' <summary>
    ''' Lists the posted ('P') documents of transaction types '3' and '4' for one sales person
    ''' within the date range. BETWEEN includes both ends. The dates are quoted as given, so the
    ''' caller decides their format. The method returns Fill_DataSet's result, or False after an
    ''' error.
    ''' </summary>
    Friend Function Select_Customer_RPT(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            cmdText = " SELECT C.CustNo,C.CustName,H.TransacType,H.DocNo,H.DocDate,H.TotalAfterDisc,H.VatTotal,H.NetTotal" & _
                    " FROM Customer C INNER JOIN Transac_Header H ON C.CustNo = H.CustNo" & _
                    " WHERE H.TransacType IN ('3','4') AND H.DocStatus = 'P' AND H.SalesNo = " & CSQ(xSalesNo) & _
                    " AND H.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                    " ORDER BY H.DocDate,H.DocNo,C.CustNo"
            Return Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return False
    End Function

#End Region
#Region "Customer Attribute"

    ''' <summary>
    ''' IsRecord chooses between updating DataCode on the existing CustNo/TableCode row and
    ''' inserting a new row. The method returns True only when a row was affected, so an update that
    ''' matches nothing returns False and is not logged.
    ''' </summary>
    Friend Function Save_CustomerAttribute(ByVal rAttribute As AttributeRecord) As Boolean
        Try
            If rAttribute.IsRecord Then
                cmdText = " UPDATE CustomerAttribute SET DataCode = " & CSQ(rAttribute.DataCode) & _
                    " WHERE CustNo = " & CSQ(rAttribute.CustNo) & _
                    " AND TableCode = " & CSQ(rAttribute.TableCode)
            Else
                cmdText = " INSERT INTO CustomerAttribute(CustNo,TableCode,DataCode)" & _
                    " VALUES( " & CSQ(rAttribute.CustNo) & "," & CSQ(rAttribute.TableCode) & "," & CSQ(rAttribute.DataCode) & ")"
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                blnHasRecord = True
                ' The log marks an update with 1 in the sixth argument and an insert with 1 in the
                ' fifth, the same as the promotion saves.
                If rAttribute.IsRecord Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                End If
            Else
                blnHasRecord = False
            End If
        Catch ex As Exception
            blnHasRecord = False
            MessageBox.Show(ex.Message, "Save_CustomerAttribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnHasRecord
    End Function

    ''' <summary>
    ''' Deletes all attribute rows of one customer, matching CustNo exactly. A customer with no
    ''' attributes gives False, which is the same result as an error apart from the message.
    ''' Deletions are logged with 1 in the seventh argument.
    ''' </summary>
    Friend Function Delete_CustomerAttribute(ByVal iCustNo As String) As Boolean
        Try
            cmdText = "DELETE FROM CustomerAttribute" & _
                   " WHERE CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                blnHasRecord = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            Else
                blnHasRecord = False
            End If
        Catch ex As Exception
            blnHasRecord = False
            MessageBox.Show(ex.Message, "Delete_CustomerAttribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnHasRecord
    End Function

    ''' <summary>
    ''' Selects customers that have any of the given attribute tables and any of the given data
    ''' codes. Both filters are raw IN lists, and they are checked independently, not as pairs.
    ''' UseChecked counts the customer's PromExclude rows for this PromType/PromNo, so a value above
    ''' 0 marks a customer already listed. The method returns True whenever Fill_DataSet did not
    ''' throw, whatever it returned.
    ''' </summary>
    Friend Function Select_Customer_Attribute(ByRef dsData As DataSet, ByVal iPromType As String, ByVal iPromNo As String, ByVal iFilter_AttrTable As String, ByVal iFilter_AttrData As String) As Boolean
        Try
            cmdText = " SELECT C.CustNo,C.CustName" & _
                    " ,(SELECT COUNT(CustNo) FROM PromExclude WHERE PromType =" & CSQ(iPromType) & " AND PromNo =" & CSQ(iPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                    " FROM Customer C" & _
                    " WHERE C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute" & _
                    " WHERE TableCode IN (" & iFilter_AttrTable & ") AND DataCode IN (" & iFilter_AttrData & "))" & _
                    " ORDER BY C.CustNo"
            Fill_DataSet(dsData, "Customer")
            blnHasRecord = True
        Catch ex As Exception
            blnHasRecord = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' The same attribute filter, but UseChecked counts CustomerPromotion rows whose
    ''' DiscPrombyItem1 is the type and whose DiscSeq is the number given.
    ''' </summary>
    Friend Function Select_Customer_Attribute_ForBillDiscount(ByRef dsData As DataSet, ByVal iPromType As String, ByVal iPromNo As String, ByVal iFilter_AttrTable As String, ByVal iFilter_AttrData As String) As Boolean
        Try
            cmdText = " SELECT C.CustNo,C.CustName" & _
                    " ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & CSQ(iPromType) & " AND DiscSeq =" & CSQ(iPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                    " FROM Customer C" & _
                    " WHERE C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute" & _
                    " WHERE TableCode IN (" & iFilter_AttrTable & ") AND DataCode IN (" & iFilter_AttrData & "))" & _
                    " ORDER BY C.CustNo"
            Fill_DataSet(dsData, "Customer")
            blnHasRecord = True
        Catch ex As Exception
            blnHasRecord = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' Like the bill-discount variant, but the number is matched against PriceListNo instead of
    ''' DiscSeq.
    ''' </summary>
    Friend Function Select_Customer_Attribute_ForPriceList(ByRef dsData As DataSet, ByVal iPromType As String, ByVal iPromNo As String, ByVal iFilter_AttrTable As String, ByVal iFilter_AttrData As String) As Boolean
        Try
            cmdText = " SELECT C.CustNo,C.CustName" & _
                    " ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & CSQ(iPromType) & " AND PriceListNo =" & CSQ(iPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                    " FROM Customer C" & _
                    " WHERE C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute" & _
                    " WHERE TableCode IN (" & iFilter_AttrTable & ") AND DataCode IN (" & iFilter_AttrData & "))" & _
                    " ORDER BY C.CustNo"
            Fill_DataSet(dsData, "Customer")
            blnHasRecord = True
        Catch ex As Exception
            blnHasRecord = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnHasRecord
    End Function
    ''' <summary>
    ''' UseChecked here counts the customer's CustomerComboSet rows for the combo set number, so a
    ''' value above 0 means the customer is already assigned to that set.
    ''' </summary>
    Friend Function Select_Customer_Attribute_ForComboSet(ByRef dsData As DataSet, ByVal xCSetNo As String, ByVal iFilter_AttrTable As String, ByVal iFilter_AttrData As String) As Boolean
        Try
            cmdText = " SELECT C.CustNo,C.CustName" & _
                    " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo =" & CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                    " FROM Customer C" & _
                    " WHERE C.CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute" & _
                    " WHERE TableCode IN (" & iFilter_AttrTable & ") AND DataCode IN (" & iFilter_AttrData & "))" & _
                    " ORDER BY C.CustNo"
            Fill_DataSet(dsData, "Customer")
            blnHasRecord = True
        Catch ex As Exception
            blnHasRecord = False
            MessageBox.Show(ex.Message, "Select_Customer_Attribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnHasRecord
    End Function
#End Region
End Class
