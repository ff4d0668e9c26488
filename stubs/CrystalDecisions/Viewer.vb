' Stand-in for the CrystalDecisions report viewer: own code written from the callers in 001_QuaveLin/src, not the vendor's.
' The viewer shows the report's name, its formula fields and parameters, and the rows of its data source.
' Its namespace is not CrystalDecisions.Windows.Forms: files that import CrystalDecisions name System.Windows.Forms as Windows.Forms.
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Viewer

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _title As New Label()
        Private ReadOnly _fields As New DataGridView()
        Private ReadOnly _tables As New ComboBox()
        Private ReadOnly _rows As New DataGridView()
        Private _reportSource As Object
        Private _zoom As Integer = 100

        Public Sub New()
            _title.Dock = DockStyle.Top
            _title.Height = 24
            _title.Font = New Font(Me.Font.FontFamily, 11, FontStyle.Bold)
            _fields.Dock = DockStyle.Top
            _fields.Height = 120
            _tables.Dock = DockStyle.Top
            _tables.DropDownStyle = ComboBoxStyle.DropDownList
            _rows.Dock = DockStyle.Fill
            For Each g As DataGridView In New DataGridView() {_fields, _rows}
                g.ReadOnly = True
                g.AllowUserToAddRows = False
                g.AllowUserToDeleteRows = False
                g.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
            Next
            _fields.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            _fields.Columns.Add("Name", "Name")
            _fields.Columns.Add("Value", "Value")
            AddHandler _tables.SelectedIndexChanged, AddressOf ShowTable
            Controls.Add(_rows)
            Controls.Add(_tables)
            Controls.Add(_fields)
            Controls.Add(_title)
        End Sub

        ''' <summary>The ReportDocument to show.</summary>
        Public Property ReportSource() As Object
            Get
                Return _reportSource
            End Get
            Set(ByVal value As Object)
                _reportSource = value
                ShowReport()
            End Set
        End Property

        ''' <summary>Zoom in percent, applied to the rows' font.</summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
            _zoom = zoomLevel
            ' Zoom levels under 25 change nothing shown here, where the Crystal viewer reads 1 as
            ' page width and 2 as whole page; other levels only scale the rows' font, as no report
            ' pages are drawn.
            If _zoom >= 25 Then _rows.Font = New Font(Me.Font.FontFamily, Me.Font.Size * _zoom / 100.0F)
        End Sub

        Private Sub ShowReport()
            _fields.Rows.Clear()
            _tables.Items.Clear()
            _rows.DataSource = Nothing
            Dim rpt As ReportDocument = TryCast(_reportSource, ReportDocument)
            If rpt Is Nothing Then
                _title.Text = ""
                Exit Sub
            End If
            _title.Text = rpt.Title()
            For Each f As KeyValuePair(Of String, String) In rpt.Fields()
                _fields.Rows.Add(f.Key, f.Value)
            Next
            If rpt.Data IsNot Nothing Then
                For Each dt As DataTable In rpt.Data.Tables
                    _tables.Items.Add(dt.TableName)
                Next
            End If
            _tables.Visible = _tables.Items.Count > 1
            If _tables.Items.Count > 0 Then _tables.SelectedIndex = 0
        End Sub

        Private Sub ShowTable(ByVal sender As Object, ByVal e As EventArgs)
            Dim rpt As ReportDocument = TryCast(_reportSource, ReportDocument)
            If rpt Is Nothing OrElse rpt.Data Is Nothing OrElse _tables.SelectedIndex < 0 Then Exit Sub
            _rows.DataSource = rpt.Data.Tables(_tables.SelectedIndex)
        End Sub
    End Class

End Namespace
