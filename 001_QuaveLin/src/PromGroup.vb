' Stores and reads promotion groups in the PromGroup table, with helpers that also touch
' PromGroupItem and PromStep. Each method builds one SQL statement into commandString and then
' calls an inherited execute or fill helper that takes no command text, so the text must be
' assigned right before that call. Add, edit and delete call Save_Log only when at least one row
' was affected. The public methods report errors in a message box rather than throwing. Of the
' Friend helpers in the additional region, the read and exist checks stay silent on failure, while
' the two insert helpers show a message.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class PromGroup
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText. Every method here assigns it immediately before calling an
    ''' execute or fill helper that is given no command of its own.
    ''' </summary>
    Private Property commandString() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the result for the Exist_ and Create_ helpers. Each of them assigns it on every path
    ''' before returning, so a value from one call never carries into the next.
    ''' </summary>
    Private blnResult As Boolean
    ''' <summary>
    ''' Row shape for PromGroup, in the same column order used by the INSERT statements. The Dim
    ''' fields are public, but AllItem is Friend, so only code in the same assembly can set it.
    ''' </summary>
    Public Structure PromGroupType
        Dim GroupCode As String
        Dim GroupDesc As String
        Dim MinimumSKU As Integer
        Dim BigUnit As Short
        Dim EqualPackSize As Short
        Friend AllItem As Short
    End Structure
    ''' <summary>
    ''' Returns the number of rows inserted. If the insert throws, a message is shown and the return
    ''' is 0.
    ''' </summary>
    Public Function AddPromGroup(ByVal record As PromGroupType) As Short
        Try
            ' String fields go through CSQ, while numeric fields are concatenated as their number
            ' text. For example, MinimumSKU 3, BigUnit 1, EqualPackSize 0 and AllItem 1 end the
            ' VALUES list as ,3,1,0,1).
            commandString = " INSERT INTO PromGroup(GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize, AllItem)" & _
                            " VALUES(" & CSQ(record.GroupCode) & "," & CSQ(record.GroupDesc) & "," & _
                            record.MinimumSKU & "," & CStr(record.BigUnit) & "," & CStr(record.EqualPackSize) & "," & CStr(record.AllItem) & ")"
            recordAffect = Execute_NonQuery(False)
            If (recordAffect > 0) Then
                ' Only the position of the 1 differs between Save_Log calls: it is second for
                ' inserts, third in EditPromGroup and fourth in the deletes.
                Save_Log(LANRERO.CurrentTask, "", commandString, 0, 1, 0, 0, 0)
            End If

        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not add new record to PromGroup table!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        AddPromGroup = recordAffect
    End Function
    ''' <summary>
    ''' Rewrites every non-key column of the row whose GroupCode matches. The code itself is only
    ''' used in the WHERE clause and is never changed. The return is the affected-row count, 0 when
    ''' no row has that code.
    ''' </summary>
    Public Function EditPromGroup(ByVal record As PromGroupType) As Short
        Try
            commandString = "UPDATE PromGroup SET GroupDesc = " & CSQ(record.GroupDesc) & _
                            ", MinimumSKU = " & record.MinimumSKU & _
                            ", BigUnit = " & record.BigUnit & _
                            ", EqualPackSize = " & record.EqualPackSize & _
                            ", AllItem = " & record.AllItem & _
                            " WHERE GroupCode = " & CSQ(record.GroupCode)
            recordAffect = Execute_NonQuery(False)
            If (recordAffect > 0) Then
                Save_Log(LANRERO.CurrentTask, "", commandString, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromGroup table!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EditPromGroup = recordAffect
    End Function
    ''' <summary>
    ''' Removes only the PromGroup row. Its PromGroupItem rows are not touched by this statement,
    ''' and Exist_Use_By_Promotion is the separate check for PromStep references.
    ''' </summary>
    Public Function DeletePromGroup(ByVal iGroupCode As String) As Short
        Try
            commandString = "DELETE FROM PromGroup WHERE GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery(False)
            If (recordAffect > 0) Then
                Save_Log(LANRERO.CurrentTask, "", commandString, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of PromGroup table!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeletePromGroup = recordAffect
    End Function
    ''' <summary>
    ''' Deletes one item from one group. Unlike the other deletes in this class, it writes no log
    ''' entry.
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
    ''' <summary>
    ''' Returns only code and description, ordered by code. On an exception it returns Nothing after
    ''' the message, so callers must check before using the table.
    ''' </summary>
    Public Function GetPromGroup_Lookup() As DataTable
        Dim adtPromGroup As DataTable
        Try
            commandString = " SELECT GroupCode, GroupDesc FROM PromGroup ORDER BY GroupCode"

            adtPromGroup = New DataTable("PromGroup")
            Fill_DataTable(adtPromGroup, adtPromGroup.TableName)
            GetPromGroup_Lookup = adtPromGroup
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetPromGroup_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetPromGroup_Lookup = Nothing
        End Try
    End Function
    Public Function GetPromGroup() As DataTable
        Dim adtPromGroup As DataTable
        Try
            ' Reads all six columns of every group, ordered by code.
            commandString = " SELECT GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize, AllItem FROM PromGroup ORDER BY GroupCode"

            adtPromGroup = New DataTable("PromGroup")
            Fill_DataTable(adtPromGroup, adtPromGroup.TableName)
            GetPromGroup = adtPromGroup
        Catch ex As Exception
            MessageBox.Show("Could not read PromGroup data!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetPromGroup = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same columns as the parameterless overload, filtered to one code. An unknown code still
    ''' returns the table object; Nothing comes back only from an exception.
    ''' </summary>
    Public Function GetPromGroup(ByVal iGroupCode As String) As DataTable
        Dim adtPromGroupt As DataTable
        Try
            commandString = " SELECT GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize, AllItem" & _
                            " FROM PromGroup" & _
                            " WHERE GroupCode = " & csq(iGroupCode)
            adtPromGroupt = New DataTable("PromGroup")
            Fill_DataTable(adtPromGroupt, adtPromGroupt.TableName)
            GetPromGroup = adtPromGroupt
        Catch ex As Exception
            MessageBox.Show("Could not read PromGroup data!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetPromGroup = Nothing
        End Try
    End Function
    ''' <summary>
    ''' When the query throws, the function result is never assigned, so the caller gets Nothing
    ''' after the message.
    ''' </summary>
    Public Function GetGroupDesc(ByVal iGroupCode As String) As String
        Try
            commandString = "SELECT GroupDesc FROM PromGroup WHERE GroupCode = " & CSQ(iGroupCode)
            GetGroupDesc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read PromGroup data!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Reads the group's BigUnit. If the query throws, the result is never assigned and the Integer
    ''' return stays 0.
    ''' </summary>
    Public Function GetGroup_UnitDefault(ByVal iGroupCode As String) As Integer
        Try
            commandString = "SELECT BigUnit FROM PromGroup WHERE GroupCode = " & CSQ(iGroupCode)
            GetGroup_UnitDefault = CStr(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show("Could not read PromGroup data!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#Region "Additional functions"
    ''' <summary>
    ''' Any exception returns 0 with no message. A return of 0 therefore covers both a stored
    ''' minimum of zero and a failed read.
    ''' </summary>
    Friend Function Get_MinimumSKU(ByVal xGroupCode As String) As Integer
        Try
            commandString = " SELECT MinimumSKU FROM PromGroup WHERE GroupCode = " & CSQ(xGroupCode)
            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns True when at least one PromStep row of type DCG or FRG has PromCode equal to this
    ''' group code. An exception gives False without a message.
    ''' </summary>
    Friend Function Exist_Use_By_Promotion(ByVal xGroupCode As String) As Boolean
        Try
            commandString = " SELECT COUNT(PromCode) FROM PromStep WHERE PromType IN ('DCG','FRG') AND PromCode = " & CSQ(xGroupCode)
            ' recordAffect is reused here to hold the count, so a count of 2 gives True and a
            ' count of 0 gives False.
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            blnResult = False
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' Counts PromGroup rows with this code: 1 or more gives True, while 0 or an exception gives
    ''' False.
    ''' </summary>
    Friend Function Exist_PromGroup(ByVal xGroupCode As String) As Boolean
        Try
            commandString = " SELECT COUNT(GroupCode) FROM PromGroup WHERE GroupCode = " & CSQ(xGroupCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            blnResult = False
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' Inserts a group with MinimumSKU 0, EqualPackSize 0 and AllItem 1, taking the code,
    ''' description and BigUnit from the caller. For example, ("G1", "Desc", 2) stores G1, Desc, 0,
    ''' 2, 0, 1. No Save_Log call is made.
    ''' </summary>
    Friend Function Create_PromGroup_Default(ByVal xGroupCode As String, ByVal xDesc As String, ByVal xBigUnit As Int16) As Boolean
        Try
            commandString = " INSERT INTO PromGroup(GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize,AllItem)" & _
                            " VALUES( " & CSQ(xGroupCode) & "," & CSQ(xDesc) & "," & CStr(0) & "," & CStr(xBigUnit) & "," & CStr(0) & "," & CStr(1) & ")"
            If Execute_NonQuery(False) > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            blnResult = False
            MessageBox.Show(ex.Message, "Create_PromGroup_Default", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Builds the same kind of default row, but with the description "All Item" and BigUnit 1, so
    ''' ("G1") stores G1, All Item, 0, 1, 0, 1. Unlike the other overload, it also leaves the row
    ''' count in recordAffect.
    ''' </summary>
    Friend Function Create_PromGroup_Default(ByVal xGroupCode As String) As Boolean
        Try
            commandString = " INSERT INTO PromGroup(GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize, AllItem)" & _
                            " VALUES( " & CSQ(xGroupCode) & "," & CSQ("All Item") & "," & CStr(0) & "," & CStr(1) & "," & CStr(0) & "," & CStr(1) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                blnResult = True
            Else
                blnResult = False
            End If
        Catch ex As Exception
            blnResult = False
            MessageBox.Show(ex.Message, "Create_PromGroup_Default", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return blnResult
    End Function
#End Region
End Class
