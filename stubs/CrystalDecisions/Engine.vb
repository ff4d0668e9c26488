' Stand-in for CrystalDecisions.CrystalReports.Engine: own code written from the callers in 001_QuaveLin/src,
' not the vendor's. It renders no .rpt layout: a ReportDocument keeps the report file name it is given, its
' formula fields, parameters, table log-on and data source, shows them in CrystalReportViewer and exports them.
Imports System.Data
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private _fileName As String
        Private ReadOnly _parameters As New List(Of KeyValuePair(Of String, Object))
        Private ReadOnly _dataDefinition As New DataDefinition()
        Private ReadOnly _database As New Database()
        Private _exportOptions As New ExportOptions()
        Private _data As DataSet

        ''' <summary>Keeps the report file name; the layout in it is not read.</summary>
        Public Sub Load(ByVal filename As String)
            _fileName = filename
        End Sub

        ''' <summary>Drops the report and all that was set on it.</summary>
        Public Sub Close()
            _fileName = Nothing
            _parameters.Clear()
            _dataDefinition.FormulaFields.Clear()
            _database.Tables.Clear()
            _exportOptions = New ExportOptions()
            _data = Nothing
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            Dim i As Integer = _parameters.FindIndex(Function(p) String.Equals(p.Key, name, StringComparison.OrdinalIgnoreCase))
            If i >= 0 Then
                _parameters(i) = New KeyValuePair(Of String, Object)(name, val)
            Else
                _parameters.Add(New KeyValuePair(Of String, Object)(name, val))
            End If
        End Sub

        ''' <summary>The rows the report shows: every table of the DataSet, or the one DataTable.</summary>
        Public Sub SetDataSource(ByVal dataSet As DataSet)
            _data = dataSet
            _database.Tables.Clear()
            For Each dt As DataTable In dataSet.Tables
                _database.Tables.Add(New Table(dt.TableName))
            Next
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            Dim ds As New DataSet()
            ds.Tables.Add(dataTable.Copy())
            SetDataSource(ds)
        End Sub

        ''' <summary>The report's records: the rows of the first table of its data source.</summary>
        Public ReadOnly Property Rows() As Rows
            Get
                Return New Rows(If(_data Is Nothing OrElse _data.Tables.Count = 0, Nothing, _data.Tables(0)))
            End Get
        End Property

        Public ReadOnly Property DataDefinition() As DataDefinition
            Get
                Return _dataDefinition
            End Get
        End Property

        Public ReadOnly Property Database() As Database
            Get
                Return _database
            End Get
        End Property

        Public ReadOnly Property ExportOptions() As ExportOptions
            Get
                Return _exportOptions
            End Get
        End Property

        ''' <summary>Writes the report to the disk file of ExportOptions in its format.</summary>
        Public Sub Export()
            If _exportOptions.ExportDestinationType <> ExportDestinationType.DiskFile Then
                Throw New InvalidOperationException("Export destination is not set.")
            End If
            Dim disk As DiskFileDestinationOptions = TryCast(_exportOptions.DestinationOptions, DiskFileDestinationOptions)
            If disk Is Nothing OrElse String.IsNullOrEmpty(disk.DiskFileName) Then
                Throw New InvalidOperationException("Export file name is not set.")
            End If
            Select Case _exportOptions.ExportFormatType
                Case ExportFormatType.PortableDocFormat
                    ReportWriter.WritePdf(Me, disk.DiskFileName)
                Case ExportFormatType.Excel
                    ReportWriter.WriteXlsx(Me, disk.DiskFileName)
                Case ExportFormatType.NoFormat
                    Throw New InvalidOperationException("Export format is not set.")
                Case Else
                    ReportWriter.WriteText(Me, disk.DiskFileName, ",")
            End Select
        End Sub

        ''' <summary>Each formula field and parameter with its value.</summary>
        Friend Function Fields() As List(Of KeyValuePair(Of String, String))
            Dim list As New List(Of KeyValuePair(Of String, String))
            For Each f As FormulaFieldDefinition In _dataDefinition.FormulaFields
                list.Add(New KeyValuePair(Of String, String)(f.Name, f.Text))
            Next
            For Each p As KeyValuePair(Of String, Object) In _parameters
                list.Add(New KeyValuePair(Of String, String)(p.Key, If(p.Value Is Nothing, "", p.Value.ToString())))
            Next
            Return list
        End Function

        Friend Function Title() As String
            If String.IsNullOrEmpty(_fileName) Then Return "Report"
            Return IO.Path.GetFileNameWithoutExtension(_fileName.Replace("\"c, "/"c))
        End Function

        Friend ReadOnly Property Data() As DataSet
            Get
                Return _data
            End Get
        End Property
    End Class

    Public Class Rows
        Private ReadOnly _table As DataTable

        Friend Sub New(ByVal table As DataTable)
            _table = table
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                If _table Is Nothing Then Return 0
                Return _table.Rows.Count
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Private ReadOnly _formulaFields As New FormulaFieldDefinitions()

        Public ReadOnly Property FormulaFields() As FormulaFieldDefinitions
            Get
                Return _formulaFields
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinition
        Private ReadOnly _name As String

        Friend Sub New(ByVal name As String)
            _name = name
        End Sub

        Friend ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public Property Text() As String
    End Class

    ''' <summary>With no layout to name the fields, a field is made when the code first names it.</summary>
    Public Class FormulaFieldDefinitions
        Implements IEnumerable

        Private ReadOnly _list As New List(Of FormulaFieldDefinition)

        Default Public ReadOnly Property Item(ByVal name As String) As FormulaFieldDefinition
            Get
                Dim f As FormulaFieldDefinition = _list.Find(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If f Is Nothing Then
                    f = New FormulaFieldDefinition(name)
                    _list.Add(f)
                End If
                Return f
            End Get
        End Property

        Friend Sub Clear()
            _list.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Database
        Private ReadOnly _tables As New Tables()

        Public ReadOnly Property Tables() As Tables
            Get
                Return _tables
            End Get
        End Property
    End Class

    Public Class Table
        Private ReadOnly _name As String
        Private _logOnInfo As TableLogOnInfo

        Friend Sub New(ByVal name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public Sub ApplyLogOnInfo(ByVal logOnInfo As TableLogOnInfo)
            _logOnInfo = logOnInfo
        End Sub
    End Class

    Public Class Tables
        Implements IEnumerable

        Private ReadOnly _list As New List(Of Table)

        Default Public ReadOnly Property Item(ByVal name As String) As Table
            Get
                Dim t As Table = _list.Find(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If t Is Nothing Then Throw New ArgumentException("The report has no table " & name & ".")
                Return t
            End Get
        End Property

        Friend Sub Add(ByVal t As Table)
            _list.Add(t)
        End Sub

        Friend Sub Clear()
            _list.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

End Namespace
