' Stand-in for the C1.Win.C1FlexGrid library: rows of the grid.
' Written from how this program's screens call the grid (their designers and code), not from
' the vendor's code; it holds only the members those callers use.

Imports System.Collections.Generic
Imports System.Data

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' One grid row. Unbound cells keep their values here; in a bound grid the data cells read
    ''' and write the DataRowView the row shows.
    ''' </summary>
    Public Class Row

        Friend Grid As C1FlexGrid
        Friend DataRow As DataRowView
        Friend ReadOnly Values As New List(Of Object)
        Private _style As CellStyle

        Friend Sub New(ByVal owner As C1FlexGrid)
            Grid = owner
        End Sub

        ''' <summary>The row's own style, made on first use; its colours paint the whole row.</summary>
        Public ReadOnly Property StyleNew() As CellStyle
            Get
                If _style Is Nothing Then
                    _style = New CellStyle()
                    _style.Changed = AddressOf OnStyleChanged
                End If
                Return _style
            End Get
        End Property

        Friend ReadOnly Property Style() As CellStyle
            Get
                Return _style
            End Get
        End Property

        Private Sub OnStyleChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Grid IsNot Nothing Then Grid.RepaintView()
        End Sub

        Friend Function GetValue(ByVal col As Integer) As Object
            If col < Values.Count Then Return Values(col)
            Return Nothing
        End Function

        Friend Sub SetValue(ByVal col As Integer, ByVal value As Object)
            While Values.Count <= col
                Values.Add(Nothing)
            End While
            Values(col) = value
        End Sub
    End Class

    ''' <summary>
    ''' The grid's rows. Row 0 is the heading row and shows the column captions. Data
    ''' rows follow; in a bound grid they are the rows of the bound view.
    ''' </summary>
    Public Class RowCollection

        Private ReadOnly _grid As C1FlexGrid
        Private ReadOnly _list As New List(Of Row)

        Friend Sub New(ByVal owner As C1FlexGrid)
            _grid = owner
        End Sub

        Friend ReadOnly Property List() As List(Of Row)
            Get
                Return _list
            End Get
        End Property

        ''' <summary>Number of rows, the heading row included.</summary>
        Public Property Count() As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                If value = _list.Count Then Exit Property
                CheckUnbound()
                While _list.Count < value
                    _list.Add(New Row(_grid))
                End While
                If _list.Count > value Then Detach(value, _list.Count - value)
                _grid.RowsChanged()
            End Set
        End Property

        ''' <summary>The one heading row, row 0; no caller changes it.</summary>
        Friend ReadOnly Property Fixed() As Integer
            Get
                Return 1
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return _list(index)
            End Get
        End Property

        ''' <summary>Inserts an empty row at index (index = Count appends) and returns it.</summary>
        Public Function Insert(ByVal index As Integer) As Row
            CheckUnbound()
            Dim r As New Row(_grid)
            _list.Insert(index, r)
            _grid.RowsChanged()
            Return r
        End Function

        Public Sub Remove(ByVal index As Integer)
            RemoveRange(index, 1)
        End Sub

        ''' <summary>Removes count rows from index on. In a bound grid their data rows are deleted.</summary>
        Public Sub RemoveRange(ByVal index As Integer, ByVal count As Integer)
            If count <= 0 Then Exit Sub
            If index < 0 OrElse index + count > _list.Count Then Throw New ArgumentOutOfRangeException("index")
            If _grid.BoundView IsNot Nothing Then
                Dim doomed As New List(Of DataRowView)
                For i As Integer = index To index + count - 1
                    If _list(i).DataRow IsNot Nothing Then doomed.Add(_list(i).DataRow)
                Next
                For Each drv As DataRowView In doomed
                    drv.Delete()
                Next
                _grid.RebuildBoundRows()
                Exit Sub
            End If
            Detach(index, count)
            _grid.RowsChanged()
        End Sub

        Private Sub Detach(ByVal index As Integer, ByVal count As Integer)
            For i As Integer = index To index + count - 1
                _list(i).Grid = Nothing
            Next
            _list.RemoveRange(index, count)
        End Sub

        Private Sub CheckUnbound()
            If _grid.BoundView IsNot Nothing Then
                Throw New InvalidOperationException("Rows cannot be added to a grid bound to a data source.")
            End If
        End Sub
    End Class

End Namespace
