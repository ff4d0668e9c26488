' Windows Forms screen that exports sales/return and payment transactions as CSV files into a
' folder named in Interface.ini, then lists the counts of each step. On load it reads that folder,
' records the current task from the form caption, logs the opening and enables Export only when
' the group's permission allows creating or modifying. Export runs the ExportQAD steps in a fixed
' order, adds one list row per step and stops at the first step that fails. The folder path lives
' in _InterfaceINI and is also copied to ExportQAD.InterfacePath, so it must be read before any
' export runs.
Imports System.IO

Public Class frmExportTextQAD
    Private _GroupID As String
    Private _TaskID As String

    Private GroupPermissionObj As GroupPermission = New GroupPermission()
    Private rGroupPermission As GroupPermission.GroupPermissionRecord = New GroupPermission.GroupPermissionRecord()

    ''' <summary>
    ''' Load uses _GroupID for the permission lookup, so this must be set before the form is shown.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    ''' <summary>
    ''' Load overwrites _TaskID with the prefix of the caption, so any value set here is replaced
    ''' once the form loads.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    Private rows As ExportData.AffectRow = New ExportData.AffectRow()

    ''' <summary>
    ''' Export folder path; it stays empty until Read_InterfaceINI runs and also becomes the root of
    ''' the Backup folder.
    ''' </summary>
    Private _InterfaceINI As String = ""

#Region "Form"
    Private Sub frmExportTextQAD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' wait cursor 
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)

        ' clear screen
        Call Clear_Screen()

        ' read interface ini file
        Call Read_InterfaceINI()

        If LANRERO.Use_Language = "TH" Then
            lblPleasewait.Text = "กรุณารอสักครู่.... "
        End If

        Dim para() As String

        ' The task ID is the caption text before the first dot. For a caption "E01.Export",
        ' para(0) is "E01" and MainMenu is "E". A caption with no dot uses the whole caption, and
        ' an empty caption makes Substring throw.
        para = Me.Text.Split("."c) ' program text

        With LANRERO.CurrentTask
            .MainMenu = para(0).Substring(0, 1)
            .TaskID = para(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With

        ' save log
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' permission
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

        With rGroupPermission
            ' Either right alone is enough. This replaces the unconditional enabling done earlier
            ' by Clear_Screen.
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnExport.Enabled = True
            Else
                btnExport.Enabled = False
            End If
        End With

        ' default cursor 
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Resets the screen to idle. Load still decides the final state of Export from permissions
    ''' after this runs.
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

    ' read interface ini file
    Private Sub Read_InterfaceINI()
        Try
            Dim readInterface As New clsReadWriteINI()

            With readInterface
                ' The path comes from the Text key in the Export section of Interface.ini in the
                ' application folder, with an empty default.
                .FileName = Application.StartupPath & "\Interface.ini"

                ' read interface path
                _InterfaceINI = .ReadINIFile("Export", "Text", "")

                ExportQAD.InterfacePath = _InterfaceINI

                ' Creates the folder if it is missing. An empty path makes CreateDirectory throw,
                ' and the Catch only shows the message.
                If Not System.IO.Directory.Exists(_InterfaceINI) Then
                    System.IO.Directory.CreateDirectory(_InterfaceINI)
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Export data"
    ' export information
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Export stays disabled while the export runs. The Finally block turns it back on whether
        ' the export succeeded, failed or threw.
        btnExport.Enabled = False
        lblPleasewait.Enabled = True

        ' wait cursor 
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            Dim err As String

            ' Export_QAD(true) >> use_backup_before_export
            If Export_QAD(False) = True Then

                ' save log
                LANRERO.Save_Log(LANRERO.CurrentTask, "", "", 1, 1, 1, 1, 0)

                ' "The transaction data have been successfully exported."
                err = "The transaction data have been successfully exported."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(err), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Else
                ' "Cannot export the transaction data."
                err = "Cannot export the transaction data."
                ' A failure reported by Export_QAD, including an exception it caught itself, ends
                ' here after its own error box.
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(err), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' default cursor 
            System.Windows.Forms.Cursor.Current = Cursors.Default

            btnExport.Enabled = True
            lblPleasewait.Enabled = False
            ' Resets the progress bar that the ExportQAD steps advance while they run.
            pgbImport.Value = 0
            lblWork.Text = ""
        End Try


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Export QAD code <CSV>
    Private Function Export_QAD(ByVal use_backup_before_export As Boolean) As Boolean

        ' One AffectRow variable is reused for the backup outcome and then replaced by each step's
        ' result.
        Dim ablrows As ExportData.AffectRow = New ExportData.AffectRow

        ' wait cursor 
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            lsvInfo.Items.Clear()

            ' <1> Backup old file export
            If use_backup_before_export = True Then
                ' backup file export
                Dim [structure] As String = ""
                ' The backup folder name joins the current date and time under a Backup subfolder,
                ' so each export run gets its own folder.
                Dim NewDir As DirectoryInfo = New DirectoryInfo(_InterfaceINI & "\Backup\" & CV.StringDateEN(Now(), "") & "_" & CV.StringTime(Now, ""))

                ' The folder is created inside the loop, so it exists only when at least one CSV
                ' file is present to move.
                For Each F As String In System.IO.Directory.GetFiles(_InterfaceINI, "*.csv")

                    ' Create directory
                    If NewDir.Exists = False Then NewDir.Create()

                    Dim source_file As FileInfo = New FileInfo(F)

                    [structure] = NewDir.FullName & "\" & source_file.Name

                    Try
                        ' move file to backup directory
                        IO.File.Move(_InterfaceINI & "\" & source_file.Name, [structure])

                        ablrows.Result = True
                    Catch ex As Exception
                        ablrows.Result = False
                        MessageBox.Show(ex.Message, "Move Backup File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                Next

                ' export information
                If ablrows.Result = True Then
                    Export_QAD = Export_Information("Backup Old File Export", ablrows)
                End If

            End If

            ' Sales and Return Transaction
            lblWork.Text = "<Sales and Return Transaction>"
            ' Each step receives the progress bar to update. It returns Total, Inserted, ERR and
            ' Result, which feed the list row and the stop check.
            ablrows = ExportQAD.Sales_And_Return_Transaction(pgbImport)

            ' export information
            Export_QAD = Export_Information("Sales and Return Transaction <QAD>", ablrows)

            ' Export_Information has already listed the failed step's row. Returning here skips
            ' the payment step when sales fails.
            If ablrows.Result = False Then
                Return (ablrows.Result)
            End If

            ' Payment Transaction
            lblWork.Text = "<Payment Transaction>"
            ablrows = ExportQAD.Payment_Transaction(pgbImport)

            ' export information
            Export_QAD = Export_Information("Payment Transaction <QAD>", ablrows)

            If ablrows.Result = False Then
                Return (ablrows.Result)
            End If

            ' The explicit Return discards the values that Export_Information assigned to
            ' Export_QAD earlier.
            Return (True)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_QAD", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning False makes the click handler also show its failure message after this
            ' error box.
            Return (False)
        Finally
            ' default cursor 
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Function

    ' export information
    Private Function Export_Information(ByVal iTableName As String, ByVal irows As ExportData.AffectRow) As Boolean
        Try
            ' Each row holds four columns: step name, total rows, inserted rows and error text.
            Dim nodeT As ListViewItem = New ListViewItem()

            nodeT.Text = iTableName

            With nodeT
                ' "##0" shows 0 as "0" and 1250 as "1250", so zero counts still show a digit.
                .SubItems.Add(irows.Total.ToString("##0"))
                .SubItems.Add(irows.Inserted.ToString("##0"))
                .SubItems.Add(irows.ERR)
                lsvInfo.Items.Add(nodeT)
            End With

            Return (True)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function
#End Region

End Class
