''' <summary>
''' Import of menu 8 through its own classes, against the database that DatabaseFixture makes: the
''' vans of the Van sheet of an .xlsx workbook, read by ImportExcel over DatabaseExcel (through
''' ClosedXML where no ACE OLE DB provider is installed) and saved through Van.
''' </summary>
<Collection("Database")>
Public Class ImportExportTests

    Private Shared ReadOnly _Db As New Db

    Public Sub New(ByVal fixture As DatabaseFixture)
    End Sub

    ''' <summary>A workbook with one sheet of the given rows, the first row naming the columns.</summary>
    Private Shared Function Workbook(ByVal sheet As String, ByVal ParamArray rows()() As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "import_" & sheet & ".xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim ws = wb.Worksheets.Add(sheet)
            For r As Integer = 0 To rows.Length - 1
                For c As Integer = 0 To rows(r).Length - 1
                    ws.Cell(r + 1, c + 1).Value = rows(r)(c)
                Next
            Next
            wb.SaveAs(path)
        End Using
        Return path
    End Function

    <Fact>
    Public Sub Vans_of_an_xlsx_sheet_are_imported()
        _Db.Run("DELETE FROM Van")
        Using boxes As New MessageBoxes
            Dim path As String = Workbook("Van", {"VanNo", "WHCode"}, {"V01", "WH1"}, {"V02", "WH2"})
            Dim r = ImportExcel.Import_Van(New ProgressBar, path)
            Assert.True(r.Result, r.ERR)
            Assert.Equal(2, r.Total)
            Assert.Equal(2, r.Inserted)
            Dim van As New Van
            Assert.True(van.Exist_Van("V02"))
            ' Van "000" is made before the rows, for salesmen without a van.
            Assert.True(van.Exist_Van("000"))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub A_workbook_without_the_sheet_imports_nothing()
        _Db.Run("DELETE FROM Van")
        Using boxes As New MessageBoxes
            Dim r = ImportExcel.Import_Van(New ProgressBar, Workbook("Vans", {"VanNo", "WHCode"}, {"V09", "WH9"}))
            Assert.Equal("Nothing", r.ERR)
            Assert.False(New Van().Exist_Van("V09"))
        End Using
    End Sub
End Class
