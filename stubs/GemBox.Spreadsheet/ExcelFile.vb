' Stand-in for GemBox.Spreadsheet: own code written from the callers in 001_QuaveLin/src, not the vendor's.
' Only the members the callers use. The workbook lives in a ClosedXML XLWorkbook, so saved files are real .xlsx workbooks.
Imports System.IO
Imports ClosedXML.Excel

Namespace GemBox.Spreadsheet

    ''' <summary>The callers set a key before each workbook; the stand-in only keeps it.</summary>
    Public NotInheritable Class SpreadsheetInfo
        Private Shared _licenseKey As String

        Public Shared Sub SetLicense(ByVal licenseKey As String)
            _licenseKey = licenseKey
        End Sub
    End Class

    Public Class ExcelFile
        Friend ReadOnly Book As XLWorkbook
        Private ReadOnly _worksheets As ExcelWorksheetCollection
        Private _groupLimit As Integer = 5000

        Public Sub New()
            Book = New XLWorkbook()
            _worksheets = New ExcelWorksheetCollection(Me)
        End Sub

        Public ReadOnly Property Worksheets() As ExcelWorksheetCollection
            Get
                Return _worksheets
            End Get
        End Property

        ''' <summary>Kept as given; ClosedXML sets any number of cells at once.</summary>
        Public Property GroupMethodsAffectedCellsLimit() As Integer
            Get
                Return _groupLimit
            End Get
            Set(ByVal value As Integer)
                _groupLimit = value
            End Set
        End Property

        ''' <summary>Font of the workbook's cells where none is set; worksheets added later take it.</summary>
        Public Property DefaultFontName() As String
            Get
                Return Book.Style.Font.FontName
            End Get
            Set(ByVal value As String)
                Book.Style.Font.FontName = value
            End Set
        End Property

        ''' <summary>In twentieths of a point.</summary>
        Public Property DefaultFontSize() As Integer
            Get
                Return CInt(Book.Style.Font.FontSize * 20)
            End Get
            Set(ByVal value As Integer)
                Book.Style.Font.FontSize = value / 20.0
            End Set
        End Property

        Public Sub SaveXlsx(ByVal fileName As String)
            SaveTo(fileName)
        End Sub

        ''' <summary>ClosedXML writes only the Open XML format: the file named .xls holds an .xlsx workbook.</summary>
        Public Sub SaveXls(ByVal fileName As String)
            SaveTo(fileName)
        End Sub

        Private Sub SaveTo(ByVal fileName As String)
            If Book.Worksheets.Count = 0 Then Book.Worksheets.Add("Sheet1")
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.ReadWrite)
                Book.SaveAs(fs)
            End Using
        End Sub
    End Class

    Public Class ExcelWorksheetCollection
        Private ReadOnly _file As ExcelFile

        Friend Sub New(ByVal file As ExcelFile)
            _file = file
        End Sub

        Public Function Add(ByVal name As String) As ExcelWorksheet
            Return New ExcelWorksheet(_file.Book.Worksheets.Add(SheetName(name)))
        End Function

        ' Excel allows 31 characters and none of : \ / ? * [ ] in a sheet name.
        Private Function SheetName(ByVal name As String) As String
            Dim s As String = If(name, "")
            For Each ch As Char In ":\/?*[]"
                s = s.Replace(ch, "_"c)
            Next
            If s.Length > 31 Then s = s.Substring(0, 31)
            If s = "" Then s = "Sheet" & (_file.Book.Worksheets.Count + 1).ToString()
            Return s
        End Function
    End Class

End Namespace
