Imports System.Data.Odbc
Imports System.Text.RegularExpressions
Public Class Database
    ''' <summary>
    ''' Shared: one transaction, connection, command and adapter serve every instance. A transaction
    ''' begun through one instance is bound to the command that all others run on too, and replacing
    ''' any of these objects replaces it for all instances.
    ''' </summary>
    Private Shared _Odbc_Trans As Data.Odbc.OdbcTransaction
    Private Shared _Odbc_Conn As Data.Odbc.OdbcConnection
    Private Shared _Odbc_Cmd As Data.Odbc.OdbcCommand
    Private Shared _Odbc_Da As Data.Odbc.OdbcDataAdapter
    ''' <summary>
    ''' Per instance: holds the reader from the last Execute_Reader or Execute_Reader_ODBC call on
    ''' this instance, and callers read rows from it after the call.
    ''' </summary>
    Protected Odbc_Dr As Data.Odbc.OdbcDataReader

    Protected Const UID As String = "dba"
    Protected Const PWD As String = "YOUR_DB_PASSWORD"
    Private _ConnectionString As String
    ''' <summary>
    ''' The flag is per instance while the transaction object is shared. Helpers re-attach
    ''' _Odbc_Trans only when this instance's flag is True, and none of them clear the command's
    ''' Transaction otherwise.
    ''' </summary>
    Private _Exist_Transaction As Boolean
    Private _Exist_Connection As Boolean

    Private _Ds As DataSet
    ''' <summary>
    ''' Holds the last scalar result of any type. A failed call clears it, so the method returns
    ''' Nothing converted to the requested type, not what an earlier call left here.
    ''' </summary>
    Private _Object As Object
    ''' <summary>
    ''' A failed execute sets this to -1, so a failure returns -1, not the previous count.
    ''' </summary>
    Private _Record As Integer

    ''' <summary>
    ''' Input for every parameterless helper, and the place where each overload stores its text. The
    ''' MySQL rewrites change it in place, so after a call it holds the text as sent, not as the
    ''' caller set it.
    ''' </summary>
    Protected sSqlCmdText As String = ""
    ''' <summary>
    ''' Set False at the start of each fill and True only once the fill completes. A retried fill
    ''' sets it again, so the outer call returns the inner call's result from here.
    ''' </summary>
    Protected bRetriveOK As Boolean = False
    Protected recordAffect As Integer = 0

    Protected _ERR_MSG As String

#Region " Properties "
    Protected Friend ReadOnly Property Exist_Connection() As Boolean
        Get
            Return _Exist_Connection
        End Get
    End Property

    ''' <summary>
    ''' Setting this swaps the connection for every instance at once, and each helper uses whatever
    ''' is here on its next run.
    ''' </summary>
    Protected Friend Property ODBC_Connection() As Data.Odbc.OdbcConnection
        Get
            Return Me._Odbc_Conn
        End Get
        Set(ByVal Value As Data.Odbc.OdbcConnection)
            Me._Odbc_Conn = Value
        End Set
    End Property

    Protected Friend Property ODBC_Command() As Data.Odbc.OdbcCommand
        Get
            Return Me._Odbc_Cmd
        End Get
        Set(ByVal value As Data.Odbc.OdbcCommand)
            Me._Odbc_Cmd = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the shared connection directly, so it throws a NullReferenceException until
    ''' Open_Connection has created one.
    ''' </summary>
    Protected Friend ReadOnly Property ConnectionState() As ConnectionState
        Get
            Return _Odbc_Conn.State
        End Get
    End Property

    ''' <summary>
    ''' Setting this changes only the flag. True without BEGIN_TRANS makes the helpers attach
    ''' whatever _Odbc_Trans holds, Nothing included.
    ''' </summary>
    Protected Friend Property Exist_Transaction() As Boolean
        Get
            Return Me._Exist_Transaction
        End Get
        Set(ByVal Value As Boolean)
            Me._Exist_Transaction = Value
        End Set
    End Property

    Protected Friend Property ODBC_Transaction() As Data.Odbc.OdbcTransaction
        Get
            Return Me._Odbc_Trans
        End Get
        Set(ByVal Value As Data.Odbc.OdbcTransaction)
            Me._Odbc_Trans = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Replaces the shared connection and command with new ones, so every instance loses the old
    ''' command together with its parameters and bound transaction. The instance transaction flags
    ''' are not reset here.
    ''' </summary>
    Protected Friend Function Open_Connection() As Boolean
        Dim _Use_Connection_Type As String
        Try
            ' The setting is upper-cased, so "odbc" in any case counts as ODBC. For any other
            ' value nothing is opened, and the method goes straight to the pause and reports True.
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                ' Closes the old connection before the field is overwritten, so the replaced
                ' object is not left open.
                If Me._Odbc_Conn IsNot Nothing AndAlso Me._Odbc_Conn.State = ConnectionState.Open Then
                    Me._Odbc_Conn.Close()
                End If
                Me._Odbc_Conn = New Data.Odbc.OdbcConnection
                Me._Odbc_Cmd = New Data.Odbc.OdbcCommand

                With Me._Odbc_Conn
                    If .State = ConnectionState.Open Then
                        .Close()
                    End If
                    .ConnectionString = LANRERO.ConnectionString
                    ' Opening gives up after 3 seconds, and the OdbcException then lands in the
                    ' first Catch.
                    .ConnectionTimeout = 3
                    .Open()
                End With
            End If

            ' Blocks the calling thread for 1000 ms after every open attempt that did not throw.
            Threading.Thread.Sleep(1000)

            _Exist_Connection = True

        Catch ex As Data.Odbc.OdbcException
            _Exist_Connection = False
            MessageBox.Show(ex.Message, "ODBC-Open_Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As Exception
            _Exist_Connection = False
            MessageBox.Show(ex.Message, "Open_Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Me._Exist_Connection
    End Function

    ''' <summary>
    ''' Every path ends with the flag False, so the result is always False, whether or not the close
    ''' worked.
    ''' </summary>
    Protected Friend Function Close_Connection() As Boolean
        Dim _Use_Connection_Type As String
        Try
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                ' Only an Open connection is closed. The object itself is kept, so the later
                ' helpers can reopen it through their closed-state check.
                With _Odbc_Conn
                    If .State = ConnectionState.Open Then
                        .Close()
                    End If
                End With
            End If
            Me._Exist_Connection = False

        Catch ex As Data.Odbc.OdbcException
            _Exist_Connection = False
            MessageBox.Show(ex.Message, "ODBC-Close_Connection")
        Catch ex As Exception
            _Exist_Connection = False
            MessageBox.Show(ex.Message, "Close_Connection")
        End Try

        Return Me._Exist_Connection
    End Function

    ''' <summary>
    ''' Needs an open shared connection and a command from Open_Connection. Any exception, a Nothing
    ''' connection included, gives a dialog and False with the flag cleared.
    ''' </summary>
    Protected Friend Function BEGIN_TRANS() As Boolean
        Dim _Use_Connection_Type As String
        Try
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                ' With ReadCommitted, statements in this transaction see only data that other
                ' transactions have committed.
                Me._Odbc_Trans = Me._Odbc_Conn.BeginTransaction(IsolationLevel.ReadCommitted)
                ' Binds the transaction to the shared command now. Each helper binds it again
                ' while the flag is set, because Open_Connection can replace the command.
                Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
            End If
            ' For a non-ODBC setting the flag is set with no transaction behind it.
            Me._Exist_Transaction = True
            Return True
        Catch ex As Data.Odbc.OdbcException
            Me._Exist_Transaction = False
            MessageBox.Show(ex.Message, "ODBC_BEGIN_TRANS")
            Return False
        Catch ex As Exception
            Me._Exist_Transaction = False
            MessageBox.Show(ex.Message, "BEGIN_TRANS")
            Return False
        End Try
    End Function

    Protected Friend Sub COMMIT_TRANS()
        Dim _Use_Connection_Type As String
        Try
            ' With the flag False this only clears the flag again, so a second commit or rollback
            ' does nothing more.
            If Me._Exist_Transaction Then
                _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
                If _Use_Connection_Type = "ODBC" Then
                    ' If Commit throws, the lines after it are skipped: the flag stays True and
                    ' _Odbc_Trans is kept, so ROLLBACK_TRANS can still reach the transaction.
                    Me._Odbc_Trans.Commit()
                    Me._Odbc_Trans = Nothing
                End If
            End If
            Me._Exist_Transaction = False
        Catch ex As Data.Odbc.OdbcException
            MessageBox.Show(ex.Message, "ODBC-COMMIT_TRANS")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "COMMIT_TRANS")
        End Try
    End Sub
    Protected Friend Sub ROLLBACK_TRANS()
        Dim _Use_Connection_Type As String
        Try
            If Me._Exist_Transaction Then
                _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
                If _Use_Connection_Type = "ODBC" Then
                    ' If Rollback throws, the flag and the transaction stay as they were, and only
                    ' a dialog is shown.
                    Me._Odbc_Trans.Rollback()
                    Me._Odbc_Trans = Nothing
                End If
            End If
            Me._Exist_Transaction = False
        Catch ex As Data.Odbc.OdbcException
            MessageBox.Show(ex.Message, "ODBC-ROLLBACK_TRANS")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ROLLBACK_TRANS")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the SQL already in sSqlCmdText. Fill adds the rows to the table named iTableName in
    ''' dsData and creates that table if it is absent.
    ''' </summary>
    Protected Function Fill_DataSet(ByRef dsData As DataSet, ByVal iTableName As String) As Boolean
        Dim _Use_Connection_Type As String
        bRetriveOK = False
        Try
            ' The driver name must match exactly, case included. The ISNULL rewrite is a plain
            ' case-sensitive replace, so IsNull is left alone, while ISNULL anywhere in the text,
            ' even inside literals, is changed.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
                Quote_Limit_MySQL()
            End If

            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                ' Only the Closed state is checked. The result of Re_Connect_Login is not read, so
                ' the steps below run whatever it returned.
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If

                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If

                Me._Odbc_Cmd.CommandText = sSqlCmdText
                ' OdbcCommand.CommandTimeout counts seconds, so 3000 allows 50 minutes per
                ' statement.
                Me._Odbc_Cmd.CommandTimeout = 3000

                ' A new adapter is built each time around the shared command, so it carries the
                ' command's current text, transaction and parameters.
                Me._Odbc_Da = New Data.Odbc.OdbcDataAdapter(Me._Odbc_Cmd)
                ' With OverwriteChanges, an incoming row whose primary key matches an existing row
                ' replaces both its current and original values. Without a key, rows are appended.
                Me._Odbc_Da.FillLoadOption = Data.LoadOption.OverwriteChanges
                Me._Odbc_Da.Fill(dsData, iTableName)

            End If
            bRetriveOK = True

        Catch ex As Exception
            ' After a link failure that DataModule reconnected, the fill reruns with the already
            ' rewritten text. IFNULL contains no ISNULL and a quoted Limit is not matched again,
            ' so the rerun sends the same SQL. Each further 08S01 followed by a successful
            ' reconnect recurses again, with no count limit.
            If Return_Error_Database(ex, Err) Then
                Fill_DataSet(dsData, iTableName)
            End If
        End Try

        ' Read after the Try, so the result of a retried inner call is what comes back.
        Return Me.bRetriveOK
    End Function

    ''' <summary>
    ''' Stores iCmdText in sSqlCmdText first, so the text stays there for later parameterless calls.
    ''' </summary>
    Protected Function Fill_DataSet(ByRef dsData As DataSet, ByVal iCmdText As String, ByVal iTableName As String) As Boolean
        Dim _Use_Connection_Type As String
        bRetriveOK = False
        Try
            sSqlCmdText = iCmdText
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
                Quote_Limit_MySQL()
            End If

            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If

                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If

                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Odbc_Cmd.CommandTimeout = 3000

                Me._Odbc_Da = New Data.Odbc.OdbcDataAdapter(Me._Odbc_Cmd)
                Me._Odbc_Da.FillLoadOption = Data.LoadOption.OverwriteChanges
                Me._Odbc_Da.Fill(dsData, iTableName)

            End If
            bRetriveOK = True

        Catch ex As Exception
            ' Any error goes to Re_Connect_Login, with no dialog from here and no retry. The
            ' result stays False even when the reconnect succeeds.
            Re_Connect_Login(ex, Err)
        End Try

        Return Me.bRetriveOK
    End Function

    ''' <summary>
    ''' Fills a caller-supplied table rather than a DataSet. If dtData is Nothing, Fill throws and
    ''' the error lands in the Catch.
    ''' </summary>
    Protected Function Fill_DataTable(ByRef dtData As DataTable, ByVal iTableName As String) As Boolean
        Dim _Use_Connection_Type As String
        bRetriveOK = False
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
                Quote_Limit_MySQL()
            End If

            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If

                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If

                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Odbc_Cmd.CommandTimeout = 3000

                Me._Odbc_Da = New Data.Odbc.OdbcDataAdapter(Me._Odbc_Cmd)
                Me._Odbc_Da.FillLoadOption = Data.LoadOption.OverwriteChanges
                Me._Odbc_Da.Fill(dtData)
                ' The name is set after the fill, so it overrides any name the table had.
                dtData.TableName = iTableName
            End If
            bRetriveOK = True

        Catch ex As Exception
            ' The error is shown, but the fill is not retried even after a successful reconnect,
            ' and False is returned.
            Return_Error_Database(ex, Err)
        End Try

        Return Me.bRetriveOK
    End Function

    ''' <summary>
    ''' Works like the two-argument form, except that the text is passed in and errors go to
    ''' Re_Connect_Login with no dialog and no retry.
    ''' </summary>
    Protected Function Fill_DataTable(ByRef dtData As DataTable, ByVal iCmdText As String, ByVal iTableName As String) As Boolean
        Dim _Use_Connection_Type As String
        bRetriveOK = False
        Try
            sSqlCmdText = iCmdText
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
                Quote_Limit_MySQL()
            End If

            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If

                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If

                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Odbc_Cmd.CommandTimeout = 3000

                Me._Odbc_Da = New Data.Odbc.OdbcDataAdapter(Me._Odbc_Cmd)
                Me._Odbc_Da.FillLoadOption = Data.LoadOption.OverwriteChanges
                Me._Odbc_Da.Fill(dtData)
            End If
            bRetriveOK = True

        Catch ex As Exception
            Re_Connect_Login(ex, Err)
        End Try

        Return Me.bRetriveOK
    End Function

    ''' <summary>
    ''' Runs sSqlCmdText as a stored procedure and returns the row count from ExecuteNonQuery. Blank
    ''' text or a failure gives -1.
    ''' </summary>
    Protected Function Execute_NonQuery_PROC() As Integer
        ' sSqlCmdText must not be Nothing, because this Trim runs outside any Try.
        If sSqlCmdText.Trim = "" Then
            Me._Record = -1
            Return Me._Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' Only these three spellings of GETDATE() are rewritten; other casings reach the
                ' server as written.
                sSqlCmdText = sSqlCmdText.Replace("GETDATE()", "NOW()")
                sSqlCmdText = sSqlCmdText.Replace("getdate()", "NOW()")
                sSqlCmdText = sSqlCmdText.Replace("GetDate()", "NOW()")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                ' The shared command is set back to CommandType.Text when this call finishes.
                Me._Odbc_Cmd.CommandType = CommandType.StoredProcedure
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Record = Me._Odbc_Cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            Me._Record = -1
            ' There is no retry here: even when the reconnect succeeds, -1 is returned.
            Return_Error_Database(ex, Err)
        Finally
            If Me._Odbc_Cmd IsNot Nothing Then Me._Odbc_Cmd.CommandType = CommandType.Text
        End Try

        Return Me._Record
    End Function

    ''' <summary>
    ''' Returns the rows affected, or -1 for blank text or a failed execute. With _Not_Error_Alert
    ''' True, errors other than a lost link are not shown.
    ''' </summary>
    Protected Function Execute_NonQuery(Optional ByVal _Not_Error_Alert As Boolean = False) As Integer
        If sSqlCmdText.Trim = "" Then
            Me._Record = -1
            Return Me._Record
        End If

        ' The rewrites run before the Try, so a retry finds the text already rewritten and Limit
        ' already quoted.
        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")

            sSqlCmdText = sSqlCmdText.Replace("GETDATE()", "NOW()")
            sSqlCmdText = sSqlCmdText.Replace("getdate()", "NOW()")
            sSqlCmdText = sSqlCmdText.Replace("GetDate()", "NOW()")

            Quote_Limit_MySQL()
        End If

        Try
            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                ' For statements other than UPDATE, INSERT and DELETE, ExecuteNonQuery returns -1,
                ' which looks the same as a failure to the caller.
                Me._Record = Me._Odbc_Cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            Me._Record = -1
            ' The retry passes the default flag, so errors in the retry are shown even when the
            ' first call was silenced. The retry writes _Record, which the final Return hands
            ' back.
            If Return_Error_Database(ex, Err, _Not_Error_Alert) Then
                Execute_NonQuery()
            End If
        End Try

        Return Me._Record
    End Function

    ''' <summary>
    ''' The column Limit is a reserved word in MySQL. The reads and Execute_NonQuery give backticks
    ''' to the whole word "Limit" outside single-quoted literals, case-sensitively: CreditLimit,
    ''' Max_Limit, LimitAmt, `Limit`, "LIMIT 10" and 'Limit' in a text value are left alone, so
    ''' running it again changes nothing. Example: "SET Limit=5, CreditLimit=1" becomes
    ''' "SET `Limit`=5, CreditLimit=1".
    ''' </summary>
    Private Sub Quote_Limit_MySQL()
        ' Splitting on single quotes puts the text outside literals at even indexes. A doubled
        ' quote inside a literal adds an empty part and keeps that parity. For example, "a='x''y'
        ' Limit" splits into "a=", "x", "", "y", " Limit"; only indexes 0, 2 and 4 are searched,
        ' which gives "a='x''y' `Limit`".
        Dim parts() As String = sSqlCmdText.Split("'"c)
        For i As Integer = 0 To parts.Length - 1 Step 2
            ' \w covers letters, digits and underscore. Adding the backtick to both lookarounds
            ' keeps an already quoted `Limit` from being wrapped twice.
            parts(i) = Regex.Replace(parts(i), "(?<![\w`])Limit(?![\w`])", "`Limit`")
        Next
        sSqlCmdText = String.Join("'", parts)
    End Sub

    ''' <summary>
    ''' Despite its name, this passes no alert flag to Return_Error_Database, so dialogs are shown
    ''' as in Execute_NonQuery. Unlike that method, it does not quote Limit.
    ''' </summary>
    Protected Function Execute_NonQuery_NoMSG() As Integer
        If sSqlCmdText.Trim = "" Then
            Me._Record = -1
            Return Me._Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("GETDATE()", "NOW()")
                sSqlCmdText = sSqlCmdText.Replace("getdate()", "NOW()")
                sSqlCmdText = sSqlCmdText.Replace("GetDate()", "NOW()")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Record = Me._Odbc_Cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            Me._Record = -1
            If Return_Error_Database(ex, Err) Then
                ' A successful reconnect reruns the same rewritten text, and the rerun's _Record
                ' is returned.
                Execute_NonQuery_NoMSG()
            End If
        End Try

        Return Me._Record
    End Function

    ''' <summary>
    ''' Returns a single-row reader on the shared command. There is no connection-type check, so the
    ''' ODBC objects are used whatever the setting.
    ''' </summary>
    Protected Function Execute_Reader_ODBC() As Data.Odbc.OdbcDataReader
        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
            Quote_Limit_MySQL()
        End If

        Try
            If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                If LANRERO.ReConnectDatabase_Auto Then
                    Me._Odbc_Conn.Open()
                Else
                    Re_Connect_Login(Nothing, Nothing)
                End If
            End If
            Me._Odbc_Cmd.Connection = Me._Odbc_Conn
            If Me._Exist_Transaction Then
                Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
            End If
            Me._Odbc_Cmd.CommandText = sSqlCmdText
            ' SingleRow asks the driver for at most one row. The previous reader is not closed
            ' first, unlike in Execute_Reader.
            Me.Odbc_Dr = Me._Odbc_Cmd.ExecuteReader(CommandBehavior.SingleRow)

        Catch ex As Exception
            If Return_Error_Database(ex, Err) Then
                Execute_Reader_ODBC()
            End If

        End Try

        ' Odbc_Dr is not cleared on failure, so a failed call without a reconnect returns the
        ' reader an earlier call left.
        Return Me.Odbc_Dr
    End Function
    ''' <summary>
    ''' Leaves its result in Odbc_Dr instead of returning it.
    ''' </summary>
    Protected Sub Execute_Reader()
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
                Quote_Limit_MySQL()
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Try
                    ' Closes the previous reader first and ignores any error, such as Odbc_Dr
                    ' being Nothing on the first call.
                    Me.Odbc_Dr.Close()
                Catch ex As Exception

                End Try
                Me.Odbc_Dr = Me._Odbc_Cmd.ExecuteReader(CommandBehavior.SingleRow)
            End If

        Catch ex As Exception
            If Return_Error_Database(ex, Err) Then
                Execute_Reader()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row. A failure leaves _Object as Nothing, which comes
    ''' back as a Nothing String.
    ''' </summary>
    Protected Function Execute_Scalar_String() As String
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Object = CV.String(Me._Odbc_Cmd.ExecuteScalar)
            End If

        Catch ex As Exception
            Me._Object = Nothing
            If Return_Error_Database(ex, Err) Then
                Execute_Scalar_String()
            End If
        End Try

        Return Me._Object
    End Function

    ''' <summary>
    ''' Only upper-case GETDATE() is rewritten here.
    ''' </summary>
    Protected Function Execute_Scalar_Integer(Optional ByVal _Not_Error_Alert As Boolean = False) As Integer
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
                sSqlCmdText = sSqlCmdText.Replace("GETDATE()", "NOW()")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Object = CV.Integer(Me._Odbc_Cmd.ExecuteScalar)
            End If

        Catch ex As Exception
            Me._Object = Nothing
            ' The retry passes no flag, so its errors are shown even when this call was silenced.
            If Return_Error_Database(ex, Err, _Not_Error_Alert) Then
                Execute_Scalar_Integer()
            End If

        End Try

        ' After a failure _Object is Nothing, which converts to 0, so a result of 0 can mean
        ' either a failure or a real zero.
        Return Me._Object
    End Function

    ''' <summary>
    ''' The value comes back as a Long, so a result outside the Integer range is returned whole.
    ''' Any error here leads to a reconnect attempt and, if that succeeds, a retry.
    ''' </summary>
    Protected Function Execute_Scalar_Long() As Long
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Object = CV.Long(Me._Odbc_Cmd.ExecuteScalar)
            End If

        Catch ex As Exception
            Me._Object = Nothing
            ' Re_Connect_Login shows nothing for the original error. A dialog appears only if the
            ' reconnect call itself throws.
            If Re_Connect_Login(ex, Err) Then
                Execute_Scalar_Long()
            End If
        End Try

        Return Me._Object
    End Function

    Protected Function Execute_Scalar_Double() As Double
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
                ' Rewrites only ISNULL and isnull; mixed forms such as IsNull reach the server
                ' unchanged.
                sSqlCmdText = sSqlCmdText.Replace("isnull", "IFNULL")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Object = CV.Double(Me._Odbc_Cmd.ExecuteScalar)
            End If

        Catch ex As Exception
            Me._Object = Nothing
            If Return_Error_Database(ex, Err) Then
                Execute_Scalar_Double()
            End If
        End Try

        ' A failure returns 0.0, from Nothing converted to Double.
        Return Me._Object
    End Function

    Protected Function Execute_Scalar_Date() As Date
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Object = CV.Date(Me._Odbc_Cmd.ExecuteScalar)
            End If

        Catch ex As Exception
            Me._Object = Nothing
            If Return_Error_Database(ex, Err) Then
                Execute_Scalar_Date()
            End If
        End Try

        ' Nothing converts to Date's default, midnight on 1 January of year 1, which is what a
        ' failure returns.
        Return Me._Object
    End Function

    ''' <summary>
    ''' Stores the text, then runs it the same way as the parameterless form.
    ''' </summary>
    Protected Function Execute_NonQuery_PROC(ByVal iCmdText As String) As Integer
        sSqlCmdText = iCmdText
        If sSqlCmdText.Trim = "" Then
            Me._Record = -1
            Return Me._Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("GETDATE()", "NOW()")
                sSqlCmdText = sSqlCmdText.Replace("getdate()", "NOW()")
                sSqlCmdText = sSqlCmdText.Replace("GetDate()", "NOW()")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandType = CommandType.StoredProcedure
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Record = Me._Odbc_Cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            Me._Record = -1
            If Return_Error_Database(ex, Err) Then
                ' The retry uses the parameterless overload, which reads the same stored,
                ' rewritten text and sets StoredProcedure again. The Finally here resets the type
                ' after the retry as well.
                Execute_NonQuery_PROC()
            End If
        Finally
            If Me._Odbc_Cmd IsNot Nothing Then Me._Odbc_Cmd.CommandType = CommandType.Text
        End Try

        Return Me._Record
    End Function

    ''' <summary>
    ''' Stores the text and runs it as plain SQL. Unlike the parameterless Execute_NonQuery, this
    ''' overload does not quote Limit.
    ''' </summary>
    Protected Function Execute_NonQuery(ByVal iCmdText As String) As Integer
        sSqlCmdText = iCmdText
        If sSqlCmdText.Trim = "" Then
            Me._Record = -1
            Return Me._Record
        End If

        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSqlCmdText = sSqlCmdText.Replace("GETDATE()", "NOW()")
                sSqlCmdText = sSqlCmdText.Replace("getdate()", "NOW()")
                sSqlCmdText = sSqlCmdText.Replace("GetDate()", "NOW()")
            End If

            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Record = Me._Odbc_Cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            Me._Record = -1
            If Return_Error_Database(ex, Err) Then
                ' False binds to the Boolean overload, which reruns the stored text with errors
                ' shown.
                Execute_NonQuery(False)
            End If
        End Try

        Return Me._Record
    End Function

#Region "REAL Function"
    ''' <summary>
    ''' Returns True only when the inner exception, or an OdbcException itself when it has none,
    ''' carries SQLSTATE 08S01 (communication link failure) and DataModule reconnects. That path
    ''' shows no message. Otherwise it returns False and shows the error unless _Not_Error_Alert is
    ''' True.
    ''' </summary>
    Protected Function Return_Error_Database(ByVal ex_ As Exception, ByVal Err_ As ErrObject, Optional ByVal _Not_Error_Alert As Boolean = False) As Boolean
        Try
            ' Only exceptions that have an inner exception, or are OdbcExceptions, are parsed; all
            ' others go straight to the dialog below.
            If Not ex_.InnerException Is Nothing OrElse TypeOf ex_ Is Data.Odbc.OdbcException Then
                ' ODBC messages look like "ERROR [08S01] [Driver] text". Splitting on "] [" gives
                ' "ERROR [08S01" as the first part, and splitting that on " [" gives "ERROR" and
                ' "08S01", so index 1 holds the SQLSTATE.
                Dim iExceptionSplit() As String = Split(If(ex_.InnerException, ex_).Message, "] [")
                If iExceptionSplit.Length > 0 Then
                    ' If the first part has no " [", index 1 throws. The Catch shows that error,
                    ' and the general dialog below still runs afterwards.
                    If Split(iExceptionSplit(0), " [")(1) = "08S01" Then
                        ' Returns the reconnect result directly, so a failed reconnect also
                        ' returns False with no dialog.
                        Return DataModule.Re_Connect_Login()
                    End If
                End If
            End If
        Catch ex As Exception
            If Not _Not_Error_Alert Then
                MessageBox.Show(ex.Message, "Return_Error_Database")
            Else
            End If
        End Try

        ' When no Return was reached, the function ends without one and gives False, the Boolean
        ' default.
        If Not _Not_Error_Alert Then
            If Not ex_.InnerException Is Nothing Then
                MessageBox.Show(ex_.Message & vbNewLine & ex_.InnerException.Message, "Unknow error>>Return_Error_Database", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show(ex_.Message, "Unknow error>>Return_Error_Database", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the reconnect result, or False after a dialog if the reconnect call throws. Callers
    ''' use this result to decide whether to retry.
    ''' </summary>
    Protected Function Re_Connect_Login(ByVal ex_ As Exception, ByVal Err_ As ErrObject) As Boolean
        Dim rv As Boolean = False
        Try
            rv = DataModule.Re_Connect_Login()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Return_Error_Database")
        End Try

        Return rv
    End Function
#End Region

#Region "Over Write Function"
    ''' <summary>
    ''' This overload stores the text first and rewrites ISNULL, but does not quote Limit.
    ''' </summary>
    Protected Function Execute_Reader_ODBC(ByVal iCmdText As String) As Data.Odbc.OdbcDataReader
        sSqlCmdText = iCmdText
        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                If LANRERO.ReConnectDatabase_Auto Then
                    Me._Odbc_Conn.Open()
                Else
                    Re_Connect_Login(Nothing, Nothing)
                End If
            End If
            Me._Odbc_Cmd.Connection = Me._Odbc_Conn
            If Me._Exist_Transaction Then
                Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
            End If
            Me._Odbc_Cmd.CommandText = sSqlCmdText
            Me.Odbc_Dr = Me._Odbc_Cmd.ExecuteReader(CommandBehavior.SingleRow)

        Catch ex As Exception
            If Return_Error_Database(ex, Err) Then
                ' The retry goes through the parameterless overload, which also quotes Limit under
                ' the MySQL driver. Its reader is left in Odbc_Dr and returned below.
                Execute_Reader_ODBC()
            End If
        End Try
        Return Me.Odbc_Dr

    End Function

    ''' <summary>
    ''' Any error triggers a reconnect attempt with no dialog. A successful reconnect reruns through
    ''' the parameterless overload, whose own errors go through Return_Error_Database.
    ''' </summary>
    Protected Function Execute_Scalar_String(ByVal iCmdText As String) As String
        sSqlCmdText = iCmdText
        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Object = CV.String(Me._Odbc_Cmd.ExecuteScalar)
            End If

        Catch ex As Exception
            Me._Object = Nothing
            If Re_Connect_Login(ex, Err) Then
                Execute_Scalar_String()
            End If
        End Try
        Return Me._Object

    End Function
    ''' <summary>
    ''' Follows the same pattern as the String overload: any error triggers a reconnect attempt, and
    ''' success reruns through the parameterless Execute_Scalar_Integer.
    ''' </summary>
    Protected Function Execute_Scalar_Integer(ByVal iCmdText As String) As Integer
        sSqlCmdText = iCmdText
        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Object = CV.Integer(Me._Odbc_Cmd.ExecuteScalar)
            End If

        Catch ex As Exception
            Me._Object = Nothing
            If Re_Connect_Login(ex, Err) Then
                Execute_Scalar_Integer()
            End If
        End Try
        ' A failure without a successful reconnect returns 0, from Nothing converted to Integer.
        Return Me._Object

    End Function

    ''' <summary>
    ''' Only upper-case ISNULL is rewritten here, but a retry through the parameterless form also
    ''' rewrites isnull.
    ''' </summary>
    Protected Function Execute_Scalar_Double(ByVal iCmdText As String) As Double
        sSqlCmdText = iCmdText
        If LANRERO.DB_DRIVER = "MySQL ODBC" Then
            sSqlCmdText = sSqlCmdText.Replace("ISNULL", "IFNULL")
        End If

        Try
            Dim _Use_Connection_Type As String
            _Use_Connection_Type = LANRERO.Use_Connection_Type.ToUpper
            If _Use_Connection_Type = "ODBC" Then
                If Me._Odbc_Conn.State = Data.ConnectionState.Closed Then
                    If LANRERO.ReConnectDatabase_Auto Then
                        Me._Odbc_Conn.Open()
                    Else
                        Re_Connect_Login(Nothing, Nothing)
                    End If
                End If
                Me._Odbc_Cmd.Connection = Me._Odbc_Conn
                If Me._Exist_Transaction Then
                    Me._Odbc_Cmd.Transaction = Me._Odbc_Trans
                End If
                Me._Odbc_Cmd.CommandText = sSqlCmdText
                Me._Object = CV.Double(Me._Odbc_Cmd.ExecuteScalar)
            End If

        Catch ex As Exception
            Me._Object = Nothing
            If Return_Error_Database(ex, Err) Then
                Execute_Scalar_Double()
            End If
        End Try
        Return Me._Object

    End Function
#End Region

    ''' <summary>
    ''' Sets the command's parameters to the given values, in order, in place of any set before.
    ''' </summary>
    Protected Sub Set_Parameters(ByVal ParamArray iValues() As Object)
        ' The ODBC provider binds parameters by position to ? markers and ignores the "?" name.
        ' Parameters stay on the shared command for every later execute, from any instance, until
        ' they are cleared again or Open_Connection replaces the command.
        ODBC_Command.Parameters.Clear()
        For Each v As Object In iValues
            ' A Nothing value is added as it is. Passing one Object array as the only argument
            ' spreads its items into separate parameters.
            ODBC_Command.Parameters.AddWithValue("?", v)
        Next
    End Sub

    ''' <summary>
    ''' Turns a comma list of CSQ-quoted codes into " WHERE iField IN (?,?...)" with one command
    ''' parameter a code; an empty list gives "".
    ''' </summary>
    Protected Function Where_In_Parameters(ByVal iField As String, ByVal iQuotedList As String) As String
        ' Clears first, so the list's parameters become the only ones; an empty list still clears
        ' them.
        ODBC_Command.Parameters.Clear()
        Dim Marks As String = In_Parameters(iField, iQuotedList)
        If Marks = "" Then Return ""
        Return " WHERE " & Marks
    End Function

    ''' <summary>
    ''' " iField IN (?,?...)" for a comma list of CSQ-quoted codes, adding one command parameter a
    ''' code after those already set; an empty list gives "".
    ''' </summary>
    Protected Function In_Parameters(ByVal iField As String, ByVal iQuotedList As String) As String
        Dim Marks As String = ""
        ' A Nothing, empty or all-space list adds no parameters and gives "".
        If iQuotedList Is Nothing OrElse iQuotedList.Trim = "" Then Return ""
        ' Splitting on quote-comma-quote removes the inner quotes. "'A', 'B''C'" gives "'A" and
        ' "B''C'", so only the first item keeps a leading quote and only the last a trailing one.
        ' A list without quotes, such as "A,B", is not split and becomes one code.
        For Each Code As String In System.Text.RegularExpressions.Regex.Split(iQuotedList.Trim, "'\s*,\s*'")
            If Code.StartsWith("'") Then Code = Code.Substring(1)
            If Code.EndsWith("'") Then Code = Code.Substring(0, Code.Length - 1)
            If Marks.Length > 0 Then Marks &= ","
            Marks &= "?"
            ' Names run @p0, @p1 and so on from the current count, but binding is by position. A
            ' doubled quote turns back into one, so "B''C" is sent as B'C. With iField "Code", the
            ' list above gives " Code IN (?,?)" with A and B'C added.
            ODBC_Command.Parameters.AddWithValue("@p" & ODBC_Command.Parameters.Count, Code.Replace("''", "'"))
        Next
        Return " " & iField & " IN (" & Marks & ")"
    End Function

End Class
