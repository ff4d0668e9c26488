' Reads and writes per-group, per-menu permission flags in the GroupPermission table. Each method
' puts its statement in sSQL and then calls an inherited execute or fill helper that runs it. A
' GroupPermissionRecord holds one group-and-menu row with six Short flags; Get_GroupPermission
' fills it and sets IsRecord, and Save_GroupPermission uses IsRecord to choose UPDATE or INSERT
' keyed on GroupID plus MenuID. Successful writes are logged through LANRERO.Save_Log, and errors
' are shown in a message box and returned as False or a default record.
Option Explicit On
Imports System.Data.Odbc
Imports System.Data.SqlClient
Public Class GroupPermission
    Inherits Database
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
    Private _TaskID As String
    Friend Property TaskID() As String
        Get
            Return _TaskID
        End Get
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property
#End Region
#Region " Structure "
    ''' <summary>
    ''' A permission flag of GroupPermissionRecord is 1 when the group may do it.
    ''' </summary>
    Friend Enum enumPermission As Short
        Permitted = 1
    End Enum
    ''' <summary>
    ''' Each flag is a Short; Get_GroupPermission sets all six to 0 when no row exists, so a missing
    ''' row reads as nothing permitted.
    ''' </summary>
    Public Structure GroupPermissionRecord
        Friend IsRecord As Boolean
        Friend GroupID As String
        Friend MenuID As String
        Friend Viewed As Short
        Friend Created As Short
        Friend Modified As Short
        Friend Deleted As Short
        Friend Approved As Short
        Friend Printed As Short
    End Structure
#End Region
#Region " Shared Functions "
    Friend Function Save_GroupPermission(ByVal rGroupPermission As GroupPermissionRecord) As Boolean
        Try
            ' The UPDATE matches on both trimmed GroupID and MenuID, so it touches only that menu
            ' of that group, overwriting all six flags together.
            If rGroupPermission.IsRecord Then
                sSQL = " UPDATE GroupPermission SET Viewed = " & rGroupPermission.Viewed & ",Created = " & rGroupPermission.Created & _
                        ",Modified = " & rGroupPermission.Modified & ",Deleted = " & rGroupPermission.Deleted & ",Approved = " & rGroupPermission.Approved & _
                        ",Printed = " & rGroupPermission.Printed & " WHERE RTRIM(GroupID) = " & CSQ(rGroupPermission.GroupID.Trim) & _
                        " AND RTRIM(MenuID) = " & CSQ(rGroupPermission.MenuID.Trim)
            Else
                sSQL = " INSERT INTO GroupPermission(GroupID,MenuID,Viewed,Created,Modified,Deleted,Approved,Printed) VALUES( " & _
                        CSQ(rGroupPermission.GroupID.Trim) & "," & _
                        CSQ(rGroupPermission.MenuID.Trim) & "," & _
                        rGroupPermission.Viewed & "," & _
                        rGroupPermission.Created & "," & _
                        rGroupPermission.Modified & "," & _
                        rGroupPermission.Deleted & "," & _
                        rGroupPermission.Approved & "," & _
                        rGroupPermission.Printed & _
                       ")"
            End If
            ' Zero affected rows returns False, for instance an UPDATE whose group-and-menu pair
            ' has no row yet; the log is written only on success.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_GroupPermission = True
                If rGroupPermission.IsRecord Then
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_GroupPermission = False
            End If
        Catch ex As Exception : MessageBox.Show(ex.Message, "Save_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save_GroupPermission = False
        End Try
    End Function
    Friend Function Delete_GroupPermission(ByVal iGroupID As String) As Boolean
        Try
            ' Removes every permission row of the group at once; a group with none returns False,
            ' the same as a failure.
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
    Friend Function Get_GroupPermission(ByVal iGroupID As String, ByVal iMenuID As String) As GroupPermissionRecord
        ' The default record returned on an error or a non-ODBC connection has IsRecord False and
        ' Nothing IDs, unlike the Else branch, which copies the arguments.
        Get_GroupPermission = Nothing
        Try
            ' This lookup compares GroupID and MenuID without RTRIM or Trim, so the arguments must
            ' match the stored values exactly, trailing spaces included.
            sSQL = " SELECT GroupID,MenuID,Viewed,Created,Modified,Deleted,Approved,Printed FROM GroupPermission " & _
                   "WHERE GroupID = " & CSQ(iGroupID) & " AND MenuID = " & CSQ(iMenuID)
            Call Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_GroupPermission.IsRecord = True
                        Get_GroupPermission.GroupID = iGroupID
                        Get_GroupPermission.MenuID = iMenuID
                        Get_GroupPermission.Viewed = CV.Bit(Odbc_Dr("Viewed"))
                        Get_GroupPermission.Created = CV.Bit(Odbc_Dr("Created"))
                        Get_GroupPermission.Modified = CV.Bit(Odbc_Dr("Modified"))
                        Get_GroupPermission.Deleted = CV.Bit(Odbc_Dr("Deleted"))
                        Get_GroupPermission.Approved = CV.Bit(Odbc_Dr("Approved"))
                        Get_GroupPermission.Printed = CV.Bit(Odbc_Dr("Printed"))
                    Else
                        Get_GroupPermission.IsRecord = False
                        Get_GroupPermission.GroupID = iGroupID
                        Get_GroupPermission.MenuID = iMenuID
                        Get_GroupPermission.Viewed = 0
                        Get_GroupPermission.Created = 0
                        Get_GroupPermission.Modified = 0
                        Get_GroupPermission.Deleted = 0
                        Get_GroupPermission.Approved = 0
                        Get_GroupPermission.Printed = 0
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception : MessageBox.Show(ex.Message, "Get_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Select_GroupPermission(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT GroupID,TaskID,Viewed,Created,Modified,Deleted,Approved FROM GroupPermission ORDER BY GroupID,TaskID"
            Call Fill_DataSet(dsData, "GroupPermission")
        Catch ex As Exception : MessageBox.Show(ex.Message, "Select_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Select_GroupPermission(ByRef dsData As DataSet, ByVal iGroupID As String) As DataSet
        Try
            ' The group filter sits in the ON clause rather than WHERE, so every Menu row is
            ' returned; menus the group has no permission row for come back with null G columns,
            ' while Visible always comes from Menu.
            sSQL = " SELECT M.MenuID,G.GroupID,G.Viewed,G.Created,G.Modified,G.Deleted,G.Approved,M.Visible " & _
                   "FROM Menu M LEFT OUTER JOIN GroupPermission G ON M.MenuID = G.MenuID AND G.GroupID = " & CSQ(iGroupID) & " ORDER BY M.MenuID"
            Call Fill_DataSet(dsData, "GroupPermission")
        Catch ex As Exception : MessageBox.Show(ex.Message, "Select_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
#End Region
End Class
