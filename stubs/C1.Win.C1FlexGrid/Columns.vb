' Stand-in for the C1.Win.C1FlexGrid library: columns of the grid.
' Written from how this program's screens call the grid (their designers and code), not from
' the vendor's code; it holds only the members those callers use.

Imports System.Collections
Imports System.Collections.Generic

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' One grid column. Caption is the text of the heading row (row 0). A column made while the
    ''' grid is bound shows the data column named by DataField.
    ''' </summary>
    Public Class Column

        Friend Grid As C1FlexGrid
        Friend DataField As String = Nothing
        Private _name As String = ""
        Private _caption As String = ""
        Private _width As Integer = -1
        Private _visible As Boolean = True
        Private _textAlign As TextAlignEnum = TextAlignEnum.GeneralCenter
        Private _textAlignFixed As TextAlignEnum = TextAlignEnum.GeneralCenter
        Private _format As String = ""
        Private _allowEditing As Boolean = True
        Private _allowSorting As Boolean = True
        Private _dataType As Type = Nothing

        Friend Sub New(ByVal owner As C1FlexGrid)
            Grid = owner
        End Sub

        Private Sub Changed()
            If Grid IsNot Nothing Then Grid.ColumnChanged(Me)
        End Sub

        Public ReadOnly Property Index() As Integer
            Get
                If Grid Is Nothing Then Return -1
                Return Grid.Cols.IndexOf(Me)
            End Get
        End Property

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = If(value, "")
            End Set
        End Property

        Public Property Caption() As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        ''' <summary>Width in pixels; below zero means the grid's default width.</summary>
        Public Property Width() As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        ''' <summary>Alignment of the data cells.</summary>
        Public Property TextAlign() As TextAlignEnum
            Get
                Return _textAlign
            End Get
            Set(ByVal value As TextAlignEnum)
                _textAlign = value
                Changed()
            End Set
        End Property

        ''' <summary>Alignment of the heading cell.</summary>
        Public Property TextAlignFixed() As TextAlignEnum
            Get
                Return _textAlignFixed
            End Get
            Set(ByVal value As TextAlignEnum)
                _textAlignFixed = value
                Changed()
            End Set
        End Property

        ''' <summary>.NET format string used to show formattable values, e.g. "#,##0.00".</summary>
        Public Property Format() As String
            Get
                Return _format
            End Get
            Set(ByVal value As String)
                _format = If(value, "")
                Changed()
            End Set
        End Property

        Public Property AllowEditing() As Boolean
            Get
                Return _allowEditing
            End Get
            Set(ByVal value As Boolean)
                _allowEditing = value
                Changed()
            End Set
        End Property

        Public Property AllowSorting() As Boolean
            Get
                Return _allowSorting
            End Get
            Set(ByVal value As Boolean)
                _allowSorting = value
            End Set
        End Property

        ''' <summary>Type the cells hold; edited text is converted to it. Boolean shows check boxes.</summary>
        Public Property DataType() As Type
            Get
                Return _dataType
            End Get
            Set(ByVal value As Type)
                _dataType = value
                Changed()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The grid's columns, by index or by name. Columns below Fixed are heading columns: shown
    ''' frozen at the left and not editable.
    ''' </summary>
    Public Class ColumnCollection
        Implements IEnumerable

        Private ReadOnly _grid As C1FlexGrid
        Private ReadOnly _list As New List(Of Column)
        Private _fixed As Integer = 1

        Friend Sub New(ByVal owner As C1FlexGrid)
            _grid = owner
        End Sub

        Public Property Count() As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                If value = _list.Count Then Exit Property
                While _list.Count < value
                    _list.Add(New Column(_grid))
                End While
                If _list.Count > value Then
                    For i As Integer = value To _list.Count - 1
                        _list(i).Grid = Nothing
                    Next
                    _list.RemoveRange(value, _list.Count - value)
                End If
                _grid.ColumnsChanged()
            End Set
        End Property

        Public Property Fixed() As Integer
            Get
                Return _fixed
            End Get
            Set(ByVal value As Integer)
                _fixed = Math.Max(0, value)
                _grid.ColumnsChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return _list(index)
            End Get
        End Property

        ''' <summary>The column of that name (an exact match first, then ignoring case), or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Column
            Get
                Dim i As Integer = IndexOf(name)
                If i < 0 Then Return Nothing
                Return _list(i)
            End Get
        End Property

        ''' <summary>Replaces the columns from index on with count new ones (used when the grid is bound).</summary>
        Friend Sub ResetFrom(ByVal index As Integer, ByVal count As Integer)
            For i As Integer = index To _list.Count - 1
                _list(i).Grid = Nothing
            Next
            If index < _list.Count Then _list.RemoveRange(index, _list.Count - index)
            While _list.Count < index
                _list.Add(New Column(_grid))
            End While
            For i As Integer = 1 To count
                _list.Add(New Column(_grid))
            Next
        End Sub

        Friend Function IndexOf(ByVal col As Column) As Integer
            Return _list.IndexOf(col)
        End Function

        Friend Function IndexOf(ByVal name As String) As Integer
            If name Is Nothing Then Return -1
            For i As Integer = 0 To _list.Count - 1
                If _list(i).Name = name Then Return i
            Next
            For i As Integer = 0 To _list.Count - 1
                If String.Equals(_list(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
