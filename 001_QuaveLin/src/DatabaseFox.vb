' Opens a dBASE III data source through the Jet OLE DB provider, runs commands on it and reads
' whole tables from it into DataSets. The path constructor opens the connection and binds the
' shared cmd to it. ExecuteCommand, the transaction methods, GetDataFox and CloseConnection all
' use that connection, so the parameterless constructor gives a working object only once a
' subclass sets _conn. BeginTrans, Commit and Rollback keep _pendingtrans and myTrans in step, so
' at most one transaction is open at a time.
Imports System
Imports System.Data.OleDb

Public Class DatabaseFox

    Protected _conn As OleDbConnection
    Private _pendingtrans As Boolean = False
    Private myTrans As OleDbTransaction
    ''' <summary>
    ''' Created at field initialization, so cmd exists even after the parameterless constructor,
    ''' though with no connection.
    ''' </summary>
    Protected cmd As New OleDbCommand

    Private _strProvider As String = "Provider=Microsoft.Jet.oledb.4.0; Extended Properties=dBASE III; Data Source ="
    Private _strConnection As String


    Public Property StrConnection() As String
        Get
            Return _strConnection
        End Get
        Set(ByVal Value As String)
            _strConnection = Value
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

    Public Sub New()

    End Sub
    ''' <summary>
    ''' iDatabasePath is appended after "Data Source =". Open is not inside a Try, so a bad path
    ''' throws out of the constructor.
    ''' </summary>
    Public Sub New(ByVal iDatabasePath As String)
        _strConnection = _strProvider & iDatabasePath
        _conn = New OleDbConnection(StrConnection)

        _conn.Open()

        cmd.Connection = _conn

    End Sub
    Public Function ExecuteCommand(ByVal sql As String) As Short
        Dim lngRowAffected As Short = 0
        Try
            cmd.CommandText = sql
            ' Only OleDbException is caught; it shows the failing SQL and leaves the result at 0.
            ' A return of 0 therefore means either that no rows changed or that the command
            ' failed.
            lngRowAffected = cmd.ExecuteNonQuery
        Catch oleEx As OleDb.OleDbException
            MessageBox.Show("Could not execute command!" & vbCrLf & oleEx.Message & vbCrLf & sql, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lngRowAffected
    End Function


    ''' <summary>
    ''' A call while a transaction is pending does nothing. cmd.Transaction is set so that commands
    ''' run through cmd take part in the transaction just opened on _conn.
    ''' </summary>
    Public Sub BeginTrans()
        If Not _pendingtrans Then
            myTrans = _conn.BeginTransaction(IsolationLevel.ReadCommitted)
            cmd.Transaction = myTrans
            _pendingtrans = True
        End If
    End Sub

    ''' <summary>
    ''' Commit and Rollback do nothing when no transaction is pending. They clear myTrans afterwards
    ''' so that BeginTrans can open a new one.
    ''' </summary>
    Public Sub Commit()
        If _pendingtrans Then
            myTrans.Commit()
            _pendingtrans = False
            myTrans = Nothing
        End If
    End Sub

    Public Sub Rollback()
        If _pendingtrans Then
            myTrans.Rollback()
            _pendingtrans = False
            myTrans = Nothing
        End If
    End Sub

    ''' <summary>
    ''' DBName goes straight after FROM and also names the DataSet table. On any error a message box
    ''' appears and Nothing is returned, so callers must check for Nothing.
    ''' </summary>
    Public Function GetDataFox(ByVal DBName As String) As DataSet
        Try
            Dim ds As New DataSet
            Dim strsql As String = "SELECT * FROM " & DBName
            Dim da As New OleDbDataAdapter(strsql, _conn)
            da.Fill(ds, DBName)
            Return ds
        Catch oleEx As OleDb.OleDbException 'System.Data.OleDb.OleDbException
            MessageBox.Show("Could not read data from Foxpro!" & vbCrLf & oleEx.Message, "OleDB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Catch ex As Exception
            MessageBox.Show("Could not read data from Foxpro!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Needs _conn set by the path constructor or a subclass.
    ''' </summary>
    Public Sub CloseConnection()
        _conn.Close()
    End Sub

End Class
