' Reads and writes the CustomerGroup table, keyed by GroupCode, through the inherited Database
' helpers. Each method first stores its SQL in CMD, which writes the shared sSqlCmdText field. It
' then calls a base method that takes no SQL argument, so the statement must be set before every
' call. Writes log through LANRERO.Save_Log only when rows changed, and they return the row count.
' Every method catches its own exceptions and shows a message box instead of throwing.
Imports Microsoft.VisualBasic
Public Class CustomerGroup
    Inherits Database
    ''' <summary>
    ''' Maps CMD onto the inherited sSqlCmdText, so assigning CMD replaces whatever statement the
    ''' previous call left there.
    ''' </summary>
    Private Property CMD() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Structure CustomerGroupType
        Public GroupCode As String
        Public GroupName As String
    End Structure
    ''' <summary>
    ''' Returns the row count from Execute_NonQuery. If an exception occurs, a message is shown and
    ''' the current value of recordAffect is returned, which is zero when the insert itself failed.
    ''' </summary>
    Public Function AddCustomerGroup(ByVal record As CustomerGroupType) As Short
        Try
            recordAffect = 0
            CMD = "INSERT INTO CustomerGroup(GroupCode, GroupName) VALUES(" & CSQ(record.GroupCode) & ", " & CSQ(record.GroupName) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Logging happens only when at least one row was written; the single 1 among the
                ' numeric arguments sits in the second position here, the third for edits and the
                ' fourth for deletes.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", CMD, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to CustomerGroup!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    Public Function EditCustomerGroup(ByVal record As CustomerGroupType) As Short
        ' recordAffect is not reset before this statement, so if the command throws, the returned
        ' value is whatever the field held from the previous operation; DeleteCustomerGroup
        ' behaves the same way.
        Try
            ' Only GroupName changes; GroupCode is the match key, so an unknown code updates 0
            ' rows and writes no log entry.
            CMD = "UPDATE CustomerGroup SET GroupName = " & CSQ(record.GroupName) & _
            " WHERE GroupCode = " & CSQ(record.GroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", CMD, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to CustomerGroup!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    Public Function DeleteCustomerGroup(ByVal iGroupCode As String) As Short
        Try
            CMD = "DELETE FROM CustomerGroup WHERE GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", CMD, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of record CustomerGroup!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Returns every group sorted by GroupCode in a DataSet table named CustomerGroup, or Nothing
    ''' if the read fails, so callers must check before using Tables.
    ''' </summary>
    Public Function GetCustomerGroup() As DataSet
        Try
            'Constructing query
            CMD = "SELECT GroupCode, GroupName FROM CustomerGroup ORDER BY GroupCode"
            'Creating and filling dataset with query
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "CustomerGroup")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerRoute data!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Limited to one GroupCode; an unknown code gives an empty table, not Nothing.
    ''' </summary>
    Public Function GetCustomerGroup(ByVal iGroupCode As String) As DataSet
        Try
            'Constructing query
            CMD = "SELECT GroupCode, GroupName FROM CustomerGroup WHERE GroupCode = " & CSQ(iGroupCode)
            'Creating and filling dataset with query
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "CustomerGroup")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerRoute data!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function GetGroupName(ByVal iGroupCode As String) As String
        Dim dr As Object = Nothing
        Try
            'Constructing query
            CMD = "SELECT GroupName FROM CustomerGroup WHERE GroupCode = " & CSQ(iGroupCode)
            dr = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerRoute data!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        ' An empty string comes back both when no row matches and when the query throws, so the
        ' result alone cannot tell the two apart.
        If dr Is Nothing Then
            Return ""
        Else
            Return dr.ToString()
        End If
    End Function
End Class
