' Keeps RewardPromHeader rows, a promotion number with its description, which the RewardPeriod and
' RewardPromDetail queries join to by PromotionNo. Each method sets the inherited command text
' through SQL before calling a base Execute, Execute_Scalar_String or Fill method. Writes return
' the affected-row count. Reads return a DataTable, or a single description string.
Imports System.Data.Odbc

Public Class RewardPromHeader
    Inherits Database
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Structure RewardPromHeaderType
        Dim PromotionNo As String
        Dim PromotionDesc As String

    End Structure

    Public Function AddRewardPromHeader(ByVal record As RewardPromHeaderType) As Int16
        Try
            SQL = "INSERT INTO RewardPromHeader(PromotionNo, PromotionDesc) " & _
                "VALUES(" & CSQ(record.PromotionNo) & ", " & _
                           CSQ(record.PromotionDesc) & ")"

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to RewardPromHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    Public Function EditRewardPromHeader(ByVal record As RewardPromHeaderType) As Int16
        Try
            ' Only the description is updatable; PromotionNo is the WHERE key, so a zero return
            ' means no promotion with that number matched.
            SQL = "UPDATE RewardPromHeader SET " & _
                     "PromotionDesc = " & CSQ(record.PromotionDesc) & _
                     " WHERE PromotionNo = " & CSQ(record.PromotionNo)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to RewardPromHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Touches only this table; RewardPeriod rows still holding this PromotionNo would then drop
    ''' out of the joined list from RewardPeriod.GetRewardPeriod().
    ''' </summary>
    Public Function DeleteRewardPromHeader(ByVal iPromotionNo As String) As Int16
        Try
            SQL = "DELETE FROM RewardPromHeader" & _
                " WHERE PromotionNo = " & CSQ(iPromotionNo)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RewardPromHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Lists all promotions ordered by PromotionNo, returning Nothing instead of a table after an
    ''' error.
    ''' </summary>
    Public Function GetRewardPromHeader() As DataTable
        Try
            SQL = "SELECT PromotionNo, PromotionDesc" & _
                         " FROM RewardPromHeader" & _
                " ORDER BY PromotionNo"

            Dim dt As New DataTable

            Fill_DataTable(dt, "RewardPromHeader")

            Return dt

        Catch ex As Exception
            MessageBox.Show("Could not read RewardPromHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Filters on PromotionNo; an empty table means the number is not present.
    ''' </summary>
    Public Function GetRewardPromHeader(ByVal iPromotionNo As String) As DataTable
        Try
            SQL = "SELECT PromotionNo, PromotionDesc" & _
                         " FROM RewardPromHeader" & _
                        " WHERE PromotionNo = " & CSQ(iPromotionNo)

            Dim dt As New DataTable

            Fill_DataTable(dt, "RewardPromHeader")

            Return dt

        Catch ex As Exception
            MessageBox.Show("Could not read RewardPromHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the description as a single value through Execute_Scalar_String; after a caught
    ''' exception the function ends without a Return, so VB hands back Nothing for the String.
    ''' </summary>
    Public Function GetPromotionDesc(ByVal iPromotionNo As String) As String
        Try
            SQL = "SELECT PromotionDesc" & _
                         " FROM RewardPromHeader" & _
                        " WHERE PromotionNo = " & CSQ(iPromotionNo)

            Return Execute_Scalar_String()

        Catch ex As Exception
            MessageBox.Show("Could not read RewardPromHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
