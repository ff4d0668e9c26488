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
    Protected cmd As OleDbCommand

    ''' <summary>
    ''' HDR=YES makes the first row the column names, and IMEX=1 reads mixed-type columns as text.
    ''' The workbook path is appended directly after "Data Source=".
    ''' </summary>
    Private _strProvider As String = "Provider=Microsoft.ACE.OLEDB.12.0;Extended Properties=""Excel 12.0 Xml;HDR=YES;IMEX=1"";Data Source="
    Private _strConnection As String
    Private _ERR As String
    ''' <summary>
    ''' Set when the ACE provider is missing on this machine (Mono, no Office): the workbook is
    ''' then read through ClosedXML with the same HDR=YES, one-table-per-sheet result. Under Mono
    ''' no OleDb object is made at all: Mono has no OLE DB, and each OleDb object it makes throws
    ''' again when finalized, which ends the program.
    ''' </summary>
    Private _xlsxPath As String = ""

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
    ''' Leaves _conn and cmd unset. Members that use the connection cannot work until a
    ''' subclass assigns them.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ByVal iDatabasePath As String)
        _strConnection = _strProvider & iDatabasePath
        Try
            If Type.GetType("Mono.Runtime") IsNot Nothing Then Throw New NotImplementedException("OleDb is not implemented.")
            _conn = New OleDbConnection(StrConnection)

            _conn.Open()
        Catch ex As Exception
            _conn = Nothing
            _xlsxPath = iDatabasePath
            Return
        End Try

        cmd = _conn.CreateCommand()

    End Sub
    ''' <summary>
    ''' Returns zero when the provider raises an OleDbException. Any other exception propagates to
    ''' the caller.
    ''' </summary>
    Public Function ExecuteCommand(ByVal sql As String) As Short
        Dim lngRowAffected As Short = 0
        Try
            cmd.CommandText = sql
            lngRowAffected = CShort(Math.Min(cmd.ExecuteNonQuery, CInt(Short.MaxValue)))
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
            If _conn Is Nothing Then Return GetDataXlsx(DBName)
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

    ''' <summary>
    ''' Reads the sheet named by DBName ([Sheet1$] gives Sheet1) as the provider would: the first
    ''' used row names the columns, each later row of the used range is a row, and an empty cell
    ''' is DBNull.
    ''' </summary>
    Private Function GetDataXlsx(ByVal DBName As String) As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add(DBName)
        Using wb As New ClosedXML.Excel.XLWorkbook(_xlsxPath)
            Dim ws As ClosedXML.Excel.IXLWorksheet = wb.Worksheet(DBName.Trim("["c, "]"c).TrimEnd("$"c))
            Dim used As ClosedXML.Excel.IXLRange = ws.RangeUsed()
            If used Is Nothing Then Return ds
            Dim firstRow As Integer = used.FirstRow().RowNumber()
            Dim firstCol As Integer = used.FirstColumn().ColumnNumber()
            Dim lastCol As Integer = used.LastColumn().ColumnNumber()
            For c As Integer = firstCol To lastCol
                Dim name As String = ws.Cell(firstRow, c).GetString().Trim()
                If name = "" Or dt.Columns.Contains(name) Then name = "F" & (c - firstCol + 1)
                dt.Columns.Add(name, GetType(Object))
            Next
            For r As Integer = firstRow + 1 To used.LastRow().RowNumber()
                Dim dr As DataRow = dt.NewRow()
                For c As Integer = firstCol To lastCol
                    Dim v As ClosedXML.Excel.XLCellValue = ws.Cell(r, c).Value
                    If v.IsBlank Then
                        dr(c - firstCol) = DBNull.Value
                    ElseIf v.IsNumber Then
                        dr(c - firstCol) = v.GetNumber()
                    ElseIf v.IsDateTime Then
                        dr(c - firstCol) = v.GetDateTime()
                    ElseIf v.IsBoolean Then
                        dr(c - firstCol) = v.GetBoolean()
                    Else
                        dr(c - firstCol) = v.ToString()
                    End If
                Next
                dt.Rows.Add(dr)
            Next
        End Using
        Return ds
    End Function

    Public Sub CloseConnection()
        If _conn Is Nothing Then Return
        _conn.Close()
    End Sub

End Class
