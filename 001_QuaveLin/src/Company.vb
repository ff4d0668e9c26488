' Two data-access classes for the Company and BankAccount tables, both built on the inherited
' Database members. Each method first writes SQL text into sqlCmd and then calls a base executor
' that takes no SQL argument, so the text must be set before that call, and each method overwrites
' the previous command on the instance. Insert, update and delete log the exact SQL through
' LANRERO.Save_Log only when at least one row changed. The Company write methods keep the error
' message in ERR and return False. Most read methods show a message box and return Nothing or an
' empty string, and a few Friend helpers fail silently. Values are spliced into the text through
' CSQ, except in GetCompany, which binds its ID to a ? placeholder through Set_Parameters.
#Region "Company"
''' <summary>
''' ERR is set only by the three Company write methods and is never cleared on success, so after a
''' later success it can still hold an earlier failure's text.
''' </summary>
Public Class Company
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText field, which is also the text that LANRERO.Save_Log receives
    ''' after a successful write.
    ''' </summary>
    Private Property sqlCmd() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' IsRecord is set only by GetCompany, and is True when a row was found. GetCompany reads
    ''' BranchCode and BranchName, but SaveCompany and UpdateCompany never write them. No method
    ''' here fills Latitude or Longitude.
    ''' </summary>
    Public Structure CompanyType
        Public IsRecord As Boolean
        Public CompanyID As String
        Public CompanyName As String
        Public Addr1 As String
        Public Addr2 As String
        Public Tel As String
        Public Fax As String
        Public Website As String
        Public TaxID As String
        Public BranchCode As String
        Public BranchName As String
        Friend Latitude As String
        Friend Longitude As String
    End Structure
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property
    Private _ERR As String
    ''' <summary>
    ''' Inserts the eight listed columns from the record and returns True only when the executor
    ''' reports a changed row; an exception stores its message in ERR and returns False without a
    ''' message box.
    ''' </summary>
    Public Function SaveCompany(ByVal record As CompanyType) As Boolean
        Try
            sqlCmd = " INSERT INTO Company(CompanyID, CompanyName, Addr1, Addr2, Tel, Fax, Website, TaxID)"
            sqlCmd += " VALUES(" & CSQ(record.CompanyID)
            sqlCmd += ", " & CSQ(record.CompanyName)
            sqlCmd += ", " & CSQ(record.Addr1)
            sqlCmd += ", " & CSQ(record.Addr2)
            sqlCmd += ", " & CSQ(record.Tel)
            sqlCmd += ", " & CSQ(record.Fax)
            sqlCmd += ", " & CSQ(record.Website)
            sqlCmd += ", " & CSQ(record.TaxID)
            sqlCmd += ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                SaveCompany = True
                ' The 1 sits in the second flag position for this insert, the third for updates
                ' and the fourth for deletes, so the log calls differ only in that position.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlCmd, 0, 1, 0, 0, 0)
            Else
                SaveCompany = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            SaveCompany = False
        End Try
    End Function
    ''' <summary>
    ''' CompanyID selects the row and is never changed. An ID that matches no row gives zero
    ''' affected rows and so returns False, the same result as an error, but ERR is left untouched.
    ''' </summary>
    Public Function UpdateCompany(ByVal record As CompanyType) As Boolean
        Try
            sqlCmd = " UPDATE Company SET"
            sqlCmd += " CompanyName = " & CSQ(record.CompanyName)
            sqlCmd += ", Addr1 = " & CSQ(record.Addr1)
            sqlCmd += ", Addr2 = " & CSQ(record.Addr2)
            sqlCmd += ", Tel = " & CSQ(record.Tel)
            sqlCmd += ", Fax = " & CSQ(record.Fax)
            sqlCmd += ", Website = " & CSQ(record.Website)
            sqlCmd += ", TaxID = " & CSQ(record.TaxID)
            sqlCmd += " WHERE CompanyID = " & CSQ(record.CompanyID)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                UpdateCompany = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlCmd, 0, 0, 1, 0, 0)
            Else
                UpdateCompany = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            UpdateCompany = False
        End Try
    End Function
#Region "Database change code"
    Public Function DeleteCompany(ByVal iCompanyID As String) As Boolean
        Try
            sqlCmd = "DELETE FROM Company"
            sqlCmd += " WHERE CompanyID = " & CSQ(iCompanyID)
            recordAffect = Execute_NonQuery(False)
            ' As the other import deletes, a company that is already gone is no failure.
            DeleteCompany = recordAffect >= 0
            ' Because of the rule above, deleting a missing company returns True but writes no log
            ' entry.
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlCmd, 0, 0, 0, 1, 0)
        Catch ex As Exception
            _ERR = ex.Message
            DeleteCompany = False
        End Try
    End Function

    ''' <summary>
    ''' Every result carries the requested CompanyID, whether or not a row was found, so callers
    ''' must use IsRecord to tell a hit from a miss.
    ''' </summary>
    Public Function GetCompany(ByVal iCompanyID As String) As CompanyType
        GetCompany = New CompanyType
        Try
            sqlCmd = " SELECT CompanyID, CompanyName, Addr1, Addr2, Tel, Fax, Website, TaxID, BranchCode, BranchName"
            sqlCmd += " FROM Company"
            sqlCmd += " WHERE CompanyID = ?"
            sqlCmd += " ORDER BY CompanyID"
            Set_Parameters(iCompanyID)
            Execute_Reader()
            ' Only the ODBC connection type reads the row. For any other value, nothing is read,
            ' and the structure created above comes back with IsRecord False and CompanyID
            ' Nothing.
            Select Case LANRERO.Use_Connection_Type.ToUpper()
                Case "ODBC"
                    'OdbcDataReader
                    If Odbc_Dr.Read Then
                        GetCompany.IsRecord = True
                        ' The row of the requested CompanyID is read; CompanyID is taken from
                        ' the argument.
                        GetCompany.CompanyID = iCompanyID
                        GetCompany.CompanyName = Convert.ToString(Odbc_Dr("CompanyName"))
                        GetCompany.Addr1 = Convert.ToString(Odbc_Dr("Addr1"))
                        GetCompany.Addr2 = Convert.ToString(Odbc_Dr("Addr2"))
                        GetCompany.Tel = Convert.ToString(Odbc_Dr("Tel"))
                        GetCompany.Fax = Convert.ToString(Odbc_Dr("Fax"))
                        GetCompany.Website = Convert.ToString(Odbc_Dr("Website"))
                        GetCompany.TaxID = Convert.ToString(Odbc_Dr("TaxID"))
                        GetCompany.BranchCode = Convert.ToString(Odbc_Dr("BranchCode"))
                        GetCompany.BranchName = Convert.ToString(Odbc_Dr("BranchName"))
                    Else
                        GetCompany.IsRecord = False
                        GetCompany.CompanyID = iCompanyID
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            ' Unlike the write methods, errors here go to the screen instead of ERR. The caller
            ' still gets whatever fields were filled before the failure.
            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' The no-argument call sits in Finally, so it pairs with the earlier Set_Parameters
            ' call whether the read succeeds or throws.
            Set_Parameters()
        End Try
    End Function

    ''' <summary>
    ''' Fills a new DataSet under the table name Company. On failure it shows a message and returns
    ''' Nothing, so callers must check for Nothing before use.
    ''' </summary>
    Public Function GetCompanyAll() As DataSet
        Try
            sqlCmd = "SELECT CompanyID, CompanyName, Addr1, Addr2, Tel, Fax, Website, TaxID, BranchCode, BranchName FROM Company ORDER BY CompanyID"
            Dim dsData As DataSet = New DataSet
            Fill_DataSet(dsData, "Company")
            GetCompanyAll = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCompanyAll = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the same columns as GetCompanyAll, limited to one ID; it returns Nothing only when an
    ''' exception was caught.
    ''' </summary>
    Public Function GetCompanyByCompanyID(ByVal iCompanyID As String) As DataSet
        Try
            sqlCmd = "SELECT CompanyID, CompanyName, Addr1, Addr2, Tel, Fax, Website, TaxID, BranchCode, BranchName FROM Company WHERE CompanyID = " & CSQ(iCompanyID)
            Dim dsData As DataSet = New DataSet
            Fill_DataSet(dsData, "Company")
            GetCompanyByCompanyID = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCompanyByCompanyID = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The query has no WHERE clause. If the scalar call throws, the message is shown and
    ''' oCompanyID stays Nothing, so the check below turns both a failure and a NULL into an empty
    ''' string.
    ''' </summary>
    Public Function GetCompanyID() As String
        Dim oCompanyID As Object
        Try
            sqlCmd = "SELECT CompanyID FROM Company"
            oCompanyID = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If oCompanyID Is Nothing OrElse IsDBNull(oCompanyID) Then
            Return ""
        Else
            Return oCompanyID.ToString
        End If
    End Function

    ''' <summary>
    ''' Runs the same query as GetCompanyID but silently: any exception becomes an empty string, and
    ''' the returned value gets no DBNull check.
    ''' </summary>
    Friend Function Get_CompanyID() As String
        Try
            sqlCmd = " SELECT CompanyID FROM Company"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string on any exception, so a failed query and a blank name look the same
    ''' to the caller.
    ''' </summary>
    Friend Function Get_CompanyName(ByVal iCompanyID As String) As String
        Try
            sqlCmd = " SELECT CompanyName FROM Company WHERE CompanyID = " & CSQ(iCompanyID)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Follows the GetCompanyID pattern for the BranchCode column: no filter, and a message on
    ''' error. The final check maps Nothing or DBNull to an empty string.
    ''' </summary>
    Public Function GetBranchCode() As String
        Dim oBranchCode As Object
        Try
            sqlCmd = "SELECT BranchCode FROM Company"
            oBranchCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If oBranchCode Is Nothing OrElse IsDBNull(oBranchCode) Then
            Return ""
        Else
            Return oBranchCode.ToString
        End If
    End Function

    ''' <summary>
    ''' The UNION adds one fixed row, with CompanyID '-1SelectCompany' and a prompt text as its
    ''' name, to the real companies, and UNION also drops duplicate rows. The caller's DataSet is
    ''' filled and also returned. On an exception, Nothing is returned and the ByRef DataSet is left
    ''' as it stands.
    ''' </summary>
    Friend Function Select_Company_Show(ByRef dsData As DataSet) As DataSet
        Try
            sqlCmd = " SELECT '-1SelectCompany' AS CompanyID, '-- Select Company ==' AS CompanyName UNION SELECT CompanyID, CompanyName FROM Company ORDER BY CompanyID"
            Fill_DataSet(dsData, "Company")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Appends one SELECT to the caller's text through the ByRef argument, and the function's own
    ''' return value is never assigned. For xdbname Sales, it appends " SELECT " &amp; CSQ("Sales")
    ''' &amp; " as DBName, CompanyID, CompanyName FROM Sales.Company", using the name once as a
    ''' value and once bare as a prefix. No joining keyword is added between successive appends.
    ''' </summary>
    Friend Function Query_Company(ByRef xquery As String, ByVal xdbname As String) As String
        Try
            xquery += " SELECT " & CSQ(xdbname) & " as DBName, CompanyID, CompanyName FROM " & xdbname & ".Company"
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs caller-supplied SQL exactly as given, such as text assembled with Query_Company, into
    ''' the caller's DataSet under the table name Company. It returns False after showing the error.
    ''' </summary>
    Friend Function Select_Company(ByRef dsData As DataSet, ByVal query_text As String) As Boolean
        Try
            sqlCmd = query_text
            Fill_DataSet(dsData, "Company")
            Select_Company = True
        Catch ex As Exception
            Select_Company = False
            MessageBox.Show(ex.Message, "Select_Company", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Combines the Company tables of the two databases named in the text and tags each row with
    ''' its source in DBName. Because DBName differs, UNION keeps both copies when the same company
    ''' exists in both databases; for example, ID 01 in each yields two rows.
    ''' </summary>
    Public Function Select_Company() As DataTable
        Try
            sqlCmd = " SELECT 'Android_TEST2' as DBName, CompanyID, CompanyName " & _
            " FROM Android_TEST2.dbo.Company " & _
            " UNION " & _
            " SELECT 'Android_TEST3' as DBName, CompanyID, CompanyName " & _
            " FROM Android_TEST3.dbo.Company " & _
            " ORDER BY CompanyID"
            Dim data As New DataTable("Company")
            Fill_DataTable(data, "Company")
            Return data
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Applies the same ID filter in both halves, so every row returned matches the ID and is
    ''' tagged with the database it came from.
    ''' </summary>
    Public Function Select_CompanyByCode(ByVal iCompanyID As String) As DataTable
        Try
            sqlCmd = " SELECT 'Android_TEST2' as DBName, CompanyID, CompanyName " & _
            " FROM Android_TEST2.dbo.Company " & _
            " WHERE CompanyID = " & CSQ(iCompanyID) & _
            " UNION " & _
            " SELECT 'Android_TEST3' as DBName, CompanyID, CompanyName " & _
            " FROM Android_TEST3.dbo.Company " & _
            " WHERE CompanyID = " & CSQ(iCompanyID) & _
            " ORDER BY CompanyID"
            Dim data As New DataTable("Company")
            Fill_DataTable(data, "Company")
            Return data
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region
End Class
#End Region

#Region "CompanyAccount"
''' <summary>
''' Reads and writes the BankAccount table. Its write methods return the affected-row count as Int16
''' instead of a Boolean, and its errors are shown in message boxes; no method here sets ERR.
''' </summary>
Public Class CompanyAccount
    Inherits Database
    Private Property sqlCmd() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' IsRecord is a String here, unlike the Boolean in CompanyType, and no method in this class
    ''' sets or reads it.
    ''' </summary>
    Public Structure CompanyAccType
        Friend IsRecord As String
        Public AccountNo As String
        Public AccountName As String
        Public BankCode As String
    End Structure
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property
    Private _ERR As String
    ''' <summary>
    ''' Returns the row count for the account number. After an exception it shows the message and
    ''' returns the default 0, which is the same as not found.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Int16
        Try
            sqlCmd = "select count(*) from BankAccount where AccountNo =" & CSQ(id)
            IsExist = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the inserted row count, which is 1 after a single successful insert. The catch sets
    ''' the count to 0, so a failure reads as no row added.
    ''' </summary>
    Public Function AddCompanyAcc(ByVal rAccount As CompanyAccType) As Int16
        Try
            sqlCmd = " INSERT INTO BankAccount( AccountNo, AccountName, BankCode ) "
            sqlCmd += "VALUES(" & CSQ(rAccount.AccountNo) & ", " & CSQ(rAccount.AccountName) & "," & CSQ(rAccount.BankCode) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlCmd, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not add new record to bank!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' AccountNo selects the row and is never changed. An unknown number returns 0 with no message,
    ''' so callers cannot tell it apart from a caught error, which also returns 0.
    ''' </summary>
    Public Function EditCompanyAcc(ByVal rAccount As CompanyAccType) As Int16
        Try
            sqlCmd = "UPDATE BankAccount SET AccountName = " & CSQ(rAccount.AccountName) & " ,BankCode = " & CSQ(rAccount.BankCode)
            sqlCmd += " WHERE AccountNo = " & CSQ(rAccount.AccountNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlCmd, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to bank!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
#Region "Database change code"
    ''' <summary>
    ''' Returns the deleted row count. A missing account gives 0, with no log entry and no message.
    ''' </summary>
    Public Function DeleteCompanyAcc(ByVal iAccountNo As String) As Int16
        Try
            sqlCmd = "DELETE FROM BankAccount " & " WHERE AccountNo = " & CSQ(iAccountNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlCmd, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from bank!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Fills a new DataSet under the table name CompanyAccount, sorted by AccountNo, and returns
    ''' Nothing after showing an error.
    ''' </summary>
    Public Function GetCompanyAccAll() As DataSet
        Try
            sqlCmd = "SELECT AccountNo, AccountName, BankCode " & _
                    " FROM BankAccount " & _
                    " ORDER BY AccountNo "
            Dim dsData As DataSet = New DataSet
            Fill_DataSet(dsData, "CompanyAccount")
            GetCompanyAccAll = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read bank data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCompanyAccAll = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The LEFT OUTER JOIN keeps the account row even when its BankCode has no match in Bank; in
    ''' that case BankName comes back null.
    ''' </summary>
    Public Function GetCompanyAccByAccNo(ByVal iAccountNo As String) As DataSet
        Try

            sqlCmd = "SELECT BA.AccountNo, " & _
                                " BA.AccountName, " & _
                                " BA.BankCode," & _
                                " B.BankName" & _
                        " FROM BankAccount BA LEFT OUTER JOIN " & _
                                " Bank B ON BA.BankCode = B.BankCode" & _
                        " WHERE BA.AccountNo = " & CSQ(iAccountNo)
            Dim dsData As DataSet = New DataSet
            Fill_DataSet(dsData, "CompanyAccount")
            GetCompanyAccByAccNo = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read bank data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCompanyAccByAccNo = Nothing
        End Try
    End Function

    Public Function GetAccName(ByVal iAccountNo As String) As String
        ' Starts as an empty string, so after a caught error the method shows the message and
        ' still returns an empty name.
        Dim Name As String = ""
        Try
            sqlCmd = "SELECT AccountName FROM BankAccount " & " WHERE AccountNo = " & CSQ(iAccountNo)
            Name = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not get bankname!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Name
    End Function
#End Region
    ''' <summary>
    ''' Stores the count in the shared recordAffect field, which overwrites the last write's row
    ''' count on this instance. Any count of 1 or more gives True, and an exception gives False
    ''' silently, the same as not found.
    ''' </summary>
    Friend Function Exist_CompanyAcc(ByVal iAccountNo As String) As Boolean
        Try
            sqlCmd = " SELECT COUNT(AccountNo) FROM BankAccount  WHERE AccountNo = " & CSQ(iAccountNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect >= 1 Then
                Exist_CompanyAcc = True
            Else
                Exist_CompanyAcc = False
            End If
        Catch ex As Exception
            Exist_CompanyAcc = False
        End Try
    End Function
End Class
#End Region
