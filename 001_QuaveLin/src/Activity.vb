' Reads and changes rows of the Activity table through the helpers inherited from Database, one
' SQL statement per call. Each method writes its statement into Sql_i, which sets the inherited
' sSqlCmdText, and then calls an Execute_ or Fill_ helper that is given no SQL of its own, so the
' text must be set before that call. Add, edit and delete return the affected row count and pass
' the statement to LANRERO.Save_Log only when that count is above zero. Errors are shown in a
' message box instead of being thrown to the caller.
Imports System.Data.SqlClient

Public Class Activity
    Inherits Database
    ''' <summary>
    ''' Private alias for the inherited command text; every statement in this class reaches the
    ''' database helpers through it.
    ''' </summary>
    Private Property Sql_i() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' One Activity row; ActCode is the key the edit and delete statements match on.
    ''' </summary>
    Public Structure ActType
        Public ActCode As String
        Public ActDesc As String
    End Structure


    ''' <summary>
    ''' Counts the rows with this ActCode, so the result is 0 or more and a caller can test it
    ''' against zero before adding.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Int16
        Try
            Sql_i = "select count(*) from Activity where ActCode =" & CSQ(id)

            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Function

    Public Function AddActivity(ByVal [record] As ActType) As Int16
        Try
            Sql_i = "INSERT INTO Activity(ActCode," & _
                        " ActDesc)" & _
                    " VALUES(" & CSQ([record].ActCode) & "," & _
                            " " & CSQ([record].ActDesc) & ")"

            recordAffect = Execute_NonQuery(False)

            ' Only a statement that changed a row is logged; add, edit and delete each put the 1
            ' in a different argument slot of Save_Log.
            If (recordAffect > 0) Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Sql_i, 0, 1, 0, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not add new record to activity!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    Public Function EditActivity(ByVal [record] As ActType) As Int16
        Try
            ' Only ActDesc changes and ActCode is the match key, so an unknown code updates
            ' nothing, returns 0 and is not logged.
            Sql_i = "UPDATE Activity" & _
                        " SET" & _
                            " ActDesc = " & CSQ([record].ActDesc) & _
                        " WHERE ActCode = " & CSQ([record].ActCode)

            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Sql_i, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to activity!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    Public Function DeleteActivity(ByVal iActCode As String) As Int16
        ' Reset first so that a delete which throws returns 0.
        recordAffect = 0
        Try
            Sql_i = "DELETE FROM Activity" & _
                        " WHERE ActCode = " & CSQ(iActCode)

            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Sql_i, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete out of activity!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function


    ''' <summary>
    ''' Returns Nothing when the read fails, so callers must check for it before binding; an empty
    ''' table means the read worked but found no rows.
    ''' </summary>
    Public Function GetActivity() As DataTable
        Try
            Sql_i = "SELECT ActCode, ActDesc FROM Activity ORDER By ActCode"
            Dim dt As New DataTable("Activity")

            Fill_DataTable(dt, "Activity")

            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read activity data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same columns as the list overload, filtered to one ActCode, so only the rows with that code
    ''' come back.
    ''' </summary>
    Public Function GetActivity(ByVal iActCode As String) As DataTable
        Try
            Sql_i = "SELECT ActCode, ActDesc" & _
                    " FROM Activity" & _
                    " WHERE ActCode = " & CSQ(iActCode)

            Dim dt As New DataTable("Activity")

            Fill_DataTable(dt, "Activity")

            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read activity data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


End Class
