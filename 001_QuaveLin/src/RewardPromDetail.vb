' Maintains RewardPromDetail rows, the rewards offered under a promotion, keyed by PromotionNo
' plus RewardCode. Each method stores its SQL in the inherited command-text field via the SQL
' property and then calls a base Execute or Fill method, so that assignment must come right before
' the call. Point and Qty are Integers placed into the SQL unquoted, while the string fields go
' through CSQ. The list read joins to Reward to add the reward name.
Imports System.Data.Odbc

Public Class RewardPromDetail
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
    ''' Point and Qty are Integer, so if the caller leaves them unset their default 0 is written
    ''' into the row.
    ''' </summary>
    Structure RewardPromDetailType
        Dim PromotionNo As String
        Dim RewardCode As String
        Dim Point As Integer
        Dim Qty As Integer
        Dim UnitName As String

    End Structure

    Public Function AddRewardPromDetail(ByVal record As RewardPromDetailType) As Int16
        Try
            ' Point and Qty are appended as bare numbers; Point 150 and Qty 2 appear as ", 150, 2,
            ' " in the VALUES list.
            SQL = "INSERT INTO RewardPromDetail(PromotionNo, RewardCode, Point, Qty, UnitName) " & _
                "VALUES(" & CSQ(record.PromotionNo) & ", " & _
                            CSQ(record.RewardCode) & ", " & _
                          record.Point & ", " & _
                          record.Qty & ", " & _
                          CSQ(record.UnitName) & ")"

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to RewardPromDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    Public Function EditRewardPromDetail(ByVal record As RewardPromDetailType) As Int16
        Try
            ' Only Point, Qty and UnitName change; PromotionNo and RewardCode form the key, so
            ' changing a reward code means deleting and re-adding the row.
            SQL = "UPDATE RewardPromDetail SET " & _
                        "Point = " & record.Point & ", " & _
                           "Qty = " & record.Qty & ", " & _
                      "UnitName = " & CSQ(record.UnitName) & _
                     " WHERE PromotionNo = " & CSQ(record.PromotionNo) & _
                       " AND RewardCode = " & CSQ(record.RewardCode)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to RewardPromDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes every detail row of a promotion at once. Unlike the other methods here, it rethrows
    ''' after the message box, so the caller's own handler also sees the failure and can stop
    ''' whatever it does next.
    ''' </summary>
    Public Function DeleteRewardPromDetail(ByVal iPromotionNo As String) As Int16
        Try
            SQL = "DELETE FROM RewardPromDetail" & _
                " WHERE PromotionNo = " & CSQ(iPromotionNo)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RewardPromDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Throw with no argument keeps the original exception and its stack trace.
            Throw
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes a single reward from a promotion; failures are swallowed after the message, unlike
    ''' the one-argument overload.
    ''' </summary>
    Public Function DeleteRewardPromDetail(ByVal iPromotionNo As String, ByVal iRewardCode As String) As Int16
        Try
            SQL = "DELETE FROM RewardPromDetail" & _
                " WHERE PromotionNo = " & CSQ(iPromotionNo) & _
                 " AND RewardCode = " & CSQ(iRewardCode)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RewardPromDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns the promotion's rewards with names from Reward, ordered by RewardCode; a detail row
    ''' whose RewardCode has no Reward row is omitted by the inner join.
    ''' </summary>
    Public Function GetRewardPromDetail(ByVal iPromotionNo As String) As DataTable
        Try
            SQL = "SELECT pd.PromotionNo, pd.RewardCode, r.RewardName, pd.Point, pd.Qty, pd.UnitName" & _
                         " FROM RewardPromDetail pd INNER JOIN Reward r ON pd.RewardCode = r.RewardCode" & _
                         " WHERE pd.PromotionNo = " & CSQ(iPromotionNo) & _
                " ORDER BY pd.RewardCode"

            Dim dt As New DataTable

            Fill_DataTable(dt, "RewardPromDetail")

            Return dt

        Catch ex As Exception
            MessageBox.Show("Could not read RewardPromDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Reads straight from RewardPromDetail without the join, so a row is found even when its
    ''' reward code is absent from Reward.
    ''' </summary>
    Public Function GetRewardPromDetail(ByVal iPromotionNo As String, ByVal iRewardCode As String) As DataTable
        Try
            SQL = "SELECT PromotionNo, RewardCode, Point, Qty, UnitName" & _
                         " FROM RewardPromDetail" & _
                        " WHERE PromotionNo = " & CSQ(iPromotionNo) & _
                          " AND RewardCode = " & CSQ(iRewardCode)

            Dim dt As New DataTable

            Fill_DataTable(dt, "RewardPromDetail")

            Return dt

        Catch ex As Exception
            MessageBox.Show("Could not read RewardPromDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

    Public Function SaveRewardPromDetail_(ByRef dt As DataTable, ByRef iTrans As OdbcTransaction) As Int16

        Return recordAffect
    End Function
End Class
