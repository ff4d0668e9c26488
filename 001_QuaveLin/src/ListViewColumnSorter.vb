Imports System.Windows.Forms
Imports System.Collections
''' <summary>
''' Compares ListViewItems by the text of one sub-item. Values sort as strings, so "10" comes before
''' "9", and letter case is ignored.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer

    ' Specifies the column to be sorted
    Private ColumnToSort As Integer
    ' Specifies the order in which to sort (i.e. 'Ascending').
    Private OrderOfSort As SortOrder
    ' Case insensitive comparer object
    Private ObjectCompare As CaseInsensitiveComparer

    ' Class constructor.  Initializes various elements
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    ' This method is inherited from the IComparer interface.  It
    ' compares the two objects passed using a case insensitive
    ' comparison.
    '
    ' x: First object to be compared
    ' y: Second object to be compared
    '
    ' The result of the comparison. "0" if equal, negative if 'x' is
    ' less than 'y' and positive if 'x' is greater than 'y'
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim compareResult As Integer
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        ' Cast the objects to be compared to ListViewItem objects
        listviewX = CType(x, ListViewItem)
        ' Both arguments must be ListViewItems that have a sub-item at SortColumn, or the cast or
        ' the index throws.
        listviewY = CType(y, ListViewItem)

        ' Compare the two items
        compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

        ' Calculate correct return value based on object comparison
        If (OrderOfSort = SortOrder.Ascending) Then
            ' Ascending sort is selected, return normal result of compare operation
            Return compareResult

        ElseIf (OrderOfSort = SortOrder.Descending) Then
            ' Descending sort is selected, return negative result of compare operation
            Return -compareResult

        Else
            ' Return '0' to indicate they are equal
            Return 0

        End If
    End Function

    ' Gets or sets the number of the column to which to apply the sorting
    ' operation (Defaults to '0').
    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ' The index is not checked here. A column beyond an item's sub-items only fails later,
            ' in Compare.
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    ' Gets or sets the order of sorting to apply (for example, 
    ' 'Ascending' or 'Descending').
    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            ' With SortOrder.None every pair compares equal, so the sorted order is undefined.
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property

End Class
