''' <summary>
''' Maintains the SalesArea table of area codes and descriptions by adding, editing, deleting,
''' listing and looking up rows. Each method builds its SQL into cmdText, which stores it in the
''' inherited sSqlCmdText, and then calls an inherited executor that takes no SQL argument, so the
''' text must be complete before that call. Writes that change at least one row are passed to
''' Save_Log. Failures are shown to the user in a message box rather than thrown.
''' </summary>
Public Class SalesArea
    Inherits Database
    ''' <summary>
    ''' Routes all SQL through the shared sSqlCmdText, so each method overwrites whatever statement
    ''' was built before it.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Function AddSalesArea(ByVal record As SalesAreaType) As Short
        Try
            cmdText = "INSERT INTO SalesArea(AreaCode, AreaDesc)"
            cmdText += " VALUES("
            cmdText += CSQ(record.AreaCode)
            cmdText += ", " & CSQ(record.AreaDesc)
            cmdText += ")"
            ' Reset first so that if Execute_NonQuery throws, the catch falls through and the
            ' function returns 0.
            recordAffect = 0
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Logged only when a row was inserted; the single 1 sits in the fifth argument
                ' here, the sixth for edits and the seventh for deletes.
                Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to SalesArea!" & vbNewLine & ex.Message, "AddSalesArea", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    Public Function EditSalesArea(ByVal record As SalesAreaType) As Short
        Try
            cmdText = "UPDATE SalesArea SET"
            cmdText += " AreaDesc = " & CSQ(record.AreaDesc)
            ' AreaCode appears only in the WHERE clause, so an edit can change the description but
            ' never the code itself.
            cmdText += " WHERE AreaCode = " & CSQ(record.AreaCode)
            recordAffect = 0
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to SalesArea!" & vbNewLine & ex.Message, "EditSalesArea", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    Public Function DeleteSalesArea(ByVal iAreaCode As String) As Short
        Try
            cmdText = "DELETE FROM SalesArea"
            cmdText += " WHERE AreaCode = " & CSQ(iAreaCode)
            recordAffect = 0
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of SalesArea!" & vbNewLine & ex.Message, "DeleteSalesArea", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' On error this overload still returns the empty DataSet, while the filtered overload below
    ''' returns Nothing.
    ''' </summary>
    Public Function GetSalesArea() As DataSet
        Dim ds As New DataSet
        Try
            cmdText = "SELECT AreaCode, AreaDesc FROM SalesArea"
            cmdText += " ORDER BY AreaCode"
            Fill_DataSet(ds, "SalesArea")
        Catch ex As Exception
            MessageBox.Show("Could not read SalesArea data!" & vbNewLine & ex.Message, "GetSalesArea", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    Public Function GetSalesArea(ByVal iAreaCode As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdText = "SELECT AreaCode, AreaDesc FROM SalesArea"
            cmdText += " WHERE AreaCode = " & CSQ(iAreaCode)
            Fill_DataSet(ds, "SalesArea")
        Catch ex As Exception
            MessageBox.Show("Could not read SalesArea data!" & vbNewLine & ex.Message, "GetSalesArea", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
        Return ds
    End Function

    Public Function GetAreaDesc(ByVal iAreaCode As String) As String
        Dim areadesc As String = ""
        Try
            cmdText = "SELECT AreaDesc FROM SalesArea"
            cmdText += " WHERE AreaCode = " & CSQ(iAreaCode)
            ' On error areadesc keeps its initial empty string, so callers cannot tell a failure
            ' from an empty description.
            areadesc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read SalesArea data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return areadesc
    End Function

    Public Structure SalesAreaType
        Public AreaCode As String
        Public AreaDesc As String
    End Structure

End Class
