' Stand-in for the C1.Win.C1FlexGrid library: the C1FlexGrid control.
' Written from how this program's screens call the grid (their designers and code), not from
' the vendor's code; it holds only the members those callers use.
'
' Layout as the callers use it: Item(row, col) addresses every cell, headings included. Row 0
' is the heading row (Rows.Fixed = 1), so Item(0, c) is column c's Caption and data starts at
' row 1; Rows.Count counts the heading row. Columns below Cols.Fixed are heading columns. The
' grid shows its cells through a DataGridView in virtual mode that it holds inside.
'
' ColumnInfo: the designers give "17,0,0,0,0,90,Columns:", read here as Cols.Count, Cols.Fixed,
' three fields this stand-in does not use, and the default column width in pixels. After
' "Columns:" this stand-in reads its own column entries, separated by tabs:
'   <index>{Name:"ColX";Caption:"Text";Width:80;Visible:False;DataType:System.Int32;
'   TextAlign:RightCenter;TextAlignFixed:CenterCenter;Format:"#,##0.00";AllowEditing:False;}
' (every key optional). Nothing or "" (a form resource that is missing) leaves the grid as it is:
' 10 columns, 1 fixed column, 2 rows (the heading row and one empty row).

Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Util.BaseControls

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Shows the grid through an inner DataGridView in virtual mode. Cell values live in Row
    ''' objects or, for bound rows, in the DataView's rows. The view reads them through
    ''' CellValueNeeded and writes edits back through CellValuePushed. Changes to columns, rows and
    ''' styles reach the view through ColumnChanged, RowsChanged and RebuildView, which do nothing
    ''' while _initializing is above zero, so BeginInit/EndInit and ParseColumnInfo gather them into
    ''' one rebuild at the end. Cursor moves made while _syncing is above zero, or while the view is
    ''' being created, raise no AfterRowColChange.
    ''' </summary>
    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private _styles As CellStyleCollection
        Private WithEvents _view As GridView
        Private _dataSource As Object
        Private _boundView As DataView
        Private _initializing As Integer
        Private _syncing As Integer
        Private _defaultWidth As Integer = 90
        Private _selectionMode As SelectionModeEnum = SelectionModeEnum.Cell
        Private _focusRect As FocusRectEnum
        Private _allowSorting As AllowSortingEnum
        Private _allowEditing As Boolean = True
        Private _borderStyle As BorderStyleEnum = BorderStyleEnum.FixedSingle
        Private _autoResize As Boolean
        Private _showSort As Boolean = True
        Private _lastRange As CellRange = EmptyRange()

        ''' <summary>Raised before a cell goes into edit; set e.Cancel to refuse the edit.</summary>
        Public Event BeforeEdit As RowColEventHandler
        ''' <summary>Raised after an edited cell has taken its new value.</summary>
        Public Event AfterEdit As RowColEventHandler
        ''' <summary>Raised after the cursor has moved to another cell, by the user or by code.</summary>
        Public Event AfterRowColChange As RangeEventHandler

        Public Sub New()
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _styles = New CellStyleCollection()
            _styles.Changed = AddressOf OnStylesChanged

            _view = New GridView()
            With _view
                .Dock = DockStyle.Fill
                .VirtualMode = True
                .RowHeadersVisible = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .AllowUserToOrderColumns = False
                .MultiSelect = False
                .EnableHeadersVisualStyles = False
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                .RowTemplate.Height = 18
                .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                .BackgroundColor = SystemColors.Window
            End With
            Controls.Add(_view)
            ' Only the inner view takes the focus, so Tab and Shift+Tab pass the grid once.
            SetStyle(ControlStyles.Selectable, False)
            BackColor = SystemColors.Window

            _initializing += 1
            _cols.Count = 10
            _rows.Count = 2
            _initializing -= 1
            RebuildView()
        End Sub

#Region " ISupportInitialize "

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initializing > 0 Then _initializing -= 1
            If _initializing = 0 Then
                ' The cursor starts on the first data cell of the layout just set.
                _syncing += 1
                Try
                    _view.CurrentCell = Nothing
                Finally
                    _syncing -= 1
                End Try
                RebuildView()
            End If
        End Sub

#End Region

#Region " Layout properties "

        Public ReadOnly Property Rows() As RowCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Cols() As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Public Property Styles() As CellStyleCollection
            Get
                Return _styles
            End Get
            Set(ByVal value As CellStyleCollection)
                If value Is Nothing Then value = New CellStyleCollection()
                _styles = value
                _styles.Changed = AddressOf OnStylesChanged
                ApplyColors()
            End Set
        End Property

        ''' <summary>The column layout as one string; the format is described at the top of this file.</summary>
        Public WriteOnly Property ColumnInfo() As String
            Set(ByVal value As String)
                ' ColumnInfo is write-only in this stub, while in C1FlexGrid it can also be read
                ' back as the current layout string.
                If String.IsNullOrEmpty(value) Then Exit Property
                ParseColumnInfo(value)
            End Set
        End Property

        Public Property SelectionMode() As SelectionModeEnum
            Get
                Return _selectionMode
            End Get
            Set(ByVal value As SelectionModeEnum)
                _selectionMode = value
                ' Only Row gives full-row selection in this stub, and every other mode selects
                ' single cells. In C1FlexGrid, RowRange and ListBox also select whole rows, and
                ' the range modes select blocks of cells.
                If _selectionMode = SelectionModeEnum.Row Then
                    _view.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                Else
                    _view.SelectionMode = DataGridViewSelectionMode.CellSelect
                End If
            End Set
        End Property

        Public Property FocusRect() As FocusRectEnum
            Get
                Return _focusRect
            End Get
            Set(ByVal value As FocusRectEnum)
                ' The value is only stored and changes nothing that is drawn in this stub. In
                ' C1FlexGrid it sets how the focus rectangle of the cursor cell is drawn.
                _focusRect = value
            End Set
        End Property

        ''' <summary>None: a click on a heading does not sort the rows.</summary>
        Public Property AllowSorting() As AllowSortingEnum
            Get
                Return _allowSorting
            End Get
            Set(ByVal value As AllowSortingEnum)
                ' The value is only stored. Since every view column is made NotSortable, no
                ' setting sorts on a heading click in this stub, unlike C1FlexGrid, where settings
                ' other than None do.
                _allowSorting = value
            End Set
        End Property

        ''' <summary>False makes every cell read-only; True leaves it to each column's AllowEditing.</summary>
        Public Property AllowEditing() As Boolean
            Get
                Return _allowEditing
            End Get
            Set(ByVal value As Boolean)
                _allowEditing = value
                _view.ReadOnly = Not value
                If _initializing = 0 Then RebuildView()
            End Set
        End Property

        Public Property BorderStyle() As BorderStyleEnum
            Get
                Return _borderStyle
            End Get
            Set(ByVal value As BorderStyleEnum)
                _borderStyle = value
                ' Every value other than FixedSingle, None included, gives a 3D border in this
                ' stub. In C1FlexGrid, None draws no border.
                If value = BorderStyleEnum.FixedSingle Then
                    _view.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                Else
                    _view.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                End If
            End Set
        End Property

        ''' <summary>True widens the columns to their contents after the grid is bound.</summary>
        Public Property AutoResize() As Boolean
            Get
                Return _autoResize
            End Get
            Set(ByVal value As Boolean)
                _autoResize = value
            End Set
        End Property

        Public Property ShowSort() As Boolean
            Get
                Return _showSort
            End Get
            Set(ByVal value As Boolean)
                ' The value is only stored, and no sort glyph is ever drawn in this stub. In
                ' C1FlexGrid this setting shows an indicator on the sorted column.
                _showSort = value
            End Set
        End Property

#End Region

#Region " Data "

        ''' <summary>
        ''' A DataTable or DataView, or Nothing. Binding makes one column per data column after
        ''' the fixed columns (Name and Caption = the data column's name) and one row per row of
        ''' the view; the grid follows the view's later changes (filter, sort, added rows).
        ''' </summary>
        Public Property DataSource() As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                If _boundView IsNot Nothing Then RemoveHandler _boundView.ListChanged, AddressOf BoundView_ListChanged
                Dim dv As DataView = Nothing
                If TypeOf value Is DataView Then
                    dv = DirectCast(value, DataView)
                ElseIf TypeOf value Is DataTable Then
                    dv = DirectCast(value, DataTable).DefaultView
                ElseIf value IsNot Nothing Then
                    ' Any other source, such as a list or a BindingSource, throws in this stub,
                    ' while C1FlexGrid binds to it.
                    Throw New ArgumentException("DataSource must be a DataTable or a DataView.")
                End If
                _dataSource = value
                _boundView = dv
                If dv Is Nothing Then
                    Dim keep As Integer = Math.Min(_rows.Fixed, _rows.List.Count)
                    _rows.List.RemoveRange(keep, _rows.List.Count - keep)
                    RowsChanged()
                    Exit Property
                End If
                AddHandler dv.ListChanged, AddressOf BoundView_ListChanged
                GenerateBoundColumns()
                RebuildBoundRows()
                If _autoResize Then AutoSizeColumns()
            End Set
        End Property

        Friend ReadOnly Property BoundView() As DataView
            Get
                Return _boundView
            End Get
        End Property

        Private Sub GenerateBoundColumns()
            Dim table As DataTable = _boundView.Table
            _cols.ResetFrom(_cols.Fixed, table.Columns.Count)
            For j As Integer = 0 To table.Columns.Count - 1
                Dim c As Column = _cols(_cols.Fixed + j)
                c.Name = table.Columns(j).ColumnName
                c.DataField = table.Columns(j).ColumnName
                c.Grid = Nothing
                c.Caption = table.Columns(j).ColumnName
                If table.Columns(j).DataType Is GetType(Boolean) Then c.DataType = GetType(Boolean)
                c.Grid = Me
            Next
            RebuildView()
        End Sub

        ''' <summary>Makes the data rows again from the bound view; rows keep their unbound cells and style.</summary>
        Friend Sub RebuildBoundRows()
            Dim old As New Dictionary(Of DataRow, Row)
            For i As Integer = _rows.Fixed To _rows.List.Count - 1
                Dim r As Row = _rows.List(i)
                If r.DataRow IsNot Nothing AndAlso Not old.ContainsKey(r.DataRow.Row) Then old.Add(r.DataRow.Row, r)
            Next
            Dim keep As Integer = Math.Min(_rows.Fixed, _rows.List.Count)
            _rows.List.RemoveRange(keep, _rows.List.Count - keep)
            While _rows.List.Count < _rows.Fixed
                _rows.List.Add(New Row(Me))
            End While
            For Each drv As DataRowView In _boundView
                Dim r As Row = Nothing
                If Not old.TryGetValue(drv.Row, r) Then r = New Row(Me)
                r.DataRow = drv
                _rows.List.Add(r)
            Next
            RowsChanged()
        End Sub

        Private Sub BoundView_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    RepaintView()
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorDeleted, ListChangedType.PropertyDescriptorChanged
                    GenerateBoundColumns()
                    RebuildBoundRows()
                Case Else
                    RebuildBoundRows()
            End Select
        End Sub

        ''' <summary>
        ''' The value of a cell as it was set, or as the bound data holds it (DBNull for a null);
        ''' an unbound cell never set gives Nothing. Row 0 holds the captions.
        ''' </summary>
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return GetCellValue(row, col)
            End Get
            Set(ByVal value As Object)
                SetCellValue(row, col, value)
            End Set
        End Property

        ''' <summary>The value of a cell in the column of that name.</summary>
        Default Public Property Item(ByVal row As Integer, ByVal colName As String) As Object
            Get
                Return GetCellValue(row, ColIndex(colName))
            End Get
            Set(ByVal value As Object)
                SetCellValue(row, ColIndex(colName), value)
            End Set
        End Property

        Public Sub SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            SetCellValue(row, col, value)
        End Sub

        Private Function ColIndex(ByVal colName As String) As Integer
            Dim i As Integer = _cols.IndexOf(colName)
            If i < 0 Then Throw New IndexOutOfRangeException("The grid " & Name & " has no column named '" & colName & "'.")
            Return i
        End Function

        Private Function IsCaptionRow(ByVal row As Integer) As Boolean
            Return row = 0
        End Function

        Private Function GetCellValue(ByVal row As Integer, ByVal col As Integer) As Object
            Dim c As Column = _cols(col)
            If IsCaptionRow(row) Then Return c.Caption
            Dim r As Row = _rows(row)
            If r.DataRow IsNot Nothing AndAlso c.DataField IsNot Nothing Then
                Try
                    Return r.DataRow.Row(c.DataField)
                Catch ex As Exception
                    ' A row deleted from the data since the grid last read it.
                    Return Nothing
                End Try
            End If
            Return r.GetValue(col)
        End Function

        Private Sub SetCellValue(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            Dim c As Column = _cols(col)
            If IsCaptionRow(row) Then
                c.Caption = Convert.ToString(value)
                Exit Sub
            End If
            Dim r As Row = _rows(row)
            If r.DataRow IsNot Nothing AndAlso c.DataField IsNot Nothing Then
                Dim dc As DataColumn = r.DataRow.Row.Table.Columns(c.DataField)
                If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso dc.DataType IsNot GetType(String)) Then
                    value = DBNull.Value
                End If
                r.DataRow.Row(c.DataField) = value
            Else
                If c.DataType IsNot Nothing AndAlso value IsNot Nothing AndAlso Not c.DataType.IsInstanceOfType(value) Then
                    Try
                        value = Convert.ChangeType(value, c.DataType, CultureInfo.CurrentCulture)
                    Catch ex As Exception
                    End Try
                End If
                r.SetValue(col, value)
            End If
            InvalidateGridCell(row, col)
        End Sub

        ''' <summary>
        ''' The first row from rowStart on whose cell in col holds strFind: the whole text when
        ''' fullMatch, else its start. With wrap the search goes on from the first data row. -1
        ''' when none, and for an empty strFind (no row holds an empty text).
        ''' </summary>
        Public Function FindRow(ByVal strFind As String, ByVal rowStart As Integer, ByVal col As Integer, ByVal caseSensitive As Boolean, ByVal fullMatch As Boolean, ByVal wrap As Boolean) As Integer
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim find As String = If(strFind, "")
            If find = "" Then Return -1
            Dim test As Func(Of Integer, Boolean) =
                Function(r As Integer)
                    Dim text As String = Convert.ToString(GetCellValue(r, col))
                    If fullMatch Then Return String.Equals(text, find, cmp)
                    Return text.StartsWith(find, cmp)
                End Function
            Return SearchRows(rowStart, wrap, test)
        End Function

        ''' <summary>The first row from rowStart on whose cell in col equals objFind; with wrap the search goes on from the first data row.</summary>
        Public Function FindRow(ByVal objFind As Object, ByVal rowStart As Integer, ByVal col As Integer, ByVal wrap As Boolean) As Integer
            Dim test As Func(Of Integer, Boolean) =
                Function(r As Integer)
                    Dim v As Object = GetCellValue(r, col)
                    Dim empty As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
                    If objFind Is Nothing OrElse TypeOf objFind Is DBNull Then Return empty
                    If empty Then Return False
                    Return v.Equals(objFind) OrElse String.Equals(Convert.ToString(v), Convert.ToString(objFind), StringComparison.Ordinal)
                End Function
            Return SearchRows(rowStart, wrap, test)
        End Function

        Private Function SearchRows(ByVal rowStart As Integer, ByVal wrap As Boolean, ByVal test As Func(Of Integer, Boolean)) As Integer
            If rowStart < 0 Then rowStart = 0
            For r As Integer = rowStart To _rows.Count - 1
                If test(r) Then Return r
            Next
            If wrap Then
                For r As Integer = _rows.Fixed To Math.Min(rowStart, _rows.Count) - 1
                    If test(r) Then Return r
                Next
            End If
            Return -1
        End Function

        Public Sub RemoveItem(ByVal row As Integer)
            _rows.Remove(row)
        End Sub

        Public Function GetCellRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As CellRange
            Dim rg As CellRange
            rg.r1 = r1 : rg.c1 = c1 : rg.r2 = r2 : rg.c2 = c2
            Return rg
        End Function

        ''' <summary>Sorts the rows r1 to r2 of the range by its columns c1 to c2 (numbers as numbers, the rest as text).</summary>
        Public Sub Sort(ByVal flags As SortFlags, ByVal range As CellRange)
            Dim r1 As Integer = Math.Min(range.r1, range.r2), r2 As Integer = Math.Max(range.r1, range.r2)
            Dim c1 As Integer = Math.Min(range.c1, range.c2), c2 As Integer = Math.Max(range.c1, range.c2)
            Dim sign As Integer = If((flags And SortFlags.Ascending) = SortFlags.Ascending, 1, -1)
            If r1 < _rows.Fixed Then r1 = _rows.Fixed
            If r2 >= _rows.Count Then r2 = _rows.Count - 1
            If r2 <= r1 Then Exit Sub
            Dim part As List(Of Row) = _rows.List.GetRange(r1, r2 - r1 + 1)
            Dim keyed As New List(Of KeyValuePair(Of Integer, Row))
            For i As Integer = 0 To part.Count - 1
                keyed.Add(New KeyValuePair(Of Integer, Row)(i, part(i)))
            Next
            keyed.Sort(Function(a As KeyValuePair(Of Integer, Row), b As KeyValuePair(Of Integer, Row))
                           For c As Integer = c1 To c2
                               Dim d As Integer = CompareCells(a.Value.GetValue(c), b.Value.GetValue(c))
                               If d <> 0 Then Return sign * d
                           Next
                           Return a.Key.CompareTo(b.Key)
                       End Function)
            For i As Integer = 0 To keyed.Count - 1
                _rows.List(r1 + i) = keyed(i).Value
            Next
            RepaintView()
        End Sub

        Private Shared Function CompareCells(ByVal a As Object, ByVal b As Object) As Integer
            If a Is Nothing OrElse TypeOf a Is DBNull Then Return If(b Is Nothing OrElse TypeOf b Is DBNull, 0, -1)
            If b Is Nothing OrElse TypeOf b Is DBNull Then Return 1
            Dim da, db As Double
            If Double.TryParse(Convert.ToString(a), da) AndAlso Double.TryParse(Convert.ToString(b), db) Then Return da.CompareTo(db)
            Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture)
        End Function

#End Region

#Region " Cursor "

        ''' <summary>The row of the cursor, -1 when there is none. Setting a heading row or -1 removes the cursor.</summary>
        Public Property Row() As Integer
            Get
                If _view.CurrentCell Is Nothing Then Return -1
                Return _view.CurrentCell.RowIndex + _rows.Fixed
            End Get
            Set(ByVal value As Integer)
                MoveTo(value, Col)
            End Set
        End Property

        ''' <summary>The column of the cursor, -1 when there is none.</summary>
        Friend ReadOnly Property Col() As Integer
            Get
                ' Col is Friend and read-only in this stub. In C1FlexGrid, Col is public and
                ' setting it moves the cursor.
                If _view.CurrentCell Is Nothing Then Return -1
                Return _view.CurrentCell.ColumnIndex
            End Get
        End Property

        ''' <summary>The last row of the selection; the grid selects one cell or row at a time, so it is Row.</summary>
        Public ReadOnly Property RowSel() As Integer
            Get
                Return Row
            End Get
        End Property

        ''' <summary>Puts the cursor on (r1, c1); the grid selects one cell or row at a time.</summary>
        Public Overloads Sub [Select](ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            MoveTo(r1, c1)
        End Sub

        Public Overloads Sub [Select](ByVal range As CellRange)
            MoveTo(range.r1, range.c1)
        End Sub

        Private Sub MoveTo(ByVal row As Integer, ByVal col As Integer)
            If row < _rows.Fixed OrElse row >= _rows.Count OrElse _view.ColumnCount = 0 Then
                Try
                    _view.CurrentCell = Nothing
                Catch ex As InvalidOperationException
                End Try
                Exit Sub
            End If
            If col < 0 OrElse col >= _view.ColumnCount OrElse Not _view.Columns(col).Visible Then col = FirstVisibleColumn()
            If col < 0 Then Exit Sub
            _view.CurrentCell = _view(col, row - _rows.Fixed)
        End Sub

        Private Function FirstVisibleColumn() As Integer
            For c As Integer = _cols.Fixed To _view.ColumnCount - 1
                If _view.Columns(c).Visible Then Return c
            Next
            For c As Integer = 0 To Math.Min(_cols.Fixed, _view.ColumnCount) - 1
                If _view.Columns(c).Visible Then Return c
            Next
            Return -1
        End Function

        Private Shared Function EmptyRange() As CellRange
            Dim rg As CellRange
            rg.r1 = -1 : rg.c1 = -1 : rg.r2 = -1 : rg.c2 = -1
            Return rg
        End Function

        Private Function CurrentRange() As CellRange
            Dim rg As CellRange = EmptyRange()
            If _view.CurrentCell IsNot Nothing Then
                rg.r1 = _view.CurrentCell.RowIndex + _rows.Fixed
                rg.r2 = rg.r1
                rg.c1 = _view.CurrentCell.ColumnIndex
                rg.c2 = rg.c1
            End If
            Return rg
        End Function

        Private Sub CheckRowColChange()
            Dim now As CellRange = CurrentRange()
            If now.Equals(_lastRange) Then Exit Sub
            Dim before As CellRange = _lastRange
            _lastRange = now
            If _syncing = 0 AndAlso _initializing = 0 AndAlso Not _view.Creating Then RaiseEvent AfterRowColChange(Me, New RangeEventArgs(before))
        End Sub

#End Region

#Region " View "

        Friend Sub ColumnChanged(ByVal c As Column)
            If _initializing > 0 Then Exit Sub
            Dim i As Integer = c.Index
            If i < 0 OrElse i >= _view.ColumnCount Then Exit Sub
            If NeedsCheckBox(c) <> (TypeOf _view.Columns(i) Is DataGridViewCheckBoxColumn) Then
                ' Another kind of cell: the view's column is made again in its place.
                Dim oldRow As Integer = Row, oldCol As Integer = Col
                _syncing += 1
                Try
                    If _view.IsCurrentCellInEditMode Then _view.CancelEdit()
                    If oldCol = i Then _view.CurrentCell = Nothing
                    _view.Columns.RemoveAt(i)
                    _view.Columns.Insert(i, NewViewColumn(c))
                    ApplyColumn(i)
                    If oldRow >= 0 Then MoveTo(oldRow, oldCol)
                Finally
                    _syncing -= 1
                End Try
                _lastRange = CurrentRange()
            Else
                ApplyColumn(i)
            End If
        End Sub

        Private Shared Function NewViewColumn(ByVal c As Column) As DataGridViewColumn
            Dim vc As DataGridViewColumn
            If NeedsCheckBox(c) Then
                vc = New DataGridViewCheckBoxColumn()
            Else
                vc = New DataGridViewTextBoxColumn()
                vc.ValueType = GetType(String)
            End If
            vc.SortMode = DataGridViewColumnSortMode.NotSortable
            Return vc
        End Function

        Friend Sub ColumnsChanged()
            If _initializing = 0 Then RebuildView()
        End Sub

        Friend Sub RowsChanged()
            If _initializing > 0 Then Exit Sub
            _syncing += 1
            Try
                Dim n As Integer = If(_view.ColumnCount = 0, 0, Math.Max(0, _rows.Count - _rows.Fixed))
                If _view.IsCurrentCellInEditMode Then _view.CancelEdit()
                If _view.RowCount <> n Then
                    If n = 0 Then _view.Rows.Clear() Else _view.RowCount = n
                End If
            Finally
                _syncing -= 1
            End Try
            ' While the grid has data rows the cursor stays on one of them, the first by default.
            If _view.CurrentCell Is Nothing AndAlso _rows.Count > _rows.Fixed Then
                _syncing += 1
                Try
                    MoveTo(_rows.Fixed, _cols.Fixed)
                Finally
                    _syncing -= 1
                End Try
            End If
            _lastRange = CurrentRange()
            _view.Invalidate()
        End Sub

        Friend Sub RepaintView()
            _view.Invalidate()
        End Sub

        Private Sub InvalidateGridCell(ByVal row As Integer, ByVal col As Integer)
            Dim vr As Integer = row - _rows.Fixed
            If vr >= 0 AndAlso vr < _view.RowCount AndAlso col < _view.ColumnCount Then _view.InvalidateCell(col, vr)
        End Sub

        Private Shared Function NeedsCheckBox(ByVal c As Column) As Boolean
            Return c.DataType Is GetType(Boolean)
        End Function

        ''' <summary>Makes the view's columns and rows again from the grid's.</summary>
        Private Sub RebuildView()
            If _initializing > 0 Then Exit Sub
            Dim oldRow As Integer = Row, oldCol As Integer = Col
            _syncing += 1
            Try
                If _view.IsCurrentCellInEditMode Then _view.CancelEdit()
                _view.Rows.Clear()
                _view.Columns.Clear()
                For i As Integer = 0 To _cols.Count - 1
                    _view.Columns.Add(NewViewColumn(_cols(i)))
                    ApplyColumn(i)
                Next
                If oldRow >= 0 AndAlso oldRow < _rows.Count Then
                    RowsChanged()
                    MoveTo(oldRow, oldCol)
                End If
            Finally
                _syncing -= 1
            End Try
            RowsChanged()
            ApplyColors()
        End Sub

        Private Sub ApplyColumn(ByVal i As Integer)
            Dim c As Column = _cols(i)
            Dim vc As DataGridViewColumn = _view.Columns(i)
            vc.HeaderText = c.Caption
            vc.MinimumWidth = 2
            vc.Width = Math.Max(2, If(c.Width >= 0, c.Width, _defaultWidth))
            If Not c.Visible AndAlso vc.Visible AndAlso _view.CurrentCell IsNot Nothing AndAlso _view.CurrentCell.ColumnIndex = i Then
                ' The cursor leaves a column being hidden for the next one shown, on the same row.
                Dim rowIndex As Integer = _view.CurrentCell.RowIndex
                Dim other As Integer = -1
                For j As Integer = 0 To _view.ColumnCount - 1
                    If j <> i AndAlso _view.Columns(j).Visible AndAlso (other < 0 OrElse (other < i AndAlso j > i)) Then other = j
                Next
                _syncing += 1
                Try
                    If _view.IsCurrentCellInEditMode Then _view.CancelEdit()
                    _view.CurrentCell = If(other < 0, Nothing, _view(other, rowIndex))
                Finally
                    _syncing -= 1
                End Try
                _lastRange = CurrentRange()
            End If
            vc.Visible = c.Visible
            vc.Frozen = (i < _cols.Fixed)
            vc.ReadOnly = (i < _cols.Fixed) OrElse Not c.AllowEditing
            vc.HeaderCell.Style.Alignment = ToContentAlignment(c.TextAlignFixed, False)
            If i < _cols.Fixed Then
                vc.DefaultCellStyle.BackColor = SystemColors.Control
            Else
                vc.DefaultCellStyle.BackColor = Color.Empty
            End If
        End Sub

        Private Sub ApplyColors()
            ' Only the back and fore colours of the Normal, Alternate, Fixed and Highlight styles
            ' reach the view, plus Highlight's text alignment in CellFormatting. Fonts, borders
            ' and the other named styles that C1FlexGrid draws with are ignored in this stub.
            Dim normal As CellStyle = _styles.GetStyle("Normal")
            _view.BackgroundColor = If(BackColor.IsEmpty, SystemColors.Window, BackColor)
            _view.DefaultCellStyle.BackColor = If(normal.BackColor.IsEmpty, _view.BackgroundColor, normal.BackColor)
            _view.DefaultCellStyle.ForeColor = If(normal.ForeColor.IsEmpty, ForeColor, normal.ForeColor)
            Dim alternate As CellStyle = _styles.GetStyle("Alternate")
            _view.AlternatingRowsDefaultCellStyle.BackColor = alternate.BackColor
            Dim fixedStyle As CellStyle = _styles.GetStyle("Fixed")
            _view.ColumnHeadersDefaultCellStyle.BackColor = If(fixedStyle.BackColor.IsEmpty, SystemColors.Control, fixedStyle.BackColor)
            _view.ColumnHeadersDefaultCellStyle.ForeColor = If(fixedStyle.ForeColor.IsEmpty, SystemColors.ControlText, fixedStyle.ForeColor)
            Dim highlight As CellStyle = _styles.Highlight
            _view.DefaultCellStyle.SelectionBackColor = If(highlight.BackColor.IsEmpty, SystemColors.Highlight, highlight.BackColor)
            _view.DefaultCellStyle.SelectionForeColor = If(highlight.ForeColor.IsEmpty, SystemColors.HighlightText, highlight.ForeColor)
            _view.Invalidate()
        End Sub

        Private Sub OnStylesChanged(ByVal sender As Object, ByVal e As EventArgs)
            ApplyColors()
        End Sub

        Private Sub AutoSizeColumns()
            For i As Integer = _cols.Fixed To _view.ColumnCount - 1
                _view.AutoResizeColumn(i, DataGridViewAutoSizeColumnMode.AllCells)
            Next
        End Sub

        Private Shared Function ToContentAlignment(ByVal align As TextAlignEnum, ByVal isNumber As Boolean) As DataGridViewContentAlignment
            Select Case align
                Case TextAlignEnum.LeftCenter
                    Return DataGridViewContentAlignment.MiddleLeft
                Case TextAlignEnum.CenterCenter
                    Return DataGridViewContentAlignment.MiddleCenter
                Case TextAlignEnum.RightCenter
                    Return DataGridViewContentAlignment.MiddleRight
                Case Else
                    Return If(isNumber, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft)
            End Select
        End Function

        Private Shared Function IsNumber(ByVal v As Object) As Boolean
            Return TypeOf v Is Byte OrElse TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse
                   TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal
        End Function

        Private Shared Function ToBoolean(ByVal v As Object) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            Dim s As String = Convert.ToString(v).Trim()
            Dim d As Double
            If Double.TryParse(s, d) Then Return d <> 0
            Dim b As Boolean
            If Boolean.TryParse(s, b) Then Return b
            Return False
        End Function

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            ApplyColors()
        End Sub

        Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)
            MyBase.OnForeColorChanged(e)
            ApplyColors()
        End Sub

        Protected Overrides Sub OnContextMenuChanged(ByVal e As EventArgs)
            MyBase.OnContextMenuChanged(e)
            _view.ContextMenu = ContextMenu
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            _view.Focus()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The data may outlive the grid; it must not call back into a closed grid.
            If disposing AndAlso _boundView IsNot Nothing Then
                RemoveHandler _boundView.ListChanged, AddressOf BoundView_ListChanged
                _boundView = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides ReadOnly Property DefaultSize() As Size
            Get
                Return New Size(240, 150)
            End Get
        End Property

#End Region

#Region " View events "

        Private Sub _view_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles _view.CellValueNeeded
            Dim row As Integer = e.RowIndex + _rows.Fixed
            If row >= _rows.Count OrElse e.ColumnIndex >= _cols.Count Then Exit Sub
            e.Value = GetCellValue(row, e.ColumnIndex)
        End Sub

        Private Sub _view_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles _view.CellValuePushed
            Dim row As Integer = e.RowIndex + _rows.Fixed
            If row >= _rows.Count OrElse e.ColumnIndex >= _cols.Count Then Exit Sub
            Dim value As Object = e.Value
            Dim c As Column = _cols(e.ColumnIndex)
            If c.DataType IsNot Nothing AndAlso TypeOf value Is String AndAlso CStr(value) = "" Then value = Nothing
            Try
                SetCellValue(row, e.ColumnIndex, value)
            Catch ex As Exception
                ' A value the cell's data type cannot take leaves the cell as it was.
            End Try
        End Sub

        Private Sub _view_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles _view.CellBeginEdit
            Dim row As Integer = e.RowIndex + _rows.Fixed
            If e.ColumnIndex < _cols.Fixed OrElse Not _allowEditing Then
                e.Cancel = True
                Exit Sub
            End If
            Dim args As New RowColEventArgs(row, e.ColumnIndex)
            RaiseEvent BeforeEdit(Me, args)
            e.Cancel = args.Cancel
        End Sub

        Private Sub _view_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles _view.CellEndEdit
            RaiseEvent AfterEdit(Me, New RowColEventArgs(e.RowIndex + _rows.Fixed, e.ColumnIndex))
        End Sub

        Private Sub _view_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _view.CurrentCellDirtyStateChanged
            ' A check box takes its value at the click, not when the cursor leaves the cell.
            If _view.IsCurrentCellDirty AndAlso TypeOf _view.CurrentCell Is DataGridViewCheckBoxCell Then
                _view.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        Private Sub _view_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles _view.CellFormatting
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim row As Integer = e.RowIndex + _rows.Fixed
            If row >= _rows.Count OrElse e.ColumnIndex >= _cols.Count Then Exit Sub
            Dim c As Column = _cols(e.ColumnIndex)
            Dim r As Row = _rows(row)
            Dim v As Object = e.Value

            Dim align As TextAlignEnum = c.TextAlign
            Dim isCurrent As Boolean = _view.CurrentCell IsNot Nothing AndAlso _view.CurrentCell.RowIndex = e.RowIndex AndAlso
                (_selectionMode = SelectionModeEnum.Row OrElse _view.CurrentCell.ColumnIndex = e.ColumnIndex)
            If isCurrent AndAlso _styles.Highlight.HasTextAlign Then align = _styles.Highlight.TextAlign
            e.CellStyle.Alignment = ToContentAlignment(align, IsNumber(v))

            If r.Style IsNot Nothing Then
                If Not r.Style.BackColor.IsEmpty Then e.CellStyle.BackColor = r.Style.BackColor
                If Not r.Style.ForeColor.IsEmpty Then e.CellStyle.ForeColor = r.Style.ForeColor
            End If

            If TypeOf _view.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                e.Value = ToBoolean(v)
                e.FormattingApplied = True
            ElseIf v Is Nothing OrElse TypeOf v Is DBNull Then
                e.Value = ""
                e.FormattingApplied = True
            ElseIf c.Format <> "" AndAlso TypeOf v Is IFormattable Then
                e.Value = DirectCast(v, IFormattable).ToString(c.Format, CultureInfo.CurrentCulture)
                e.FormattingApplied = True
            Else
                e.Value = Convert.ToString(v, CultureInfo.CurrentCulture)
                e.FormattingApplied = True
            End If
        End Sub

        Private Sub _view_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles _view.DataError
            e.ThrowException = False
        End Sub

        Private Sub _view_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _view.CurrentCellChanged
            CheckRowColChange()
            If _styles.Highlight.HasTextAlign Then _view.Invalidate()
        End Sub

        Private Sub _view_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _view.Click
            OnClick(e)
        End Sub

        Private Sub _view_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles _view.DoubleClick
            OnDoubleClick(e)
        End Sub

        Private Sub _view_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles _view.KeyDown
            OnKeyDown(e)
        End Sub

#End Region

#Region " Inner view "

        ''' <summary>
        ''' The DataGridView that shows the cells. Keys go to the grid's KeyDown first; a key its
        ''' handler marks Handled (e.g. Enter, to keep the cursor on the row) is not acted on again.
        ''' </summary>
        Private Class GridView
            Inherits DataGridView

            ''' <summary>True while the view rebinds itself (window made, form shown); cursor moves then are not the user's.</summary>
            Friend Creating As Boolean

            Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
                KeepCursor(Sub() MyBase.OnHandleCreated(e))
            End Sub

            Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
                KeepCursor(Sub() MyBase.OnBindingContextChanged(e))
            End Sub

            ''' <summary>Runs a step that resets the cursor and puts the cursor back where the grid had it.</summary>
            Private Sub KeepCursor(ByVal work As Action)
                Dim keep As Point = CurrentCellAddress
                Dim outer As Boolean = Creating
                Creating = True
                Try
                    work()
                    If keep.Y >= 0 AndAlso keep.Y < RowCount AndAlso keep.X >= 0 AndAlso keep.X < ColumnCount AndAlso Columns(keep.X).Visible Then
                        CurrentCell = Me(keep.X, keep.Y)
                    End If
                Finally
                    Creating = outer
                End Try
            End Sub

            Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
                ' A key a KeyDown handler has taken is not acted on again.
                If e.Handled Then Return True
                Return MyBase.ProcessDataGridViewKey(e)
            End Function
        End Class

#End Region

#Region " ColumnInfo "

        Private Sub ParseColumnInfo(ByVal info As String)
            Dim head As String = info
            Dim defs As String = ""
            Dim p As Integer = info.IndexOf("Columns:", StringComparison.Ordinal)
            If p >= 0 Then
                head = info.Substring(0, p)
                defs = info.Substring(p + "Columns:".Length)
            End If
            Dim fields() As String = head.Split(","c)
            Dim n As Integer
            _initializing += 1
            Try
                If fields.Length > 5 AndAlso Integer.TryParse(fields(5).Trim(), n) AndAlso n > 0 Then _defaultWidth = n
                If fields.Length > 1 AndAlso Integer.TryParse(fields(1).Trim(), n) Then _cols.Fixed = n
                If fields.Length > 0 AndAlso Integer.TryParse(fields(0).Trim(), n) Then _cols.Count = n
                For Each def As String In SplitColumns(defs)
                    Dim open As Integer = def.IndexOf("{"c)
                    If open <= 0 Then Continue For
                    Dim index As Integer
                    If Not Integer.TryParse(def.Substring(0, open).Trim(), index) Then Continue For
                    If index < 0 Then Continue For
                    If index >= _cols.Count Then _cols.Count = index + 1
                    Dim body As String = def.Substring(open + 1)
                    If body.EndsWith("}") Then body = body.Substring(0, body.Length - 1)
                    For Each kv As KeyValuePair(Of String, String) In SplitPairs(body)
                        ApplyColumnSetting(_cols(index), kv.Key, kv.Value)
                    Next
                Next
            Finally
                _initializing -= 1
            End Try
            If _initializing = 0 Then RebuildView()
        End Sub

        Private Shared Function SplitColumns(ByVal defs As String) As List(Of String)
            Dim result As New List(Of String)
            Dim sb As New System.Text.StringBuilder()
            Dim inQuote As Boolean = False
            For Each ch As Char In defs
                If ch = """"c Then inQuote = Not inQuote
                sb.Append(ch)
                If ch = "}"c AndAlso Not inQuote Then
                    result.Add(sb.ToString().Trim())
                    sb.Length = 0
                End If
            Next
            Return result
        End Function

        Private Shared Function SplitPairs(ByVal body As String) As List(Of KeyValuePair(Of String, String))
            Dim result As New List(Of KeyValuePair(Of String, String))
            Dim sb As New System.Text.StringBuilder()
            Dim inQuote As Boolean = False
            Dim parts As New List(Of String)
            For Each ch As Char In body
                If ch = """"c Then inQuote = Not inQuote
                If ch = ";"c AndAlso Not inQuote Then
                    parts.Add(sb.ToString())
                    sb.Length = 0
                Else
                    sb.Append(ch)
                End If
            Next
            If sb.ToString().Trim() <> "" Then parts.Add(sb.ToString())
            For Each part As String In parts
                Dim colon As Integer = part.IndexOf(":"c)
                If colon <= 0 Then Continue For
                Dim value As String = part.Substring(colon + 1).Trim()
                If value.Length >= 2 AndAlso value.StartsWith("""") AndAlso value.EndsWith("""") Then value = value.Substring(1, value.Length - 2)
                result.Add(New KeyValuePair(Of String, String)(part.Substring(0, colon).Trim(), value))
            Next
            Return result
        End Function

        Private Shared Sub ApplyColumnSetting(ByVal c As Column, ByVal key As String, ByVal value As String)
            Try
                Select Case key
                    Case "Name"
                        c.Name = value
                    Case "Caption"
                        c.Caption = value
                    Case "Width"
                        c.Width = Integer.Parse(value, CultureInfo.InvariantCulture)
                    Case "Visible"
                        c.Visible = Boolean.Parse(value)
                    Case "AllowEditing"
                        c.AllowEditing = Boolean.Parse(value)
                    Case "DataType"
                        c.DataType = Type.GetType(value, False)
                    Case "TextAlign"
                        c.TextAlign = CType([Enum].Parse(GetType(TextAlignEnum), value), TextAlignEnum)
                    Case "TextAlignFixed"
                        c.TextAlignFixed = CType([Enum].Parse(GetType(TextAlignEnum), value), TextAlignEnum)
                    Case "Format"
                        c.Format = value
                End Select
            Catch ex As Exception
                ' A setting that does not parse is skipped.
            End Try
        End Sub

#End Region

    End Class

End Namespace
