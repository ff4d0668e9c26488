Imports System.Data.Odbc
Imports System.Diagnostics
Imports System.IO

''' <summary>
''' Makes the database quavelin_test_<process id> from 001_QuaveLin/db/schema.sql on the MariaDB that .ci/run
''' starts (user quavelin on 127.0.0.1), and points the program's connection at it the way the
''' login does: LANRERO.ConnectionString and LANRERO.DB_DRIVER.
''' </summary>
Public Class DatabaseFixture
    Implements IDisposable
    ' A database of this run's own (dropped at its end), so that runs side by side do not meet.
    Public Shared ReadOnly DBName As String = "quavelin_test_" & Process.GetCurrentProcess().Id
    Public Const DBUser As String = "quavelin"
    Public Const DBPassword As String = "quavelin"
    Public Shared ReadOnly ConnectionString As String = "Driver={MySQL ODBC 8.0 Unicode Driver};Server=127.0.0.1;Port=3306;" &
        "Database=" & DBName & ";Uid=" & DBUser & ";Pwd=" & DBPassword & ";Option=3;"

    Public Sub New()
        ' The data folders that the build puts beside QuaveLin.exe (DataFolder in QuaveLin.vbproj),
        ' beside the running exe, here the test host.
        For Each folder As String In {"GIS", "REPORT_EXCEL", "REPORT_PDF", "Import"}
            Directory.CreateDirectory(Path.Combine(Application.StartupPath, folder))
        Next
        RunSql("", "DROP DATABASE IF EXISTS " & DBName & "; CREATE DATABASE " & DBName & " CHARACTER SET utf8mb4;")
        RunSql(DBName, "source " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"))
        LANRERO.ConnectionString = ConnectionString
        LANRERO.DB_DRIVER = "MySQL ODBC"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RunSql("", "DROP DATABASE IF EXISTS " & DBName & ";")
    End Sub

    ''' <summary>Runs SQL through the mysql client, as .ci/run loads the schema.</summary>
    Friend Shared Sub RunSql(ByVal db As String, ByVal sql As String)
        Dim psi As New ProcessStartInfo("mysql", "-h127.0.0.1 -P3306 -u" & DBUser & " -e """ & sql & """ " & db) With {
            .UseShellExecute = False, .RedirectStandardError = True}
        psi.EnvironmentVariables("MYSQL_PWD") = DBPassword
        Using p As Process = Process.Start(psi)
            Dim err As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            ' An error in a sourced file does not set the exit code.
            If p.ExitCode <> 0 OrElse err.Contains("ERROR") Then Throw New InvalidOperationException("mysql: " & err)
        End Using
    End Sub
End Class

<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of DatabaseFixture)
End Class

''' <summary>The tests' own SQL on the program's connection (the fixture's database).</summary>
Public Class Db
    Inherits Database
    Public Sub Open()
        If ODBC_Connection Is Nothing OrElse ODBC_Connection.State <> ConnectionState.Open Then Open_Connection()
    End Sub
    Public Sub Run(ByVal sql As String)
        Open()
        sSqlCmdText = sql
        Execute_NonQuery()
    End Sub
    ''' <summary>Deletes every row of the tables.</summary>
    Public Sub Clear(ByVal ParamArray tables() As String)
        For Each t As String In tables
            Run("DELETE FROM " & t)
        Next
    End Sub
    ''' <summary>The first column of the first row, or Nothing when there is none.</summary>
    Public Function Value(ByVal sql As String) As Object
        Open()
        Dim dt As New DataTable
        sSqlCmdText = sql
        Fill_DataTable(dt, "T")
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function
    ''' <summary>The first value as the program's Execute_Scalar_String reads it.</summary>
    Public Function Text(ByVal sql As String) As String
        Open()
        sSqlCmdText = sql
        Return Execute_Scalar_String()
    End Function
End Class

''' <summary>The tests' own SQL on a connection of their own to the fixture's database.</summary>
Public Module DirectSql
    ''' <summary>Runs each statement of a ";"-separated list.</summary>
    Public Sub Exec(ByVal sql As String)
        Using cn As New OdbcConnection(DatabaseFixture.ConnectionString)
            cn.Open()
            For Each s As String In sql.Split(";"c)
                If s.Trim <> "" Then
                    Using cmd As New OdbcCommand(s, cn)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            Next
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String) As String
        Using cn As New OdbcConnection(DatabaseFixture.ConnectionString)
            cn.Open()
            Using cmd As New OdbcCommand(sql, cn)
                Return Convert.ToString(cmd.ExecuteScalar())
            End Using
        End Using
    End Function
End Module
