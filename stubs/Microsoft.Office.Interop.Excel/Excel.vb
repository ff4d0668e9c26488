' Stand-in for Microsoft.Office.Interop.Excel: own code written from the callers in 001_QuaveLin/src.
' Excel is a host program and is not started: the workbook the code opens, fills and saves is handled by ClosedXML.
' Rows and columns are counted from 1, as Excel counts them.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlInsertShiftDirection
        xlShiftDown = -4121
    End Enum

    Public Class Application
        Private ReadOnly _workbooks As New Workbooks()
        Private _displayAlerts As Boolean = True

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ''' <summary>Kept as given: the stand-in asks nothing, SaveAs replaces a file either way.</summary>
        Public Property DisplayAlerts() As Boolean
            Get
                Return _displayAlerts
            End Get
            Set(ByVal value As Boolean)
                _displayAlerts = value
            End Set
        End Property

        ''' <summary>Closes the workbooks still open, without saving them.</summary>
        Public Sub Quit()
            _workbooks.CloseAll()
        End Sub
    End Class

    <ProgId("Excel.Application")>
    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Private ReadOnly _open As New List(Of Workbook)

        Public Function Open(ByVal Filename As String) As Workbook
            Dim wb As New Workbook(New XLWorkbook(Filename))
            _open.Add(wb)
            Return wb
        End Function

        Friend Sub CloseAll()
            For Each wb As Workbook In _open
                wb.Book.Dispose()
            Next
            _open.Clear()
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly Book As XLWorkbook
        Private ReadOnly _sheets As Sheets

        Friend Sub New(ByVal book As XLWorkbook)
            Me.Book = book
            _sheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property Worksheets() As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public Sub SaveAs(ByVal Filename As String)
            Using fs As New FileStream(Filename, FileMode.Create, FileAccess.ReadWrite)
                Book.SaveAs(fs)
            End Using
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _wb As Workbook

        Friend Sub New(ByVal wb As Workbook)
            _wb = wb
        End Sub

        ''' <summary>A sheet by its position from 1 or by its name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                If TypeOf Index Is String Then Return New Worksheet(_wb.Book.Worksheet(CStr(Index)))
                Return New Worksheet(_wb.Book.Worksheet(CInt(Index)))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Sheet As IXLWorksheet

        Friend Sub New(ByVal sheet As IXLWorksheet)
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Cells() As Range
            Get
                Return New Range(Sheet, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber, False)
            End Get
        End Property

        Public ReadOnly Property Rows() As Range
            Get
                Return New Range(Sheet, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber, True)
            End Get
        End Property
    End Class

    Public Class Range
        ' What Copy put on the clipboard, for the next Insert.
        Private Shared _clipboard As Range

        Private ReadOnly _sheet As IXLWorksheet
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer
        Private ReadOnly _wholeRows As Boolean

        Friend Sub New(ByVal sheet As IXLWorksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal wholeRows As Boolean)
            _sheet = sheet
            _r1 = r1 : _c1 = c1 : _r2 = r2 : _c2 = c2
            _wholeRows = wholeRows
        End Sub

        ''' <summary>
        ''' On a rows range: a row by number or rows by "first:last". Else the cell at row and column counted
        ''' from the range's first cell. Setting it writes that cell's value.
        ''' </summary>
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Return ItemRange(RowIndex, ColumnIndex)
            End Get
            Set(ByVal value As Object)
                ItemRange(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function ItemRange(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
            If _wholeRows AndAlso ColumnIndex Is Nothing Then
                Dim s As String = CStr(RowIndex)
                Dim parts() As String = s.Split(":"c)
                ' As in Excel, "8:7" is the same rows as "7:8".
                Dim a As Integer = CInt(parts(0)), b As Integer = CInt(parts(parts.Length - 1))
                Dim first As Integer = _r1 + Math.Min(a, b) - 1
                Dim last As Integer = _r1 + Math.Max(a, b) - 1
                Return New Range(_sheet, first, 1, last, XLHelper.MaxColumnNumber, True)
            End If
            Dim r As Integer = _r1 + CInt(RowIndex) - 1
            Dim c As Integer = _c1 + If(ColumnIndex Is Nothing, 1, CInt(ColumnIndex)) - 1
            Return New Range(_sheet, r, c, r, c, False)
        End Function

        ''' <summary>The first cell's value; setting it writes every cell of the range.</summary>
        Public Property Value() As Object
            Get
                Dim v As XLCellValue = _sheet.Cell(_r1, _c1).Value
                Select Case v.Type
                    Case XLDataType.Blank : Return Nothing
                    Case XLDataType.Boolean : Return v.GetBoolean()
                    Case XLDataType.Number : Return v.GetNumber()
                    Case XLDataType.DateTime : Return v.GetDateTime()
                    Case XLDataType.TimeSpan : Return v.GetTimeSpan()
                    Case XLDataType.Text : Return v.GetText()
                    Case Else : Return v.ToString()
                End Select
            End Get
            Set(ByVal value As Object)
                For r As Integer = _r1 To _r2
                    For c As Integer = _c1 To _c2
                        Write(_sheet.Cell(r, c), value)
                    Next
                Next
            End Set
        End Property

        Private Shared Sub Write(ByVal cell As IXLCell, ByVal value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                cell.Value = Blank.Value
            ElseIf TypeOf value Is String OrElse TypeOf value Is Char Then
                cell.Value = CStr(value)
            ElseIf TypeOf value Is Boolean Then
                cell.Value = CBool(value)
            ElseIf TypeOf value Is Date Then
                cell.Value = CDate(value)
            ElseIf IsNumeric(value) Then
                cell.Value = CDbl(value)
            Else
                cell.Value = value.ToString()
            End If
        End Sub

        Public Sub Copy()
            _clipboard = Me
        End Sub

        ''' <summary>
        ''' Inserts as many rows as this range has before it, shifting the rows below down. With rows on the
        ''' clipboard the new rows are filled with copies of them, one after the other.
        ''' </summary>
        Public Sub Insert(Optional ByVal Shift As Object = Nothing, Optional ByVal CopyOrigin As Object = Nothing)
            Dim count As Integer = _r2 - _r1 + 1
            Dim src As Range = _clipboard
            _sheet.Row(_r1).InsertRowsAbove(count)
            If src Is Nothing OrElse src._sheet IsNot _sheet OrElse Not src._wholeRows Then Exit Sub
            Dim srcFirst As Integer = src._r1
            If srcFirst >= _r1 Then srcFirst += count
            Dim srcCount As Integer = src._r2 - src._r1 + 1
            For i As Integer = 0 To count - 1
                _sheet.Row(srcFirst + (i Mod srcCount)).CopyTo(_sheet.Row(_r1 + i))
            Next
        End Sub
    End Class

End Namespace
