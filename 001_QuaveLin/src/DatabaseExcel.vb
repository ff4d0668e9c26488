Imports System
Imports System.Data.OleDb

''' <summary>
''' Reads Excel workbooks through the ACE OLE DB provider. The connection opens in the constructor
''' and stays open until CloseConnection.
''' </summary>
Public Class DatabaseExcel

    Protected _conn As OleDbConnection
    Private _pendingtrans As Boolean = False
    Private myTrans As OleDbTransaction
    Protected cmd As New OleDbCommand

    ''' <summary>
    ''' HDR=YES makes the first row the column names, and IMEX=1 reads mixed-type columns as text.
    ''' The workbook path is appended directly after "Data Source=".
    ''' </summary>
    Private _strProvider As String = "Provider=Microsoft.ACE.OLEDB.12.0;Extended Properties=""Excel 12.0 Xml;HDR=YES;IMEX=1"";Data Source="
    Private _strConnection As String
    Private _ERR As String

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
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Leaves _conn and cmd.Connection unset. Members that use the connection cannot work until a
    ''' subclass assigns it.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ByVal iDatabasePath As String)
        _strConnection = _strProvider & iDatabasePath
        _conn = New OleDbConnection(StrConnection)

        _conn.Open()

        cmd.Connection = _conn

    End Sub
    ''' <summary>
    ''' Returns zero when the provider raises an OleDbException. Any other exception propagates to
    ''' the caller.
    ''' </summary>
    Public Function ExecuteCommand(ByVal sql As String) As Short
        Dim lngRowAffected As Short = 0
        Try
            cmd.CommandText = sql
            lngRowAffected = cmd.ExecuteNonQuery
        Catch oleEx As OleDb.OleDbException
            MessageBox.Show("Could not execute command!" & vbCrLf & oleEx.Message & vbCrLf & sql, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lngRowAffected
    End Function


    ''' <summary>
    ''' Does nothing while a transaction is already pending, so transactions cannot nest. Commit and
    ''' Rollback likewise do nothing when none is pending.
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

    Public Sub Rollback()
        If _pendingtrans Then
            myTrans.Rollback()
            _pendingtrans = False
            myTrans = Nothing
        End If
    End Sub

    ''' <summary>
    ''' DBName goes straight into the FROM clause and also names the DataTable, so a sheet must be
    ''' written as the provider expects, such as [Sheet1$]. On failure this returns Nothing and
    ''' leaves the message in ERR without showing it.
    ''' </summary>
    Public Function GetDataExcel(ByVal DBName As String) As DataSet
        Try
            Dim ds As New DataSet
            Dim strsql As String = "SELECT * FROM " & DBName
            Dim da As New OleDbDataAdapter(strsql, _conn)
            da.Fill(ds, DBName)
            Return ds
        Catch oleEx As OleDb.OleDbException 'System.Data.OleDb.OleDbException
            _ERR = oleEx.Message
            Return Nothing
        Catch ex As Exception
            _ERR = ex.Message
            Return Nothing
        End Try
    End Function

    Public Sub CloseConnection()
        _conn.Close()
    End Sub

End Class
