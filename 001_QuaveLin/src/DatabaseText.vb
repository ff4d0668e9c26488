' Opens a data source through the Jet OLE DB provider with Extended Properties=Text and reads a
' named table into a DataSet. The path constructor opens _conn and makes cmd from it. Connection
' and Command let a caller replace either object, and the transaction methods act on whatever
' _conn and cmd hold at the time. GetDataText does not use cmd; it builds its own adapter on
' _conn.
Imports System.Data.OleDb
Public Class DatabaseText

    Protected _conn As OleDbConnection
    Private _pendingtrans As Boolean = False
    Private myTrans As OleDbTransaction

    Protected cmd As OleDbCommand

    Private _strProvider As String = "Provider=Microsoft.Jet.oledb.4.0; Extended Properties=Text; Data Source ="
    Private _strConnection As String

    Public Property StrConnection() As String
        Get
            Return _strConnection
        End Get
        Set(ByVal Value As String)
            _strConnection = Value
        End Set
    End Property
    ''' <summary>
    ''' Because _conn and cmd are public here, an instance built with the parameterless constructor
    ''' can be given both from outside before the other methods run.
    ''' </summary>
    Public Property Connection() As OleDbConnection
        Get
            Return _conn
        End Get
        Set(ByVal Value As OleDbConnection)

            _conn = Value

        End Set
    End Property
    Public Property Command() As OleDbCommand
        Get
            Return cmd

        End Get
        Set(ByVal Value As OleDbCommand)

            cmd = Value

        End Set
    End Property
    Public Property PendingTrans() As Boolean
        Get
            Return _pendingtrans
        End Get
        Set(ByVal Value As Boolean)
            _pendingtrans = Value
        End Set
    End Property
    Public Property Transaction() As OleDbTransaction
        Get
            Return myTrans
        End Get
        Set(ByVal Value As OleDbTransaction)

            myTrans = Value

        End Set
    End Property
    ''' <summary>
    ''' Needs both _conn and cmd to be set. The transaction is attached to cmd so that commands run
    ''' through it take part, and a second call while one is pending is ignored.
    ''' </summary>
    Public Sub BeginTrans()
        If Not _pendingtrans Then
            myTrans = _conn.BeginTransaction(IsolationLevel.ReadCommitted)
            cmd.Transaction = myTrans
            _pendingtrans = True
        End If
    End Sub

    Public Sub Commit()
        If _pendingtrans Then
            myTrans.Commit()
            _pendingtrans = False
            myTrans = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when no transaction is pending, and clears myTrans so that a later BeginTrans
    ''' can start again.
    ''' </summary>
    Public Sub Rollback()
        If _pendingtrans Then
            myTrans.Rollback()
            _pendingtrans = False
            myTrans = Nothing
        End If
    End Sub

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Under Mono, which has no OLE DB, this throws as Mono's OleDbConnection does, but before any
    ''' OleDb object is made: each one Mono makes throws again when finalized, which ends the program.
    ''' </summary>
    Public Sub New(ByVal iDatabasePath As String)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Throw New NotImplementedException("OleDb is not implemented.")
        _strConnection = _strProvider & iDatabasePath
        _conn = New OleDbConnection(StrConnection)
        _conn.Open()

        cmd = _conn.CreateCommand()
        ' TableDirect makes cmd treat its CommandText as a table name rather than a SQL statement.
        cmd.CommandType = CommandType.TableDirect

    End Sub

    ''' <summary>
    ''' The DataSet table is named after DBName exactly as passed. Any failure shows a message box
    ''' and returns Nothing.
    ''' </summary>
    Public Function GetDataText(ByVal DBName As String) As DataSet
        Try
            Dim ds As New DataSet
            Dim strsql As String = "SELECT * FROM " & DBName
            Dim da As New OleDbDataAdapter(strsql, _conn)
            da.Fill(ds, DBName)
            Return ds
        Catch oleEx As OleDb.OleDbException 'System.Data.OleDb.OleDbException
            MessageBox.Show("Could not read data from text!" & vbCrLf & oleEx.Message, "OleDB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Catch ex As Exception
            MessageBox.Show("Could not read data from text!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Needs _conn to be set, either by the path constructor or through the Connection property.
    ''' </summary>
    Public Sub CloseConnection()
        _conn.Close()
    End Sub

End Class
