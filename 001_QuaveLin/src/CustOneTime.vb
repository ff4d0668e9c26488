''' <summary>
''' Reads, updates and deletes rows of the CustOneTime table, the one-time customers keyed by a
''' SalesNo and DocNo pair, by building SQL text and handing it to the inherited Database helpers.
''' Each method writes its statement into dbString, which stores it in the shared sSqlCmdText field,
''' and then calls an argument-less helper such as Fill_DataSet, Execute_Reader or Execute_NonQuery,
''' so a statement must be fully built before that call. Errors are caught inside each method, shown
''' in a message box and turned into a fallback return value instead of being rethrown. The two
''' date-range queries list only rows not yet converted to a regular customer, and Update_ToCustomer
''' is what moves a row out of those lists. The security filter functions append extra conditions,
''' chosen by the logged-in account, to a statement passed by reference.
''' </summary>
Public Class CustOneTime
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText field; the execution helpers are called with no command
    ''' argument, so the text assigned here last is the one they run.
    ''' </summary>
    Private Property dbString() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one CustOneTime row as filled by Get_OneTime; IsRecord tells a found row from the
    ''' blank one returned when nothing matches, since SalesNo and DocNo are filled from the
    ''' arguments either way. Export is not set by Get_OneTime.
    ''' </summary>
    Public Structure OneTime
        Dim IsRecord As Boolean
        Dim SalesNo As String
        Dim DocNo As String
        Dim CustName As String
        Dim Addr1 As String
        Dim Addr2 As String
        Dim Tumbol As String
        Dim AmphurCode As String
        Dim ProvCode As String
        Dim PostCode As String
        Dim Tel As String
        Friend CompanyID As String
        Friend BranchCode As String
        Friend Latitude As String
        Friend Longitude As String
        Friend NewOneTime As Short
        Friend TripGroupCode As String
        Friend ShopTypeCode As String
        Friend Export As Short
    End Structure

#Region "Constructor"

    Sub New()

    End Sub

#End Region

#Region "Delete Oneetime"
    ''' <summary>
    ''' Deletes the one-time customer for a sales person and document, with iInvNo matched against
    ''' DocNo. Returns the affected row count, for example 1 when the pair existed and 0 when it did
    ''' not; 0 is also returned after an error, so the result alone does not tell a missing row from
    ''' a failure.
    ''' </summary>
    Public Function DeleteCustOneTime(ByVal iSalesNo As String, _
                                      ByVal iInvNo As String) As Short
        Try
            dbString = "DELETE FROM CustOneTime"
            dbString &= " WHERE SalesNo = " & CSQ(iSalesNo)
            dbString &= " AND DocNo = " & CSQ(iInvNo)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            RecordAffect = 0
            MessageBox.Show("Could not delete record out of customer!" & _
                            vbNewLine & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function
#End Region

#Region "Get CustOneTime"
    ''' <summary>
    ''' Lists the name, address and phone columns of every one-time customer of one sales person
    ''' into a table named CustOneTime. Returns Nothing on error, unlike Select_OneTime which
    ''' returns an empty DataSet, so callers must check for Nothing.
    ''' </summary>
    Public Function GetCustOneTimeBySales(ByVal iSalesNo As String) As DataSet
        Try
            dbString = "SELECT SalesNo, DocNo, CustName, Addr1, Addr2, Tel"
            dbString &= " FROM CustOneTime"
            dbString &= " WHERE SalesNo = " & CSQ(iSalesNo)
            Dim DS As New DataSet
            Fill_DataSet(DS, "CustOneTime")
            Return DS
        Catch ex As Exception
            MessageBox.Show("Could not read Casual Customer data!" & _
                            vbNewLine & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Get CustOneTime"
    Public Function GetCustOneTimeByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' docdate falls back in order: the transaction header date, then the order header
            ' date, then the first eight characters of DocNo formatted as yyyy/mm/dd when the
            ' document has neither header row. The WHERE keeps only rows whose ToCustomer is 0 or
            ' null, so rows flagged by Update_ToCustomer drop out.
            dbString = " SELECT c.SalesNo, c.DocNo, c.CustName, c.Addr1, c.Addr2, c.Tel" & _
                       " ,c.Latitude, c.Longitude ,c.Tumbol ,a.AmphurDesc,p.ProvDesc" & _
                       " ,s.ShopTypeName, t.GroupName AS TripGroupName" & _
                       " ,c.TaxID, c.TaxBranchID" & _
                       " ,c.ToCustomer ,c.RefCustNo" & _
                       " ,ifnull(ifnull(h.docdate,oh.orderdate),date_format(left(c.docno,8),'%Y/%m/%d')) as docdate" & _
                       " FROM CustOneTime c" & _
                       " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode" & _
                       " AND c.ProvCode = a.ProvCode" & _
                       " LEFT OUTER JOIN Province p ON c.ProvCode = p.ProvCode" & _
                       " LEFT OUTER JOIN ShopType s ON c.ShopTypeCode = s.ShopTypeCode" & _
                       " LEFT OUTER JOIN TripGroup t ON c.TripGroupCode = t.GroupCode" & _
                       " left join transac_header h on c.docno = h.docno" & _
                       " left join orderheader oh on c.docno = oh.orderno" & _
                       " WHERE (c.ToCustomer = 0 or c.ToCustomer is null)"

            ' With xByDocument the range is tested on the same docdate fallback, otherwise on the
            ' date part of last_modified. Both branches compare yyyy/mm/dd text (date_format with
            ' %Y/%m/%d, or CONVERT style 111), so iFromDate and iToDate must use that format, and
            ' BETWEEN makes both bounds inclusive.
            If xByDocument Then
                dbString &= " AND ifnull(ifnull(h.docdate,oh.orderdate),date_format(left(c.docno,8),'%Y/%m/%d')) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        dbString &= " AND date_format( c.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)

                    Case Else
                        dbString &= " AND CONVERT(VARCHAR(10), c.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)

                End Select
            End If

            ' False is passed because the statement already has a WHERE clause, so each filter
            ' starts its condition with AND. The sales restriction is only appended when the
            ' branch filter returns True.
            If Filter_Security_Branch(dbString, False, "c.") Then
                Filter_Security_Sales(dbString, False, "c.")
            End If
            Dim DS As New DataSet
            Fill_DataSet(DS, "CustOneTime")
            Return DS
        Catch ex As Exception
            MessageBox.Show("Could not read Casual Customer data!" & _
                            vbNewLine & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Get CustOneTime"
    ''' <summary>
    ''' Same columns, joins and date rules as GetCustOneTimeByTime, narrowed to one SalesNo; no
    ''' branch or sales security filter is applied here, so the caller decides which SalesNo is
    ''' asked for.
    ''' </summary>
    Public Function GetCustOneTimeBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            dbString = " SELECT c.SalesNo, c.DocNo, c.CustName, c.Addr1, c.Addr2, c.Tel" & _
                       " ,c.Latitude, c.Longitude ,c.Tumbol ,a.AmphurDesc,p.ProvDesc" & _
                       " ,s.ShopTypeName, t.GroupName AS TripGroupName" & _
                       " ,c.TaxID, c.TaxBranchID" & _
                       " ,c.ToCustomer ,c.RefCustNo" & _
                       " ,ifnull(ifnull(h.docdate,oh.orderdate),date_format(left(c.docno,8),'%Y/%m/%d')) as docdate" & _
                       " FROM CustOneTime c" & _
                       " LEFT OUTER JOIN Amphur a ON c.AmphurCode = a.AmphurCode" & _
                       " AND c.ProvCode = a.ProvCode" & _
                       " LEFT OUTER JOIN Province p ON c.ProvCode = p.ProvCode" & _
                       " LEFT OUTER JOIN ShopType s ON c.ShopTypeCode = s.ShopTypeCode" & _
                       " LEFT OUTER JOIN TripGroup t ON c.TripGroupCode = t.GroupCode" & _
                       " left join transac_header h on c.docno = h.docno" & _
                       " left join orderheader oh on c.docno = oh.orderno"
            dbString &= " WHERE c.SalesNo = " & CSQ(iSalesNo) & _
                        " AND (c.ToCustomer = 0 or c.ToCustomer is null)"

            If xByDocument Then
                dbString &= " AND ifnull(ifnull(h.docdate,oh.orderdate),date_format(left(c.docno,8),'%Y/%m/%d')) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        dbString &= " AND date_format(c.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)

                    Case Else
                        dbString &= " AND CONVERT(VARCHAR(10), c.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)

                End Select
            End If

            Dim DS As New DataSet
            Fill_DataSet(DS, "CustOneTime")
            Return DS
        Catch ex As Exception
            MessageBox.Show("Could not read Casual Customer data!" & _
                            vbNewLine & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Get One Time Name"
    ''' <summary>
    ''' Returns CustName of the row with this DocNo, whichever sales person owns it, through
    ''' Execute_Scalar_String. The result is preset to an empty string, so after an error and its
    ''' message box the caller still gets an empty string.
    ''' </summary>
    Public Function GetCustOneTimeName(ByVal iDocNo As String) As String
        GetCustOneTimeName = ""
        Try
            dbString = "SELECT CustName FROM CustOneTime"
            dbString &= " WHERE DocNo = " & CSQ(iDocNo)
            GetCustOneTimeName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read customer one time data!" & _
                            vbNewLine & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Overload that also matches SalesNo, narrowing the lookup to the SalesNo and DocNo pair that
    ''' the other methods of this class use as the row key.
    ''' </summary>
    Public Function GetCustOneTimeName(ByVal iSalesNo As String, ByVal iDocNo As String) As String
        GetCustOneTimeName = ""
        Try
            dbString = "SELECT CustName FROM CustOneTime"
            dbString &= " WHERE SalesNo = " & CSQ(iSalesNo)
            dbString &= " AND DocNo = " & CSQ(iDocNo)
            GetCustOneTimeName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read customer one time data!" & _
                            vbNewLine & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Select Data from CustOneTime"
    ''' <summary>
    ''' Returns the address columns of one SalesNo and DocNo pair in a table named CustOneTime. The
    ''' DataSet is created before the Try, so on error the caller gets an empty DataSet rather than
    ''' Nothing.
    ''' </summary>
    Public Function Select_OneTime(ByVal iSalesNo As String, ByVal iDocNo As String) As DataSet
        Dim DS As New DataSet
        Try
            dbString = " SELECT SalesNo,DocNo,CustName,Addr1,Addr2,Tumbol,AmphurCode,ProvCode,Postcode,Tel"
            dbString &= " FROM CustOneTime"
            dbString &= " WHERE SalesNo = " & CSQ(iSalesNo)
            dbString &= " AND DocNo = " & CSQ(iDocNo)
            Fill_DataSet(DS, "CustOneTime")
        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "Select_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return DS

    End Function
#End Region

#Region "Get One Time Data"
    ''' <summary>
    ''' Reads one row into a OneTime structure through Execute_Reader and the inherited Odbc_Dr
    ''' reader; only the first matching row is read.
    ''' </summary>
    Public Function Get_OneTime(ByVal iSalesNo As String, ByVal iDocNo As String) As OneTime
        Try
            dbString = " SELECT SalesNo,DocNo,CustName,Addr1,Addr2,Tumbol,AmphurCode,ProvCode,Postcode,Tel"
            dbString &= " ,CompanyID,BranchCode,Latitude,Longitude,NewOneTime,ShopTypeCode,TripGroupCode"
            dbString &= " FROM CustOneTime"
            dbString &= " WHERE SalesNo = " & CSQ(iSalesNo)
            dbString &= " AND DocNo = " & CSQ(iDocNo)
            Execute_Reader()

            ' The reader is only consulted when Use_Connection_Type is ODBC in any letter case;
            ' for other connection types, and after an exception, the function returns a default
            ' OneTime with IsRecord False and its string fields Nothing rather than empty strings.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_OneTime.IsRecord = True
                        ' SalesNo and DocNo are taken from the arguments rather than the reader,
                        ' since the WHERE clause already matched them exactly.
                        Get_OneTime.SalesNo = iSalesNo
                        Get_OneTime.DocNo = iDocNo
                        Get_OneTime.CustName = CV.String(Odbc_Dr.Item("CustName"))
                        Get_OneTime.Addr1 = CV.String(Odbc_Dr.Item("Addr1"))
                        Get_OneTime.Addr2 = CV.String(Odbc_Dr.Item("Addr2"))
                        Get_OneTime.Tumbol = CV.String(Odbc_Dr.Item("Tumbol"))
                        Get_OneTime.AmphurCode = CV.String(Odbc_Dr.Item("AmphurCode"))
                        Get_OneTime.ProvCode = CV.String(Odbc_Dr.Item("ProvCode"))
                        Get_OneTime.PostCode = CV.String(Odbc_Dr.Item("Postcode"))
                        Get_OneTime.Tel = CV.String(Odbc_Dr.Item("Tel"))
                        Get_OneTime.CompanyID = CV.String(Odbc_Dr.Item("CompanyID"))
                        Get_OneTime.BranchCode = CV.String(Odbc_Dr.Item("BranchCode"))
                        Get_OneTime.Latitude = CV.String(Odbc_Dr.Item("Latitude"))
                        Get_OneTime.Longitude = CV.String(Odbc_Dr.Item("Longitude"))
                        Get_OneTime.NewOneTime = CV.Bit(Odbc_Dr.Item("NewOneTime"))
                        Get_OneTime.ShopTypeCode = CV.String(Odbc_Dr.Item("ShopTypeCode"))
                        Get_OneTime.TripGroupCode = CV.String(Odbc_Dr.Item("TripGroupCode"))
                    Else
                        ' No matching row: return the requested keys, empty strings and NewOneTime
                        ' 0, so callers can use the fields without null checks and read IsRecord
                        ' to learn nothing was found.
                        Get_OneTime.IsRecord = False
                        Get_OneTime.SalesNo = iSalesNo
                        Get_OneTime.DocNo = iDocNo
                        Get_OneTime.CustName = ""
                        Get_OneTime.Addr1 = ""
                        Get_OneTime.Addr2 = ""
                        Get_OneTime.Tumbol = ""
                        Get_OneTime.AmphurCode = ""
                        Get_OneTime.ProvCode = ""
                        Get_OneTime.PostCode = ""
                        Get_OneTime.Tel = ""
                        Get_OneTime.CompanyID = ""
                        Get_OneTime.BranchCode = ""
                        Get_OneTime.Latitude = ""
                        Get_OneTime.Longitude = ""
                        Get_OneTime.NewOneTime = 0
                        Get_OneTime.ShopTypeCode = ""
                        Get_OneTime.TripGroupCode = ""
                    End If
                    Odbc_Dr.Close()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "Get_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Update for ToCustomer"
    ''' <summary>
    ''' Marks a one-time customer as converted to a regular customer by setting ToCustomer to 1 and
    ''' storing the new customer number in RefCustNo, which removes it from both date-range lists.
    ''' Returns True only when at least one row changed; the statement is then written through
    ''' Save_Log under CurrentTask, and nothing is logged when no row matched.
    ''' </summary>
    Friend Function Update_ToCustomer(ByVal xSalesNo As String, _
                                      ByVal xDocNo As String, _
                                      ByVal xRefCustNo As String) As Boolean
        Try
            dbString = " UPDATE CustOneTime SET ToCustomer = 1, RefCustNo = " & CSQ(xRefCustNo) & _
                       " WHERE SalesNo = " & CSQ(xSalesNo) & _
                       " AND DocNo = " & CSQ(xDocNo)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect >= 1 Then
                Save_Log(CurrentTask, "", dbString, 0, 0, 1, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Update_ToCustomer = False
            MessageBox.Show(ex.Message, _
                            "Update_ToCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
#End Region

#Region "Filter Security Privilege"
    ''' <summary>
    ''' Appends a branch restriction requiring BranchCode to be one of the branches listed in
    ''' EmpOfBranch for the login. Accounts in the listed admin groups, compared lower-cased and
    ''' trimmed, get no restriction and the function returns False; any other account gets the
    ''' clause and True. WHERE_Condition decides whether the clause starts with WHERE or AND.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, _
                                           ByVal WHERE_Condition As Boolean, _
                                           ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim()
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
                Case Else
                    ' When the account has no employee code, its UserID is looked up in
                    ' EmpOfBranch.EmpCode instead, so every non-admin account receives a branch
                    ' clause.
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    Return True
            End Select

        Catch ex As Exception
            Filter_Security_Branch1 = False
            MessageBox.Show(ex.Message, _
                            "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends an EmpCode restriction for non-admin accounts that have an employee code. Returns
    ''' False for the listed admin groups and True otherwise, even when EmpCode is blank and nothing
    ''' was appended.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, _
                                           ByVal WHERE_Condition As Boolean, _
                                           ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim()
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
                Case Else
                    If Login_Account.EmpCode.Trim <> "" Then


                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        ' The allowed set is the login's own EmpCode plus employees up to four
                        ' management levels below it: ManagerNo equal to the login, then ManagerNo
                        ' inside each nested subquery one level deeper. For example, if A manages
                        ' B, B manages C, C manages D, D manages E and E manages F, a login as A
                        ' matches A, B, C, D and E but not F.
                        icmdtext &= " " & iPrefix_Table & " EmpCode =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) _
                                        & " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ") OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")) OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))) )"


                    End If
                    Return True
            End Select

        Catch ex As Exception
            Filter_Security_Sales = False
            MessageBox.Show(ex.Message, _
                            "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

End Class
