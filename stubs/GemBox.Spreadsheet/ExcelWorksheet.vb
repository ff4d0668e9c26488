' Stand-in for GemBox.Spreadsheet: own code written from the callers in 001_QuaveLin/src, not the vendor's.
' Worksheets, cells, rows, columns and ranges handed on to ClosedXML. Rows and columns are counted from 0.
Imports ClosedXML.Excel

Namespace GemBox.Spreadsheet

    Public Class ExcelWorksheet
        Friend ReadOnly Sheet As IXLWorksheet
        Private ReadOnly _cells As CellRange
        Private ReadOnly _rows As ExcelRowCollection
        Private ReadOnly _columns As ExcelColumnCollection
        Private ReadOnly _printOptions As ExcelPrintOptions

        Friend Sub New(ByVal sheet As IXLWorksheet)
            Me.Sheet = sheet
            _cells = New CellRange(Me, 0, 0, XLHelper.MaxRowNumber - 1, XLHelper.MaxColumnNumber - 1)
            _rows = New ExcelRowCollection(Me)
            _columns = New ExcelColumnCollection(Me)
            _printOptions = New ExcelPrintOptions(Me)
        End Sub

        Public ReadOnly Property Cells() As CellRange
            Get
                Return _cells
            End Get
        End Property

        Public ReadOnly Property Rows() As ExcelRowCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Columns() As ExcelColumnCollection
            Get
                Return _columns
            End Get
        End Property

        Public ReadOnly Property PrintOptions() As ExcelPrintOptions
            Get
                Return _printOptions
            End Get
        End Property
    End Class

    Public Class ExcelPrintOptions
        Private ReadOnly _ws As ExcelWorksheet

        Friend Sub New(ByVal ws As ExcelWorksheet)
            _ws = ws
        End Sub

        Public Property Portrait() As Boolean
            Get
                Return _ws.Sheet.PageSetup.PageOrientation <> XLPageOrientation.Landscape
            End Get
            Set(ByVal value As Boolean)
                _ws.Sheet.PageSetup.PageOrientation = If(value, XLPageOrientation.Portrait, XLPageOrientation.Landscape)
            End Set
        End Property
    End Class

    Public Class ExcelCell
        Private ReadOnly _ws As ExcelWorksheet
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer

        Friend Sub New(ByVal ws As ExcelWorksheet, ByVal row As Integer, ByVal col As Integer)
            _ws = ws
            _row = row
            _col = col
        End Sub

        Friend ReadOnly Property Cell() As IXLCell
            Get
                Return _ws.Sheet.Cell(_row + 1, _col + 1)
            End Get
        End Property

        Public Property Value() As Object
            Get
                Return CellValues.Read(Cell)
            End Get
            Set(ByVal value As Object)
                CellValues.Write(Cell, value)
            End Set
        End Property

        Public Property Formula() As String
            Get
                Dim f As String = Cell.FormulaA1
                If String.IsNullOrEmpty(f) Then Return f
                Return "=" & f
            End Get
            Set(ByVal value As String)
                Dim f As String = If(value, "")
                If f.StartsWith("=") Then f = f.Substring(1)
                Cell.FormulaA1 = f
            End Set
        End Property

        Public Property Style() As CellStyle
            Get
                Return New CellStyle(Function() New IXLStyle() {Cell.Style})
            End Get
            Set(ByVal value As CellStyle)
                ' Only the parts set on the given style are written, and the cell keeps the rest
                ' of its formatting, whereas assigning a style in GemBox replaces the cell's whole
                ' style.
                If value IsNot Nothing Then value.ApplyTo(Cell.Style)
            End Set
        End Property
    End Class

    ''' <summary>Reads and writes a cell's value as the callers hand it: text, numbers, dates, booleans or nothing.</summary>
    Friend NotInheritable Class CellValues
        Friend Shared Function Read(ByVal c As IXLCell) As Object
            Dim v As XLCellValue = c.Value
            Select Case v.Type
                Case XLDataType.Blank
                    Return Nothing
                Case XLDataType.Boolean
                    Return v.GetBoolean()
                Case XLDataType.Number
                    Return v.GetNumber()
                Case XLDataType.DateTime
                    Return v.GetDateTime()
                Case XLDataType.TimeSpan
                    Return v.GetTimeSpan()
                Case XLDataType.Text
                    Return v.GetText()
                Case Else
                    Return v.ToString()
            End Select
        End Function

        Friend Shared Sub Write(ByVal c As IXLCell, ByVal value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                c.Value = Blank.Value
            ElseIf TypeOf value Is String Then
                c.Value = CStr(value)
            ElseIf TypeOf value Is Char Then
                c.Value = CStr(value)
            ElseIf TypeOf value Is Boolean Then
                c.Value = CBool(value)
            ElseIf TypeOf value Is Date Then
                c.Value = CDate(value)
            ElseIf TypeOf value Is TimeSpan Then
                c.Value = CType(value, TimeSpan)
            ElseIf TypeOf value Is Byte OrElse TypeOf value Is SByte OrElse TypeOf value Is Short OrElse TypeOf value Is UShort _
                OrElse TypeOf value Is Integer OrElse TypeOf value Is UInteger OrElse TypeOf value Is Long OrElse TypeOf value Is ULong _
                OrElse TypeOf value Is Single OrElse TypeOf value Is Double OrElse TypeOf value Is Decimal Then
                ' Every number is stored as a Double, so an Integer 5 written here reads back from
                ' Value as the Double 5.0, whereas GemBox keeps an integer value an integer.
                c.Value = CDbl(value)
            Else
                c.Value = value.ToString()
            End If
        End Sub
    End Class

    Public Class CellRange
        Private ReadOnly _ws As ExcelWorksheet
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer

        Friend Sub New(ByVal ws As ExcelWorksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            _ws = ws
            _r1 = Math.Min(r1, r2) : _r2 = Math.Max(r1, r2)
            _c1 = Math.Min(c1, c2) : _c2 = Math.Max(c1, c2)
        End Sub

        Friend ReadOnly Property Range() As IXLRange
            Get
                Return _ws.Sheet.Range(_r1 + 1, _c1 + 1, _r2 + 1, _c2 + 1)
            End Get
        End Property

        ''' <summary>A cell by row and column, counted from the range's first cell.</summary>
        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As ExcelCell
            Get
                Return New ExcelCell(_ws, _r1 + row, _c1 + column)
            End Get
        End Property

        ''' <summary>A cell by its name, e.g. "B3".</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As ExcelCell
            Get
                Dim a As IXLAddress = _ws.Sheet.Cell(name).Address
                Return New ExcelCell(_ws, a.RowNumber - 1, a.ColumnNumber - 1)
            End Get
        End Property

        Public Function GetSubrangeAbsolute(ByVal firstRow As Integer, ByVal firstColumn As Integer, ByVal lastRow As Integer, ByVal lastColumn As Integer) As CellRange
            Return New CellRange(_ws, firstRow, firstColumn, lastRow, lastColumn)
        End Function

        Public Function GetSubrangeRelative(ByVal relativeRow As Integer, ByVal relativeColumn As Integer, ByVal width As Integer, ByVal height As Integer) As CellRange
            Return New CellRange(_ws, _r1 + relativeRow, _c1 + relativeColumn, _r1 + relativeRow + height - 1, _c1 + relativeColumn + width - 1)
        End Function

        ''' <summary>A range by the names of its first and last cells, e.g. "A1", "D4".</summary>
        Public Function GetSubrange(ByVal firstCell As String, ByVal lastCell As String) As CellRange
            Dim a As IXLAddress = _ws.Sheet.Cell(firstCell).Address
            Dim b As IXLAddress = _ws.Sheet.Cell(lastCell).Address
            Return New CellRange(_ws, a.RowNumber - 1, a.ColumnNumber - 1, b.RowNumber - 1, b.ColumnNumber - 1)
        End Function

        Public Property Merged() As Boolean
            Get
                Return _ws.Sheet.MergedRanges.Any(Function(m) m.RangeAddress.FirstAddress.RowNumber = _r1 + 1 AndAlso m.RangeAddress.FirstAddress.ColumnNumber = _c1 + 1 _
                    AndAlso m.RangeAddress.LastAddress.RowNumber = _r2 + 1 AndAlso m.RangeAddress.LastAddress.ColumnNumber = _c2 + 1)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' A cell belongs to one merged area: areas overlapping this one are undone first.
                    For Each m As IXLRange In _ws.Sheet.MergedRanges.Where(Function(x) x.Intersects(Range)).ToList()
                        m.Unmerge()
                    Next
                    If _r1 <> _r2 OrElse _c1 <> _c2 Then Range.Merge()
                Else
                    Range.Unmerge()
                End If
            End Set
        End Property

        ''' <summary>The range's address as formulas name it, e.g. "E9:E12" (the callers build SUM formulas of it).</summary>
        Public Overrides Function ToString() As String
            Return Range.RangeAddress.ToStringRelative()
        End Function

        Public Property Style() As CellStyle
            Get
                Return New CellStyle(Function() New IXLStyle() {Range.Style})
            End Get
            Set(ByVal value As CellStyle)
                If value IsNot Nothing Then value.ApplyTo(Range.Style)
            End Set
        End Property
    End Class

    Public Class ExcelRow
        Private ReadOnly _ws As ExcelWorksheet
        Private ReadOnly _index As Integer

        Friend Sub New(ByVal ws As ExcelWorksheet, ByVal index As Integer)
            _ws = ws
            _index = index
        End Sub

        ''' <summary>Height in twentieths of a point.</summary>
        Public Property Height() As Integer
            Get
                Return CInt(_ws.Sheet.Row(_index + 1).Height * 20)
            End Get
            Set(ByVal value As Integer)
                _ws.Sheet.Row(_index + 1).Height = value / 20.0
            End Set
        End Property

    End Class

    Public Class ExcelRowCollection
        Private ReadOnly _ws As ExcelWorksheet

        Friend Sub New(ByVal ws As ExcelWorksheet)
            _ws = ws
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As ExcelRow
            Get
                Return New ExcelRow(_ws, index)
            End Get
        End Property
    End Class

    Public Class ExcelColumn
        Private ReadOnly _ws As ExcelWorksheet
        Private ReadOnly _index As Integer

        Friend Sub New(ByVal ws As ExcelWorksheet, ByVal index As Integer)
            _ws = ws
            _index = index
        End Sub

        ''' <summary>Width in 1/256 of a character's width.</summary>
        Public Property Width() As Integer
            Get
                Return CInt(_ws.Sheet.Column(_index + 1).Width * 256)
            End Get
            Set(ByVal value As Integer)
                _ws.Sheet.Column(_index + 1).Width = value / 256.0
            End Set
        End Property

        Public Property Hidden() As Boolean
            Get
                Return _ws.Sheet.Column(_index + 1).IsHidden
            End Get
            Set(ByVal value As Boolean)
                If value Then _ws.Sheet.Column(_index + 1).Hide() Else _ws.Sheet.Column(_index + 1).Unhide()
            End Set
        End Property

        Public Sub AutoFit()
            _ws.Sheet.Column(_index + 1).AdjustToContents()
        End Sub
    End Class

    Public Class ExcelColumnCollection
        Private ReadOnly _ws As ExcelWorksheet

        Friend Sub New(ByVal ws As ExcelWorksheet)
            _ws = ws
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As ExcelColumn
            Get
                Return New ExcelColumn(_ws, index)
            End Get
        End Property

        ''' <summary>A column by its letters, e.g. "B".</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As ExcelColumn
            Get
                Return New ExcelColumn(_ws, _ws.Sheet.Column(name).ColumnNumber() - 1)
            End Get
        End Property
    End Class

End Namespace
