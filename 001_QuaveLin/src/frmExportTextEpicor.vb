' A Windows form that exports sales and return transactions, then payment transactions, as text
' files into a folder named in Interface.ini. On load it applies the interface language and reads
' that folder, creating it if needed. It also records the current task from the form caption, logs
' the opening and enables Export only when the group may create or modify. Export runs the steps
' in order, adding one summary row per step to the list view and stopping at the first step whose
' result is False. Read_InterfaceINI must run before any export, because it hands the folder path
' to ExportQAD.
Imports System.IO

Public Class frmExportTextEpicor
#Region "Constructor"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Variable Member Of Class"
    ''' <summary>
    ''' Filled through the GroupID property by the caller, and used at load for the permission
    ''' lookup.
    ''' </summary>
    Private _GroupID As String
    ''' <summary>
    ''' Whatever the caller sets here is replaced at load by the task ID taken from the caption.
    ''' </summary>
    Private _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim rows As New ExportData.AffectRow
    ''' <summary>
    ''' Export folder path read from Interface.ini, used as the root for backups; empty until
    ''' Read_InterfaceINI runs.
    ''' </summary>
    Dim _InterfaceINI As String = ""
#End Region

#Region " Property Of Class "
    ''' <summary>
    ''' Must be assigned before the form is shown, since the Load handler looks up permissions with
    ''' it.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property
#End Region

#Region " Event Handles Of Class "
    Private Sub frmExportTextQAD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)

        Clear_Screen()
        Read_InterfaceINI()

        If LANRERO.Use_Language = "TH" Then
            lblPleasewait.Text = "กรุณารอสักครู่.... "
        End If

        ' search task (MainMenu, TaskID, ScreenName)
        Dim ArrMainMenu() As String = Me.Text.Split("."c)
        ' The caption needs at least one character before its first period: for a caption
        ' "E12.Export", TaskID becomes "E12" and MainMenu becomes "E".
        LANRERO.CurrentTask.MainMenu = ArrMainMenu(0).Substring(0, 1)
        LANRERO.CurrentTask.TaskID = ArrMainMenu(0)
        _TaskID = LANRERO.CurrentTask.TaskID
        LANRERO.CurrentTask.ScreenName = Me.Text
        LANRERO.CurrentTask.ChangeData = ""
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        ' Either the create or the modify permission is enough to allow exporting.
        If rGroupPermission.Created = RecordPermission.Allow OrElse rGroupPermission.Modified = RecordPermission.Allow Then
            btnExport.Enabled = True
        Else
            btnExport.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.Close()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Keeps a second click from starting another export while this one runs; the Finally block
        ' turns it back on whatever the outcome.
        btnExport.Enabled = False
        lblPleasewait.Enabled = True

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim IsProcessComplete As Boolean

            Try
                ' Passing False skips moving the existing CSV files into a backup folder before
                ' exporting.
                IsProcessComplete = Export_QAD(False) '<-Not use backup
                If IsProcessComplete Then
                    ' The export is logged only when every step finished with a True result.
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", "", 1, 1, 1, 1, 0)
                    MessageBox.Show(LanguageRM.Get_Language("The transaction data have been successfully exported."), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    MessageBox.Show(LanguageRM.Get_Language("Cannot export the transaction data."), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            Catch Ex As Exception
                MessageBox.Show(Ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            Cursor.Current = Cursors.Default
            btnExport.Enabled = True
            lblPleasewait.Enabled = False

            ' Resets the progress bar and step label so the next run starts from empty.
            pgbImport.Value = 0
            lblWork.Text = ""
        End Try
    End Sub
#End Region

#Region " Method And Function "

#Region " Clear_Screen "
    Private Sub Clear_Screen()
        lblPleasewait.Enabled = False
        lblWork.Text = ""

        lsvInfo.Items.Clear()

        btnExport.Enabled = True
        btnCancel.Enabled = False
        btnCancel.Visible = False

        btnExport.Focus()
    End Sub
#End Region

#Region "Read_InterfaceINI"
    Private Sub Read_InterfaceINI()
        Dim myINI As clsReadWriteINI
        Try
            myINI = New clsReadWriteINI
            ' Reads the Text key of the Export section from Interface.ini beside the executable,
            ' defaulting to an empty string.
            myINI.FileName = Application.StartupPath & "\Interface.ini"
            _InterfaceINI = myINI.ReadINIFile("Export", "Text", "")
            ' ExportQAD writes its files to this same folder, so the path must be set before it is
            ' called.
            ExportQAD.InterfacePath = _InterfaceINI
            ' A missing folder is created; an empty or invalid path makes CreateDirectory throw,
            ' which is shown in the message box.
            If Not IO.Directory.Exists(_InterfaceINI) Then
                IO.Directory.CreateDirectory(_InterfaceINI)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Export_QAD "
    Private Function Export_QAD(ByVal use_backup_before_export As Boolean) As Boolean
        Dim affected_row As New ExportData.AffectRow
        Cursor.Current = Cursors.WaitCursor
        Try
            lsvInfo.Items.Clear()
            If use_backup_before_export Then
                Dim directory_backup As IO.DirectoryInfo
                Dim file_backup_name As String = ""
                Dim file_information As IO.FileInfo
                ' The backup folder sits under Backup and is named from the current date and time;
                ' it is only created once at least one CSV file is found.
                directory_backup = New IO.DirectoryInfo(_InterfaceINI & "\Backup\" & CV.StringDateEN(Now, "") & "_" & CV.StringTime(Now, ""))
                For Each file_name As String In System.IO.Directory.GetFiles(_InterfaceINI, "*.csv")
                    If Not directory_backup.Exists Then
                        directory_backup.Create()
                    End If
                    file_information = New IO.FileInfo(file_name)
                    file_backup_name = directory_backup.FullName & "\" & file_information.Name
                    Try
                        ' A failed move shows its error and the loop goes on, so Result reflects
                        ' only the last file attempted.
                        File.Move(_InterfaceINI & "\" & file_information.Name, file_backup_name)
                        affected_row.Result = True
                    Catch ex As Exception
                        affected_row.Result = False
                        MessageBox.Show(ex.Message, "Move Backup File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Next
                If affected_row.Result Then
                    ' A summary row for the backup is added only when the last move succeeded.
                    Export_QAD = Export_Information("Backup Old File Export", affected_row)
                    If affected_row.Result = False Then Return affected_row.Result
                End If
            End If

            'Sales 
            lblWork.Text = "<Sales and Return Transaction>"
            ' Each step returns an AffectRow holding counts, error text and a Result flag; an
            ' early return on False means payments are never exported after a failed sales step.
            affected_row = ExportQAD.Sales_And_Return_Transaction(pgbImport)
            Export_QAD = Export_Information("Sales and Return Transaction <QAD>", affected_row)
            If affected_row.Result = False Then Return affected_row.Result


            'Payment
            lblWork.Text = "<Payment Transaction>"
            affected_row = ExportQAD.Payment_Transaction(pgbImport)
            Export_QAD = Export_Information("Payment Transaction <QAD>", affected_row)
            If affected_row.Result = False Then Return affected_row.Result

            ' The value assigned from Export_Information above is discarded here, so a list view
            ' failure does not make the export fail.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_QAD", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
#End Region

#Region " Export_Information "
    ''' <summary>
    ''' Adds one list row per step with the name, total, inserted count and error text, which must
    ''' match the column order of lsvInfo.
    ''' </summary>
    Private Function Export_Information(ByVal iTableName As String, ByVal irows As ExportData.AffectRow) As Boolean
        Try
            Dim li As New ListViewItem
            With li
                .Text = iTableName
                ' The "##0" format prints a whole number without grouping: 1234 gives "1234" and 0
                ' gives "0".
                .SubItems.Add(irows.Total.ToString("##0"))
                .SubItems.Add(irows.Inserted.ToString("##0"))
                .SubItems.Add(irows.ERR)
            End With
            lsvInfo.Items.Add(li)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region


#End Region

End Class
