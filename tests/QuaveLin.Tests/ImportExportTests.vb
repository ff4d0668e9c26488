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

    ''' <summary>
    ''' 85 from the logged-in main window's menu on the workbook, Import pressed: the message boxes
    ''' of the import (as they stand when it returns). The screen is closed and the window disposed.
    ''' </summary>
    Private Shared Function Menu85Import(ByVal path As String) As List(Of String)
        Using boxes As New MessageBoxes
            Dim main = LoggedInMainWindow()
            Try
                main.Show()
                main.menuImportExcel.PerformClick()
                Dim frm = main.MdiChildren.OfType(Of frmImport_Excel)().Single()
                frm.txtImportPath.Text = path
                boxes.Texts.Clear()
                Click(frm.btnImport)
                Dim texts = boxes.Texts.ToList()
                frm.Close()
                Return texts
            Finally
                main.Dispose()
            End Try
        End Using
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

    ''' <summary>
    ''' 85 from the main window's menu, on a workbook of a Van and an Item sheet; then the reader
    ''' reads it once more in a process of the program's own kind, whose finalizers then run (an
    ''' OleDb object made under Mono throws there and ends that process).
    ''' </summary>
    <Fact>
    Public Sub Menu_85_imports_the_vans_and_items_of_a_workbook_and_the_program_runs_on()
        _Db.Run("DELETE FROM Van")
        _Db.Run("DELETE FROM Item WHERE ItemCode IN ('X1', 'X2')")
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "import_85_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim items = wb.Worksheets.Add("Item")
            Dim cols() As String = {"ItemCode", "ItemDesc", "ClassCode", "CategoryCode", "IsCancel", "VatStatus", "Weight", "Width", "Length", "Height", "Volume", "Point", "IsMustSell", "IsCase"}
            For c As Integer = 0 To cols.Length - 1
                items.Cell(1, c + 1).Value = cols(c)
            Next
            For Each r In {2, 3}
                items.Cell(r, 1).Value = "X" & (r - 1) : items.Cell(r, 2).Value = "Item X" & (r - 1) : items.Cell(r, 5).Value = "0" : items.Cell(r, 6).Value = "1"
            Next
            Dim vans = wb.Worksheets.Add("Van")
            vans.Cell(1, 1).Value = "VanNo" : vans.Cell(1, 2).Value = "WHCode"
            vans.Cell(2, 1).Value = "V85" : vans.Cell(2, 2).Value = "WH1"
            vans.Cell(3, 1).Value = "V86" : vans.Cell(3, 2).Value = "WH1"
            wb.SaveAs(path)
        End Using
        Try
            Assert.Equal({"The master data have been successfully imported."}, Menu85Import(path))
            Dim van As New Van
            Assert.True(van.Exist_Van("V85"))
            Assert.True(van.Exist_Van("V86"))
            Assert.Equal("Item X2", _Db.Text("SELECT ItemDesc FROM Item WHERE ItemCode = 'X2'"))
            Assert.Equal("2 (exit 0)", RunInOwnProcess("var db = new QuaveLin.DatabaseExcel(@""" & path & """);" & vbLf &
                                                      "System.Console.WriteLine(db.GetDataExcel(""[Item$]"").Tables[0].Rows.Count); db.CloseConnection();"))
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

    ''' <summary>85 on a workbook whose Item sheet lacks its other columns, then a good Van sheet:
    ''' the failed Item sheet fails the import.</summary>
    <Fact>
    Public Sub Menu_85_reports_a_failed_sheet_though_a_later_sheet_imports()
        _Db.Run("DELETE FROM Van")
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "import_85_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim items = wb.Worksheets.Add("Item")
            items.Cell(1, 1).Value = "ItemCode" : items.Cell(1, 2).Value = "ItemDesc"
            items.Cell(2, 1).Value = "X9" : items.Cell(2, 2).Value = "Item X9"
            Dim vans = wb.Worksheets.Add("Van")
            vans.Cell(1, 1).Value = "VanNo" : vans.Cell(1, 2).Value = "WHCode"
            vans.Cell(2, 1).Value = "V87" : vans.Cell(2, 2).Value = "WH1"
            wb.SaveAs(path)
        End Using
        Try
            Assert.Equal("Cannot import the master data.", Menu85Import(path).Last())
            Assert.True(New Van().Exist_Van("V87"))
        Finally
            IO.File.Delete(path)
        End Try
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
