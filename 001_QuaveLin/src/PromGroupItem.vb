' Maintains the members of a promotion group in PromGroupItem, each row pairing a group code with
' an item code and a minimum order. Inserts come in two forms: AddPromGroupItem returns a row
' count and writes no log, while Save_PromGroupItem returns a Boolean and logs on success. The
' read joins to Item to add each item's description.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class PromGroupItem
    Inherits Database
    Private Property commandString() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Assigned on every path of Save_PromGroupItem before it is returned.
    ''' </summary>
    Private blnResult As Boolean
    Public Structure PromGroupItemType
        Dim GroupCode As String
        Dim ItemCode As String
        Dim MinimumOrder As Integer
    End Structure
    Public Function AddPromGroupItem(ByVal record As PromGroupItemType) As Short
        Try
            ' MinimumOrder is concatenated as number text, so 5 ends the statement as , 5).
            commandString = "INSERT INTO PromGroupItem(GroupCode, ItemCode, MinimumOrder) VALUES(" & CSQ(record.GroupCode) & ", " & CSQ(record.ItemCode) & ", " & record.MinimumOrder & ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromGroupItem table!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        AddPromGroupItem = recordAffect
    End Function
    ''' <summary>
    ''' Removes every item of the group and logs only if a row was deleted. After showing the
    ''' message it rethrows with Throw, keeping the original exception. This is the only method in
    ''' these classes that passes a failure on to its caller.
    ''' </summary>
    Public Function DeletePromGroupItem(ByVal iGroupCode As String) As Short
        Try
            commandString = "DELETE FROM PromGroupItem WHERE GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery(False)
            If (recordAffect > 0) Then
                Save_Log(LANRERO.CurrentTask, "", commandString, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of PromGroupItem table!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try
        DeletePromGroupItem = recordAffect
    End Function
    ''' <summary>
    ''' Removes one item of one group, with no log entry and no rethrow.
    ''' </summary>
    Public Function DeletePromGroupItem(ByVal iGroupCode As String, ByVal iItemCode As String) As Short
        Try
            commandString = "DELETE FROM PromGroupItem WHERE GroupCode = " & CSQ(iGroupCode) & " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of PromGroupItem table!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeletePromGroupItem = recordAffect
    End Function
    Public Function GetPromGroupItem(ByVal iGroupCode As String) As DataTable
        Dim adtPromGroupItem As DataTable
        Try
            ' The inner join drops PromGroupItem rows whose ItemCode has no Item row. This table
            ' can therefore list fewer rows than the group-wide DeletePromGroupItem would remove.
            commandString = "SELECT g.GroupCode, g.ItemCode, i.ItemDesc, g.MinimumOrder" & _
                            " FROM PromGroupItem g INNER JOIN Item i ON g.ItemCode = i.ItemCode" & _
                            " WHERE g.GroupCode = " & csq(iGroupCode) & " ORDER BY g.ItemCode"
            adtPromGroupItem = New DataTable
            Fill_DataTable(adtPromGroupItem, "PromGroupItem")
            GetPromGroupItem = adtPromGroupItem
        Catch ex As Exception
            MessageBox.Show("Could not read PromGroupItem data!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetPromGroupItem = Nothing
        End Try
    End Function
#Region "Additional functions"
    Friend Function Save_PromGroupItem(ByVal record As PromGroupItemType) As Boolean
        Try
            commandString = " INSERT INTO PromGroupItem(GroupCode, ItemCode, MinimumOrder)" & _
                            " VALUES(" & CSQ(record.GroupCode) & ", " & CSQ(record.ItemCode) & ", " & record.MinimumOrder & ")"
            ' Uses Execute_NonQuery_NoMSG rather than Execute_NonQuery(False). Its count alone
            ' decides both the Boolean result and whether Save_Log runs.
            recordAffect = Execute_NonQuery_NoMSG()
            If recordAffect > 0 Then
                blnResult = True
                Save_Log(LANRERO.CurrentTask, "", commandString, 0, 1, 0, 0, 0)
            Else
                blnResult = False
            End If
        Catch ex As Exception
            blnResult = False
            MessageBox.Show(ex.Message, "Save_PromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnResult
    End Function
#End Region
End Class
