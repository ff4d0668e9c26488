' A Windows form that exports several kinds of transaction data to a SQL Server target and shows
' one summary row per kind. On load it applies the language, reads the connection string from
' Interface.ini, takes the task ID from the caption, logs the open, and sets the export button
' from the group's permission. Clicking export connects, then runs seven ExportLogic steps in a
' fixed order, each adding a ListView row through Export_Information. The steps share the
' pgbImport progress bar and the lblImport caption, which are reset once the export ends.
' Read_InterfaceINI must run before Connect_SQLServer, because strInterfaceINI holds nothing until
' then.
Option Explicit On

Imports System.Windows.Forms

Public Class frmExport_SQL
    ''' <summary>
    ''' _GroupID comes only from the GroupID setter; _TaskID is overwritten in Load from the
    ''' caption.
    ''' </summary>
    Dim _GroupID, _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord

    Dim rows As ExportData.AffectRow = New ExportData.AffectRow
    ''' <summary>
    ''' Filled by Read_InterfaceINI during Load and passed to SQLServerObj.Connect_SQLServer on each
    ''' export.
    ''' </summary>
    Dim strInterfaceINI As String = ""

    ''' <summary>
    ''' Must be set before the form loads, because Load uses _GroupID for the permission lookup.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property
    ''' <summary>
    ''' Load replaces _TaskID with the caption prefix, so a value set here is not the one used for
    ''' the permission lookup.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    Private Sub frmExport_SQL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim tasks() As String
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
     
        LanguageRM.Set_Language(Me)

        Call Clear_Screen()

        Call Read_InterfaceINI()

        If LANRERO.Use_Language = "TH" Then lblPleasewait.Text = "กรุณารอสักครู่.... "
        SQLServerObj = New SQLServer

        ' The task ID is the caption text before the first dot. For example, "E05.Export" gives
        ' TaskID "E05" and MainMenu "E". A caption with no dot uses the whole caption.
        tasks = Me.Text.Split(".")

        With LANRERO.CurrentTask
            .MainMenu = tasks(0).Substring(0, 1)
            .TaskID = tasks(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With

        ' Runs after CurrentTask is filled, so the log entry carries this form's task and screen
        ' name.
        Call LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        With Me
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

            ' Export is enabled if either Created or Modified is Allow. Only when both are denied
            ' is it disabled, which overrides the True set by Clear_Screen.
            With rGroupPermission
                If .Created = RecordPermission.Allow OrElse _
                       .Modified = RecordPermission.Allow Then
                    btnExport.Enabled = True
                Else
                    btnExport.Enabled = False
                End If
            End With
        End With

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Load calls this before the permission check, so the permission decides the button's final
    ''' state.
    ''' </summary>
    Private Sub Clear_Screen()
        Me.lblPleasewait.Enabled = False
        Me.lblImport.Text = ""
        Me.lsvInfo.Items.Clear()
        Me.btnExport.Enabled = True
        Me.btnCancel.Enabled = False
        Me.btnCancel.Visible = False
        Me.btnExport.Focus()
    End Sub

    ''' <summary>
    ''' Exceptions are shown and swallowed, not rethrown, so callers must check HasConnection to
    ''' learn whether the connection succeeded.
    ''' </summary>
    Private Sub Connect_SQLServer()
        Try
            With SQLServerObj
                Call .Connect_SQLServer(strInterfaceINI)

                If .HasConnection = False Then

                End If
            End With
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Connect_SQLServer")
        End Try
    End Sub
    
    Private Sub Read_InterfaceINI()
        Try
            Dim objINI As clsReadWriteINI = New clsReadWriteINI

            ' The INI file is read from the executable's folder, from key ConnStr in section
            ' Connection.
            objINI.FileName = Application.StartupPath & "\Interface.ini"

            strInterfaceINI = objINI.ReadINIFile("Connection", "ConnStr", "")
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Read_InterfaceINI")
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim successfully As Boolean

        Me.btnExport.Enabled = False
        Me.lblPleasewait.Enabled = True

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            Call Connect_SQLServer()

            ' Without a connection Export_Data is skipped, and the failure message is shown.
            If SQLServerObj.HasConnection = True Then
                successfully = Export_Data()
            Else
                successfully = False
            End If

            If successfully = True Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The transaction data have been successfully exported."), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot export the transaction data."), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Import")
        Finally
            ' Runs on success, failure or exception, resetting the cursor, the button, the
            ' progress bar and the caption text.
            Windows.Forms.Cursor.Current = Cursors.Default

            Me.btnExport.Enabled = True
            Me.lblPleasewait.Enabled = False
            Me.pgbImport.Value = 0
            Me.lblImport.Text = ""

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

    ''' <summary>
    ''' Returns True only if every step's Export_Information and every rows.Result are True. Each
    ''' step puts Export_Information first in AndAlso, so its ListView row is added even after an
    ''' earlier failure. For example, if Refund returns Result False, Export_Data becomes False, the
    ''' remaining four steps still run and list their rows, and the total is False. An exception in
    ''' any step stops the remaining steps and returns False.
    ''' </summary>
    Private Function Export_Data() As Boolean
        Dim rows As ExportData.AffectRow = New ExportData.AffectRow
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            lsvInfo.Items.Clear()

            '============================================================= Sales Transaction 
            InterfaceObj = New SQLInterface

            Me.lblImport.Text = "LANRERO.RBSAM2<Sales Transaction>"
            rows = ExportLogic.Sales_TransacHeader(Me.pgbImport)
            Export_Data = Export_Information("Sales Transaction <LANRERO.RBSAM2>", rows)
            ' A failed ExportLogic result forces the function's result to False, even though its
            ' row was listed.
            If rows.Result = False Then Export_Data = rows.Result

            '============================================================= Customer OneTime Transaction 
            Me.lblImport.Text = "LANRERO.RBSAM2<Customer OneTime Transaction>"
            rows = ExportLogic.New_Customer_OneTime(Me.pgbImport)
            Export_Data = Export_Information("Customer OneTime Transaction <LANRERO.RBSAM2>", rows) AndAlso Export_Data
            If rows.Result = False Then Export_Data = rows.Result

            '============================================================= Refund Transaction 
            Me.lblImport.Text = "LANRERO.RBSAM2<Refund Transaction>"
            rows = ExportLogic.Refund_TransacHeader(Me.pgbImport)
            Export_Data = Export_Information("Refund Transaction <LANRERO.RBSAM2>", rows) AndAlso Export_Data
            If rows.Result = False Then Export_Data = rows.Result

            '============================================================= Payment Transaction
            Me.lblImport.Text = "LANRERO.RBSAMR<Payment Transaction>"
            rows = ExportLogic.PaymentHeader(Me.pgbImport)
            Export_Data = Export_Information("Payment Transaction <LANRERO.RBSAMR>", rows) AndAlso Export_Data
            If rows.Result = False Then Export_Data = rows.Result

            '============================================================= Count Transaction
            Me.lblImport.Text = "LANRERO.RBSPC1<Count Transaction>"
            rows = ExportLogic.CountStockHeader(Me.pgbImport)
            Export_Data = Export_Information("Count Transaction <LANRERO.RBSPC1>", rows) AndAlso Export_Data
            If rows.Result = False Then Export_Data = rows.Result

            '============================================================= TransferMoney Transaction
            Me.lblImport.Text = "LANRERO.JALNOREX75H<TransferMoney Transaction>"
            rows = ExportLogic.TransMoneyHeader(Me.pgbImport)
            Export_Data = Export_Information("Transfer Money Transaction <LANRERO.JALNOREX75H>", rows) AndAlso Export_Data
            If rows.Result = False Then Export_Data = rows.Result

            '============================================================= Transfer Transaction 
            Me.lblImport.Text = "LANRERO.RBSAM2<Transfer Transaction>"
            rows = ExportLogic.Transfer_TransacHeader(Me.pgbImport)
            Export_Data = Export_Information("Transfer Transaction <LANRERO.RBSAM2>", rows) AndAlso Export_Data
            If rows.Result = False Then Export_Data = rows.Result

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_Data", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Export_Data = False
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Adds one ListView row with the table label, Total, Inserted and ERR as subitems. The "##0"
    ''' format prints whole numbers without group separators: 1234 gives "1234" and 0 gives "0".
    ''' Returns False only if building or adding the row throws.
    ''' </summary>
    Private Function Export_Information(ByVal iTableName As String, ByVal irows As ExportData.AffectRow) As Boolean
        Try
            Dim item As New ListViewItem

            '*************************************************************************************************************************
            ' Add items to the ListView.
            '*************************************************************************************************************************
            item.Text = iTableName
            With item
                .SubItems.Add(irows.Total.ToString("##0"))
                .SubItems.Add(irows.Inserted.ToString("##0"))
                .SubItems.Add(irows.ERR)
            End With

            Me.lsvInfo.Items.Add(item)

            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Import_Information")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Exceptions raised while closing are shown in a message box rather than propagated.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Call Me.Close()
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Exit")
        End Try
    End Sub
End Class
