' Reads and writes RewardPeriod rows, each tying a start/end date pair to a promotion number.
' Every method first puts its SQL into the inherited command-text field through the private SQL
' property, then calls a base Execute or Fill method that takes no SQL argument, so the text must
' be assigned right before that call. Writes return the affected-row count as Int16 and show a
' message box on failure. Reads return a DataTable, or Nothing after an error.
Imports System.Data.Odbc

Public Class RewardPeriod
    Inherits Database
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' One row's values; the dates stay strings and go to CSQ as given, so their format is whatever
    ''' the caller supplies.
    ''' </summary>
    Structure RewardPeriodType
        Dim StartDate As String
        Dim EndDate As String
        Dim PromotionNo As String

    End Structure

    Public Function AddRewardPeriod(ByVal record As RewardPeriodType) As Int16
        Try
            SQL = "INSERT INTO RewardPeriod(StartDate, EndDate, PromotionNo) " & _
                "VALUES(" & CSQ(record.StartDate) & ", " & _
                          CSQ(record.EndDate) & "," & _
                          CSQ(record.PromotionNo) & ")"

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            ' Forcing 0 lets callers treat any non-positive return as failure once the error box
            ' has been shown.
            recordAffect = 0
            MessageBox.Show("Could not add new record to RewardPeriod!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    Public Function EditRewardPeriod(ByVal record As RewardPeriodType) As Int16
        Try
            ' StartDate and EndDate together act as the row key here, so only PromotionNo can
            ' change; moving a period to new dates needs a delete and an add.
            SQL = "UPDATE RewardPeriod SET " & _
                     "PromotionNo = " & CSQ(record.PromotionNo) & _
                           " WHERE StartDate = " & CSQ(record.StartDate) & _
                          " AND EndDate = " & CSQ(record.EndDate)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to RewardPeriod!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    Public Function DeleteRewardPeriod(ByVal iStartDate As String, ByVal iEndDate As String) As Int16
        Try
            SQL = "DELETE FROM RewardPeriod" & _
                          " WHERE StartDate = " & CSQ(iStartDate) & _
                          " AND EndDate = " & CSQ(iEndDate)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete record out of RewardPeriod!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' The inner join drops any period whose PromotionNo has no RewardPromHeader row; results are
    ''' ordered by start date, then end date.
    ''' </summary>
    Public Function GetRewardPeriod() As DataTable
        Try
            ' Style 103 renders day/month/year with a four-digit year, 2+1+2+1+4 = 10 characters,
            ' exactly the VARCHAR(10) width; the raw date columns are kept alongside for sorting
            ' and as keys.
            SQL = "SELECT rp.StartDate, CONVERT(VARCHAR(10), CAST(rp.StartDate AS DATETIME), 103) As StartDateDisplay," & _
                        " rp.EndDate, CONVERT(VARCHAR(10), CAST(rp.EndDate AS DATETIME), 103) As EndDateDisplay," & _
                        " rp.PromotionNo, p.PromotionDesc" & _
                         " FROM RewardPeriod rp INNER JOIN RewardPromHeader p ON rp.PromotionNo = p.PromotionNo" & _
                " ORDER BY rp.StartDate, rp.EndDate"

            Dim dt As New DataTable

            Fill_DataTable(dt, "RewardPeriod")

            Return dt

        Catch ex As Exception
            MessageBox.Show("Could not read RewardPeriod data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Reached only after an exception, so Nothing separates a failed read from an empty
        ' result.
        Return Nothing
    End Function

    ''' <summary>
    ''' Fetches the period matching both dates, without the join or display columns; an empty table
    ''' means no match.
    ''' </summary>
    Public Function GetRewardPeriod(ByVal iStartDate As String, ByVal iEndDate As String) As DataTable
        Try
            SQL = "SELECT StartDate, EndDate, PromotionNo" & _
                         " FROM RewardPeriod" & _
                          " WHERE StartDate = " & CSQ(iStartDate) & _
                          " AND EndDate = " & CSQ(iEndDate)

            Dim dt As New DataTable

            Fill_DataTable(dt, "RewardPeriod")

            Return dt

        Catch ex As Exception
            MessageBox.Show("Could not read RewardPeriod data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function
End Class
