' Maintains the PromEffective table, where each period is identified by its StartDate and EndDate
' pair and holds four accumulation settings. Statements are staged in sSQL, which writes the
' inherited sSqlCmdText field, and are then run by an inherited Execute_NonQuery or Fill_DataTable
' call. The add, edit and delete methods return the affected row count as a Short. The read
' methods return a DataTable, or Nothing on error, and every method shows a message box when an
' exception occurs.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class PromEffective
    Inherits Database
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' All fields are strings written as quoted SQL literals; StartDate and EndDate together also
    ''' serve as the row key.
    ''' </summary>
    Structure PromEffectiveType
        Public StartDate As String
        Public EndDate As String
        Public AccPointPromByItem As String
        Public AccPointPromByGroup As String
        Public AccPurPromByItem As String
        Public AccPurPromByGroup As String
    End Structure

    ''' <summary>
    ''' Returns 1 when the row is inserted; the catch resets recordAffect, so a failed insert
    ''' returns 0.
    ''' </summary>
    Public Function AddPromEffective(ByVal record As PromEffectiveType) As Short

        Try
            sSQL = "INSERT INTO PromEffective(StartDate, EndDate, AccPointPromByItem, AccPointPromByGroup, AccPurPromByItem, AccPurPromByGroup) VALUES(" & CSQ(record.StartDate) & ", " & CSQ(record.EndDate) & ", " & CSQ(record.AccPointPromByItem) & ", " & CSQ(record.AccPointPromByGroup) & ", " & CSQ(record.AccPurPromByItem) & ", " & CSQ(record.AccPurPromByGroup) & ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromEffective!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Matches the row by its date pair and rewrites only the four settings, so a period's dates
    ''' cannot be changed here; changing them takes a delete followed by an add.
    ''' </summary>
    Public Function EditPromEffective(ByVal record As PromEffectiveType) As Short

        Try
            sSQL = "UPDATE PromEffective SET AccPointPromByItem = " & CSQ(record.AccPointPromByItem) & ", AccPointPromByGroup = " & CSQ(record.AccPointPromByGroup) & ", AccPurPromByItem = " & CSQ(record.AccPurPromByItem) & ", AccPurPromByGroup = " & CSQ(record.AccPurPromByGroup) & " WHERE StartDate = " & CSQ(record.StartDate) & " AND EndDate = " & CSQ(record.EndDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromEffective!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes the period whose dates match exactly; the return is the number of rows deleted, or 0
    ''' if none matched.
    ''' </summary>
    Public Function DeletePromEffective(ByVal iStartDate As String, ByVal iEndDate As String) As Short

        Try
            sSQL = "DELETE PromEffective WHERE StartDate = " & CSQ(iStartDate) & " AND EndDate = " & CSQ(iEndDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of PromEffective!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    Public Function SavePromEffective_(ByRef dt As DataTable) As Short

    End Function
    Public Function GetPromEffective() As DataTable

        Try
            ' CONVERT style 103 renders each date as dd/mm/yyyy, exactly ten characters, for
            ' display, while the raw StartDate and EndDate stay in the table for keys and sorting.
            sSQL = "SELECT StartDate, CONVERT(VARCHAR(10), CAST(StartDate AS DATETIME), 103) As StartDateDisplay, EndDate, CONVERT(VARCHAR(10), CAST(EndDate AS DATETIME), 103) As EndDateDisplay, AccPointPromByItem, AccPointPromByGroup, AccPurPromByItem, AccPurPromByGroup FROM PromEffective ORDER BY StartDate, EndDate"
            Dim dt As New DataTable
            Fill_DataTable(dt, "PromEffective")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read PromEffective data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same columns as the full list, limited to the one period with this exact date pair; an empty
    ''' table, not Nothing, means no match.
    ''' </summary>
    Public Function GetPromEffective(ByVal iStartDate As String, ByVal iEndDate As String) As DataTable

        Try
            sSQL = "SELECT StartDate, CONVERT(VARCHAR(10), CAST(StartDate AS DATETIME), 103) As StartDateDisplay, EndDate, CONVERT(VARCHAR(10), CAST(EndDate AS DATETIME), 103) As EndDateDisplay, AccPointPromByItem, AccPointPromByGroup, AccPurPromByItem, AccPurPromByGroup FROM PromEffective WHERE StartDate = " & CSQ(iStartDate) & " AND EndDate = " & CSQ(iEndDate)
            Dim dt As New DataTable
            Fill_DataTable(dt, "PromEffective")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read PromEffective data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
End Class
