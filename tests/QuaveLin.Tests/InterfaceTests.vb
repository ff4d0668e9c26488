''' <summary>
''' The text export of menu 8 through its own classes, against the database that DatabaseFixture
''' makes: ExportEpicor writes a salesman's pending invoices as a header and a detail file, with the
''' quantity in the item's largest unit, and flags them exported.
''' </summary>
<Collection("Database")>
Public Class InterfaceTests

    Private Shared ReadOnly _Db As New Db

    Public Sub New(ByVal fixture As DatabaseFixture)
    End Sub

    ' A folder of this run's own, so that no earlier run's files are counted.
    Private Shared ReadOnly Temp As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "quavelin-tests-" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>An empty export folder. The code joins its paths with "\", which without MONO_IOMAP
    ''' names a file beside the folder: those go too.</summary>
    Private Shared Function Export_Folder() As String
        Dim folder As String = IO.Path.Combine(Temp, "epicor_export")
        For Each e As String In IO.Directory.GetFileSystemEntries(Temp, "epicor_export*")
            If IO.Directory.Exists(e) Then IO.Directory.Delete(e, True) Else IO.File.Delete(e)
        Next
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>The exported files whose names hold the given text.</summary>
    Private Shared Function Exported(ByVal name As String) As String()
        Return IO.Directory.GetFiles(Temp, "epicor_export*").Concat(
            IO.Directory.GetFiles(IO.Path.Combine(Temp, "epicor_export"), "*", IO.SearchOption.AllDirectories)).Where(Function(f) f.Contains(name)).ToArray()
    End Function

    <Fact>
    Public Sub Pending_invoices_are_exported_to_text_and_flagged()
        _Db.Clear("Transac_Header", "Transac_Detail", "Sales", "Customer", "Item", "UnitOfItem")
        _Db.Run("INSERT INTO Sales (SalesNo, SalesName, VanNo) VALUES ('S01', 'Salesman', 'V01')")
        _Db.Run("INSERT INTO Customer (CustNo, CustName, OneTime) VALUES ('C01', 'Shop One', 0)")
        _Db.Run("INSERT INTO Item (ItemCode, ItemDesc) VALUES ('I01', 'Water')")
        _Db.Run("INSERT INTO UnitOfItem (ItemCode, UnitCode, UnitFactor, UnitPrice) VALUES ('I01', 'PC', 1, 10), ('I01', 'CS', 12, 120)")
        _Db.Run("INSERT INTO Transac_Header (DocNo, TransacType, DocDate, SalesNo, CustNo, DocStatus, Export) VALUES ('IV01', '3', '2026-12-01', 'S01', 'C01', 'P', 0)")
        _Db.Run("INSERT INTO Transac_Detail (DocNo, TransacType, Seq, ItemCode, Qty, UnitCode, UnitFactor, Price) VALUES ('IV01', '3', 1, 'I01', 2, 'CS', 12, 120), ('IV01', '3', 2, 'I01', 6, 'PC', 1, 10)")

        Dim folder As String = Export_Folder()
        ExportEpicor.InterfacePath = folder
        Using boxes As New MessageBoxes
            Dim r = ExportEpicor.Sales_Transaction(New ProgressBar)
            Assert.Empty(boxes.Texts)
            Assert.Equal(1, r.Count)
        End Using

        Dim header As String = IO.File.ReadAllText(Exported("SOHeader_S01_").Single())
        Dim detail() As String = IO.File.ReadAllLines(Exported("SODetail_S01_").Single())
        Assert.Contains("|IV01|", header)
        Assert.Contains("Shop One", header)
        ' 2 cases and 6 pieces are 30 pieces: 2.5 of the largest unit, the case.
        Assert.Equal(2, detail.Length)
        Assert.StartsWith("IV01|D|1|I01|Water|2.50000|CS|", detail(1))
        Assert.Equal("1", _Db.Text("SELECT Export FROM Transac_Header WHERE DocNo = 'IV01'"))
    End Sub

    <Fact>
    Public Sub Exported_invoices_are_not_sent_again()
        _Db.Run("DELETE FROM Transac_Header")
        _Db.Run("INSERT INTO Transac_Header (DocNo, TransacType, DocDate, SalesNo, CustNo, DocStatus, Export) VALUES ('IV02', '3', '2026-12-01', 'S01', 'C01', 'P', 1)")
        Dim folder As String = Export_Folder()
        ExportEpicor.InterfacePath = folder
        Using boxes As New MessageBoxes
            Dim r = ExportEpicor.Sales_Transaction(New ProgressBar)
            Assert.Equal(0, r.Total)
        End Using
        Assert.Empty(Exported("S01"))
    End Sub
End Class
