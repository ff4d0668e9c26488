' Prepares a Crystal Reports document for on-screen display or PDF export. The caller sets or
' loads Report, then calls SetConnection so each table in the report logs on to the given server
' and database. PreviewReport then shows it in a modal viewer form, or Export_PDF writes it to a
' file.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Public Class ReportUtility
    ''' <summary>
    ''' Starts as an empty ReportDocument; every method works on whatever document it holds at the
    ''' time of the call.
    ''' </summary>
    Dim _report As New ReportDocument

    Public Property Report() As ReportDocument
        Get
            Return _report
        End Get
        Set(ByVal value As ReportDocument)
            _report = value
        End Set
    End Property

    Private Sub SetConnectionTable(ByVal server As String, ByVal database As String, ByVal userID As String, ByVal password As String, ByVal table As String)
        Dim crConnectionInfo As New TableLogOnInfo
        With crConnectionInfo
            .ConnectionInfo.ServerName = server
            .ConnectionInfo.DatabaseName = database
            .ConnectionInfo.UserID = userID
            .ConnectionInfo.Password = password
        End With
        ' The table is looked up by name in the report's own collection, so the name must match
        ' one the report defines.
        _report.Database.Tables(table).ApplyLogOnInfo(crConnectionInfo)
    End Sub

    Public Sub SetConnection(ByVal server As String, ByVal database As String, ByVal userID As String, ByVal password As String)
        ' An exception ends the loop, so tables after the one that failed keep their earlier
        ' logon.
        Try
            For Each tbl As CrystalDecisions.CrystalReports.Engine.Table In _report.Database.Tables
                Call SetConnectionTable(server, database, userID, password, tbl.Name)
            Next
        Catch ex As Exception
            MessageBox.Show("Could not set connection!" & vbNewLine & ex.Message, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    
    Public Sub SetConnection_String(ByVal server As String, ByVal database As String, ByVal userID As String, ByVal password As String)



    End Sub


    Public Sub PreviewReport()

        Dim frm As New frmPreviewRpt

        frm.CRViewer1.ReportSource = _report
        frm.CRViewer1.Zoom(1)
        frm.WindowState = FormWindowState.Maximized
        ' Blocks until the user closes the viewer; only then is the form released.
        frm.ShowDialog()

        frm.Dispose()
        frm.Close()

    End Sub

    Friend Function Export_PDF(ByVal iPathFileName As String)

        Try

            Dim diskOpts As New DiskFileDestinationOptions()

            diskOpts.DiskFileName = iPathFileName

            ' These options are set on the report itself, so they stay in place for any later
            ' Export on the same document.
            With _report.ExportOptions
                .DestinationOptions = diskOpts
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
            End With

            _report.Export()

            ' True on success; on any error the message is shown and False is returned.
            Return True
        Catch ex As Exception
            Export_PDF = False
            MessageBox.Show(ex.Message, "Export_PDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
