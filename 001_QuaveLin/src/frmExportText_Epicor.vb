' Runs the export of transaction data to interface files and reports the outcome of each stage in
' a list view. On load the form reads the export folders from Interface.ini, hands them to the
' shared ExportEpicor properties and derives the current task from the form caption, so this must
' happen before any export. The Export button calls Export_Epicor, which can first move existing
' csv files into a timestamped backup folder. It then runs the sales (VS,IR), sales (OB) and
' promotion exports in that order, sharing one progress bar, and Export_Information adds one
' result row per stage.
Imports System.IO
Imports C1.Win.C1FlexGrid

Public Class frmExportText_Epicor
    Private _GroupID As String
    Private _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private rows As New ExportData.AffectRow
    ''' <summary>
    ''' Main export folder, read from the Text key of the Export section; it is also the base for
    ''' the backup folder.
    ''' </summary>
    Private _InterfaceINI As String = ""
    ''' <summary>
    ''' Promotion export folder, read from the Export_Promotion section; unlike the main folder it
    ''' is not created here.
    ''' </summary>
    Private _InterfaceINI_Export_Promotion As String = ""

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            Me._GroupID = Value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            Me._TaskID = Value
        End Set
    End Property


    ''' <summary>
    ''' Read_InterfaceINI runs here so the ExportEpicor paths are set before the Export button can
    ''' be pressed.
    ''' </summary>
    Private Sub frmExportTextQAD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Clear_Screen()
        Read_InterfaceINI()

        ' With the TH language setting, the wait label gets Thai text instead of the text set by
        ' Set_Language.
        If LANRERO.Use_Language = "TH" Then
            lblPleasewait.Text = "กรุณารอสักครู่.... "
        End If

        ' The task is taken from the caption before the first dot, e.g. a caption "A12.Export"
        ' gives TaskID "A12" and MainMenu "A".
        Dim str() As String = Text.Split(".")
        LANRERO.CurrentTask.MainMenu = str(0).Substring(0, 1)
        LANRERO.CurrentTask.TaskID = str(0)
        ' This overwrites any TaskID the caller set through the TaskID property.
        _TaskID = LANRERO.CurrentTask.TaskID
        LANRERO.CurrentTask.ScreenName = Text
        LANRERO.CurrentTask.ChangeData = ""
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Puts the form in its idle state, with the Cancel button hidden and disabled.
    ''' </summary>
    Private Sub Clear_Screen()
        lblPleasewait.Enabled = False
        lblWork.Text = ""
        lsvInfo.Items.Clear()
        btnExport.Enabled = True
        btnCancel.Enabled = False
        btnCancel.Visible = False
        btnExport.Focus()
    End Sub

    ''' <summary>
    ''' Missing keys fall back to an empty default. Errors are shown rather than rethrown, so the
    ''' form still finishes loading.
    ''' </summary>
    Private Sub Read_InterfaceINI()
        Try
            Dim ini As New clsReadWriteINI

            ini.FileName = Application.StartupPath & "\Interface.ini"
            _InterfaceINI = ini.ReadINIFile("Export", "Text", "")
            _InterfaceINI_Export_Promotion = ini.ReadINIFile("Export_Promotion", "Text", "")

            ' ExportEpicor writes its files to these shared paths, so they must be set before any
            ' export stage runs.
            ExportEpicor.InterfacePath = _InterfaceINI
            ExportEpicor.InterfacePath_Export_Promotion = _InterfaceINI_Export_Promotion

            If Not System.IO.Directory.Exists(_InterfaceINI) Then
                System.IO.Directory.CreateDirectory(_InterfaceINI)
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The button stays disabled while the export runs so it cannot start twice. The Finally block
    ''' restores it and resets the progress bar and work label whatever the outcome.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim issuccess As Boolean
        Dim msg As String

        btnExport.Enabled = False
        lblPleasewait.Enabled = True
        Cursor.Current = Cursors.WaitCursor

        Try
            ' Passing False skips the backup of old csv files on this path.
            issuccess = Export_Epicor(False)
            If issuccess = True Then
                ' The success log entry is written only when every stage reported success.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", "", 1, 1, 1, 1, 0)

                msg = "The transaction data have been successfully exported."
                MessageBox.Show(LanguageRM.Get_Language(msg), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                msg = "Cannot export the transaction data."
                MessageBox.Show(LanguageRM.Get_Language(msg), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            btnExport.Enabled = True
            lblPleasewait.Enabled = False
            pgbImport.Value = 0
            lblWork.Text = ""
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Close()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only if every stage's Result and its list-view row both succeed. A failed stage
    ''' does not stop the later stages. Any exception is shown and makes the result False.
    ''' </summary>
    Private Function Export_Epicor(Optional ByVal use_backup_before_export As Boolean = False) As Boolean
        Dim BackupPTPath As String
        Dim rows As New ExportData.AffectRow
        Dim isExported As Boolean = True

        Cursor.Current = Cursors.WaitCursor
        Try
            lsvInfo.Items.Clear()

            If use_backup_before_export = True Then
                BackupPTPath = ""
                ' The backup folder is named from the current date and time strings from CV, under
                ' Backup in the export folder. It is created only when at least one csv file is
                ' found.
                Dim BackupPT As New DirectoryInfo(_InterfaceINI & "\Backup\" & CV.StringDateEN(Now(), "") & "_" & CV.StringTime(Now(), ""))
                Dim FilePath As System.IO.FileInfo
                For Each FileName As String In System.IO.Directory.GetFiles(_InterfaceINI, "*.csv")
                    If Not BackupPT.Exists Then
                        BackupPT.Create()
                    End If
                    FilePath = New FileInfo(FileName)
                    BackupPTPath = BackupPT.FullName & "\" & FilePath.Name
                    Try
                        ' The files are moved, not copied, so the export folder holds no old csv
                        ' files before the new export writes its own.
                        System.IO.File.Move(_InterfaceINI & "\" & FilePath.Name, BackupPTPath)
                        rows.Result = True
                    Catch ex As Exception
                        rows.Result = False
                        MessageBox.Show(ex.Message, "Move Backup File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Next
                If rows.Result = True Then
                    Export_Epicor = Export_Information("Backup Old File Export", rows)
                    If rows.Result = False Then
                        Export_Epicor = rows.Result
                    End If
                End If
            End If

            lblWork.Text = "<Sales Transaction(VS,IR)>"
            ' Each stage returns a new AffectRow that replaces rows and updates the shared
            ' progress bar as it runs.
            rows = ExportEpicor.Sales_Transaction(pgbImport)
            Export_Epicor = Export_Information("Sales Transaction(VS,IR)", rows)
            If rows.Result = False Or Export_Epicor = False Then
                isExported = False
            End If

            lblWork.Text = "<Sales Transaction(OB)>"
            rows = ExportEpicor.Sales_Transaction_OB(pgbImport)
            Export_Epicor = Export_Information("Sales Transaction(OB)", rows)
            If rows.Result = False Or Export_Epicor = False Then
                isExported = False
            End If

            lblWork.Text = "<Promotion>"
            rows = ExportEpicor.Promotion(pgbImport)
            Export_Epicor = Export_Information("Promotion", rows)
            If rows.Result = False Or Export_Epicor = False Then
                isExported = False
            End If

            ' isExported collects failures from all stages, so one failed stage makes the result
            ' False even when the last stage succeeds.
            Export_Epicor = isExported
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Export_Epicor = False
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Adds one row with the stage name, Total, Inserted and the ERR text. With the "##0" format, 0
    ''' shows as "0" and 1234 as "1234". Returns False only if building or adding the row throws.
    ''' </summary>
    Private Function Export_Information(ByVal iTableName As String, ByVal irows As ExportData.AffectRow) As Boolean
        Dim Flag As Boolean
        Dim litem As ListViewItem
        Try
            litem = New ListViewItem
            With litem
                .Text = iTableName
                .SubItems.Add(irows.Total.ToString("##0"))
                .SubItems.Add(irows.Inserted.ToString("##0"))
                .SubItems.Add(irows.ERR)
            End With
            lsvInfo.Items.Add(litem)
            Flag = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Flag = False
        End Try
        Return Flag
    End Function
End Class
