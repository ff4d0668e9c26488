Imports System.IO
Imports System.Reflection

''' <summary>
''' 81, the import of master data from text files: the main window's menu item opens frmImport_Text,
''' whose Import button reads the interface folder through Import over DatabaseText. That reader is
''' the Jet text OLE DB provider, which Mono has not: the import stops where Initial_DatabaseText
''' reports it, and nothing is imported. Import's purchase orders of the Express interface read
''' their files with TextFieldParser, and run.
''' </summary>
<Collection("Database")>
Public Class TextImportTests
    Private Shared ReadOnly _Db As New Db

    Public Sub New(ByVal fixture As DatabaseFixture)
    End Sub

    <Fact>
    Public Sub Menu_81_opens_the_text_import_which_reports_the_missing_text_driver()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "quavelin-textimport-" & Guid.NewGuid().ToString("N"))).FullName
        File.WriteAllText(Path.Combine(folder, "Van.txt"), "VanNo,VanDesc,CarLicense" & vbCrLf & "V81,Van 81,8181" & vbCrLf)
        Using boxes As New MessageBoxes
            Dim main = LoggedInMainWindow()
            Try
                main.Show()
                main.menuImportMasterText.PerformClick()
                Dim frm = main.MdiChildren.OfType(Of frmImport_Text)().Single()
                ' The folder of Interface.ini's [Import] Text, which the test host has not beside it.
                GetType(frmImport_Text).GetField("_InterfaceINI_Import", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, folder)
                boxes.Texts.Clear()
                Click(frm.btnImport)
                Assert.Equal({"OleDb is not implemented.", "Cannot import the master data."}, boxes.Texts)
                Assert.Equal(0, frm.lsvInfo.Items.Count)
                Assert.False(New Van().Exist_Van("V81"))
                frm.Close()
            Finally
                main.Dispose()
                Directory.Delete(folder, True)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 81's reader, as Initial_DatabaseText makes it, in a process of the program's own kind, whose
    ''' finalizers then run (an OleDb object made under Mono throws there and ends that process):
    ''' it reports the missing driver and the process runs on.
    ''' </summary>
    <Fact>
    Public Sub Text_reader_reports_the_missing_driver_and_the_program_runs_on()
        Assert.Equal("OleDb is not implemented. (exit 0)", RunInOwnProcess(
            "try { new QuaveLin.DatabaseText(@""" & Path.GetTempPath() & """); } catch (System.Exception e) { System.Console.WriteLine(e.Message); }"))
    End Sub

    ''' <summary>
    ''' The Express interface's purchase orders (frmInterface_Express, through Import.Import_PO_Header):
    ''' a header with a percent discount, then one with a fixed discount, and their detail file. Each
    ''' document keeps only its own discount.
    ''' </summary>
    <Fact>
    Public Sub PO_headers_keep_each_lines_own_discount()
        _Db.Clear("Company", "Branch", "RunningNumber", "Van", "Item", "UnitOfItem", "Transac_Header", "Transac_Detail", "StockOnVan")
        _Db.Run("INSERT INTO Company(CompanyID,CompanyName) VALUES('C01','Sample')")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName,CompanyID) VALUES('B01','Head','C01')")
        _Db.Run("INSERT INTO RunningNumber(TransacNo,ReceivedSuppFormat,ReceivedSuppNo) VALUES('B01','RS0000','')")
        _Db.Run("INSERT INTO Van(VanNo,VanDesc,IsWarehouse,BranchCode) VALUES('W01','Main',1,'B01')")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc) VALUES('I001','Water')")
        _Db.Run("INSERT INTO UnitOfItem(ItemCode,UnitCode,UnitFactor,UnitPrice) VALUES('I001','PC',1,10)")
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "quavelin-po-" & Guid.NewGuid().ToString("N"))).FullName
        Dim header As String = Path.Combine(folder, "SORD_H_SD1.txt")
        ' 10% of 1,000 (100 off), then 50 off 1,000.
        File.WriteAllText(header, "H|||R1|20261201|1|C001|X30|||10|100|900|7|63|963|first" & vbCrLf &
                                  "H|||R2|20261201|1|C001|X30|||0|50|950|7|66.5|1016.5|second" & vbCrLf)
        File.WriteAllText(Path.Combine(folder, "SORD_I_SD1.txt"), "I001||R1|1|20261201||90|PC|1|10|||900|N" & vbCrLf &
                                                                   "I001||R2|1|20261201||95|PC|1|10|||950|N" & vbCrLf)
        Try
            Using boxes As New MessageBoxes
                Import.InterfacePath = folder
                Dim r = Import.Import_PO_Header(New ProgressBar, New Label, header)
                Assert.True(r.Result, r.ERR)
                Assert.Empty(boxes.Texts)
            End Using
            Assert.Equal({100.0, 0.0, 1000.0}, Discounts("R1"))
            Assert.Equal({0.0, 50.0, 1000.0}, Discounts("R2"))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>DiscPerAmt, DiscBaht and TotalBeforeDisc of the document for the reference.</summary>
    Private Shared Function Discounts(ByVal refInvNo As String) As Double()
        Return {"DiscPerAmt", "DiscBaht", "TotalBeforeDisc"}.Select(Function(c) CV.Double(_Db.Value("SELECT " & c & " FROM Transac_Header WHERE RefInvNo = '" & refInvNo & "'"))).ToArray()
    End Function
End Class
