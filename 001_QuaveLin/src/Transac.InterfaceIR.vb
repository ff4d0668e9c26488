' Builds SQL text for an export interface and for IR documents, and runs it through inherited
' helpers such as Fill_DataSet, Execute_NonQuery, Execute_Scalar_String and Set_Parameters. Read
' methods put order, refund, money-transfer and one-time-customer rows into a caller-supplied
' DataSet under a named table. Update methods then set the Export flag on those records, mostly
' only where Export is still 0 or NULL, so a record is marked once. Two filter methods append
' branch or sales limits to a caller's SQL depending on the logged-in account. The IR methods
' insert, update, approve and delete IRHeader, IRDetail and IRDetail_Qty rows, and log each change
' through LANRERO.Save_Log. Every method catches its own errors, shows a message box, and reports
' failure as False, Nothing or 0.
Partial Public Class Transac
    Inherits Database
    ''' <summary>
    ''' The helpers below take no SQL argument, so each statement reaches them only through this
    ''' property and its shared field sSqlCmdText. Each method overwrites the previous text, so it
    ''' must be set right before the helper call that uses it.
    ''' </summary>
    Private Property cmdtext() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Interface Sending Data to Drarolix"

    ''' <summary>
    ''' Returns True when the read succeeds and False after showing the error. Rows go into the
    ''' "OrderHeader" table of dsData, which is passed ByRef and may be a new DataSet after the
    ''' call.
    ''' </summary>
    Friend Function Select_OrderHeader_Drarolix_Export(ByRef dsData As DataSet) As Boolean
        Try
            ' The INNER JOIN drops orders whose CustNo has no Customer row. The LEFT JOIN keeps
            ' orders without a matching branch address and leaves BranchName, BranchAddr1 and
            ' BranchAddr2 NULL. The aliases keep the address columns from clashing with c.Addr1
            ' and c.Addr2.
            cmdtext = " SELECT h.*, c.CustName, c.Addr1, c.Addr2, c.Value2, c.Value3, a.BranchName, a.Addr1 as BranchAddr1, a.Addr2 as BranchAddr2" & _
                        " FROM OrderHeader h INNER JOIN Customer c ON h.CustNo=c.CustNo" & _
                            " LEFT JOIN CustomerAddress a ON h.CustNo=a.CustNo AND h.BranchNo=a.BranchNo"
            ' Unlike the other reads here, this one takes rows whose Export is exactly 1, not rows
            ' still 0 or NULL.
            cmdtext += " WHERE (Export = 1)"
            cmdtext += " ORDER BY OrderNo"
            Fill_DataSet(dsData, "OrderHeader")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show("Could not read OrderHeader data!" + vbCrLf + ex.Message, "Select_OrderHeader_Drarolix_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return Result
    End Function

#End Region

    ''' <summary>
    ''' DataSet is a reference type, so filling the ByVal dsData also fills the caller's object. The
    ''' same object is returned on success and Nothing on error. Only iModifiedOnly changes the SQL:
    ''' when it is set, only rows not yet exported are read; otherwise every refund header is read.
    ''' </summary>
    Friend Function Select_RefundHeader(ByVal dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            cmdtext = " SELECT RefundNo,RefundDate,SalesNo,CustNo,VanNo,InvNumber,TotalAmount,VatTotal,NetTotal,RefundStatus,VatType FROM RefundHeader"
            If iModifiedOnly Then cmdtext += " WHERE (Export = 0 Or Export IS NULL)"
            cmdtext += " ORDER BY RefundNo"
            Fill_DataSet(dsData, "RefundHeader")
            Select_RefundHeader = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" + vbCrLf + ex.Message, "Select_RefundHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_RefundHeader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the lines of one refund in Seq order. It returns the same DataSet on success and
    ''' Nothing after an error message.
    ''' </summary>
    Friend Function Select_RefundDetail(ByRef dsDetail As DataSet, ByVal iRefundNo As String) As DataSet
        Try
            cmdtext = " SELECT RefundNo, Seq, ItemCode, RTypeCode, PackSize, RefundQty, Price, Amount, VatAmount, NetAmount FROM RefundDetail WHERE RefundNo = " & _
                        mFunction.CSQ(iRefundNo) & " ORDER BY Seq"
            Fill_DataSet(dsDetail, "RefundDetail")
            Select_RefundDetail = dsDetail
        Catch ex As Exception
            MessageBox.Show("Could not read RefundDetail data!" + vbCrLf + ex.Message, "Select_RefundDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_RefundDetail = Nothing
        End Try
    End Function

    'For Interface Send to Drarolix
    Friend Function Select_TransMoneyHeader(ByRef dsData As DataSet, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        ' Reads money-transfer headers with one DocStatus into the "TransMoneyHeader" table.
        ' Update_ExportFlag later walks that table by DocNo.
        Try
            cmdtext = " SELECT DocNo,DocDate,DocTime,SalesNo,TransferNo,TransferDate,BankCode,PaymentCode,NetTotal,TransferTotal,DocStatus,Note"
            cmdtext += " FROM TransMoneyHeader"
            ' The WHERE clause is always present here, so the optional not-yet-exported condition
            ' joins with AND rather than starting a new WHERE.
            cmdtext += " WHERE DocStatus = " & mFunction.CSQ(iDocStatus)
            If iModifiedOnly Then cmdtext += " AND (Export = 0 Or Export IS NULL)"
            cmdtext += " ORDER BY DocNo"
            Fill_DataSet(dsData, "TransMoneyHeader")
            Select_TransMoneyHeader = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyHeader data!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_TransMoneyHeader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the invoice lines of one transfer document in Seq order. It returns Nothing if the
    ''' read fails.
    ''' </summary>
    Friend Function Select_TransMoneyDetail(ByRef dsData As DataSet, ByVal iDocNo As String) As DataSet
        Try
            cmdtext = " SELECT d.DocNo, d.Seq, d.InvNo, d.InvDate, d.NetAmt, d.TransferAmt"
            cmdtext += " FROM TransMoneyDetail d"
            cmdtext += " WHERE d.DocNo = " & mFunction.CSQ(iDocNo)
            cmdtext += " ORDER BY d.Seq"
            Fill_DataSet(dsData, "TransMoneyDetail")
            Select_TransMoneyDetail = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyDetail data!" + vbCrLf + ex.Message, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_TransMoneyDetail = Nothing
        End Try
    End Function



    Friend Function Update_ExportFlag(ByVal dsData As DataSet, ByVal iExport As Short) As Boolean
        Try
            ' Applies only to the rows Select_TransMoneyHeader read into dsData, each by its DocNo
            ' while not yet exported. last_modified is assigned its own value, so the column is in
            ' the SET list while its stored value stays the same.
            cmdtext = " UPDATE TransMoneyHeader SET Export = " & iExport & " ,last_modified = last_modified WHERE DocNo = ? AND (Export = 0 OR Export IS NULL)"
            ' Runs one parameterised UPDATE per header row, binding that row's DocNo to the ?
            ' placeholder. recordAffect keeps only the last row's count. If dsData has no
            ' "TransMoneyHeader" table, Tables returns Nothing, the loop throws, and the method
            ' returns False.
            For Each Row As DataRow In dsData.Tables("TransMoneyHeader").Rows
                Set_Parameters(Row("DocNo"))
                recordAffect = Execute_NonQuery(False)
            Next
            Set_Parameters()
            Result = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" + vbCrLf + ex.Message, "Update_Export_TransMoneyHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Marks every header whose DocDate falls between the two bounds, both ends included. Unlike
    ''' Update_ExportFlag, it does this whatever the current Export value. It returns the affected
    ''' row count, and 0 after an error.
    ''' </summary>
    Friend Function Update_Export_TransMoneyHeader(ByVal iFromDate As String, ByVal iToDate As String, ByVal iExport As Short) As Short
        Try
            cmdtext = " UPDATE TransMoneyHeader SET Export = " & iExport & " ,last_modified = last_modified WHERE DocDate Between " & mFunction.CSQ(iFromDate) & " And " & mFunction.CSQ(iToDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update Export Flag!" + vbCrLf + ex.Message, "Update_Export_TransMoneyHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Update_Export_TransMoneyHeader = CShort(recordAffect)
    End Function

#Region "CustomerOneTime"

    ''' <summary>
    ''' Reads one-time customers flagged NewOneTime = 1 that are not yet exported into the
    ''' "NewCustOneTime" table. If an error occurs, the same dsData is still returned, holding
    ''' whatever rows it had before.
    ''' </summary>
    Friend Function Select_NewOneTime(ByRef dsData As DataSet) As DataSet
        Try
            cmdtext = " SELECT SalesNo,DocNo,CustName,Addr1,Addr2,Tumbol,AmphurCode,ProvCode,Postcode,Tel,CompanyID,BranchCode " & _
                      ",Latitude,Longitude " & _
                      ",NewOneTime,ShopTypeCode,TripGroupCode FROM CustOneTime" & _
                      " WHERE NewOneTime = 1 AND (Export = 0 Or Export IS NULL)" & _
                      " ORDER BY SalesNo,DocNo"
            Fill_DataSet(dsData, "NewCustOneTime")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_NewOneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' A row is identified by SalesNo and DocNo together. The Export guard makes a repeat call
    ''' match nothing. The result is True whenever the statement runs, even if no row matched,
    ''' because recordAffect is not checked.
    ''' </summary>
    Friend Function Update_Export_CustOneTime(ByVal iSalesNo As String, ByVal iDocNo As String, ByVal iExport As Short) As Boolean
        Try
            cmdtext = " UPDATE CustOneTime SET Export = " & iExport & ", last_modified = last_modified" & _
                      " WHERE SalesNo = " & mFunction.CSQ(iSalesNo) & " AND DocNo = " & mFunction.CSQ(iDocNo) & _
                      " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            Result = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" + vbCrLf + ex.Message, "Update_Export_CustOneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Finds the one-time customer account tied to a salesperson's van by matching Customer.Value3
    ''' against Sales.VanNo. Errors return an empty string without a message box.
    ''' </summary>
    Friend Function Get_Code_CustOneTime(ByVal iSalesNo As String) As String
        Dim xCustNo As String = ""
        Try
            cmdtext = " SELECT CustNo FROM Customer WHERE OneTime = 1 AND Value3 IN" & _
                      " (SELECT VanNo FROM Sales WHERE SalesNo = " & mFunction.CSQ(iSalesNo) & ")"
            xCustNo = Execute_Scalar_String()
        Catch ex As Exception
            xCustNo = ""
        End Try
        Return xCustNo
    End Function

#End Region

    ''' <summary>
    ''' GroupID is lower-cased and trimmed first, so "Admin " matches the admin case. That case
    ''' appends nothing and returns False. Any other group gets a BranchCode IN (...) clause
    ''' appended to icmdtext and returns True. WHERE_Condition picks whether the clause opens with
    ''' WHERE or AND. iPrefix_Table is placed as given directly before " BranchCode".
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case mDeclaration.Login_Account.GroupID.ToLower().Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Result = False
                Case Else
                    ' When the account has no EmpCode, its UserID is looked up in EmpOfBranch
                    ' instead. Otherwise the lookup uses EmpCode.
                    If mDeclaration.Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext += " WHERE"
                        Else
                            icmdtext += " AND"
                        End If
                        icmdtext += " " & iPrefix_Table & " BranchCode IN" & _
                                    " (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & mFunction.CSQ(mDeclaration.Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext += " WHERE"
                        Else
                            icmdtext += " AND"
                        End If
                        icmdtext += " " & iPrefix_Table & " BranchCode IN" & _
                                    " (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & mFunction.CSQ(mDeclaration.Login_Account.EmpCode) & ")"
                    End If

                    Result = True
            End Select
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Follows the same admin rule as the branch filter. An account with an empty EmpCode appends
    ''' nothing yet still returns True.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case mDeclaration.Login_Account.GroupID.ToLower().Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Result = False
                Case Else
                    If mDeclaration.Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext += " WHERE"
                        Else
                            icmdtext += " AND"
                        End If
                        ' Allows SalesNo values of the employee and of up to four levels of
                        ' reports below them. For example, with E managing A, A managing B, B
                        ' managing C, C managing D, and D managing F, the innermost subqueries
                        ' give {A}, then {B}, then {C}. So the allowed set is {E, A, B, C, D}, and
                        ' F is left out.
                        icmdtext += " " & iPrefix_Table & " SalesNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & mFunction.CSQ(mDeclaration.Login_Account.EmpCode) & " OR ManagerNo = " & mFunction.CSQ(mDeclaration.Login_Account.EmpCode) & _
                        " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & mFunction.CSQ(mDeclaration.Login_Account.EmpCode) & ")" & _
                        " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & mFunction.CSQ(mDeclaration.Login_Account.EmpCode) & "))" & _
                        " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & mFunction.CSQ(mDeclaration.Login_Account.EmpCode) & "))) )"
                    End If

                    Result = True
            End Select
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

#Region "Insert/Update/Delete FROM IR"

    'Update Approve IRHeader
    Friend Function Update_Approved_IRHeader(ByVal _irDocNo As String) As Boolean
        ' Sets IRStatus to 'A' for one IRNo. The result is True and a log entry is written only
        ' when at least one row changed; an unknown IRNo gives False.
        Try
            cmdtext = " update IRHeader set IRStatus ='A'" + " WHERE IRNo =" + CSQ(_irDocNo)
            recordAffect = Execute_NonQuery(True)
            If recordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdtext, 0, 1, 0, 0, 0)
            Else
                Result = False
            End If

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Update_Approved_IRHeader")
        End Try
        Return Result
    End Function

    'Update IRHeader
    Friend Function UPDATE_IRHeader(ByVal iHeaderRecord As IRHeaderType) As Boolean
        ' Only IRDate, IRTime, UserID and Note are rewritten. SalesNo, IRStatus and RefNos keep
        ' their stored values. The method returns False when no IRHeader row has that IRNo.
        Try
            cmdtext = " update IRHeader set" _
                    + " IRDate =" + CSQ(iHeaderRecord.IRDate)
            cmdtext += ",IRTime =" + CSQ(iHeaderRecord.IRTime)
            cmdtext += ",UserID =" + CSQ(iHeaderRecord.UserID)
            cmdtext += ",Note =" + CSQ(iHeaderRecord.Note)
            cmdtext += " where IRNo =" + CSQ(iHeaderRecord.IRNo)
            recordAffect = Execute_NonQuery(True)
            If recordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdtext, 0, 1, 0, 0, 0)
            Else
                Result = False
            End If

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "UPDATE_IRHeader")
        End Try
        Return Result
    End Function

    'Delete IRDetail
    Friend Function Delete_IRDetail(ByVal iDocNo As String) As Boolean
        ' Returns False when nothing was deleted, so a document with no detail rows reports False
        ' even though no error occurred. Deletes are logged with a different flag pattern from the
        ' inserts and updates.
        Try
            cmdtext = "DELETE FROM IRDetail WHERE IRNo = " & CSQ(iDocNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdtext, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_IRDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Follows the same rules as Delete_IRDetail, but for the per-item quantity rows of one IR
    ''' document.
    ''' </summary>
    Friend Function Delete_IRDetail_Qty(ByVal iDocNo As String) As Boolean
        Try
            cmdtext = "DELETE FROM IRDetail_Qty WHERE IRNo = " & CSQ(iDocNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdtext, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_IRDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Returns the affected row count rather than a Boolean, and 0 after an error. iQty is appended
    ''' as a number and does not go through CSQ like the text values.
    ''' </summary>
    Friend Function Insert_IRDetail_Qty(ByVal iIRNo As String, ByVal iItemCode As String, ByVal iQty As Integer) As Integer
        Try
            cmdtext = "insert into IRDetail_Qty (IRNo,ItemCode,IRQty) values "
            cmdtext += "(" + CSQ(iIRNo)
            cmdtext += "," + CSQ(iItemCode)
            cmdtext += "," & iQty
            cmdtext += ")"
            recordAffect = Execute_NonQuery(True)

            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdtext, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show(ex.Message, "Insert_IRDetail_Qty")
        End Try
        Insert_IRDetail_Qty = recordAffect
    End Function

    ''' <summary>
    ''' Links one order number to an IR document. It returns the row count, and 0 after an error.
    ''' </summary>
    Friend Function Insert_IRDetail(ByVal iIRNo As String, ByVal iOrderNo As String) As Integer
        Try
            cmdtext = "insert into IRDetail (IRNo,OrderNo) values "
            cmdtext += "(" + CSQ(iIRNo)
            cmdtext += "," + CSQ(iOrderNo)
            cmdtext += ")"
            recordAffect = Execute_NonQuery(True)

            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdtext, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show(ex.Message, "Insert_IRDetail")
        End Try
        Insert_IRDetail = recordAffect
    End Function

    ''' <summary>
    ''' Writes all eight header columns, including the initial IRStatus and RefNos. Afterwards,
    ''' UPDATE_IRHeader changes only four of them and Update_Approved_IRHeader changes only the
    ''' status.
    ''' </summary>
    Friend Function Insert_IRHeader(ByVal iHeaderRecord As IRHeaderType) As Boolean
        Try
            cmdtext = " insert into IRHeader (IRNo,IRDate,IRTime,SalesNo,UserID,Note,IRStatus,RefNos)"
            cmdtext += " values "
            cmdtext += "(" + CSQ(iHeaderRecord.IRNo)
            cmdtext += "," + CSQ(iHeaderRecord.IRDate)
            cmdtext += "," + CSQ(iHeaderRecord.IRTime)
            cmdtext += "," + CSQ(iHeaderRecord.SalesNo)
            cmdtext += "," + CSQ(iHeaderRecord.UserID)
            cmdtext += "," + CSQ(iHeaderRecord.Note)
            cmdtext += "," + CSQ(iHeaderRecord.IRStatus)
            cmdtext += "," + CSQ(iHeaderRecord.RefNos)
            cmdtext += ")"
            recordAffect = Execute_NonQuery(True)
            If recordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdtext, 0, 1, 0, 0, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Insert_IRHeader")
        End Try
        Return Result
    End Function

#End Region


End Class
