Imports System.IO
Imports System.Collections.ObjectModel
Imports System.Windows.Forms
Imports System.Reflection
Namespace LANREROBackOfficeVersion
''' <summary>
''' Fetches UpdateFile.zip from the URL given to the constructor into DownloadUpdateFiles under the
''' startup folder and extracts it there. It then copies the extracted UpdateFile tree over the
''' application folder. The methods rely on that shared folder layout: Download_File clears and
''' fills the folder, UnZip expands the archive beside it, and checkingFile_And_Close reads from the
''' UpdateFile subfolder.
''' </summary>
Public Class cChecking_UpdateEXE
    Private URL_DownloadUpdateFiles As String = ""
    Private Const ZIPFileName_DownloadUpdateFiles As String = "UpdateFile.zip"
    ''' <summary>
    ''' The trailing backslash lets file names be appended directly.
    ''' </summary>
    Private ApplicationPathDownloadPath As String = Application.StartupPath.ToString() & "\DownloadUpdateFiles\"
    ''' <summary>
    ''' Filled by ReadFilesInFolder and never cleared, so a second scan on the same instance adds
    ''' the same files again and Move_Files copies them again.
    ''' </summary>
    Private fileList As New Collection(Of String())
    Private files As String()
    Private folders As String()

    Public Sub New(ByVal _DisplayForm As Object, ByVal _URL_DownloadUpdateFiles As String)
        URL_DownloadUpdateFiles = _URL_DownloadUpdateFiles
    End Sub


    ''' <summary>
    ''' Each step has its own Try, so recreating the folder is still attempted when the delete
    ''' fails, and each failure gets its own message box.
    ''' </summary>
    Public Sub DeleteSubFolder_UpdateFile()
        Try
            'ลบ Folder ย่อย
            If Directory.Exists(ApplicationPathDownloadPath) Then
                Directory.Delete(ApplicationPathDownloadPath, True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteSubFolder_UpdateFile")
        End Try
        Try
            'สร้าง Folder ย่อย
            System.IO.Directory.CreateDirectory(ApplicationPathDownloadPath)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create sub file name")
        End Try
    End Sub

    ''' <summary>
    ''' Has no As clause, so it returns an Object holding True or False. It wipes the download
    ''' folder first, so no files from an earlier run remain. The first request only reads the
    ''' response headers and closes; the second one streams the body into UpdateFile.zip.
    ''' </summary>
    Public Function Download_File()
        Dim TotalBytes As Long = 0
        DeleteSubFolder_UpdateFile()
        Try
            Dim FilePathInServer As String = URL_DownloadUpdateFiles & "/" & ZIPFileName_DownloadUpdateFiles
            Dim _FileRequest As System.Net.WebRequest
            _FileRequest = System.Net.WebRequest.Create(FilePathInServer)
            _FileRequest.Method = "GET"
            Dim _FtpResponse As System.Net.HttpWebResponse = _FileRequest.GetResponse()
            Dim ContentSize As Long = _FtpResponse.ContentLength
            _FtpResponse.Close()
            Dim _FTPRequest As System.Net.HttpWebRequest = System.Net.WebRequest.Create(FilePathInServer)
            _FTPRequest.Credentials = New System.Net.NetworkCredential("anonymous", "")
            Using response As System.Net.WebResponse = _FTPRequest.GetResponse()
                Using responseStream As System.IO.Stream = response.GetResponseStream()
                    Using fs As New System.IO.FileStream(ApplicationPathDownloadPath & ZIPFileName_DownloadUpdateFiles, IO.FileMode.Create)
                    ' Reads 2 KB at a time until Read returns 0. The final pass writes 0 bytes,
                    ' which leaves the file unchanged.
                    Dim ByteBuffer(2047) As Byte
                    Dim BytesRead As Integer
                    Do
                        BytesRead = responseStream.Read(ByteBuffer, 0, ByteBuffer.Length)
                        fs.Write(ByteBuffer, 0, BytesRead)
                        TotalBytes += BytesRead
                    Loop While BytesRead <> 0 'Test if the buffer is at the end. If it is not, write the bytes retrieved from the file.

                    responseStream.Close() 'Close the response stream
                    fs.Flush()
                    fs.Close()
                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Download_File")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the late-bound Windows Shell COM object, which treats the zip as a folder namespace and
    ''' copies its items into the download folder. Errors are shown in a message box, not returned.
    ''' </summary>
    Public Sub UnZip()
        Try
            System.IO.Directory.CreateDirectory(ApplicationPathDownloadPath)
            Dim ShellObject As Object = Activator.CreateInstance(Type.GetTypeFromProgID("Shell.Application"))
            Dim ToFolder As Object = ShellObject.NameSpace(ApplicationPathDownloadPath)
            Dim FromZip As Object = ShellObject.NameSpace(ApplicationPathDownloadPath + ZIPFileName_DownloadUpdateFiles)
            ToFolder.CopyHere(FromZip.Items)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "UnZip")
        End Try
    End Sub

    ''' <summary>
    ''' Checks only the top level of UpdateFile for an .EXE named after the running assembly. If one
    ''' is there, it warns and returns True without copying anything. Otherwise it collects and
    ''' copies all files and returns False. After an exception it ends without a Return, so the
    ''' result is False.
    ''' </summary>
    Public Function checkingFile_And_Close() As Boolean
        Dim NameEXEFile As String = Assembly.GetExecutingAssembly().GetName().Name
        Try

            files = Directory.GetFiles(ApplicationPathDownloadPath & "UpdateFile\", NameEXEFile & ".EXE")
            If files.Length > 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The system found .EXE file, It need to close this application.") & vbCrLf & LanguageRM.Get_Language_ExactData("Plese wait, it will automatic re-open."), NameEXEFile & ".EXE File", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Return True
            Else
                Call ReadFilesInFolder(ApplicationPathDownloadPath & "UpdateFile")
                Call Move_Files()
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "checkingFile")
        End Try

    End Function

    ''' <summary>
    ''' Recursive. Each level's For Each keeps the array assigned to folders at that level, so
    ''' deeper calls that reassign the shared field do not disturb it.
    ''' </summary>
    Public Sub ReadFilesInFolder(ByVal DirectoryName As String)
        Try

            Dim files As String() = Directory.GetFiles(DirectoryName)
            If files.Length > 0 Then
                fileList.Add(files)
            End If
            folders = Directory.GetDirectories(DirectoryName)

            For Each folder As String In folders
                ReadFilesInFolder(folder)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ReadFilesInFolder")
        End Try
    End Sub

    Public Sub Move_Files()
        Dim sourceFile As String
        Dim sdName As FileInfo
        Try
            For Each fileCollection As String() In fileList
                For Each sourceFile In fileCollection
                    ' Maps download paths onto the startup folder, so
                    ' "...\DownloadUpdateFiles\UpdateFile\Reports\a.rpt" becomes
                    ' "<startup>\Reports\a.rpt". Files ending in .EXE are skipped whatever their
                    ' case, and existing targets are overwritten.
                    Dim fileName As String = sourceFile.Replace(ApplicationPathDownloadPath & "UpdateFile", Application.StartupPath)
                    sdName = New System.IO.FileInfo(fileName)
                    If sdName.Extension.ToUpper <> ".EXE" Then
                        Dim nsName As String = sdName.Name.Replace(sdName.Extension, "") & "_" & Now.ToString("yyyy") & Now.ToString("MM") & Now.ToString("dd") & sdName.Extension
                        Directory.CreateDirectory(sdName.DirectoryName)
                        File.Copy(sourceFile, fileName, True)
                    End If
                Next
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Move_Files")
        End Try
    End Sub

End Class
End Namespace
