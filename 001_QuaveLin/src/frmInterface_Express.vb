''' <summary>
''' Drives a two-way text-file interface, exporting transaction and master data to an export folder
''' and importing header files from an import folder, both folders read from Interface.ini at
''' startup. On load, the form reads the group's permission for the task, the system export setting
''' and whether a cooperate database is configured, and these decide which buttons and options are
''' available. An export runs each checked part in a fixed order through ExportExpress, or through
''' its cooperate variants when that option is ticked, and writes a Success or Not Success label per
''' part. An import passes each matching file to Import and then backs the files up. The checkbox
''' Click handlers keep the date pickers and the part selections consistent with the chosen mode.
''' </summary>
Public Class frmInterface_Express
    Private _GroupID As String
    Private _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim rows As New ExportData.AffectRow


    ''' <summary>
    ''' GroupID and TaskID are only read in the Load handler, so the caller must set both before the
    ''' form is shown.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    Private Sub frmInterface_Express_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ' Clear_Screen must run before Read_InterfaceINI. Clear_Screen enables both buttons, and
        ' Read_InterfaceINI may then disable them when a path is missing; in the reverse order
        ' that disabling would be undone.
        Clear_Screen()
        Read_InterfaceINI()

        ' The permission check sets btnExport.Enabled last, and keeps it off when Read_InterfaceINI
        ' found no export path. Either the Created or the Modified flag equal to 1 is
        ' enough to allow export.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            If (.Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow) AndAlso _InterfaceINI_Export.Trim <> "" Then
                btnExport.Enabled = True
            Else
                btnExport.Enabled = False
            End If
        End With

        Dim SysConfObj As New SysConf
        ' The stored string is handed to ExportExpress.Use_Export_CHIN at the start of every
        ' export run.
        Use_Export_CHIN = SysConfObj.Get_SystemConfig_Value1("Use_Export_CHIN")

        ' The cooperate option is hidden and disabled unless a SP_DBName is configured, so
        ' Export_Express_Cooperate can only be reached when that configuration exists.
        If SysConfObj.Exists_SP_DBName() Then
            chbCooperate.Enabled = True
            chbCooperate.Visible = True
        Else
            chbCooperate.Enabled = False
            chbCooperate.Visible = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        lblPleasewait.Enabled = False

        btnImport.Enabled = True

        btnExport.Enabled = True
        chbCooperate.Checked = False

        ' Index 1 opens the second tab, where btnExport sits, so the focus call below can land on
        ' that button.
        TabControl1.SelectedIndex = 1
        TabControl1.SelectTab(1)

        btnExport.Focus()
    End Sub

    Private _InterfaceINI_Import As String = ""
    Private _InterfaceINI_Export As String = ""
    ''' <summary>
    ''' Defaults to "0" until the Load handler replaces it with the system config value.
    ''' </summary>
    Private Use_Export_CHIN As String = "0"
    ''' <summary>
    ''' Reads Interface.ini from the startup folder, using key Text in sections Import and Export.
    ''' An empty Import entry still lets the Export entry be read. Each folder is created when
    ''' its entry is present.
    ''' </summary>
    Private Sub Read_InterfaceINI()
        Try
            Dim INI As New clsReadWriteINI
            INI.FileName = Application.StartupPath & "\" & "Interface.ini"

            _InterfaceINI_Import = INI.ReadINIFile("Import", "Text", "")
            If _InterfaceINI_Import.Trim = "" Then
                MessageBox.Show("Interface path not found.!!!", "Import")
                btnImport.Enabled = False
            Else
                Import.InterfacePath = _InterfaceINI_Import
            End If

            _InterfaceINI_Export = INI.ReadINIFile("Export", "Text", "")
            If _InterfaceINI_Export.Trim = "" Then
                MessageBox.Show("Interface path not found.!!!", "Export")
                btnExport.Enabled = False
                ' This early exit also skips the import folder creation below, so a missing export
                ' entry leaves the import folder uncreated even when its path is set.
                Exit Sub
            Else
                ' ExportExpress keeps the path itself, so every export part writes under this
                ' folder without it being passed in again.
                ExportExpress.InterfacePath = _InterfaceINI_Export
            End If

            ' The import entry is checked again here because it can be empty at this point while
            ' the export entry is set.
            If _InterfaceINI_Import.Trim <> "" AndAlso Not System.IO.Directory.Exists(_InterfaceINI_Import) Then
                System.IO.Directory.CreateDirectory(_InterfaceINI_Import)
            End If
            If Not System.IO.Directory.Exists(_InterfaceINI_Export) Then
                System.IO.Directory.CreateDirectory(_InterfaceINI_Export)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' The button and the tab control stay disabled for the whole run so the user cannot start
        ' a second export or switch to the import tab. The Finally block enables them again on
        ' every path.
        btnExport.Enabled = False
        TabControl1.Enabled = False

        lblPleasewait.Enabled = True

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim result As Boolean

            ' The backup flag is passed as False on both branches, so the backup block in the
            ' export functions does not run from this handler.
            If chbCooperate.Checked Then
                result = Export_Express_Cooperate(False)
            Else
                result = Export_Express(False)
            End If


            If result = True Then
                ' The log is written only when every checked part reported success; a partial
                ' failure shows the failure message instead.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", "", 1, 1, 1, 1, 0)

                Dim msg As String
                msg = "The transaction data have been successfully exported."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Export", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                Dim msg As String
                msg = "Cannot export the transaction data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Export", _
                             MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Cursor.Current = Cursors.Default
            ' btnExport can only be clicked while it is enabled, so turning it back on here keeps
            ' the state it had after the permission check.
            btnExport.Enabled = True
            TabControl1.Enabled = True

            lblPleasewait.Enabled = False

            ' pgbImport is the one progress bar shared by import and export, and each export part
            ' receives it, so it is reset here for the next run.
            pgbImport.Value = 0

        End Try

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Returns False if any part showed "Not Success." or an exception escaped; the
    ''' outcome of each part is visible in its label. Each checked part runs in the order
    ''' below.
    ''' </summary>
    Private Function Export_Express(ByVal use_backup_before_export As Boolean) As Boolean
        ' Each export part replaces this object, so after a part finishes, rows.Result holds only
        ' that part's outcome. The overall result is carried in allSucceeded.
        Dim rows As New ExportData.AffectRow
        Dim allSucceeded As Boolean = True
        Cursor.Current = Cursors.WaitCursor

        Try

            If use_backup_before_export Then
                Dim BackupName As String = ""
                ' The backup folder is a timestamped subfolder of the export folder, built from
                ' the current date and time, so separate runs do not collide unless they start
                ' within the same time value.
                Dim di As New System.IO.DirectoryInfo(_InterfaceINI_Export & "\Backup\" & CV.StringDateEN(Now, "") & "_" & CV.StringTime(Now, ""))

                Dim filePaths() As String = System.IO.Directory.GetFiles(_InterfaceINI_Export, "*.csv")
                For Each filePath As String In filePaths

                    ' The folder is created inside the loop, so no empty backup folder is made
                    ' when the export folder holds no .csv files.
                    If Not di.Exists Then
                        di.Create()
                    End If


                    Dim fi As New IO.FileInfo(filePath)
                    BackupName = di.FullName & "\" & fi.Name
                    Try
                        ' A file that cannot be moved shows its error and the loop goes on with
                        ' the next file, so one locked file does not stop the remaining moves.
                        IO.File.Move(_InterfaceINI_Export & "\" & fi.Name, BackupName)
                        rows.Result = True

                    Catch ex As Exception
                        rows.Result = False
                        MessageBox.Show(ex.Message, "Move Backup File", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Try
                Next

                If rows.Result = True AndAlso rows.Result = False Then
                    Export_Express = rows.Result
                End If
            End If

            '====================== Export Function ===============================
            Dim From_Date As String
            Dim To_Date As String

            ' Empty strings stand for an unbounded range and are passed unchanged to every dated
            ' export part. Otherwise both ends are formatted by CV.StringDateEN.
            If chbAllDate.Checked Then
                From_Date = ""
                To_Date = ""
            Else
                From_Date = CV.StringDateEN(dtpDateFrom.Value)
                To_Date = CV.StringDateEN(dtpDateTo.Value)


            End If

            ' This is set before any part runs so that every part in this run sees the same value.
            ExportExpress.Use_Export_CHIN = Use_Export_CHIN


            '=== Ordering Booking ===

            If chbOrderBooking.Checked = True Then
                ' Parts run in the order written, and an exception in any of them jumps to the
                ' Catch block, which skips the later parts and returns False.
                rows = ExportExpress.Order_Transaction(pgbImport, From_Date, To_Date)

                If rows.Result = True Then
                    lblOrderBooking.Text = "Success."
                Else
                    lblOrderBooking.Text = "Not Success."
                    ' A failed part does not stop the run. The later checked parts still run and
                    ' only the final return value reflects the failure.
                    allSucceeded = False
                End If
                ' Labels are shown only for the parts that ran. A part left unchecked keeps
                ' whatever label text and visibility an earlier run gave it.
                lblOrderBooking.Visible = True
            End If

            '=======================================================================
            '=== Sales Invoice ===

            If chbSalesInvoice.Checked = True Then
                ' The Send CR checkbox is passed only to the sales invoice export.
                rows = ExportExpress.Sales_Transaction(pgbImport, chbSendCR.Checked, From_Date, To_Date)

                If rows.Result = True Then
                    lblSalesInvoice.Text = "Success."
                Else
                    lblSalesInvoice.Text = "Not Success."
                    allSucceeded = False
                End If
                lblSalesInvoice.Visible = True
            End If
            '=======================================================================
            '=== Credit Note ===

            If chbCreditNote.Checked = True Then
                rows = ExportExpress.Return_Transaction(pgbImport, From_Date, To_Date)

                If rows.Result = True Then
                    lblCreditNote.Text = "Success."
                Else
                    lblCreditNote.Text = "Not Success."
                    allSucceeded = False
                End If
                lblCreditNote.Visible = True
            End If
            '=======================================================================
            '=== Collection ===

            If chbCollection.Checked = True Then
                rows = ExportExpress.Payment_Transaction(pgbImport, From_Date, To_Date)

                If rows.Result = True Then
                    lblCollection.Text = "Success."
                Else
                    lblCollection.Text = "Not Success."
                    allSucceeded = False
                End If
                lblCollection.Visible = True
            End If
            '=======================================================================
            '=== Stock Transfer ===

            If chbStockTransfer.Checked = True Then
                rows = ExportExpress.Stock_Transfer_Transaction(pgbImport, From_Date, To_Date)

                If rows.Result = True Then
                    lblStockTransfer.Text = "Success."
                Else
                    lblStockTransfer.Text = "Not Success."
                    allSucceeded = False
                End If
                lblStockTransfer.Visible = True
            End If
            '=======================================================================
            '=== Stock Adjust ===

            If chbStockAdjust.Checked OrElse chbStockAdjustWH.Checked Then
                Dim adjust_type As String = ""
                If chbStockAdjust.Checked AndAlso chbStockAdjustWH.Checked Then
                    adjust_type = "'5','9'"
                ElseIf chbStockAdjust.Checked Then
                    adjust_type = "'5'"
                ElseIf chbStockAdjustWH.Checked Then
                    adjust_type = "'9'"
                End If

                rows = ExportExpress.Stock_Adjust_Transaction(pgbImport, From_Date, To_Date, adjust_type)

                If rows.Result = True Then
                    lblStockAdjust.Text = "Success."
                Else
                    lblStockAdjust.Text = "Not Success."
                    allSucceeded = False
                End If
                lblStockAdjust.Visible = True
            End If
            '=======================================================================
            '=== PO ===
            If chbPO.Checked Then
                rows = ExportExpress.PO_Transaction(pgbImport, From_Date, To_Date)

                If rows.Result = True Then
                    lblPO.Text = "Success."
                Else
                    lblPO.Text = "Not Success."
                    allSucceeded = False
                End If
                lblPO.Visible = True
            End If


            '=======================================================================
            '=== Salesman Master ===

            If chbSalesmanMaster.Checked = True Then
                ' The master exports take no date range, so chbAllDate and the date pickers have
                ' no effect on these three parts.
                rows = ExportExpress.Salesman_Master(pgbImport)

                If rows.Result = True Then
                    lblSalesman.Text = "Success."
                Else
                    lblSalesman.Text = "Not Success."
                    allSucceeded = False
                End If
                lblSalesman.Visible = True
            End If

            '=======================================================================
            '=== Product Master ===

            If chbProductMaster.Checked = True Then
                rows = ExportExpress.Product_Master(pgbImport)

                If rows.Result = True Then
                    lblProduct.Text = "Success."
                Else
                    lblProduct.Text = "Not Success."
                    allSucceeded = False
                End If
                lblProduct.Visible = True
            End If
            '=======================================================================
            '=== Customer Master ===

            If chbCustomerMaster.Checked = True Then
                rows = ExportExpress.Customer_Master(pgbImport)

                If rows.Result = True Then
                    lblCustomer.Text = "Success."
                Else
                    lblCustomer.Text = "Not Success."
                    allSucceeded = False
                End If
                lblCustomer.Visible = True
            End If
            '=======================================================================


            Return allSucceeded
        Catch ex As Exception
            ' The caption names Export_Express, and the cooperate function uses the same caption,
            ' so the dialog does not show which path failed.
            MessageBox.Show(ex.Message, "Export_Express", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Used only to load the SP_DBName data set that the cooperate export parts read.
    ''' </summary>
    Private CooperateObj As New Cooperate
    ''' <summary>
    ''' Runs the cooperate variant of the export, covering only the sales invoice, credit note,
    ''' stock transfer and customer master parts, in that order. The Click handler of chbCooperate
    ''' checks those four parts and unchecks and disables the rest. The result is built the same way
    ''' as in Export_Express: False if any part fails or an exception escapes.
    ''' </summary>
    Private Function Export_Express_Cooperate(ByVal use_backup_before_export As Boolean) As Boolean
        Dim rows As New ExportData.AffectRow
        Dim allSucceeded As Boolean = True
        Cursor.Current = Cursors.WaitCursor

        Try

            If use_backup_before_export Then
                Dim BackupName As String = ""
                Dim di As New System.IO.DirectoryInfo(_InterfaceINI_Export & "\Backup\" & CV.StringDateEN(Now, "") & "_" & CV.StringTime(Now, ""))

                Dim filePaths() As String = System.IO.Directory.GetFiles(_InterfaceINI_Export, "*.csv")
                For Each filePath As String In filePaths

                    If Not di.Exists Then
                        di.Create()
                    End If


                    Dim fi As New IO.FileInfo(filePath)
                    BackupName = di.FullName & "\" & fi.Name
                    Try
                        IO.File.Move(_InterfaceINI_Export & "\" & fi.Name, BackupName)
                        rows.Result = True

                    Catch ex As Exception
                        rows.Result = False
                        MessageBox.Show(ex.Message, "Move Backup File", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Try
                Next

                If rows.Result = True AndAlso rows.Result = False Then
                    Export_Express_Cooperate = rows.Result
                End If
            End If

            '====================== Export Function ===============================
            Dim From_Date As String
            Dim To_Date As String

            If chbAllDate.Checked Then
                From_Date = ""
                To_Date = ""
            Else
                From_Date = CV.StringDateEN(dtpDateFrom.Value)
                To_Date = CV.StringDateEN(dtpDateTo.Value)


            End If

            ExportExpress.Use_Export_CHIN = Use_Export_CHIN

            '--- Get SP_DBName ---
            Dim ds As New DataSet
            ' The data set is filled once and the same instance is passed to each cooperate part,
            ' so every part in this run works from the same SP_DBName data.
            CooperateObj.Select_SP_DBName(ds)
            '---------------------------------------------------------------------
            '=== Sales Invoice ===

            If chbSalesInvoice.Checked = True Then
                ' Unlike the standard path, no master or order export runs here, so the labels of
                ' those parts keep their text from earlier runs.
                rows = ExportExpress.Sales_Transaction_Cooperate(pgbImport, ds, chbSendCR.Checked, From_Date, To_Date)

                If rows.Result = True Then
                    lblSalesInvoice.Text = "Success."
                Else
                    lblSalesInvoice.Text = "Not Success."
                    allSucceeded = False
                End If
                lblSalesInvoice.Visible = True

            End If
            '=======================================================================
            '=== Credit Note ===

            If chbCreditNote.Checked = True Then
                rows = ExportExpress.Return_Transaction_Cooperate(pgbImport, ds, From_Date, To_Date)

                If rows.Result = True Then
                    lblCreditNote.Text = "Success."
                Else
                    lblCreditNote.Text = "Not Success."
                    allSucceeded = False
                End If
                lblCreditNote.Visible = True

            End If
            '=======================================================================
            '=== Stock Transfer ===

            If chbStockTransfer.Checked = True Then
                rows = ExportExpress.Stock_Transfer_Transaction_Cooperate(pgbImport, ds, From_Date, To_Date)

                If rows.Result = True Then
                    lblStockTransfer.Text = "Success."
                Else
                    lblStockTransfer.Text = "Not Success."
                    allSucceeded = False
                End If
                lblStockTransfer.Visible = True

            End If
            '=======================================================================

            '=== Customer Master ===

            If chbCustomerMaster.Checked = True Then
                ' The customer master in cooperate mode also takes no date range, only the
                ' SP_DBName data set.
                rows = ExportExpress.Customer_Master_Cooperate(pgbImport, ds)

                If rows.Result = True Then
                    lblCustomer.Text = "Success."
                Else
                    lblCustomer.Text = "Not Success."
                    allSucceeded = False
                End If
                lblCustomer.Visible = True
            End If
            '=======================================================================

            Return allSucceeded
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_Express", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Sub chbExportSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbExportSelectAll.CheckedChanged

    End Sub

    ''' <summary>
    ''' Select-all is handled on Click rather than CheckedChanged, so setting
    ''' chbExportSelectAll.Checked from code, as the cooperate handler does, does not change the
    ''' part checkboxes. It toggles only these seven transaction parts; Send CR, the warehouse stock
    ''' adjust and the three master parts keep their own state.
    ''' </summary>
    Private Sub chbExportSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbExportSelectAll.Click
        Try
            chbOrderBooking.Checked = chbExportSelectAll.Checked
            chbSalesInvoice.Checked = chbExportSelectAll.Checked
            chbCreditNote.Checked = chbExportSelectAll.Checked
            chbCollection.Checked = chbExportSelectAll.Checked
            chbStockTransfer.Checked = chbExportSelectAll.Checked
            chbStockAdjust.Checked = chbExportSelectAll.Checked
            chbPO.Checked = chbExportSelectAll.Checked

        Catch ex As Exception

        End Try

    End Sub

    Private Sub chbAllDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllDate.CheckedChanged

    End Sub

    ''' <summary>
    ''' This also runs on Click only. Code that sets chbAllDate.Checked, such as the cooperate
    ''' handler, has to set the pickers itself.
    ''' </summary>
    Private Sub chbAllDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllDate.Click
        Try
            dtpDateFrom.Enabled = Not chbAllDate.Checked
            dtpDateTo.Enabled = Not chbAllDate.Checked

        Catch ex As Exception

        End Try

    End Sub

    Private Sub chbImportSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbImportSelectAll.CheckedChanged

    End Sub

    ''' <summary>
    ''' Goods Received is the only part under import select-all.
    ''' </summary>
    Private Sub chbImportSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbImportSelectAll.Click
        Try
            chbGoodsReceived.Checked = chbImportSelectAll.Checked
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Import_Text is called with the controls locked, in the same way as the export handler. Here
    ''' lblWork is also cleared afterwards because the import writes its progress text there.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        btnImport.Enabled = False
        TabControl1.Enabled = False

        lblPleasewait.Enabled = True

        Cursor.Current = Cursors.WaitCursor

        Try

            ' The log entry and the success message need Import_Text to return True, which happens
            ' only after every file imported.
            If Import_Text() Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", "", 1, 1, 1, 1, 0)

                Dim msg As String
                msg = "The transaction data have been successfully imported."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Import", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                Dim msg As String
                msg = "Cannot import the transaction data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Import", _
                             MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnImport", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Cursor.Current = Cursors.Default
            btnImport.Enabled = True
            TabControl1.Enabled = True

            lblPleasewait.Enabled = False
            pgbImport.Value = 0

            ' lblWork is shared with Import_Text, which sets the current section name, so it is
            ' cleared for the next run.
            lblWork.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Imports every SORD_H_SD*.txt file in the import folder. Import stops at the first failing
    ''' file, and its failed result stops the backup.
    ''' </summary>
    Private Function Import_Text() As Boolean
        Dim rows As New ImportData.AffectRow

        Try
            ' The pattern matches files whose names start with SORD_H_SD and end in .txt. Import
            ' reads them from the folder path set in Read_InterfaceINI.
            Dim filePaths() As String = System.IO.Directory.GetFiles(_InterfaceINI_Import, "SORD_H_SD*.txt")

            If filePaths.Count > 0 Then
                For Each referencePath As String In filePaths

                    ' The label is set before each file so the user sees which section is loading
                    ' while Import_Text runs.
                    lblWork.Text = "<PO Header Data>"
                    rows = Import.Import_PO_Header(pgbImport, lblWork, referencePath)
                    If rows.Result = False Then Exit For
                Next
            End If

            ' The backup is reached only when the last file processed succeeded. When the loop
            ' exits early on a failure, rows.Result is False and the files are left in place.
            If rows.Result = True Then
                rows = Import.Backup_File("*.txt")
                If rows.Result = True Then

                End If

                ' Import_Text returns True once the imports have succeeded, whatever Backup_File
                ' reports.
                rows.Result = True
            End If

            Return rows.Result
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Text", MessageBoxButtons.OK, MessageBoxIcon.Error)
            rows.Result = False
            Return rows.Result
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function


    Private Sub chbExport_Cooperate_CheckedChanged(sender As Object, e As EventArgs) Handles chbCooperate.CheckedChanged

    End Sub

    ''' <summary>
    ''' Switches between cooperate mode and standard mode. Every checkbox it touches is set
    ''' directly, because changing Checked from code does not raise the Click handlers that would
    ''' otherwise sync the date pickers and the select-all parts.
    ''' </summary>
    Private Sub chbExport_Cooperate_Click(sender As Object, e As EventArgs) Handles chbCooperate.Click
        Try

            If chbCooperate.Checked = True Then
                ' Cooperate mode always requires a date range, so all-dates is forced off and
                ' locked, and both pickers are enabled by hand because the chbAllDate Click
                ' handler does not run here.
                chbAllDate.Checked = False
                chbAllDate.Enabled = False
                dtpDateFrom.Enabled = True
                dtpDateTo.Enabled = True

                ' Select-all is locked in cooperate mode because its Click handler would check
                ' parts that the cooperate export does not run.
                chbExportSelectAll.Checked = False
                chbExportSelectAll.Enabled = False


                ' These four are exactly the parts Export_Express_Cooperate exports. They stay
                ' enabled so the user can still leave some of them out.
                chbSalesInvoice.Checked = True
                chbCreditNote.Checked = True
                chbStockTransfer.Checked = True
                chbCustomerMaster.Checked = True

                chbOrderBooking.Checked = False
                chbSendCR.Checked = False
                chbCollection.Checked = False
                chbStockAdjust.Checked = False
                chbStockAdjustWH.Checked = False
                chbPO.Checked = False
                chbSalesmanMaster.Checked = False
                chbProductMaster.Checked = False


                ' The parts that have no cooperate export are unchecked above and disabled here,
                ' so they cannot be selected while cooperate mode is on.
                chbOrderBooking.Enabled = False
                chbSendCR.Enabled = False
                chbCollection.Enabled = False
                chbStockAdjust.Enabled = False
                chbStockAdjustWH.Enabled = False
                chbPO.Enabled = False
                chbSalesmanMaster.Enabled = False
                chbProductMaster.Enabled = False

            Else
                ' Leaving cooperate mode restores the default state: all dates on with the pickers
                ' off, select-all enabled, every part unchecked, and the parts that were locked
                ' enabled again.
                chbAllDate.Checked = True
                chbAllDate.Enabled = True
                dtpDateFrom.Enabled = False
                dtpDateTo.Enabled = False

                chbExportSelectAll.Checked = False
                chbExportSelectAll.Enabled = True


                chbSalesInvoice.Checked = False
                chbCreditNote.Checked = False
                chbStockTransfer.Checked = False
                chbCustomerMaster.Checked = False

                chbOrderBooking.Checked = False
                chbSendCR.Checked = False
                chbCollection.Checked = False
                chbStockAdjust.Checked = False
                chbStockAdjustWH.Checked = False
                chbPO.Checked = False
                chbSalesmanMaster.Checked = False
                chbProductMaster.Checked = False


                chbOrderBooking.Enabled = True
                chbSendCR.Enabled = True
                chbCollection.Enabled = True
                chbStockAdjust.Enabled = True
                chbStockAdjustWH.Enabled = True
                chbPO.Enabled = True
                chbSalesmanMaster.Enabled = True
                chbProductMaster.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
