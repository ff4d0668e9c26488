' Links promotions, keyed by type and number, to the branches they apply to in the PromOfBranch
' table. Adds and deletes call Save_Log only when rows changed, and failures are shown in a
' message box rather than thrown. The read returns its table object even after an error, so
' callers never receive Nothing from it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class PromOfBranch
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
    ''' One link row; all three fields are strings, and each goes through CSQ when written.
    ''' </summary>
    Public Structure PromOfBranchType
        Dim PromType As String
        Dim PromNo As String
        Dim BranchCode As String
    End Structure
    ''' <summary>
    ''' Inserts one promotion-to-branch link and returns the affected-row count.
    ''' </summary>
    Public Function AddPromOfBranch(ByVal rPromOfBranch As PromOfBranchType) As Short
        Try
            commandString = "INSERT INTO PromOfBranch(PromType, PromNo, BranchCode)" & _
                            " VALUES(" & CSQ(rPromOfBranch.PromType) & ", " & CSQ(rPromOfBranch.PromNo) & ", " & CSQ(rPromOfBranch.BranchCode) & ")"
            recordAffect = Execute_NonQuery(False)
            If (recordAffect > 0) Then
                Save_Log(LANRERO.CurrentTask, "", commandString, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromOfBranch!" & VB.vbNewLine & ex.Message, "AddPromOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Reset after the message so that a failed insert returns 0.
            recordAffect = 0
        End Try
        AddPromOfBranch = recordAffect
    End Function
    ''' <summary>
    ''' Removes the promotion from all of its branches at once; the three-argument overload removes
    ''' a single branch.
    ''' </summary>
    Public Function DeletePromOfBranch(ByVal iPromType As String, ByVal iPromNo As String) As Short
        Try
            commandString = "DELETE PromOfBranch WHERE PromType = " & CSQ(iPromType) & " AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery(False)
            If (recordAffect > 0) Then
                Save_Log(LANRERO.CurrentTask, "", commandString, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of PromOfBranch!" & VB.vbNewLine & ex.Message, "DeletePromOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeletePromOfBranch = recordAffect
    End Function
    ''' <summary>
    ''' The extra BranchCode condition narrows the delete to one link, so the return is 0 or the
    ''' number of matching rows for that branch.
    ''' </summary>
    Public Function DeletePromOfBranch(ByVal iPromType As String, ByVal iPromNo As String, ByVal iBranchCode As String) As Short
        Try
            commandString = "DELETE PromOfBranch WHERE PromType = " & CSQ(iPromType) & " AND PromNo = " & CSQ(iPromNo) & " AND BranchCode = " & CSQ(iBranchCode)
            recordAffect = Execute_NonQuery(False)
            If (recordAffect > 0) Then
                Save_Log(LANRERO.CurrentTask, "", commandString, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of PromOfBranch!" & VB.vbNewLine & ex.Message, "DeletePromOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeletePromOfBranch = recordAffect
    End Function
    Public Function GetPromOfBranch(ByVal iPromType As String, ByVal iPromNo As String) As DataTable
        ' Created before Try, so an exception still returns this same table object rather than
        ' Nothing, unlike the PromGroup reads.
        Dim adtPromOfBranch As New DataTable("PromOfBranch")
        Try
            commandString = "SELECT PromType, PromNo, BranchCode FROM PromOfBranch WHERE PromType = " & csq(iPromType) & " AND PromNo = " & csq(iPromNo) & " ORDER BY BranchCode"
            Fill_DataTable(adtPromOfBranch, "PromOfBranch")
        Catch ex As Exception
            MessageBox.Show("Could not read PromOfBranch data!" & VB.vbNewLine & ex.Message, "GetPromOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GetPromOfBranch = adtPromOfBranch
    End Function
End Class
