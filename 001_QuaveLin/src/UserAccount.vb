''' <summary>
''' Builds SQL text for the UserAccount table, plus one lookup on Employee, and runs it through
''' helpers that are not declared in this class, covering inserts, updates, deletes, single-record
''' reads, scalar lookups and DataSet fills. Each method first assigns its statement to cmdtext and
''' then calls an execute helper that takes no SQL argument. Results come back through the shared
''' recordAffect field, through the Odbc_Dr reader or as a filled DataSet. Successful writes are
''' logged with the same SQL text. The two Filter_Security methods append row restrictions based on
''' the logged-in account, and the first Select_UserAccount applies one before adding its ORDER BY.
''' Most failures show a message box and return False, an empty string or a default record instead
''' of throwing.
''' </summary>
Public Class UserAccount : Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText, which is not declared here. Every method stores its statement through
    ''' this property immediately before calling an execute helper, and that helper receives no SQL
    ''' text of its own.
    ''' </summary>
    Private Property cmdtext() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
#Region "Public"
    ''' <summary>
    ''' One user row as read by the Get functions and written by Save_UserAccount. IsRecord tells
    ''' Save_UserAccount whether to UPDATE the existing row (True) or INSERT a new one (False).
    ''' </summary>
    Public Structure UserAccountRecord
        ''' <summary>
        ''' Set to True by the Get functions only when a row was actually read, so a record that is
        ''' fetched, edited and passed back is saved as an update.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend UserID As String
        Friend UserName As String
        Friend Password As String
        Friend GroupID As String
        ''' <summary>
        ''' PwdNeverExpired and Active are filled through CV.Bit on read. On save they are written
        ''' into the SQL as bare numbers rather than through CSQ.
        ''' </summary>
        Friend PwdNeverExpired As Short
        Friend Active As Short
        Friend EmpCode As String
        Friend NumExpired As Short
        Friend DateExpired As String
        Friend PositionCode As String
        Friend ManagerNo As String
        Friend BranchCode As String
    End Structure
#End Region
#Region "Private Property"
    'User Account
    Friend ReadOnly Property ERR() As String
        Get
            ' Holds the message of the last exception caught in Get_UserAccountID; no other method
            ' here sets it.
            Return _ERR
        End Get
    End Property
    Dim _ERR As String
    Friend Property UserID() As String
        Set(ByVal Value As String)
            _UserID = Value
        End Set
        Get
            Return _UserID
        End Get
    End Property
    Dim _UserID As String
    ''' <summary>
    ''' Read only by Save_UserAccount, when it chooses which Save_Log branch to run.
    ''' </summary>
    Friend WriteOnly Property UserID_Employee() As Boolean
        Set(ByVal Value As Boolean)
            _UserID_Employee = Value
        End Set
    End Property
    Dim _UserID_Employee As Boolean
#End Region
#Region "Place Property Public"

#End Region
#Region "Function Private"

#End Region
#Region "Procedure Private"

#End Region
#Region "Function Public"
    ''' <summary>
    ''' Returns True only when the statement reports at least one affected row, so an UPDATE that
    ''' matches no user returns False and writes no log. Keys are matched with RTRIM on the column
    ''' and Trim on the argument, so trailing spaces on either side do not prevent a match.
    ''' </summary>
    Friend Function Save_UserAccount(ByVal rUserAccount As UserAccountRecord) As Boolean
        Try
            ' For a record with IsRecord True, the row with the matching trimmed UserID is
            ' overwritten in all eight non-key columns. UserID itself is never changed here;
            ' Change_UserID does that.
            If rUserAccount.IsRecord Then
                cmdtext = " UPDATE UserAccount SET " & _
                            "UserName = " & CSQ(rUserAccount.UserName) & "," & _
                            "Password = " & CSQ(rUserAccount.Password) & "," & _
                            "GroupID = " & CSQ(rUserAccount.GroupID) & "," & _
                            "PwdNeverExpired = " & rUserAccount.PwdNeverExpired & "," & _
                            "Active = " & rUserAccount.Active & "," & _
                            "EmpCode = " & CSQ(rUserAccount.EmpCode) & "," & _
                            "NumExpired = " & rUserAccount.NumExpired & "," & _
                            "DateExpired = " & CSQ(rUserAccount.DateExpired) & _
                            " WHERE RTRIM(UserID) = " & CSQ(rUserAccount.UserID.Trim)
            Else
                ' The INSERT writes the trimmed UserID plus the same eight columns, nine in all.
                ' Numeric fields go in as plain numbers and string fields go through CSQ.
                cmdtext = " INSERT INTO UserAccount(UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode,NumExpired,DateExpired)" & _
                            " VALUES( " & _
                                        CSQ(rUserAccount.UserID.Trim) & "," & _
                                        CSQ(rUserAccount.UserName) & "," & _
                                        CSQ(rUserAccount.Password) & "," & _
                                        CSQ(rUserAccount.GroupID) & "," & _
                                        rUserAccount.PwdNeverExpired & "," & _
                                        rUserAccount.Active & "," & _
                                        CSQ(rUserAccount.EmpCode) & "," & _
                                        rUserAccount.NumExpired & "," & _
                                        CSQ(rUserAccount.DateExpired) & "" & _
                                   ")"
            End If
            ' recordAffect is not declared in this class and is overwritten by every method that
            ' runs a statement, so read it right after the call.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_UserAccount = True
                ' The numeric Save_Log arguments differ by operation: an update passes 1 in the
                ' third position, an insert in the second, and the deletes below in the fourth,
                ' with every other position 0.
                If rUserAccount.IsRecord Then
                    If _UserID_Employee Then
                        Save_Log(CurrentTask, "", cmdtext, 0, 0, 1, 0, 0)
                    Else
                        Save_Log(CurrentTask, "", cmdtext, 0, 0, 1, 0, 0)
                    End If
                Else
                    If _UserID_Employee Then
                        Save_Log(CurrentTask, "", cmdtext, 0, 1, 0, 0, 0)
                    Else
                        Save_Log(CurrentTask, "", cmdtext, 0, 1, 0, 0, 0)
                    End If
                End If
            Else
                Save_UserAccount = False
            End If
        Catch ex As Exception
            ' The error is shown to the user here and reaches the caller only as a False result.
            MessageBox.Show(ex.Message, "Save_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save_UserAccount = False
        End Try
    End Function
    ''' <summary>
    ''' Deletes by trimmed UserID alone. True means at least one row was removed, and the delete is
    ''' logged with its flag in the fourth position.
    ''' </summary>
    Friend Function Delete_UserAccount(ByVal iUserID As String) As Boolean
        Try
            cmdtext = "DELETE FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_UserAccount = True
                Save_Log(CurrentTask, "", cmdtext, 0, 0, 0, 1, 0)
            Else
                Delete_UserAccount = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_UserAccount = False
        End Try
    End Function
    ''' <summary>
    ''' Also requires the trimmed EmpCode to match. For example, user "U1" linked to employee "E01"
    ''' is not deleted when "E02" is passed, and the call returns False.
    ''' </summary>
    Friend Function Delete_UserAccount(ByVal iUserID As String, ByVal iEmpCode As String) As Boolean
        Try
            cmdtext = "DELETE FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim) & _
                    " AND RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_UserAccount = True
                Save_Log(CurrentTask, "", cmdtext, 0, 0, 0, 1, 0)
            Else
                Delete_UserAccount = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_UserAccount = False
        End Try
    End Function
    ''' <summary>
    ''' Renames a user by rewriting the key column. The new ID is stored exactly as given, without
    ''' Trim, while the old one is matched trimmed. The log goes through Save_Log_Login under the
    ''' old ID, with the update flag in the third position.
    ''' </summary>
    Friend Function Change_UserID(ByVal xCurrentUserID As String, ByVal xNewUserID As String) As Boolean
        Try
            cmdtext = " UPDATE UserAccount SET " & _
                            "UserID = " & CSQ(xNewUserID) & _
                            " WHERE RTRIM(UserID) = " & CSQ(xCurrentUserID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Change_UserID = True
                Save_Log_Login(xCurrentUserID, CurrentTask, "", cmdtext, 0, 0, 1, 0, 0)
            Else
                Change_UserID = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Change_Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Change_UserID = False
        End Try
    End Function
    ''' <summary>
    ''' Updates only Password, NumExpired and DateExpired of the matching user, leaving group,
    ''' status and employee link untouched. The log entry is tied to the record's UserID through
    ''' Save_Log_Login.
    ''' </summary>
    Friend Function Change_Password(ByVal rUserAccount As UserAccountRecord) As Boolean
        Try
            cmdtext = " UPDATE UserAccount SET " & _
                            "Password = " & CSQ(rUserAccount.Password) & "," & _
                            "NumExpired = " & rUserAccount.NumExpired & "," & _
                            "DateExpired = " & CSQ(rUserAccount.DateExpired) & _
                            " WHERE RTRIM(UserID) = " & CSQ(rUserAccount.UserID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Change_Password = True
                Save_Log_Login(rUserAccount.UserID, CurrentTask, "", cmdtext, 0, 0, 1, 0, 0)
            Else
                Change_Password = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Change_Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Change_Password = False
        End Try
    End Function
    ''' <summary>
    ''' Starts from Nothing, an all-default structure with IsRecord False. That default is what
    ''' comes back when the connection type is not ODBC or when an exception occurs before the
    ''' fields are set.
    ''' </summary>
    Friend Function Get_UserAccount(ByVal iUserID As String) As UserAccountRecord
        Get_UserAccount = Nothing
        Try
            cmdtext = " SELECT UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode ,DateExpired,NumExpired FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim)
            ' Execute_Reader leaves its result in Odbc_Dr, which this method reads once and then
            ' closes. Only the "ODBC" connection type, compared in upper case, is handled.
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_UserAccount.IsRecord = True
                        ' UserID is copied from the argument as passed, not from the row, so
                        ' untrimmed input comes back untrimmed.
                        Get_UserAccount.UserID = iUserID
                        Get_UserAccount.UserName = CV.String(Odbc_Dr.Item("UserName"))
                        Get_UserAccount.Password = CV.String(Odbc_Dr.Item("Password"))
                        Get_UserAccount.GroupID = CV.String(Odbc_Dr.Item("GroupID"))
                        Get_UserAccount.PwdNeverExpired = CV.Bit(Odbc_Dr.Item("PwdNeverExpired"))
                        Get_UserAccount.Active = CV.Bit(Odbc_Dr.Item("Active"))
                        Get_UserAccount.EmpCode = CV.String(Odbc_Dr.Item("EmpCode"))
                        Get_UserAccount.NumExpired = CV.Short(Odbc_Dr.Item("NumExpired"))
                        Get_UserAccount.DateExpired = CV.String(Odbc_Dr.Item("DateExpired"))
                    Else
                        ' When no row matches, the record still carries the requested UserID, with
                        ' blank and zero fields and IsRecord False. Passing it to Save_UserAccount
                        ' would therefore insert a new user.
                        Get_UserAccount.IsRecord = False
                        Get_UserAccount.UserID = iUserID
                        Get_UserAccount.UserName = ""
                        Get_UserAccount.Password = ""
                        Get_UserAccount.GroupID = ""
                        Get_UserAccount.PwdNeverExpired = 0
                        Get_UserAccount.Active = 0
                        Get_UserAccount.EmpCode = ""
                        Get_UserAccount.NumExpired = 0
                        Get_UserAccount.DateExpired = ""
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as Get_UserAccount except that the query adds Active = 1. An inactive user therefore
    ''' comes back with IsRecord False, exactly as if the ID did not exist.
    ''' </summary>
    Friend Function Get_UserAccount_Active(ByVal iUserID As String) As UserAccountRecord
        Get_UserAccount_Active = Nothing
        Try
            cmdtext = " SELECT UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode ,DateExpired,NumExpired FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim) & " AND Active = 1"
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_UserAccount_Active.IsRecord = True
                        Get_UserAccount_Active.UserID = iUserID
                        Get_UserAccount_Active.UserName = CV.String(Odbc_Dr.Item("UserName"))
                        Get_UserAccount_Active.Password = CV.String(Odbc_Dr.Item("Password"))
                        Get_UserAccount_Active.GroupID = CV.String(Odbc_Dr.Item("GroupID"))
                        Get_UserAccount_Active.PwdNeverExpired = CV.Bit(Odbc_Dr.Item("PwdNeverExpired"))
                        Get_UserAccount_Active.Active = CV.Bit(Odbc_Dr.Item("Active"))
                        Get_UserAccount_Active.EmpCode = CV.String(Odbc_Dr.Item("EmpCode"))
                        Get_UserAccount_Active.NumExpired = CV.Short(Odbc_Dr.Item("NumExpired"))
                        Get_UserAccount_Active.DateExpired = CV.String(Odbc_Dr.Item("DateExpired"))
                    Else
                        Get_UserAccount_Active.IsRecord = False
                        Get_UserAccount_Active.UserID = iUserID
                        Get_UserAccount_Active.UserName = ""
                        Get_UserAccount_Active.Password = ""
                        Get_UserAccount_Active.GroupID = ""
                        Get_UserAccount_Active.PwdNeverExpired = 0
                        Get_UserAccount_Active.Active = 0
                        Get_UserAccount_Active.EmpCode = ""
                        Get_UserAccount_Active.NumExpired = 0
                        Get_UserAccount_Active.DateExpired = ""
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_UserAccount_Active", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Finds the UserID linked to an employee code; this is the only method here that also stores
    ''' the error text in ERR. ORDER BY puts the lowest UserID first when one employee has several
    ''' accounts.
    ''' </summary>
    Friend Function Get_UserAccountID(ByVal iEmpCode As String) As String
        Try
            cmdtext = " SELECT DISTINCT UserID FROM UserAccount WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim) & " ORDER BY UserID"
            Get_UserAccountID = Execute_Scalar_String()
        Catch ex As Exception
            _ERR = ex.Message
            MessageBox.Show(ex.Message, "Get_UserAccountID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Get_UserAccountID = ""
        End Try
    End Function
    ''' <summary>
    ''' Returns "" on any exception without showing a message, unlike most methods here.
    ''' </summary>
    Friend Function Get_UserAccountName(ByVal iUserID As String) As String
        Try
            cmdtext = " SELECT DISTINCT UserName FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim)
            Get_UserAccountName = Execute_Scalar_String()
        Catch ex As Exception
            Get_UserAccountName = ""
        End Try
    End Function
    ''' <summary>
    ''' Reads the Employee table rather than UserAccount, and is also silent on error.
    ''' </summary>
    Friend Function Get_EmployeeName(ByVal iEmpCode As String) As String
        Try
            cmdtext = " SELECT DISTINCT EmpName FROM Employee WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            Get_EmployeeName = Execute_Scalar_String()
        Catch ex As Exception
            Get_EmployeeName = ""
        End Try
    End Function
    ''' <summary>
    ''' True means the ID is free, that is, the count of matching trimmed UserIDs is 0. An exception
    ''' also yields False, the same answer as "already taken".
    ''' </summary>
    Friend Function Verify_UserID(ByVal iUserID As String) As Boolean
        Try
            cmdtext = " SELECT COUNT(DISTINCT UserID) FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect = 0 Then
                Verify_UserID = True
            Else
                Verify_UserID = False
            End If
        Catch ex As Exception
            Verify_UserID = False
        End Try
    End Function
    ''' <summary>
    ''' Fills dsData with every user except one fixed ID. For accounts outside the admin groups,
    ''' Filter_Security_Sales narrows the rows further. The DataSet is filled in place through ByRef
    ''' and also returned.
    ''' </summary>
    Friend Function Select_UserAccount(ByRef dsData As DataSet) As DataSet
        Try
            cmdtext = " SELECT UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode ,DateExpired,NumExpired FROM UserAccount WHERE UserID NOT IN ('melvero')"
            ' WHERE_Condition is False because the statement already has a WHERE. The filter must
            ' be appended before ORDER BY, which is added only after it.
            Filter_Security_Sales(cmdtext, False, "")
            cmdtext &= " ORDER BY UserID"
            Fill_DataSet(dsData, "UserAccount")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Lists the users of one group, with fewer columns than the overload above and no security
    ''' filter.
    ''' </summary>
    Friend Function Select_UserAccount(ByRef dsData As DataSet, ByVal iGroupID As String) As DataSet
        Try
            cmdtext = " SELECT UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode FROM UserAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim) & " ORDER BY UserID"
            Fill_DataSet(dsData, "UserAccount")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The INNER JOIN drops users whose GroupID has no row in GroupAccount. Three fixed IDs are
    ''' excluded, including both casings of admin.
    ''' </summary>
    Friend Function Select_UserAccount_Show(ByRef dsData As DataSet) As DataSet
        Try
            cmdtext = " SELECT U.UserID,U.UserName,U.Password,U.GroupID,U.PwdNeverExpired,U.Active,U.EmpCode ,G.GroupName FROM UserAccount U INNER JOIN GroupAccount G ON U.GroupID = G.GroupID " & _
                        "WHERE U.UserID NOT IN ('melvero','admin','Admin')"
            cmdtext &= " ORDER BY UserID"
            Fill_DataSet(dsData, "UserAccount")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' With iUserOther True, keeps users whose employee has PositionCode 'OTHER'; with False, keeps
    ''' the others. Users with a blank EmpCode appear in both lists because of the OR U.EmpCode = ''
    ''' clause.
    ''' </summary>
    Friend Function Select_UserAccount_Show(ByRef dsData As DataSet, ByVal iUserOther As Boolean) As DataSet
        Try
            cmdtext = " SELECT U.UserID,U.UserName,U.Password,U.GroupID,U.PwdNeverExpired,U.Active,U.EmpCode ,G.GroupName FROM UserAccount U INNER JOIN GroupAccount G ON U.GroupID = G.GroupID " & _
                        "WHERE U.UserID NOT IN ('melvero','admin','Admin')"
            If iUserOther Then
                cmdtext &= " AND (U.EmpCode IN(SELECT DISTINCT EmpCode FROM Employee WHERE PositionCode = 'OTHER') OR U.EmpCode = '')"
            Else
                cmdtext &= " AND (U.EmpCode NOT IN(SELECT DISTINCT EmpCode FROM Employee WHERE PositionCode = 'OTHER') OR U.EmpCode = '')"
            End If
            cmdtext &= " ORDER BY UserID"
            Fill_DataSet(dsData, "UserAccount")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Appends a branch restriction to icmdtext unless the logged-in group is one of the admin
    ''' names, checked lower-cased and trimmed; in that case the text is left unchanged and False is
    ''' returned. WHERE_Condition chooses " WHERE" for a statement that has no WHERE yet or " AND"
    ''' for one that does. iPrefix_Table is placed before BranchCode.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Filter_Security_Branch1 = False
                Case Else
                    ' An account without an employee code is looked up in EmpOfBranch by its
                    ' UserID instead, with the UserID used as the EmpCode value.
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        ' Example: icmdtext "SELECT * FROM Sales", with WHERE_Condition True,
                        ' prefix "" and a blank EmpCode, becomes "SELECT * FROM Sales WHERE
                        ' BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode
                        ' = ...)", with the login's UserID passed through CSQ.
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    Filter_Security_Branch1 = True
            End Select
        Catch ex As Exception
            Filter_Security_Branch1 = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Appends an EmpCode restriction for non-admin groups. It returns True for every non-admin
    ''' group even when nothing is appended because the login's EmpCode is blank, so True does not
    ''' by itself mean the rows were restricted.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Filter_Security_Sales = False
                Case Else
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        ' The allowed EmpCodes are the login's own code plus employees up to four
                        ' reporting levels below it. Level one is direct reports (ManagerNo equals
                        ' the login's code), and each nested =ANY subquery adds one more level:
                        ' reports of reports, and two further levels below them.
                        icmdtext &= " " & iPrefix_Table & " EmpCode =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ") OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")) OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))) )"
                    End If
                    Filter_Security_Sales = True
            End Select
        Catch ex As Exception
            ' On error returns False, the same value as the admin case, so callers cannot tell the
            ' two apart from the result alone.
            Filter_Security_Sales = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
End Class
