''' <summary>
''' Reads exchange documents from the shared Transac_Header table and their lines from
''' ExchangeDetail into a caller's DataSet, as tables named ExchangeHeader and ExchangeDetail. Each
''' query is built as text in cmdtext, and then Fill_DataSet runs it, so the whole SQL must be in
''' place before that call. Header queries filter by a date range, then pass the text through a
''' branch filter and a sales filter, and only then add ORDER BY, since those filters append AND
''' clauses. Every method writes the one Result field and reports exceptions in a message box,
''' returning False instead of throwing.
''' </summary>
Public Class Exchange
    Inherits Database
    ''' <summary>
    ''' Reads and writes sSqlCmdText, which is not declared in this class; every query here is
    ''' assembled through this property.
    ''' </summary>
    Private Property cmdtext() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared by all methods, so a filter call made inside Select_Header overwrites it before
    ''' Select_Header sets its own value.
    ''' </summary>
    Private Result As Boolean


    Public Structure HEADER
        Friend IsRecord As Boolean

        Friend DocNo As String
        Friend DocDate As String
        Friend DocTime As String
        Friend SalesNo As String
        Friend VanNo As String
        Friend CustNo As String
        Friend RefNo As String
        Friend RefDate As String
        Friend VatType As String
        Friend AmountTotal As Single
        Friend VatTotal As Single
        Friend NetTotal As Single
        Friend DocStatus As String

        Friend Note As String
        Friend ExchangeType As String

        Friend CompanyID As String
        Friend BranchCode As String
        Friend SyncStatus As Short
    End Structure

    Public Structure DETAIL
        Friend IsRecord As Boolean

        Friend DocNo As String
        Friend Seq As Short
        Friend ItemCode As String
        Friend Exchange As Short
        Friend QtyCS As Integer
        Friend Qty As Integer
        Friend UnitCode As String
        Friend UnitFactor As Single
        Friend UnitPrice As Single
        Friend Amount As Single
        Friend VatAmount As Single
        Friend NetAmount As Single

        Friend ExchangeType As String

        Friend ExByCode As String
        Friend ExBySeq As String
    End Structure

    ''' <summary>
    ''' Returns headers of every salesperson that the security filters allow. The dates are compared
    ''' as text, so xFromDate and xToDate need the same yyyy/mm/dd form as the stored or formatted
    ''' values, and BETWEEN includes both ends.
    ''' </summary>
    Friend Function Select_Header(ByRef dsData As DataSet, ByVal xByDocument As Boolean, _
                                  ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            cmdtext = " SELECT H.SalesNo,H.DocNo,H.DocDate,H.DocTime,H.CustNo,C.CustName," & _
                      " H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.Note"
            ' Both branches yield DocDateDisplay as dd/mm/yyyy: MySQL parses DocDate as %Y/%m/%d
            ' and reformats it, while the other branch casts to DATETIME and uses CONVERT style
            ' 103.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    cmdtext &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    cmdtext &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            cmdtext &= " FROM Transac_Header H LEFT OUTER JOIN Customer C ON H.CustNo = C.CustNo" & _
                       " WHERE H.TransacType = '6'"

            ' True filters on the document's own DocDate text. False filters on last_modified,
            ' first turned into yyyy/mm/dd text (style 111 or '%Y/%m/%d') so that it compares like
            ' DocDate.
            If xByDocument = True Then
                cmdtext &= " AND H.DocDate Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        cmdtext &= " AND date_format(H.last_modified,'%Y/%m/%d') Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                    Case Else
                        cmdtext &= " AND CONVERT(VARCHAR(10), H.last_modified, 111) Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                End Select
            End If

            ' These filters append " AND ..." because a WHERE already exists. Their return values
            ' are not used, and Result is set to True afterwards.
            mdlFunction.Filter_Security_Branch(cmdtext, False, "H.")
            Me.Filter_Security_Sales(cmdtext, False, "H.")

            cmdtext &= " ORDER BY H.DocNo"
            ' Fills the ExchangeHeader table of dsData from the query now held in cmdtext.
            Call Me.Fill_DataSet(dsData, "ExchangeHeader")

            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Header", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Same as the overload above, but restricted to one SalesNo and ordered by SalesNo first. The
    ''' security filters still apply, so a salesperson outside the user's allowed set yields no rows
    ''' rather than an error.
    ''' </summary>
    Friend Function Select_Header(ByRef dsData As DataSet, ByVal xByDocument As Boolean, _
                                  ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            cmdtext = " SELECT H.SalesNo,H.DocNo,H.DocDate,H.DocTime,H.CustNo,C.CustName," & _
                      " H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.Note"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    cmdtext &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    cmdtext &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            cmdtext &= " FROM Transac_Header H LEFT OUTER JOIN Customer C ON H.CustNo = C.CustNo" & _
                       " WHERE H.TransacType = '6'" & _
                       " AND H.SalesNo = " & CSQ(xSalesNo)

            If xByDocument = True Then
                cmdtext &= " AND H.DocDate Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        cmdtext &= " AND date_format(H.last_modified,'%Y/%m/%d') Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                    Case Else
                        cmdtext &= " AND CONVERT(VARCHAR(10), H.last_modified, 111) Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                End Select
            End If

            mdlFunction.Filter_Security_Branch(cmdtext, False, "H.")
            Me.Filter_Security_Sales(cmdtext, False, "H.")

            cmdtext &= " ORDER BY H.SalesNo,H.DocNo"
            Call Me.Fill_DataSet(dsData, "ExchangeHeader")

            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Header", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Loads the lines of a single document. The item and unit joins are outer joins, so a line
    ''' whose code has no match still appears, with a null description or name.
    ''' </summary>
    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            ' QtyDisplay converts the stored quantity to the chosen unit: Qty 24 with UnitFactor
            ' 12 shows 2.
            cmdtext = " SELECT D.DocNo,D.Seq,D.ItemCode,Item.ItemDesc,D.Exchange,(D.Qty / D.UnitFactor) as QtyDisplay,Unit.UnitName," & _
                      "D.Price, D.Amount,D.ExByCode,D.ExBySeq" & _
                      " FROM ExchangeDetail D" & _
                      " LEFT OUTER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                      " LEFT OUTER JOIN Unit ON D.UnitCode = Unit.UnitCode" & _
                      " WHERE D.DocNo = " & CSQ(xDocNo) & _
                      " ORDER BY D.DocNo,D.Seq,D.ItemCode,D.Exchange"
            Call Me.Fill_DataSet(dsData, "ExchangeDetail")
            Result = True
        Catch ex As Exception
            Result = False
            ' This method reports with a warning icon, whereas the header queries use an error
            ' icon.
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Appends a branch restriction limiting rows to branches listed for the user in EmpOfBranch.
    ''' WHERE_Condition picks whether the clause starts with WHERE or AND. Returns True only when
    ''' text was appended.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean _
                                            , ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                ' Group names are compared after lower-casing and trimming. Any of these groups
                ' gets no restriction, and the method returns False.
                Case "melvero", "admin", "administrator", "administrators"
                    Result = False
                Case Else
                    ' With a blank EmpCode, the user's UserID is looked up in EmpOfBranch.EmpCode
                    ' instead.
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition = True Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        ' The prefix is followed by a space, so "H." yields "H. BranchCode".
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN" & _
                                             " (SELECT DISTINCT BranchCode" & _
                                             " FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition = True Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If

                        icmdtext &= " " & iPrefix_Table & " BranchCode IN" & _
                                         " (SELECT DISTINCT BranchCode" & _
                                         " FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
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
    ''' Limits SalesNo to the user and the people below them in the Employee ManagerNo chain. It
    ''' returns False for admin groups and True otherwise, including the case where nothing was
    ''' appended.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Result = False
                Case Else
                    ' A non-admin user with a blank EmpCode gets no sales restriction at all, yet
                    ' the method still returns True.
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition = True Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If

                        ' The allowed set is the user plus four levels of reports, each nested
                        ' subquery going one level deeper. Traced: if A manages B, B manages C, C
                        ' manages D, D manages E and E manages F, then user A sees A, B, C, D and
                        ' E but not F.
                        icmdtext &= " " & iPrefix_Table & " SalesNo =ANY(" & _
                                       "SELECT DISTINCT EmpCode FROM Employee" & _
                                       " WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & _
                                       " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & _
                                       " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")" & _
                                       " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))" & _
                                       " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))) )"
                    End If
                    Result = True
            End Select
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

End Class
