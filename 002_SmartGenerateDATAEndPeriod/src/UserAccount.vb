Option Explicit On
Imports System.Data.Odbc

''' <summary>
''' Reads and writes the UserAccount table through SQL text built in the inherited cmdText and run
''' by the inherited Execute_* and Fill_DataSet helpers, so each method must finish building cmdText
''' before it calls one of them. Changes are logged through LANRERO only after the database reports
''' at least one affected row. The two Filter_Security_* methods append row-restriction clauses
''' based on the logged-in account in Login_Account.
''' </summary>
Public Class UserAccount
    Inherits Database

    ''' <summary>
    ''' One account row as this class reads and writes it. Get_UserAccount fills it, and
    ''' Save_UserAccount uses IsRecord to choose between UPDATE and INSERT.
    ''' </summary>
    Public Structure UserAccountRecord
        ''' <summary>
        ''' True when the row was found by Get_UserAccount or Get_UserAccount_Active. A record that
        ''' comes back not found can be filled in and passed to Save_UserAccount, which then inserts
        ''' it.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend UserID As String
        Friend UserName As String
        Friend Password As String
        Friend GroupID As String
        ''' <summary>
        ''' PwdNeverExpired and Active are written into SQL as bare numbers through CStr.
        ''' Get_UserAccount_Active matches only rows whose Active is 1.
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

    Dim _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    Dim _UserID As String
    Friend Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(ByVal Value As String)
            _UserID = Value
        End Set
    End Property

    Dim _UserID_Employee As Boolean
    Friend WriteOnly Property UserID_Employee() As Boolean
        Set(ByVal Value As Boolean)
            _UserID_Employee = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the statement changed at least one row. It returns False when nothing
    ''' matched, and also after showing a message box when any exception occurs.
    ''' </summary>
    Friend Function Save_UserAccount(ByVal rUserAccount As UserAccountRecord) As Boolean
        Try
            ' With IsRecord set, the row is updated in place. UserID is only matched and never
            ' changed here, so renaming an account goes through Change_UserID.
            If rUserAccount.IsRecord Then
                ' The match trims the stored UserID with RTRIM and the passed one with Trim. A
                ' stored "bob  " therefore matches a record whose UserID is " bob".
                cmdText = " UPDATE UserAccount SET UserName = " & CSQ(rUserAccount.UserName) _
                         & ",Password = " & CSQ(rUserAccount.Password) _
                         & ",GroupID = " & CSQ(rUserAccount.GroupID) _
                         & ",PwdNeverExpired = " & CStr(rUserAccount.PwdNeverExpired) _
                         & ",Active = " & CStr(rUserAccount.Active) _
                         & ",EmpCode = " & CSQ(rUserAccount.EmpCode) _
                         & ",NumExpired = " & CStr(rUserAccount.NumExpired) _
                         & ",DateExpired = " & CSQ(rUserAccount.DateExpired) _
                         & " WHERE RTRIM(UserID) = " & CSQ(rUserAccount.UserID.Trim)
            Else
                ' The inserted UserID is trimmed, but the other string fields are stored as given.
                cmdText = " INSERT INTO UserAccount(UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode,NumExpired,DateExpired) VALUES( " _
                         & CSQ(rUserAccount.UserID.Trim) _
                         & "," & CSQ(rUserAccount.UserName) _
                         & "," & CSQ(rUserAccount.Password) _
                         & "," & CSQ(rUserAccount.GroupID) _
                         & "," & CStr(rUserAccount.PwdNeverExpired) _
                         & "," & CStr(rUserAccount.Active) _
                         & "," & CSQ(rUserAccount.EmpCode) _
                         & "," & CStr(rUserAccount.NumExpired) _
                         & "," & CSQ(rUserAccount.DateExpired) _
                         & ")"
            End If
            ' The number of affected rows lands in the inherited recordAffect, which the next test
            ' reads.
            recordAffect = Execute_NonQuery()

            ' The log is written only on success. A failed or no-match save leaves no log entry.
            If recordAffect > 0 Then
                Save_UserAccount = True
                '<<<<<<<<<< บันทึกการแก้ไขข้อมูล >>>>>>>>>>
                If rUserAccount.IsRecord Then
                    If _UserID_Employee Then
                        ' Update logs set the third numeric flag to 1. Inserts below set the
                        ' second, and deletes set the fourth.
                        LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                    Else
                        LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                    End If
                Else    '<<<<<<<<<< บันทึกการเพิ่มข้อมูล >>>>>>>>>>
                    If _UserID_Employee Then
                        LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)

                    Else
                        LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                    End If
                End If
            Else
                Save_UserAccount = False
            End If
        Catch ex As Exception
            ' Errors are shown to the user here and not rethrown, so callers only see False.
            MessageBox.Show(ex.Message, "Save_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes every row whose trimmed UserID matches and logs the statement. It returns False when
    ''' no row matched or the delete threw.
    ''' </summary>
    Friend Function Delete_UserAccount(ByVal iUserID As String) As Boolean
        Try
            cmdText = "DELETE FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Delete_UserAccount = True
                '<<<<<<<<<< บันทึกการลบข้อมูล >>>>>>>>
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            Else
                Delete_UserAccount = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Matches on EmpCode as well as UserID. If the account is linked to a different employee,
    ''' nothing is deleted and the result is False.
    ''' </summary>
    Friend Function Delete_UserAccount(ByVal iUserID As String, ByVal iEmpCode As String) As Boolean
        Try
            cmdText = "DELETE FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim) & " AND RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Delete_UserAccount = True
                '<<<<<<<<<< บันทึกการลบข้อมูล >>>>>>>>
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            Else
                Delete_UserAccount = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Renames an account by rewriting its UserID. The old ID is matched after trimming, while the
    ''' new ID is written exactly as passed.
    ''' </summary>
    Friend Function Change_UserID(ByVal xCurrentUserID As String, ByVal xNewUserID As String) As Boolean
        Try
            cmdText = " UPDATE UserAccount SET UserID = " & CSQ(xNewUserID) & " WHERE RTRIM(UserID) = " & CSQ(xCurrentUserID.Trim)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Change_UserID = True
                ' Logs through Save_Log_Login under the old ID, so the entry is tied to the
                ' account as it was named before the change.
                LANRERO.Save_Log_Login(xCurrentUserID, LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Change_UserID = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Change_Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Touches only Password, NumExpired and DateExpired. The caller needs to fill just UserID and
    ''' these three fields, and the rest of the row is left alone.
    ''' </summary>
    Friend Function Change_Password(ByVal rUserAccount As UserAccountRecord) As Boolean
        Try
            cmdText = " UPDATE UserAccount SET Password = " & CSQ(rUserAccount.Password) _
                      & ",NumExpired = " & CStr(rUserAccount.NumExpired) _
                      & ",DateExpired = " & CSQ(rUserAccount.DateExpired) _
                      & " WHERE RTRIM(UserID) = " & CSQ(rUserAccount.UserID.Trim)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Change_Password = True
                '<<<<<<<<<< บันทึกการแก้ไขรหัสผ่านของผู้ใช้ >>>>>>>>>>
                LANRERO.Save_Log_Login(rUserAccount.UserID, LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Change_Password = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Change_Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Always returns a record. On an exception it comes back with IsRecord False and its string
    ''' fields unset, because the structure's defaults are never overwritten.
    ''' </summary>
    Friend Function Get_UserAccount(ByVal iUserID As String) As UserAccountRecord
        Dim rUserAccount As New UserAccountRecord
        Try
            cmdText = " SELECT UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode " _
                      & ",DateExpired,NumExpired FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim)
            Execute_Reader()

            ' Only the first matching row is read. If trimmed IDs collide, any later rows are
            ' ignored.
            If Odbc_Dr.Read Then
                rUserAccount.IsRecord = True
                ' UserID is copied from the argument rather than from the row, so the caller's
                ' spacing is kept.
                rUserAccount.UserID = iUserID
                rUserAccount.UserName = CV.String(Odbc_Dr.Item("UserName"))
                rUserAccount.Password = CV.String(Odbc_Dr.Item("Password"))
                rUserAccount.GroupID = CV.String(Odbc_Dr.Item("GroupID"))
                rUserAccount.PwdNeverExpired = CV.Bit(Odbc_Dr.Item("PwdNeverExpired"))
                rUserAccount.Active = CV.Bit(Odbc_Dr.Item("Active"))
                rUserAccount.EmpCode = CV.String(Odbc_Dr.Item("EmpCode"))
                rUserAccount.NumExpired = CV.Short(Odbc_Dr.Item("NumExpired"))
                rUserAccount.DateExpired = CV.String(Odbc_Dr.Item("DateExpired"))
            Else
                ' Not found yields an empty record with IsRecord False and UserID set. That is the
                ' shape Save_UserAccount needs to insert a new account.
                rUserAccount.IsRecord = False
                rUserAccount.UserID = iUserID
                rUserAccount.UserName = ""
                rUserAccount.Password = ""
                rUserAccount.GroupID = ""
                rUserAccount.PwdNeverExpired = 0
                rUserAccount.Active = 0
                rUserAccount.EmpCode = ""
                rUserAccount.NumExpired = 0
                rUserAccount.DateExpired = ""
            End If
            ' The reader is closed on both the found and not-found paths before returning.
            Odbc_Dr.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rUserAccount
    End Function
    ''' <summary>
    ''' Same as Get_UserAccount, except that an inactive account is reported as not found (IsRecord
    ''' False).
    ''' </summary>
    Friend Function Get_UserAccount_Active(ByVal iUserID As String) As UserAccountRecord
        Dim rUserAccount As New UserAccountRecord
        Try
            cmdText = " SELECT UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode " _
                      & ",DateExpired,NumExpired FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim) & " AND Active = 1"
            Execute_Reader()

            If Odbc_Dr.Read Then
                rUserAccount.IsRecord = True
                rUserAccount.UserID = iUserID
                rUserAccount.UserName = CV.String(Odbc_Dr.Item("UserName"))
                rUserAccount.Password = CV.String(Odbc_Dr.Item("Password"))
                rUserAccount.GroupID = CV.String(Odbc_Dr.Item("GroupID"))
                rUserAccount.PwdNeverExpired = CV.Bit(Odbc_Dr.Item("PwdNeverExpired"))
                rUserAccount.Active = CV.Bit(Odbc_Dr.Item("Active"))
                rUserAccount.EmpCode = CV.String(Odbc_Dr.Item("EmpCode"))
                rUserAccount.NumExpired = CV.Short(Odbc_Dr.Item("NumExpired"))
                rUserAccount.DateExpired = CV.String(Odbc_Dr.Item("DateExpired"))
            Else
                rUserAccount.IsRecord = False
                rUserAccount.UserID = iUserID
                rUserAccount.UserName = ""
                rUserAccount.Password = ""
                rUserAccount.GroupID = ""
                rUserAccount.PwdNeverExpired = 0
                rUserAccount.Active = 0
                rUserAccount.EmpCode = ""
                rUserAccount.NumExpired = 0
                rUserAccount.DateExpired = ""
            End If
            Odbc_Dr.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_UserAccount_Active", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rUserAccount
    End Function
    ''' <summary>
    ''' Returns the UserID linked to an employee code, or "" on an exception.
    ''' </summary>
    Friend Function Get_UserAccountID(ByVal iEmpCode As String) As String
        Try
            ' ORDER BY puts the alphabetically lowest UserID first when one employee has several
            ' accounts.
            cmdText = " SELECT DISTINCT UserID FROM UserAccount WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim) & " ORDER BY UserID"
            Get_UserAccountID = Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns "" on an exception, so an empty string cannot tell a missing user from a failed
    ''' query.
    ''' </summary>
    Friend Function Get_UserAccountName(ByVal iUserID As String) As String
        Try
            cmdText = " SELECT DISTINCT UserName FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim)
            Get_UserAccountName = Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Reads the Employee table rather than UserAccount.
    ''' </summary>
    Friend Function Get_EmployeeName(ByVal iEmpCode As String) As String
        Try
            cmdText = " SELECT DISTINCT EmpName FROM Employee WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            Get_EmployeeName = Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Answers whether a UserID is still free. True means no row has that trimmed ID. False means
    ''' it is taken, or that the query failed.
    ''' </summary>
    Friend Function Verify_UserID(ByVal iUserID As String) As Boolean
        Try
            cmdText = " SELECT COUNT(DISTINCT UserID) FROM UserAccount WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim)
            recordAffect = Execute_Scalar_Integer()
            ' For example, if "u1" exists the count is 1 and the result is False.
            If recordAffect = 0 Then
                Verify_UserID = True
            Else
                Verify_UserID = False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the "UserAccount" table of dsData and also returns the same DataSet. Errors are shown
    ''' in a message box and leave dsData as it was filled so far.
    ''' </summary>
    Friend Function Select_UserAccount(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode " _
                      & ",DateExpired,NumExpired FROM UserAccount WHERE UserID NOT IN ('melvero')"
            ' Passing False makes the filter join with " AND", because the query already has a
            ' WHERE. The empty prefix leaves EmpCode unqualified. For administrator groups nothing
            ' is appended.
            Filter_Security_Sales(cmdText, False, "")
            ' ORDER BY has to come after the filter call, or the appended condition would land
            ' after it.
            cmdText = cmdText & " ORDER BY UserID"
            Fill_DataSet(dsData, "UserAccount")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Lists the accounts of one group, without the DateExpired and NumExpired columns and without
    ''' any security filter.
    ''' </summary>
    Friend Function Select_UserAccount(ByRef dsData As DataSet, ByVal iGroupID As String) As DataSet
        Try
            cmdText = " SELECT UserID,UserName,Password,GroupID,PwdNeverExpired,Active,EmpCode" _
                      & " FROM UserAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim) _
                      & " ORDER BY UserID"
            Fill_DataSet(dsData, "UserAccount")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_UserAccount_Show(ByRef dsData As DataSet) As DataSet
        Try
            ' The inner join drops any account whose GroupID has no GroupAccount row.
            cmdText = " SELECT U.UserID,U.UserName,U.Password,U.GroupID,U.PwdNeverExpired" _
                      & ",U.Active,U.EmpCode ,G.GroupName" _
                      & " FROM UserAccount U INNER JOIN GroupAccount G ON U.GroupID = G.GroupID" _
                      & " WHERE U.UserID NOT IN ('melvero','admin','Admin')"

            cmdText = cmdText & " ORDER BY UserID"
            Fill_DataSet(dsData, "UserAccount")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Splits the listing by the employee's position. True keeps accounts whose employee has
    ''' PositionCode 'OTHER', and False keeps the rest.
    ''' </summary>
    Friend Function Select_UserAccount_Show(ByRef dsData As DataSet, ByVal iUserOther As Boolean) As DataSet
        Try
            cmdText = " SELECT U.UserID,U.UserName,U.Password,U.GroupID,U.PwdNeverExpired" _
                      & ",U.Active,U.EmpCode ,G.GroupName" _
                      & " FROM UserAccount U INNER JOIN GroupAccount G ON U.GroupID = G.GroupID" _
                      & " WHERE U.UserID NOT IN ('melvero','admin','Admin')"
            ' Accounts with an empty EmpCode satisfy the OR in both branches, so they appear in
            ' both listings.
            If iUserOther Then
                cmdText = cmdText & " AND (U.EmpCode IN(SELECT DISTINCT EmpCode FROM Employee WHERE PositionCode = 'OTHER') OR U.EmpCode = '')"
            Else
                cmdText = cmdText & " AND (U.EmpCode NOT IN(SELECT DISTINCT EmpCode FROM Employee WHERE PositionCode = 'OTHER') OR U.EmpCode = '')"
            End If
            cmdText = cmdText & " ORDER BY UserID"
            Fill_DataSet(dsData, "UserAccount")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Appends a branch restriction to icmdtext. It returns False and leaves the text unchanged for
    ''' the listed administrator groups, which are compared after lowercasing and trimming. It
    ''' returns True after appending for anyone else.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            ' Because of ToLower, a GroupID such as " Admin " also matches "admin".
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
                Case Else
                    ' When the logged-in account has no employee code, its UserID is used as the
                    ' EmpCode looked up in EmpOfBranch.
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        ' With WHERE_Condition True, "SELECT * FROM T" becomes "SELECT * FROM T
                        ' WHERE  BranchCode IN (...)". The prefix goes between the keyword and the
                        ' column name.
                        icmdtext = icmdtext & " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        icmdtext = icmdtext & " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    Return True
            End Select
        Catch ex As Exception
            ' An exception also returns False, the same value as the administrator case.
            Filter_Security_Branch1 = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Restricts rows to the logged-in employee and the people under them. The restriction is
    ''' skipped for the listed administrator groups, and then the method returns False.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
                Case Else
                    ' A non-administrator without an employee code gets True, but nothing is
                    ' appended, so that caller's query is not narrowed.
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        ' Covers the employee and four levels of reports. If E manages A, A
                        ' manages B, B manages C, C manages D and D manages F, then E, A, B, C and
                        ' D pass, but F does not.
                        icmdtext = icmdtext & " " & iPrefix_Table & " EmpCode =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) _
                                            & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) _
                                            & " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) _
                                            & ") OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) _
                                            & ")) OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) _
                                            & "))) )"
                    End If
                    ' True here means the caller's query went through the non-administrator path,
                    ' whether or not a clause was added.
                    Return True
            End Select
        Catch ex As Exception
            ' On an exception the text may already be partly extended when False is returned.
            Filter_Security_Sales = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


End Class
