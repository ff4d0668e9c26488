' Wraps one SqlConnection and one SqlCommand behind query helpers. Both are kept in Shared fields,
' so every instance and subclass uses the same pair. A SqlException is shown in a MessageBox and
' turned into a fallback value instead of being thrown. A caller opens the link with
' Connect_SQLServer or supplies one through Initial_Connection, sets the protected cmdText, then
' calls Fill_DataSet, Execute_NonQuery, Execute_Reader or an Execute_Scalar_* helper. Each helper
' first calls ReOpen_SQL and, while BEGIN_TRANS has left a transaction pending, attaches it to its
' command until COMMIT_TRANS or ROLLBACK_TRANS clears it.
Imports System.Data.SqlClient
Public Class SQLServer

    ''' <summary>
    ''' LOGON groups server, database, user and password strings; none of the shown code reads or
    ''' fills it.
    ''' </summary>
    Friend Structure LOGON
        Friend ServerName As String
        Friend DatabaseName As String
        Friend UserID As String
        Friend Passward As String
    End Structure
    ''' <summary>
    ''' Holds the last string passed to Connect_SQLServer.
    ''' </summary>
    Private _strconn_sql As String = "" '<---Connection String to SQL Server
    ''' <summary>
    ''' Shared, so a connect on any instance replaces the connection that every instance and the
    ''' Shared Connection property see.
    ''' </summary>
    Private Shared _conn_SQL As SqlConnection
    Private Shared _cmd_SQL As SqlCommand
    ''' <summary>
    ''' Set by BEGIN_TRANS and set to Nothing after a successful commit or rollback; each helper
    ''' copies it onto its command while _HasTransaction is True.
    ''' </summary>
    Private _transaction As SqlTransaction

    Private _da As SqlDataAdapter
    Private _ds As DataSet
    Private _object As Object
    Private _record As Int32

    ''' <summary>
    ''' These flags belong to each instance, while the connection is Shared, so one instance's flag
    ''' can disagree with a connection another instance opened or closed.
    ''' </summary>
    Private _HasConnection As Boolean = False
    Private _HasTransaction As Boolean = False

    Private _servername As String = "SQL"
    Private _databasename As String = "EU_P2"
    Private _userid As String = "sa"
    Private _password As String = "YOUR_PASSWORD"

    Protected dread As SqlDataReader
    ''' <summary>
    ''' Subclasses set cmdText before calling any fill or execute helper, each of which runs it as
    ''' the SQL text.
    ''' </summary>
    Protected cmdText As String = ""
    Protected result As Boolean = False
    Protected record As Int32 = 0

    ''' <summary>
    ''' Takes an existing connection and command instead of building them, binds the command to the
    ''' connection and stores both in the Shared fields; it neither opens the connection nor sets
    ''' _HasConnection.
    ''' </summary>
    Protected Sub Initial_Connection(ByVal iConn As SqlConnection, _
                      ByVal iCmd As SqlCommand)

        _conn_SQL = iConn
        _cmd_SQL = iCmd
        _cmd_SQL.Connection = _conn_SQL
    End Sub

    Friend ReadOnly Property HasConnection() As Boolean
        Get
            Return _HasConnection
        End Get
    End Property

    Friend ReadOnly Property HasTransaction() As Boolean
        Get
            Return _HasTransaction
        End Get
    End Property

    Friend Shared ReadOnly Property Connection() As SqlConnection
        Get
            Return _conn_SQL
        End Get
    End Property

    Friend Shared ReadOnly Property Command() As SqlCommand
        Get
            Return _cmd_SQL
        End Get
    End Property

    Friend WriteOnly Property ServerName() As String
        Set(ByVal _svr As String)
            _servername = _svr
        End Set
    End Property

    Friend WriteOnly Property DatabaseName() As String
        Set(ByVal _db As String)
            _databasename = _db
        End Set
    End Property

    Friend WriteOnly Property UserId() As String
        Set(ByVal _uid As String)
            _userid = _uid
        End Set
    End Property

    Friend WriteOnly Property Password() As String
        Set(ByVal _pwd As String)
            _password = _pwd
        End Set
    End Property

    ''' <summary>
    ''' Each call builds a new connection and command, replacing the Shared ones, and returns True
    ''' only when Open succeeds; only SqlException is caught, so an invalid connection string's
    ''' ArgumentException reaches the caller.
    ''' </summary>
    Friend Function Connect_SQLServer(ByVal strConnection As String) As Boolean
        Try
            _strconn_sql = strConnection
            _conn_SQL = New SqlConnection
            _cmd_SQL = New SqlCommand
            With _conn_SQL
                .ConnectionString = _strconn_sql
                If .State = ConnectionState.Closed Then .Open()
            End With
            _HasConnection = True
        Catch sqlEx As SqlException
            MessageBox.Show(sqlEx.Message, "Connect_SQLServer")
            _HasConnection = False
        End Try
        Return _HasConnection
    End Function

    ''' <summary>
    ''' Returns the flag as text, which is "False" on both the normal and the error path.
    ''' </summary>
    Friend Function Disconnect_SQLServer() As String
        Try
            With _conn_SQL
                If .State = ConnectionState.Open Then
                    .Close()
                End If
            End With
            _HasConnection = False
        Catch sqlEx As SqlException
            MessageBox.Show(sqlEx.Message, "Disconnect_SQLServer")
            _HasConnection = False
        End Try
        Return CStr(_HasConnection)
    End Function

    ''' <summary>
    ''' Every helper calls this so a connection closed by Disconnect_SQLServer is reopened; a failed
    ''' Open only shows a message, and the helper still goes on to run its command.
    ''' </summary>
    Private Function ReOpen_SQL() As Boolean
        Try
            With _conn_SQL
                If .State = ConnectionState.Closed Then
                    .Open()
                End If
            End With
            _HasConnection = True
        Catch sqlEx As SqlException
            MessageBox.Show(sqlEx.Message, "ReOpen_SQL")
            _HasConnection = False
        End Try
        Return _HasConnection
    End Function

    ''' <summary>
    ''' Starts a ReadCommitted transaction on the Shared connection and puts it on the Shared
    ''' command; on a closed connection BeginTransaction throws InvalidOperationException, which the
    ''' second handler catches, leaving _HasTransaction False.
    ''' </summary>
    Protected Friend Sub BEGIN_TRANS()
        Try
            _transaction = _conn_SQL.BeginTransaction(IsolationLevel.ReadCommitted)
            _cmd_SQL.Transaction = _transaction
            _HasTransaction = True
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "SQL_BEGIN_TRANS")
            _HasTransaction = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BEGIN_TRANS")
            _HasTransaction = False
        End Try
    End Sub

    Protected Friend Sub COMMIT_TRANS()
        Try
            ' With no pending transaction this only resets the flag; if Commit throws, both
            ' _transaction and _HasTransaction stay set.
            If _HasTransaction Then
                _transaction.Commit()
                _transaction = Nothing
            End If
            _HasTransaction = False
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "SQL_COMMIT_TRANS")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "COMMIT_TRANS")
        End Try
    End Sub

    Protected Friend Sub ROLLBACK_TRANS()
        Try
            ' Same rules as COMMIT_TRANS: no pending transaction only resets the flag, and a
            ' failed Rollback leaves both fields set.
            If _HasTransaction Then
                _transaction.Rollback()
                _transaction = Nothing
            End If
            _HasTransaction = False
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "SQL_ROLLBACK_TRANS")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ROLLBACK_TRANS")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the table named iTableName inside dsData from cmdText and returns the same DataSet; on
    ''' SqlException it returns dsData unchanged.
    ''' </summary>
    Protected Friend Function Fill_DataSet(ByRef dsData As DataSet, ByVal iTableName As String) As DataSet

        Try
            ReOpen_SQL()
            ' While a transaction is pending on the connection, the adapter's command must carry
            ' _transaction or SqlClient refuses it.
            _da = New SqlDataAdapter(cmdText, _conn_SQL)
            If _HasTransaction Then
                _da.SelectCommand.Transaction = _transaction
            End If
            ' When the table has a primary key, OverwriteChanges replaces current and original
            ' values of matching rows, so filling again refreshes rows instead of adding
            ' duplicates.
            _da.FillLoadOption = LoadOption.OverwriteChanges
            _da.Fill(dsData, iTableName)
        Catch sqlEx As SqlException
            MessageBox.Show(sqlEx.Message, iTableName & " SQL_FillDataSet")
        End Try
        Return dsData
    End Function

    Protected Friend Function Execute_NonQuery() As Int32
        ' Blank or whitespace-only text returns -1 without touching the database, the same value a
        ' SqlException gives.
        If cmdText.Trim = "" Then
            _record = -1
            Return _record
        Else
            Try
                ReOpen_SQL()
                _cmd_SQL.Connection = _conn_SQL
                If _HasTransaction Then
                    _cmd_SQL.Transaction = _transaction
                End If

                _cmd_SQL.CommandText = cmdText
                ' Rows affected; statements such as DDL also report -1.
                _record = _cmd_SQL.ExecuteNonQuery
            Catch ex As SqlException
                MessageBox.Show(ex.Message, "SQL_Execute_NonQuery")
                _record = -1
            End Try
        End If
        Return _record
    End Function

    ''' <summary>
    ''' The reader stays open on the Shared connection, and the caller must close it before that
    ''' connection runs another command.
    ''' </summary>
    Protected Friend Function Execute_Reader() As SqlDataReader

        Try
            ReOpen_SQL()
            _cmd_SQL.Connection = _conn_SQL
            If _HasTransaction Then
                _cmd_SQL.Transaction = _transaction
            End If
            _cmd_SQL.CommandText = cmdText
            ' SingleRow tells the provider the result should be one row, so callers should read
            ' only the first.
            dread = _cmd_SQL.ExecuteReader(CommandBehavior.SingleRow)
        Catch sqlEx As SqlException
            MessageBox.Show(sqlEx.Message, "SQL_Execute_Reader")
            dread = Nothing
        End Try
        Return dread
    End Function

    ''' <summary>
    ''' Errors show a message and give "". No row gives Nothing, and a DBNull value makes CType throw
    ''' InvalidCastException.
    ''' </summary>
    Protected Friend Function Execute_Scalar_String() As String

        Try
            ReOpen_SQL()
            _cmd_SQL.Connection = _conn_SQL
            If _HasTransaction Then
                _cmd_SQL.Transaction = _transaction
            End If
            _cmd_SQL.CommandText = cmdText
            _object = _cmd_SQL.ExecuteScalar
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "SQL_Execute_Scalar_String")
            _object = ""
        End Try
        Return CType(_object, String)
    End Function
    ''' <summary>
    ''' Errors give 0; no row gives Nothing, which CType turns into 0; a decimal such as 3.5 is
    ''' rounded by CType to 4; DBNull throws InvalidCastException.
    ''' </summary>
    Protected Friend Function Execute_Scalar_Integer() As Int32

        Try
            ReOpen_SQL()
            _cmd_SQL.Connection = _conn_SQL
            If _HasTransaction Then
                _cmd_SQL.Transaction = _transaction
            End If
            _cmd_SQL.CommandText = cmdText
            _object = _cmd_SQL.ExecuteScalar
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "SQL_Execute_Scalar_Integer")
            _object = 0
        End Try
        Return CType(_object, Int32)
    End Function
    ''' <summary>
    ''' Errors and an empty result both end as 0; a DBNull value throws InvalidCastException.
    ''' </summary>
    Protected Friend Function Execute_Scalar_Double() As Double

        Try
            ReOpen_SQL()
            _cmd_SQL.Connection = _conn_SQL
            If _HasTransaction Then
                _cmd_SQL.Transaction = _transaction
            End If
            _cmd_SQL.CommandText = cmdText
            _object = _cmd_SQL.ExecuteScalar
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "SQL_Execute_Scalar_Double")
            _object = 0
        End Try
        Return CType(_object, Double)
    End Function
    ''' <summary>
    ''' Errors and an empty result both give Nothing, which CType turns into Date.MinValue; a DBNull
    ''' value throws InvalidCastException.
    ''' </summary>
    Protected Friend Function Execute_Scalar_Date() As Date

        Try
            ReOpen_SQL()
            _cmd_SQL.Connection = _conn_SQL
            If _HasTransaction Then
                _cmd_SQL.Transaction = _transaction
            End If
            _cmd_SQL.CommandText = cmdText
            _object = _cmd_SQL.ExecuteScalar
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "SQL_Execute_Scalar_Date")
            _object = Nothing
        End Try
        Return CType(_object, Date)
    End Function

End Class
