' Builds one of three SQL queries over the SyncStat table, chosen by an option number, and returns
' the matching rows in a DataSet. Each private builder only writes query text into the inherited
' sSqlCmdText through mSQL. GetSyncStat then makes the inherited Fill_DataSet call, so a builder
' has to run before the fill. All three queries select the same per-table sync counters for one
' user name and sync type. They differ only in their date and count filters and in their ordering.
Imports System.Data.SqlClient
Public Class SyncStat : Inherits Database
    ''' <summary>
    ''' Alias for the inherited sSqlCmdText field, so every builder's writes land in state shared
    ''' with the base class.
    ''' </summary>
    Private Property mSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Option 1 filters by user and sync type only, so iDateSync is ignored. Option 2 adds the date
    ''' and bytes &gt; 0. Option 3 adds the date and requires both warnings and errors above zero.
    ''' Any other value runs no builder, and the fill then works with whatever text sSqlCmdText
    ''' already held.
    ''' </summary>
    Public Function GetSyncStat(ByVal iSalesNo As String, ByVal iDateSync As String, ByVal iSyncType As String, ByVal iOptionNum As Short) As DataSet
        Try
            Select Case iOptionNum
                Case 1
                    GetSyncStatBySalesByDate(iSalesNo, iSyncType)
                Case 2
                    GetSyncStatBySalesByDateMoreThanZero(iSalesNo, iSyncType, iDateSync)
                Case 3
                    GetSyncStatBySalesByDateWarningError(iSalesNo, iSyncType, iDateSync)
            End Select

            ' The result goes into a table named SyncStat. On any exception a message box is shown
            ' and Nothing is returned, so callers must check for Nothing.
            Dim aDS As DataSet = New DataSet
            Call Fill_DataSet(aDS, "SyncStat")
            Return aDS
        Catch ex As Exception
            MessageBox.Show("Could not read SyncStat data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The declared return value is never set; the useful effect is the query text. Rows are
    ''' ordered by user, then date, then table, because every date for the user is returned. For
    ''' example, two sync dates with three tables each come back as six rows grouped by date.
    ''' </summary>
    Private Function GetSyncStatBySalesByDate(ByVal iSalesNo As String, ByVal iSyncType As String) As Object
        Try
            mSQL = "   select  SyncStat.UserName,"
            mSQL &= "  SyncStat.TableName,"
            mSQL &= "  SyncStat.SyncDate,"
            mSQL &= "  SyncStat.SyncType,"
            mSQL &= "  SyncStat.warnings,"
            mSQL &= "  SyncStat.errors,"
            mSQL &= "  SyncStat.fetched_rows,"
            mSQL &= "  SyncStat.deleted_rows,"
            mSQL &= "  SyncStat.filtered_rows,"
            mSQL &= "  SyncStat.inserted_rows,"
            mSQL &= "  SyncStat.updated_rows,"
            mSQL &= "  SyncStat.conflicted_inserts,"
            mSQL &= "  SyncStat.conflicted_deletes,"
            mSQL &= "  SyncStat.conflicted_updates,"
            mSQL &= "  SyncStat.ignored_inserts,"
            mSQL &= "  SyncStat.ignored_deletes,"
            mSQL &= "  SyncStat.ignored_updates,"
            mSQL &= "  SyncStat.bytes,"
            mSQL &= "  SyncStat.deadlocks"
            mSQL &= "  from SyncStat"
            mSQL &= "  where  SyncStat.UserName = " & CSQ(iSalesNo)
            mSQL &= "  and  SyncStat.SyncType = " & CSQ(iSyncType)
            mSQL &= "  order by"
            mSQL &= "  SyncStat.UserName asc,"
            mSQL &= "  SyncStat.SyncDate asc,"
            mSQL &= "  SyncStat.TableName Asc"
        Catch ex As Exception
            ' A failure here is shown but not rethrown, so GetSyncStat still goes on to
            ' Fill_DataSet.
            MessageBox.Show(ex.Message, "GetSyncStatBySalesByDate")
        End Try
    End Function

    Private Function GetSyncStatBySalesByDateWarningError(ByVal iSalesNo As String, ByVal iSyncType As String, ByVal iDateSync As String) As Object
        Try
            mSQL = " select  SyncStat.UserName,"
            mSQL &= " SyncStat.TableName,"
            mSQL &= "  SyncStat.SyncDate,"
            mSQL &= " SyncStat.SyncType,"
            mSQL &= " SyncStat.warnings,"
            mSQL &= " SyncStat.errors,"
            mSQL &= " SyncStat.fetched_rows,"
            mSQL &= " SyncStat.deleted_rows,"
            mSQL &= " SyncStat.filtered_rows,"
            mSQL &= " SyncStat.inserted_rows,"
            mSQL &= " SyncStat.updated_rows,"
            mSQL &= " SyncStat.conflicted_inserts,"
            mSQL &= " SyncStat.conflicted_deletes,"
            mSQL &= " SyncStat.conflicted_updates,"
            mSQL &= " SyncStat.ignored_inserts,"
            mSQL &= " SyncStat.ignored_deletes,"
            mSQL &= " SyncStat.ignored_updates,"
            mSQL &= " SyncStat.bytes,"
            mSQL &= " SyncStat.deadlocks"
            mSQL &= " from SyncStat "
            mSQL &= " where SyncStat.UserName = " & CSQ(iSalesNo)
            mSQL &= " and  SyncStat.SyncDate = " & CSQ(iDateSync)
            mSQL &= " and  SyncStat.SyncType = " & CSQ(iSyncType)
            ' Both conditions must hold, so a row with 3 warnings and 0 errors is excluded.
            mSQL &= " and  SyncStat.warnings > 0"
            mSQL &= " and  SyncStat.errors > 0 order by"
            ' The date is fixed by the filter, so ordering needs only user and table.
            mSQL &= " SyncStat.UserName asc,"
            mSQL &= " SyncStat.TableName Asc "
        Catch ex As Exception

        End Try
    End Function

    Private Function GetSyncStatBySalesByDateMoreThanZero(ByVal iSalesNo As String, ByVal iSyncType As String, ByVal iDateSync As String) As Object
        Try
            mSQL = "  select  SyncStat.UserName,"
            mSQL &= "   SyncStat.TableName,"
            mSQL &= "  SyncStat.SyncDate,"
            mSQL &= "   SyncStat.SyncType,"
            mSQL &= "   SyncStat.warnings,"
            mSQL &= "   SyncStat.errors,"
            mSQL &= "   SyncStat.fetched_rows,"
            mSQL &= "   SyncStat.deleted_rows,"
            mSQL &= "   SyncStat.filtered_rows,"
            mSQL &= "   SyncStat.inserted_rows,"
            mSQL &= "   SyncStat.updated_rows,"
            mSQL &= "   SyncStat.conflicted_inserts,"
            mSQL &= "   SyncStat.conflicted_deletes,"
            mSQL &= "   SyncStat.conflicted_updates,"
            mSQL &= "   SyncStat.ignored_inserts,"
            mSQL &= "   SyncStat.ignored_deletes,"
            mSQL &= "   SyncStat.ignored_updates,"
            mSQL &= "   SyncStat.bytes,"
            mSQL &= "   SyncStat.deadlocks"
            mSQL &= "  from  SyncStat"
            mSQL &= "  where  SyncStat.UserName = " & CSQ(iSalesNo)
            mSQL &= "  and  SyncStat.SyncDate = " & CSQ(iDateSync)
            mSQL &= "  and  SyncStat.SyncType = " & CSQ(iSyncType)
            ' Keeps only tables that moved data on that date. A row with bytes = 0 is dropped even
            ' if it reported warnings or errors.
            mSQL &= "  and  SyncStat.bytes > 0 order by"
            mSQL &= "   SyncStat.UserName asc,"
            mSQL &= "   SyncStat.TableName asc"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSyncStatBySalesByDateMoreThanZero")
        End Try
    End Function

End Class
