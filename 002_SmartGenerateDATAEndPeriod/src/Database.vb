' Runs SQL over ODBC for subclasses. A subclass opens the connection, may begin a transaction,
' then either puts SQL in cmdText or passes it as an argument, and calls a Fill, Execute_NonQuery,
' Execute_Reader or Execute_Scalar method before it commits or rolls back. The connection,
' command, transaction and data adapter are Shared, so every instance uses the same connection and
' command, while the connection and transaction flags belong to each instance. When
' LANRERO.DB_DRIVER is "MySQL ODBC", each query method rewrites SQL Server style text such as
' ISNULL before running it. An OdbcException does not leave the query methods: they return -1, 0,
' "", Nothing or False, store the message in _ERR_MSG, and some also show a message box.
Imports System.Data.Odbc
Imports System.Math
Imports System.Threading

Public Class Database
    ''' <summary>
    ''' These four are Shared across every instance. A connection opened or a transaction begun
    ''' through one instance is the one all the others use, and Open_Connection replaces them for
    ''' all instances.
    ''' </summary>
    Private Shared _Odbc_Trans As Odbc.OdbcTransaction
    Private Shared _Odbc_Conn As Odbc.OdbcConnection
    Private Shared _Odbc_Cmd As Odbc.OdbcCommand
    Private Shared _Odbc_Da As Odbc.OdbcDataAdapter
    ''' <summary>
    ''' Holds the last reader opened by Execute_Reader or Execute_Reader_ODBC. Execute_Reader closes
    ''' it before it opens another.
    ''' </summary>
    Protected Odbc_Dr As Odbc.OdbcDataReader
    Private _ConnectionString As String
    ''' <summary>
    ''' Each query method checks this per-instance flag before it attaches the shared transaction to
    ''' the command. BEGIN_TRANS sets it True, and so can the Exist_Transaction setter.
    ''' </summary>
    Private _Exist_Transaction As Boolean
    Private _Exist_Connection As Boolean
    Private _Ds As DataSet
    ''' <summary>
    ''' Holds the last scalar result. Each Execute_Scalar method stores its value here and returns
    ''' it through an implicit conversion to the declared return type.
    ''' </summary>
    Private _Object As Object
    ''' <summary>
    ''' Holds the last row count from a non-query, or -1 after blank text or an ODBC error.
    ''' </summary>
    Private _Record As Integer


    Protected Const UID As String = "dba"
    Protected Const PWD As String = "<password>"
    ''' <summary>
    ''' The parameterless overloads use this SQL, and the overloads with iCmdText overwrite it
    ''' first. Every method leaves the driver-rewritten text here, so after a MySQL call it holds
    ''' IFNULL where the caller wrote ISNULL.
    ''' </summary>
    Protected cmdText As String = ""
    ''' <summary>
    ''' Holds the outcome of the last Fill call. It is set True only after the adapter's Fill
    ''' returns, and False on an OdbcException.
    ''' </summary>
    Protected result As Boolean = False
    Protected recordAffect As Integer = 0
    ''' <summary>
    ''' Holds the message of the most recent OdbcException from any query method. A later successful
    ''' call does not clear it, so check a method's return value before reading it.
    ''' </summary>
    Protected _ERR_MSG As String

    Protected Friend ReadOnly Property Exist_Connection() As Boolean
        Get
            Return _Exist_Connection
        End Get
    End Property
    Protected Friend Property ODBC_Connection() As Odbc.OdbcConnection
        Get
            Return _Odbc_Conn
        End Get
        Set(ByVal Value As Odbc.OdbcConnection)
            _Odbc_Conn = Value
        End Set
    End Property
    Protected Friend Property ODBC_Command() As Odbc.OdbcCommand
        Get
            Return _Odbc_Cmd
        End Get
        Set(ByVal Value As Odbc.OdbcCommand)
            _Odbc_Cmd = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting this directly changes whether later calls attach ODBC_Transaction, without beginning
    ''' or ending a transaction.
    ''' </summary>
    Protected Friend Property Exist_Transaction() As Boolean
        Get
            Return _Exist_Transaction
        End Get
        Set(ByVal Value As Boolean)
            _Exist_Transaction = Value
        End Set
    End Property

    Protected Friend Property ODBC_Transaction() As Odbc.OdbcTransaction
        Get
            Return _Odbc_Trans
        End Get
        Set(ByVal Value As Odbc.OdbcTransaction)
            _Odbc_Trans = Value
        End Set
    End Property

#Region "Global Function"


    ''' <summary>
    ''' Builds a fresh shared connection from LANRERO.ConnectionString and a fresh shared command.
    ''' It returns True once the connection is open. Any exception is shown in a message box and
    ''' gives False.
    ''' </summary>
    Protected Friend Function Open_Connection() As Boolean
        Try
            ' Closes a connection still open from an earlier call, because the new OdbcConnection
            ' below replaces the shared field.
            If _Odbc_Conn IsNot Nothing AndAlso _Odbc_Conn.State = ConnectionState.Open Then _Odbc_Conn.Close()
            _Odbc_Conn = New Odbc.OdbcConnection
            ' A new command replaces the shared one and drops any Transaction or CommandType set
            ' on the old one.
            _Odbc_Cmd = New Odbc.OdbcCommand
            With _Odbc_Conn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = LANRERO.ConnectionString
                .Open()
            End With
            ' Waits one second after Open before reporting success, so every successful open takes
            ' at least that long.
            Thread.Sleep(1000)
            _Exist_Connection = True
        Catch Odbc_Ex As Odbc.OdbcException
            _Exist_Connection = False
            MessageBox.Show(Odbc_Ex.Message, "ODBC-Open_Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            _Exist_Connection = False
            MessageBox.Show(ex.Message, "Open_Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _Exist_Connection

    End Function

    ''' <summary>
    ''' Every path sets _Exist_Connection to False, so the return value is False whether the close
    ''' worked or an error was shown. A Nothing connection raises a NullReferenceException, which
    ''' the general Catch reports.
    ''' </summary>
    Protected Friend Function Close_Connection() As Boolean
        Try
            With _Odbc_Conn
                If .State = ConnectionState.Open Then .Close()
            End With
            _Exist_Connection = False
        Catch Odbc_Ex As Odbc.OdbcException
            _Exist_Connection = False
            MessageBox.Show(Odbc_Ex.Message, "ODBC-Close_Connection")
        Catch ex As Exception
            _Exist_Connection = False
            MessageBox.Show(ex.Message, "Close_Connection")

        End Try

        Return _Exist_Connection

    End Function

    ''' <summary>
    ''' Starts a ReadCommitted transaction on the shared connection, which must already be open. The
    ''' command gets the transaction now, and later query methods reattach it while the flag is
    ''' True. On any failure the flag stays False and a message is shown.
    ''' </summary>
    Protected Friend Sub BEGIN_TRANS()
        Try
            'Change ADO.NET 1.1 to 2.0
            _Odbc_Trans = _Odbc_Conn.BeginTransaction(IsolationLevel.ReadCommitted)
            _Odbc_Cmd.Transaction = _Odbc_Trans
            _Exist_Transaction = True
        Catch Odbc_Ex As Odbc.OdbcException
            _Exist_Transaction = False
            MessageBox.Show(Odbc_Ex.Message, "ODBC_BEGIN_TRANS")
        Catch ex As Exception
            _Exist_Transaction = False
            MessageBox.Show(ex.Message, "BEGIN_TRANS")
        End Try

    End Sub

    ''' <summary>
    ''' Without an active transaction it only clears the flag. If Commit throws, the flag and
    ''' ODBC_Transaction keep their values, so ROLLBACK_TRANS can still reach the transaction.
    ''' </summary>
    Protected Friend Sub COMMIT_TRANS()
        Try
            If _Exist_Transaction Then
                _Odbc_Trans.Commit()
                _Odbc_Trans = Nothing
            End If
            _Exist_Transaction = False
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show(Odbc_Ex.Message, "ODBC-COMMIT_TRANS")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "COMMIT_TRANS")
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same pattern as COMMIT_TRANS: a Rollback that throws leaves the flag True and
    ''' the transaction in place.
    ''' </summary>
    Protected Friend Sub ROLLBACK_TRANS()
        Try
            If _Exist_Transaction Then
                _Odbc_Trans.Rollback()
                _Odbc_Trans = Nothing
            End If
            _Exist_Transaction = False
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show(Odbc_Ex.Message, "ODBC-ROLLBACK_TRANS")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ROLLBACK_TRANS")
        End Try

    End Sub

    ''' <summary>
    ''' Runs cmdText through a new adapter on the shared command. It loads the rows into the table
    ''' named iTableName in dsData, and the adapter adds that table if it is missing.
    ''' OverwriteChanges gives rows whose primary key already exists the database values as both
    ''' current and original, so a refill discards local edits to them. Only an OdbcException is
    ''' caught.
    ''' </summary>
    Protected Function Fill_DataSet(ByRef dsData As DataSet, ByVal iTableName As String) As Boolean

        Try
            ' Performs a case-sensitive substring replace over the whole text, literals included.
            ' "ISNULL(Qty,0)" becomes "IFNULL(Qty,0)", but "isnull(" stays as written.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If
            _Odbc_Cmd.Connection = _Odbc_Conn
            ' Attaches the shared transaction only when this instance's flag is set. Otherwise the
            ' shared command keeps whatever Transaction it already had.
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText


            _Odbc_Da = New OdbcDataAdapter(_Odbc_Cmd)
            _Odbc_Da.FillLoadOption = LoadOption.OverwriteChanges
            _Odbc_Da.Fill(dsData, iTableName)
            result = True
        Catch Odbc_Ex As Odbc.OdbcException
            result = False
            MessageBox.Show(Odbc_Ex.Message, "ODBC-FillDataSet " & iTableName)
            _ERR_MSG = Odbc_Ex.Message

        End Try

        Return result
    End Function

    ''' <summary>
    ''' Works like the overload above, except that it takes the SQL as iCmdText and stores it in
    ''' cmdText first.
    ''' </summary>
    Protected Function Fill_DataSet(ByRef dsData As DataSet, ByVal iCmdText As String, ByVal iTableName As String) As Boolean

        Try
            cmdText = iCmdText
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText


            _Odbc_Da = New OdbcDataAdapter(_Odbc_Cmd)
            _Odbc_Da.FillLoadOption = LoadOption.OverwriteChanges
            _Odbc_Da.Fill(dsData, iTableName)
            result = True
        Catch Odbc_Ex As Odbc.OdbcException
            result = False
            MessageBox.Show(Odbc_Ex.Message, "ODBC-FillDataSet " & iTableName)
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Fills dtData directly, then renames it to iTableName. With OverwriteChanges, existing rows
    ''' matched by primary key take the database values, and other rows are appended.
    ''' </summary>
    Protected Function Fill_DataTable(ByRef dtData As DataTable, ByVal iTableName As String) As Boolean

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText


            _Odbc_Da = New OdbcDataAdapter(_Odbc_Cmd)
            _Odbc_Da.FillLoadOption = LoadOption.OverwriteChanges
            _Odbc_Da.Fill(dtData)
            dtData.TableName = iTableName

            result = True
        Catch Odbc_Ex As Odbc.OdbcException
            result = False
            MessageBox.Show(Odbc_Ex.Message, "ODBC-Fill_DataTable " & iTableName)
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Unlike the two-argument overload, this one leaves dtData.TableName unchanged, and iTableName
    ''' appears only in the error caption.
    ''' </summary>
    Protected Function Fill_DataTable(ByRef dtData As DataTable, ByVal iCmdText As String, ByVal iTableName As String) As Boolean

        Try
            cmdText = iCmdText
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText


            _Odbc_Da = New OdbcDataAdapter(_Odbc_Cmd)
            _Odbc_Da.FillLoadOption = LoadOption.OverwriteChanges
            _Odbc_Da.Fill(dtData)
            result = True
        Catch Odbc_Ex As Odbc.OdbcException
            result = False
            MessageBox.Show(Odbc_Ex.Message, "ODBC-Fill_DataTable " & iTableName)
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Sends cmdText as a stored procedure name. It returns the affected-row count from
    ''' ExecuteNonQuery, or -1 for blank text or an ODBC error.
    ''' </summary>
    Protected Function Execute_NonQuery_PROC() As Integer


        ' Blank or whitespace-only text returns -1 before the command is touched.
        If cmdText.Trim = "" Then
            _Record = -1
            Return _Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("GETDATE()", "NOW()")
                cmdText = cmdText.Replace("getdate()", "NOW()")
                cmdText = cmdText.Replace("GetDate()", "NOW()")
            End If
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            ' Sets the type on the shared command. The Finally block resets it.
            _Odbc_Cmd.CommandType = CommandType.StoredProcedure
            _Odbc_Cmd.CommandText = cmdText
            _Record = _Odbc_Cmd.ExecuteNonQuery()
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show(Odbc_Ex.Message + vbCrLf + cmdText, "ODBC-Execute_NonQuery_Proc")
            _Record = -1
            _ERR_MSG = Odbc_Ex.Message
        Finally
            ' The text methods never set CommandType on the shared command, so this puts it back
            ' to Text. Without the reset, the next plain SQL would be sent as a procedure name.
            _Odbc_Cmd.CommandType = CommandType.Text
        End Try

        Return _Record
    End Function

    ''' <summary>
    ''' Only this method backticks Limit. It also reopens a closed connection, which the
    ''' parameterless Execute_NonQuery_NoMSG and Execute_Scalar_String do as well.
    ''' </summary>
    Protected Function Execute_NonQuery() As Integer
        If cmdText.Trim = "" Then
            _Record = -1
            Return _Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
            ' Only the three spellings GETDATE(), getdate() and GetDate() are rewritten. Like
            ' ISNULL, they are replaced over the whole text, literals included, unlike the Limit
            ' rewrite below.
            cmdText = cmdText.Replace("GETDATE()", "NOW()")
            cmdText = cmdText.Replace("getdate()", "NOW()")
            cmdText = cmdText.Replace("GetDate()", "NOW()")
            ' Only the whole word Limit outside single-quoted literals gets backticks: CreditLimit,
            ' an already quoted `Limit` and 'Limit' in a text value are left alone. Example:
            ' "SET Limit = 2" becomes "SET `Limit` = 2".
            Dim parts() As String = cmdText.Split("'"c)
            ' Step 2 visits the even pieces, which lie outside quotes. "SET Note='Limit', Limit=1"
            ' splits into "SET Note=", "Limit" and ", Limit=1", and only the first and third are
            ' rewritten. An escaped '' inside a literal produces an empty piece, so the odd and
            ' even pieces still alternate between inside and outside the quotes.
            For i As Integer = 0 To parts.Length - 1 Step 2
                parts(i) = System.Text.RegularExpressions.Regex.Replace(parts(i), "(?<![\w`])Limit(?![\w`])", "`Limit`")
            Next
            cmdText = String.Join("'", parts)
        End If

        Try

            ' Reopens the shared connection with its existing connection string if it was closed,
            ' for example by Close_Connection.
            If _Odbc_Conn.State = ConnectionState.Closed Then
                _Odbc_Conn.Open()
            End If

            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            _Record = _Odbc_Cmd.ExecuteNonQuery()
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show("Error : " + vbCrLf + Odbc_Ex.Message + vbCrLf + cmdText, "ODBC-Execute_NonQuery")
            _Record = -1
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Record
    End Function

    ''' <summary>
    ''' Works like Execute_NonQuery but skips the Limit rewrite and the message box. A failure shows
    ''' only as the -1 return and in _ERR_MSG.
    ''' </summary>
    Protected Function Execute_NonQuery_NoMSG() As Integer
        If cmdText.Trim = "" Then
            _Record = -1
            Return _Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("GETDATE()", "NOW()")
                cmdText = cmdText.Replace("getdate()", "NOW()")
                cmdText = cmdText.Replace("GetDate()", "NOW()")
            End If

            If _Odbc_Conn.State = ConnectionState.Closed Then
                _Odbc_Conn.Open()
            End If

            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            _Record = _Odbc_Cmd.ExecuteNonQuery()
        Catch Odbc_Ex As Odbc.OdbcException
            _Record = -1
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Record
    End Function

    ''' <summary>
    ''' Returns a reader opened with SingleRow, so at most the first row is expected. It returns
    ''' Nothing after an ODBC error. The caller should close the reader before the shared connection
    ''' runs its next command.
    ''' </summary>
    Protected Function Execute_Reader_ODBC() As Odbc.OdbcDataReader

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If


        Try
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            Odbc_Dr = _Odbc_Cmd.ExecuteReader(CommandBehavior.SingleRow)
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show(Odbc_Ex.Message, "ODBC_Execute_Reader")
            Odbc_Dr = Nothing
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return Odbc_Dr
    End Function

    ''' <summary>
    ''' Returns nothing itself and leaves the reader in Odbc_Dr for the subclass to read.
    ''' </summary>
    Protected Sub Execute_Reader()

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If

            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText

            ' Closes the previous reader first, because the shared connection cannot run a new
            ' command while a reader is open. The empty Catch absorbs the NullReferenceException
            ' raised when no reader exists yet.
            Try
                Odbc_Dr.Close()
            Catch ex As Exception

            End Try

            Odbc_Dr = _Odbc_Cmd.ExecuteReader(CommandBehavior.SingleRow)
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show(Odbc_Ex.Message + vbCrLf + cmdText, "ODBC-Execute_Reader")
            Odbc_Dr = Nothing
            _ERR_MSG = Odbc_Ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Passes the first column of the first row through CV.String, or stores "" after an ODBC
    ''' error. An exception that is not an OdbcException reaches the caller.
    ''' </summary>
    Protected Function Execute_Scalar_String() As String

        Try

            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If

            ' Reopens a closed shared connection before running the query, as Execute_NonQuery
            ' does.
            If _Odbc_Conn.State = ConnectionState.Closed Then
                _Odbc_Conn.Open()
            End If

            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            _Object = CV.String(_Odbc_Cmd.ExecuteScalar)

        Catch Odbc_Ex As Odbc.OdbcException

            _Object = ""
            _ERR_MSG = Odbc_Ex.Message

        End Try

        Return _Object

    End Function

    ''' <summary>
    ''' After an ODBC error it returns 0, the same value a real zero result gives. Since _ERR_MSG is
    ''' never cleared, it cannot tell the two apart on its own.
    ''' </summary>
    Protected Function Execute_Scalar_Integer() As Integer

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If

            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            _Object = CV.Integer(_Odbc_Cmd.ExecuteScalar)
        Catch Odbc_Ex As Odbc.OdbcException
            _Object = 0
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Object

    End Function

    ''' <summary>
    ''' Declared As Long, so the value from CV.Long is returned whole, also outside the Integer range.
    ''' </summary>
    Protected Function Execute_Scalar_Long() As Long

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If

            _Odbc_Cmd.Connection = _Odbc_Conn

            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText

            _Object = CV.Long(_Odbc_Cmd.ExecuteScalar)
        Catch Odbc_Ex As Odbc.OdbcException
            _Object = 0
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Object

    End Function

    ''' <summary>
    ''' After an ODBC error it returns 0, with the message in _ERR_MSG.
    ''' </summary>
    Protected Function Execute_Scalar_Double() As Double

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If

            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            _Object = CV.Double(_Odbc_Cmd.ExecuteScalar)
        Catch Odbc_Ex As Odbc.OdbcException
            _Object = 0
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Object

    End Function

    ''' <summary>
    ''' On an ODBC error, _Object becomes Nothing, which becomes the default Date, equal to
    ''' Date.MinValue, when returned.
    ''' </summary>
    Protected Function Execute_Scalar_Date() As Date

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("ISNULL", "IFNULL")
            End If

            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText

            _Object = CV.Date(_Odbc_Cmd.ExecuteScalar)
        Catch Odbc_Ex As Odbc.OdbcException
            _Object = Nothing
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Object

    End Function

    ''' <summary>
    ''' Works like the parameterless stored-procedure overload after copying iCmdText into cmdText,
    ''' including the reset of CommandType to Text.
    ''' </summary>
    Protected Function Execute_NonQuery_PROC(ByVal iCmdText As String) As Integer

        cmdText = iCmdText

        If cmdText.Trim = "" Then
            _Record = -1
            Return _Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("GETDATE()", "NOW()")
                cmdText = cmdText.Replace("getdate()", "NOW()")
                cmdText = cmdText.Replace("GetDate()", "NOW()")
            End If
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandType = CommandType.StoredProcedure
            _Odbc_Cmd.CommandText = cmdText
            _Record = _Odbc_Cmd.ExecuteNonQuery()
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show(Odbc_Ex.Message + vbCrLf + cmdText, "ODBC-Execute_NonQuery_Proc")
            _Record = -1
            _ERR_MSG = Odbc_Ex.Message
        Finally
            _Odbc_Cmd.CommandType = CommandType.Text
        End Try

        Return _Record
    End Function

    ''' <summary>
    ''' Unlike the parameterless Execute_NonQuery, this one neither reopens a closed connection nor
    ''' backticks Limit.
    ''' </summary>
    Protected Function Execute_NonQuery(ByVal iCmdText As String) As Integer

        cmdText = iCmdText
        If cmdText.Trim = "" Then
            _Record = -1
            Return _Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If

        Try

            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = cmdText.Replace("GETDATE()", "NOW()")
                cmdText = cmdText.Replace("getdate()", "NOW()")
                cmdText = cmdText.Replace("GetDate()", "NOW()")
            End If
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            _Record = _Odbc_Cmd.ExecuteNonQuery()
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show(Odbc_Ex.Message + vbCrLf + cmdText, "ODBC-Execute_NonQuery")
            _Record = -1
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Record
    End Function

    ''' <summary>
    ''' Works like the parameterless Execute_Reader_ODBC after storing iCmdText in cmdText. The
    ''' returned reader is also kept in Odbc_Dr.
    ''' </summary>
    Protected Function Execute_Reader_ODBC(ByVal iCmdText As String) As OdbcDataReader
        cmdText = iCmdText

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If


        Try
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            Odbc_Dr = _Odbc_Cmd.ExecuteReader(CommandBehavior.SingleRow)
        Catch Odbc_Ex As Odbc.OdbcException
            MessageBox.Show(Odbc_Ex.Message, "ODBC_Execute_Reader")
            Odbc_Dr = Nothing
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return Odbc_Dr
    End Function


    ''' <summary>
    ''' Returns the ExecuteScalar value without passing it through CV.String and relies on the
    ''' implicit conversion of _Object to String on return. It does not reopen a closed connection.
    ''' </summary>
    Protected Function Execute_Scalar_String(ByVal iCmdText As String) As String

        cmdText = iCmdText

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            _Object = _Odbc_Cmd.ExecuteScalar
        Catch Odbc_Ex As Odbc.OdbcException
            _Object = ""
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Object

    End Function

    Protected Function Execute_Scalar_Integer(ByVal iCmdText As String) As Integer


        cmdText = iCmdText

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            ' Only an ODBC error from the query itself is caught here.
            _Object = CV.Integer(_Odbc_Cmd.ExecuteScalar)
        Catch Odbc_Ex As Odbc.OdbcException
            _Object = 0
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Object

    End Function

    ''' <summary>
    ''' Works like the parameterless Execute_Scalar_Double after storing iCmdText in cmdText, and
    ''' returns 0 after an ODBC error.
    ''' </summary>
    Protected Function Execute_Scalar_Double(ByVal iCmdText As String) As Double

        cmdText = iCmdText

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            cmdText = cmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            _Odbc_Cmd.Connection = _Odbc_Conn
            If _Exist_Transaction Then _Odbc_Cmd.Transaction = _Odbc_Trans
            _Odbc_Cmd.CommandText = cmdText
            _Object = CV.Double(_Odbc_Cmd.ExecuteScalar)
        Catch Odbc_Ex As Odbc.OdbcException
            _Object = 0
            _ERR_MSG = Odbc_Ex.Message
        End Try

        Return _Object

    End Function

#End Region
End Class
