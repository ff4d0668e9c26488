' Reads and writes rows of the GroupAccount table through the inherited Database helpers. Each
' method builds a statement into sSQL and then calls Execute_NonQuery, Execute_Scalar_Integer,
' Execute_Reader or Fill_DataSet, which take no SQL argument and so run whatever sSQL last held.
' GroupAccountRecord carries one row between caller and table: Get_GroupAccount fills it and sets
' IsRecord, and Save_GroupAccount uses IsRecord to pick UPDATE or INSERT. Successful writes are
' logged through LANRERO.Save_Log with the executed SQL, and errors are shown in a message box and
' returned as False, an empty string or a default record rather than rethrown.
Option Explicit On
Imports System.Data.Odbc
Imports System.Data.SqlClient
Public Class GroupAccount
    Inherits Database
    ''' <summary>
    ''' Reads and writes the inherited sSqlCmdText, so assigning sSQL is how each method hands its
    ''' statement to the execute and fill helpers.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
#Region " iVar Properties "
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property
    Private _GroupID As String
    Friend Property GroupID() As String
        Get
            Return _GroupID
        End Get
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
#End Region
#Region " Structure "
    ''' <summary>
    ''' IsRecord tells whether the row already exists: Get_GroupAccount sets it from the lookup, and
    ''' Save_GroupAccount turns True into UPDATE and False into INSERT.
    ''' </summary>
    Public Structure GroupAccountRecord
        Friend IsRecord As Boolean
        Friend GroupID As String
        Friend GroupName As String
        Friend Active As Short
    End Structure
#End Region
#Region " Shared Functions "
    Friend Function Save_GroupAccount(ByVal rGroupAccount As GroupAccountRecord) As Boolean
        Try
            ' Both branches use the trimmed GroupID, and the UPDATE compares it against
            ' RTRIM(GroupID), so stored IDs padded with trailing spaces still match.
            If rGroupAccount.IsRecord Then
                sSQL = " UPDATE GroupAccount SET " & _
                            "GroupName = " & CSQ(rGroupAccount.GroupName) & "," & _
                            "Active = " & rGroupAccount.Active & _
                        " WHERE RTRIM(GroupID) = " & CSQ(rGroupAccount.GroupID.Trim)
            Else
                sSQL = " INSERT INTO GroupAccount(" & _
                        "GroupID," & _
                        "GroupName," & _
                        "Active) VALUES( " & _
                        CSQ(rGroupAccount.GroupID.Trim) & "," & _
                        CSQ(rGroupAccount.GroupName) & "," & _
                        rGroupAccount.Active & _
                       ")"
            End If
            ' Success means at least one affected row, so an UPDATE for a group that no longer
            ' exists returns False without any error.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_GroupAccount = True
                ' The log is written only after a successful write; the update and insert calls
                ' differ only in which flag argument is 1.
                If rGroupAccount.IsRecord Then
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_GroupAccount = False
            End If
        Catch ex As Exception : MessageBox.Show(ex.Message, "Save_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save_GroupAccount = False
        End Try
    End Function
    ''' <summary>
    ''' Removes only the GroupAccount row, not its permissions; zero matched rows returns False just
    ''' as an error does.
    ''' </summary>
    Friend Function Delete_GroupAccount(ByVal iGroupID As String) As Boolean
        Try
            sSQL = "DELETE FROM GroupAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_GroupAccount = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            Else
                Delete_GroupAccount = False
            End If
        Catch ex As Exception : MessageBox.Show(ex.Message, "Delete_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_GroupAccount = False
        End Try
    End Function
    ''' <summary>
    ''' A group with no permission rows yields False even though nothing failed.
    ''' </summary>
    Friend Function Delete_GroupPermission(ByVal iGroupID As String) As Boolean
        Try
            sSQL = "DELETE FROM GroupPermission WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_GroupPermission = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            Else
                Delete_GroupPermission = False
            End If
        Catch ex As Exception : MessageBox.Show(ex.Message, "Delete_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_GroupPermission = False
        End Try
    End Function
    Friend Function Get_GroupAccount(ByVal iGroupID As String) As GroupAccountRecord
        ' Starts from the default record (IsRecord False, Nothing strings, Active 0), which the
        ' caller receives if the query throws or the connection type is not ODBC, since only the
        ' ODBC branch fills fields.
        Get_GroupAccount = Nothing
        Try
            sSQL = " SELECT GroupID,GroupName,Active " & _
                    "FROM GroupAccount " & _
                    "WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
            Call Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_GroupAccount.IsRecord = True
                        ' GroupID is copied from the argument rather than read from the row, and
                        ' the Else branch does the same, so Save_GroupAccount can insert that ID
                        ' when no row was found.
                        Get_GroupAccount.GroupID = iGroupID
                        Get_GroupAccount.GroupName = CV.String(Odbc_Dr("GroupName"))
                        Get_GroupAccount.Active = CV.Bit(Odbc_Dr("Active"))
                    Else
                        Get_GroupAccount.IsRecord = False
                        Get_GroupAccount.GroupID = iGroupID
                        Get_GroupAccount.GroupName = ""
                        Get_GroupAccount.Active = 0
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception : MessageBox.Show(ex.Message, "Get_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Select_GroupAccount(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT GroupID,GroupName,Active FROM GroupAccount ORDER BY GroupName"
            Call Fill_DataSet(dsData, "GroupAccount")
        Catch ex As Exception : MessageBox.Show(ex.Message, "Select_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Select_GroupAccount_Show(ByRef dsData As DataSet) As DataSet
        Try
            ' The UNION puts a placeholder row among the real groups for a picker list; with ORDER
            ' BY GroupID it comes first only while every real ID sorts after ' #0Select'.
            sSQL = " SELECT ' #0Select' AS GroupID, '== Select Group-==' AS GroupName,0 AS Active UNION"
            sSQL &= " SELECT GroupID,GroupName,Active FROM GroupAccount ORDER BY GroupID,GroupName"
            Call Fill_DataSet(dsData, "GroupAccount")
        Catch ex As Exception : MessageBox.Show(ex.Message, "Select_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Select_GroupAccount_Show(ByRef dsData As DataSet, ByVal iActive As Short) As DataSet
        Try
            sSQL = " SELECT ' #0Select' AS GroupID, '== Select Group-==' AS GroupName,0 AS Active UNION"
            ' The Active filter applies to the second SELECT only, so the placeholder with Active
            ' 0 appears for any iActive; iActive 1 gives the placeholder plus the active groups.
            sSQL &= " SELECT GroupID,GroupName,Active FROM GroupAccount WHERE Active = " & iActive & " ORDER BY GroupID,GroupName"
            Call Fill_DataSet(dsData, "GroupAccount")
        Catch ex As Exception : MessageBox.Show(ex.Message, "Select_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Exist_GroupAccount(ByVal iGroupID As String) As Boolean
        Try
            ' True means at least one stored ID equals the trimmed argument once trailing spaces
            ' are dropped.
            sSQL = " SELECT COUNT(GroupID) FROM GroupAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Exist_GroupAccount = True
            Else
                Exist_GroupAccount = False
            End If
        Catch ex As Exception : MessageBox.Show(ex.Message, "Exist_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exist_GroupAccount = False
        End Try
    End Function
    Friend Function Exist_UserAccount(ByVal iGroupID As String) As Boolean
        Try
            ' Counts UserAccount rows that still point at this group, so True means at least one
            ' user belongs to it.
            sSQL = " SELECT COUNT(UserID) FROM UserAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Exist_UserAccount = True
            Else
                Exist_UserAccount = False
            End If
        Catch ex As Exception : MessageBox.Show(ex.Message, "Exist_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exist_UserAccount = False
        End Try
    End Function
    Friend Function Current_Administrator(ByVal iGroupID As String) As Boolean
        Try
            ' True when the count is 0, which happens when the ID is 'Admin' (excluded by the
            ' second condition) or when no such group exists: 'Admin' gives 0 and True, an
            ' existing '0003' gives 1 and False. An error returns False.
            sSQL = " SELECT COUNT(GroupID) FROM GroupAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim) & " AND RTRIM(GroupID) <> 'Admin'"
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect = 0 Then
                Current_Administrator = True
            Else
                Current_Administrator = False
            End If
        Catch ex As Exception : MessageBox.Show(ex.Message, "Current_Administrator", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Current_Administrator = False
        End Try
    End Function
    Friend Function Get_NewGroupAccount() As String
        Get_NewGroupAccount = ""
        Try
            sSQL = " SELECT Max(GroupID) as LastGroupID FROM GroupAccount WHERE RTRIM(GroupID) <> 'Admin'"
            ' The 'Admin' row is left out of MAX; if Execute_Scalar_Integer returns 7, adding 1
            ' and formatting with "0000" gives "0008". On an error the result stays the empty
            ' string.
            Get_NewGroupAccount = Format(Execute_Scalar_Integer(False) + 1, "0000")
        Catch ex As Exception : MessageBox.Show(ex.Message, "Get_NewGroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
End Class
