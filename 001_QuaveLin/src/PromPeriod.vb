' Reads and writes rows of the PromPeriod table, where each row is a promotion period with a
' description, a start date, an end date and four accumulation settings. Each public method first
' builds one SQL statement into the sSql text and then hands it to a base-class runner.
' Execute_NonQuery runs the insert, update and delete statements, and Fill_DataTable runs the
' reads. No exception leaves these methods: each one shows a message box and returns either the
' affected-row count or Nothing, so callers learn of a failure only from the return value.
Imports System.Data.Odbc
Imports System.Data.SqlClient

Imports QuaveLin.LANRERO
Imports QuaveLin.mFunction

Partial Public Class PromPeriod
    Inherits Database
    ''' <summary>
    ''' Stores the statement in sSqlCmdText, a field this class does not declare. The runner calls
    ''' below take no SQL argument, so they must pick it up from there, and it has to be assigned
    ''' immediately before each Execute_NonQuery or Fill_DataTable call.
    ''' </summary>
    Private Property sSql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region " Enumerations "

#End Region

#Region " Variables & Properties "

#End Region

#Region " Constructor & Destructor "

    Public Sub New()

    End Sub

#End Region

#Region " Methods "

#Region " Add "

    ''' <summary>
    ''' Inserts one row built from all eight fields of record, each passed through CSQ and
    ''' concatenated in the same order as the column list. Returns the count from Execute_NonQuery,
    ''' 1 for a successful single-row insert. If the statement throws, the message box is shown and
    ''' the method returns whatever recordAffect already held from an earlier call.
    ''' </summary>
    Public Function AddPromPeriod(ByVal record As PromPeriodType) As Short
        Try
            ' Create sql command.
            sSql = "INSERT INTO PromPeriod" & _
                        "(PeriodID, PeriodDesc, StartDate, EndDate, AccPointPromByItem, " & _
                        "AccPointPromByGroup, AccPurPromByItem, AccPurPromByGroup)" & _
                    " VALUES" & _
                        "(" & CSQ(record.PeriodID) & ", " & _
                        CSQ(record.PeriodDesc) & ", " & _
                        CSQ(record.StartDate) & ", " & _
                        CSQ(record.EndDate) & ", " & _
                        CSQ(record.AccPointPromByItem) & ", " & _
                        CSQ(record.AccPointPromByGroup) & ", " & _
                        CSQ(record.AccPurPromByItem) & ", " & _
                        CSQ(record.AccPurPromByGroup) & ")"

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromPeriod table!" & _
                vbNewLine & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

#End Region

#Region " Edit "

    ''' <summary>
    ''' Overwrites every non-key column of the row whose PeriodID equals record.PeriodID, so
    ''' PeriodID itself cannot be changed here. An unknown PeriodID is not an error: the update
    ''' simply affects 0 rows and 0 is returned.
    ''' </summary>
    Public Function EditPromPeriod(ByVal record As PromPeriodType) As Short
        Try
            ' Create sql command.
            sSql = "UPDATE PromPeriod" & _
                    " SET PeriodDesc = " & CSQ(record.PeriodDesc) & "," & _
                    " StartDate = " & CSQ(record.StartDate) & "," & _
                    " EndDate = " & CSQ(record.EndDate) & "," & _
                    " AccPointPromByItem = " & CSQ(record.AccPointPromByItem) & "," & _
                    " AccPointPromByGroup = " & CSQ(record.AccPointPromByGroup) & "," & _
                    " AccPurPromByItem = " & CSQ(record.AccPurPromByItem) & "," & _
                    " AccPurPromByGroup = " & CSQ(record.AccPurPromByGroup) & "" & _
                    " WHERE PeriodID = " & CSQ(record.PeriodID)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromPeriod table!" & _
                vbNewLine & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' This String overload issues a DELETE for the row with the given PeriodID and returns the
    ''' deleted-row count, which is 0 when the ID does not exist.
    ''' </summary>
    Public Function EditPromPeriod(ByVal iPeriodID As String) As Short
        Try
            sSql = "DELETE PromPeriod WHERE PeriodID = " & CSQ(iPeriodID)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of PromPeriod table!" & _
                vbNewLine & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

#End Region

#Region " Get "

    ''' <summary>
    ''' Loads all periods into a new DataTable named PromPeriod, ordered by PeriodID. On any error
    ''' it shows a message box and returns Nothing, so callers must test for Nothing before binding
    ''' or iterating.
    ''' </summary>
    Public Function GetPromPeriod() As DataTable
        Try
            ' Each date comes back twice: the stored text, and a display column cast to DATETIME
            ' and formatted with SQL Server style 103 into VARCHAR(10), giving dd/mm/yyyy. If the
            ' server cannot cast a stored date text, the whole query fails, which ends in the
            ' Catch and a Nothing result.
            sSql = "SELECT PeriodID, PeriodDesc, StartDate, CONVERT(VARCHAR(10), CAST(StartDate AS DATETIME), 103)" & _
                   " As StartDateDisplay, EndDate, CONVERT(VARCHAR(10), CAST(EndDate AS DATETIME), 103) As" & _
                   " EndDateDisplay, AccPointPromByItem, AccPointPromByGroup, AccPurPromByItem, AccPurPromByGroup" & _
                   " FROM PromPeriod" & _
                   " ORDER BY PeriodID"

            Dim dt As New DataTable
            Fill_DataTable(dt, "PromPeriod")

            Return dt

        Catch ex As Exception
            MessageBox.Show("Could not read PromPeriod data!" & _
                vbNewLine & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses the same column list as the parameterless overload, filtered to one PeriodID, so the
    ''' ORDER BY is dropped.
    ''' </summary>
    Public Function GetPromPeriod(ByVal iPeriodID As String) As DataTable
        Try
            sSql = "SELECT PeriodID, PeriodDesc, StartDate, CONVERT(VARCHAR(10), CAST(StartDate AS DATETIME), 103)" & _
                   " As StartDateDisplay, EndDate, CONVERT(VARCHAR(10), CAST(EndDate AS DATETIME), 103) As" & _
                   " EndDateDisplay, AccPointPromByItem, AccPointPromByGroup, AccPurPromByItem, AccPurPromByGroup" & _
                   " FROM PromPeriod" & _
                   " WHERE PeriodID = " & CSQ(iPeriodID)

            Dim dt As New DataTable
            Fill_DataTable(dt, "PromPeriod")

            Return dt

        Catch ex As Exception
            MessageBox.Show("Could not read PromPeriod data!" & _
                vbNewLine & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

#End Region

#End Region

End Class
