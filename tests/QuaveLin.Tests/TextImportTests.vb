Imports System.IO
Imports System.Reflection

''' <summary>
''' 81, the import of master data from text files: the main window's menu item opens frmImport_Text,
''' whose Import button reads the interface folder through Import over DatabaseText. That reader is
''' the Jet text OLE DB provider, which Mono has not: the import stops where Initial_DatabaseText
''' reports it, and nothing is imported.
''' </summary>
<Collection("Database")>
Public Class TextImportTests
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
End Class
