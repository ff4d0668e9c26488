''' <summary>
''' Windows form that moves data between the application and folder-based text files, importing
''' master and goods-received files from one folder and exporting transaction data to another. On
''' load it reads both folder paths from an INI file beside the executable, passes them to the
''' InterfaceMAC5_MPN and InterfaceMAC5_MIRODEX classes and creates any missing folder. It enables
''' the Import and Export buttons only for a group with create or modify rights. Each button
''' disables the tab control and runs Import_MAC5 or Export_MAC5, which call the interface classes
''' once per ticked type, then writes a log entry on success and restores the screen in a Finally
''' block. Select-all check boxes and their member boxes are kept in step through Click handlers.
''' </summary>
Public Class frmInterface_MAC5

    ''' <summary>
    ''' Set through the write-only GroupID and TaskID properties. They must be assigned before the
    ''' form loads, because the Load handler passes them to Get_GroupPermission.
    ''' </summary>
    Dim _GroupID, _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Holds the permission record fetched in Load; its Created and Modified flags decide whether
    ''' the two buttons are enabled.
    ''' </summary>
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim rows As New ExportData.AffectRow
    ''' <summary>
    ''' Folder paths from Interface.ini. The Import path is searched for input files, and the Export
    ''' path receives output plus its Backup subfolder. Both start blank and stay blank if the INI
    ''' entry is missing.
    ''' </summary>
    Private _InterfaceINI_Import As String = ""
    Private _InterfaceINI_Export As String = ""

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

    ''' <summary>
    ''' Read_InterfaceINI runs before the permission check, which keeps both buttons off when a
    ''' folder path is missing, since the paths are handed over only when both are present.
    ''' </summary>
    Private Sub frmInterface_MAC5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)

        Clear_Screen()
        Read_InterfaceINI()

        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' Both buttons share one condition: either right is enough, e.g. Created denied and
            ' Modified allowed still enables both. Only the Export path is tested here.
            If (.Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow) AndAlso _InterfaceINI_Export.Trim <> "" Then
                btnImport.Enabled = True
                btnExport.Enabled = True
            Else
                btnImport.Enabled = False
                btnExport.Enabled = False
            End If
        End With
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hides the wait label and blanks the status text, the same state the button handlers restore
    ''' in their Finally blocks.
    ''' </summary>
    Private Sub Clear_Screen()
        lblPleasewait.Visible = False
        lblWork.Text = ""
    End Sub

    ''' <summary>
    ''' Locks or unlocks the options tab while a run is in progress and zeroes the progress bars on
    ''' each call. A run therefore starts from empty bars, and the bars are cleared again when the
    ''' Finally block re-enables the screen.
    ''' </summary>
    Private Sub Enabled_Control(ByVal _enabled As Boolean)
        TabControl1.Enabled = _enabled
        pgbProduct.Value = 0
        pgbArea.Value = 0
        pgbVan.Value = 0
        pgbSalesman.Value = 0
        pgbCustOneTime.Value = 0
        pgbSales.Value = 0
        pgbReturn.Value = 0
        pgbTransfer.Value = 0
    End Sub

    Private Sub Read_InterfaceINI()
        Try
            Dim _interIni As New clsReadWriteINI
            ' Interface.ini is read from the executable's folder, so each installation can point
            ' at its own folders. A value that is blank after trimming counts as a missing path.
            _interIni.FileName = Application.StartupPath & "\Interface.ini"
            _InterfaceINI_Import = _interIni.ReadINIFile("Import", "Text", "")
            ' A missing Import path returns before the Export key is read. In that case neither
            ' path is handed to the interface classes.
            If _InterfaceINI_Import.Trim = "" Then
                MessageBox.Show("Interface path not found.!!!", "Import")
                btnImport.Enabled = False
                Return
            End If
            _InterfaceINI_Export = _interIni.ReadINIFile("Export", "Text", "")
            If _InterfaceINI_Export.Trim = "" Then
                MessageBox.Show("Interface path not found.!!!", "Export")
                btnExport.Enabled = False
                Return
            End If
            ' The paths are handed to the interface classes only when both keys hold a non-blank value.
            InterfaceMAC5_MPN.Import_InterfacePath = _InterfaceINI_Import
            InterfaceMAC5_MPN.Export_InterfacePath = _InterfaceINI_Export
            InterfaceMAC5_MIRODEX.Export_InterfacePath = _InterfaceINI_Export

            ' Missing folders are created so the later GetFiles calls and file moves find them. A
            ' failure here only shows the message, like any other in this method, and the paths
            ' already handed over stay in place.
            If Not System.IO.Directory.Exists(_InterfaceINI_Import) Then
                System.IO.Directory.CreateDirectory(_InterfaceINI_Import)
            End If
            If Not System.IO.Directory.Exists(_InterfaceINI_Export) Then
                System.IO.Directory.CreateDirectory(_InterfaceINI_Export)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs Export_MAC5 without the pre-export backup and writes a log entry only when every export
    ''' call succeeded, then reports the outcome in the current language. The Finally block
    ''' re-enables the screen and clears the status label even when an exception escapes.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Cursor.Current = Cursors.WaitCursor
        lblPleasewait.Visible = True
        Try
            Enabled_Control(False)
            Dim _msg As String
            Dim _resultExport As Boolean = Export_MAC5(False)
            If _resultExport Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", "", 1, 1, 1, 1, 0)
                _msg = "The transaction data have been successfully exported."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_msg), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                _msg = "Cannot export the transaction data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_msg), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Enabled_Control(True)
            lblPleasewait.Visible = False
            lblWork.Text = ""
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbExportSelectAll.CheckedChanged
    End Sub

    ''' <summary>
    ''' Copies the select-all state to each export check box. Setting Checked in code raises
    ''' CheckedChanged but not Click, so the member Click handler does not run again and recompute
    ''' the select-all box.
    ''' </summary>
    Private Sub chbSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbExportSelectAll.Click
        Try
            chbCustomerOneTime.Checked = chbExportSelectAll.Checked
            chbSalesCA.Checked = chbExportSelectAll.Checked
            chbCreditNote.Checked = chbExportSelectAll.Checked
            chbTransfer.Checked = chbExportSelectAll.Checked
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the export button: import, log on success, message, then reset the screen in
    ''' Finally.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Cursor.Current = Cursors.WaitCursor
        lblPleasewait.Visible = True
        Try
            Enabled_Control(False)

            Dim _msg As String
            Dim _resultImport As Boolean = Import_MAC5(False)
            If _resultImport Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", "", 1, 1, 1, 1, 0)
                _msg = "The transaction data have been successfully imported."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_msg), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                _msg = "Cannot import the transaction data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_msg), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Enabled_Control(True)
            lblPleasewait.Visible = False
            lblWork.Text = ""
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Imports every file in the import folder that matches the prefix for each ticked type.
    ''' Returns False if any import call failed, else the result of the last one, after any backup.
    ''' </summary>
    Private Function Import_MAC5(ByVal use_backup_before_export As Boolean) As Boolean
        ' Starts as a fresh record so the final test has a value even when no type is ticked or no
        ' file matches. After that it holds only the result of the most recent call, which is why
        ' failures are also tracked in failed.
        Dim rAffectRows As New ImportData.AffectRow
        Dim failed As Boolean = False
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim _objFiles As String()

            ' Each ticked type is found by its file-name prefix in the import folder, and every
            ' matching file is imported in turn with the same progress bar and label. For example,
            ' STK1.txt and STK2.txt mean two Import_Product calls.
            If chbProduct.Checked Then
                _objFiles = System.IO.Directory.GetFiles(_InterfaceINI_Import, "STK*.txt")
                If _objFiles.Count > 0 Then
                    For Each objFile As String In _objFiles
                        lblWork.Text = "<Product Data>"
                        pgbProduct.Visible = True
                        rAffectRows = InterfaceMAC5_MPN.Import_Product(pgbProduct, lblWork, objFile)
                        ' One failed file marks the run as failed, but the remaining files and
                        ' types are still imported.
                        If rAffectRows.Result = False Then failed = True
                    Next
                End If
            End If

            If chbArea.Checked Then
                _objFiles = System.IO.Directory.GetFiles(_InterfaceINI_Import, "DEP*.txt")
                If _objFiles.Count > 0 Then
                    For Each objFile As String In _objFiles
                        lblWork.Text = "<Area Data>"
                        pgbArea.Visible = True
                        rAffectRows = InterfaceMAC5_MPN.Import_Area(pgbArea, lblWork, objFile)
                        If rAffectRows.Result = False Then failed = True
                    Next
                End If
            End If

            If chbVan.Checked Then
                _objFiles = System.IO.Directory.GetFiles(_InterfaceINI_Import, "STO*.txt")
                If _objFiles.Count > 0 Then
                    For Each objFile As String In _objFiles
                        lblWork.Text = "<Van Data>"
                        pgbVan.Visible = True
                        rAffectRows = InterfaceMAC5_MPN.Import_Van(pgbVan, lblWork, objFile)
                        If rAffectRows.Result = False Then failed = True
                    Next
                End If
            End If

            If chbSalesman.Checked Then
                _objFiles = System.IO.Directory.GetFiles(_InterfaceINI_Import, "PER*.txt")
                If _objFiles.Count > 0 Then
                    For Each objFile As String In _objFiles
                        lblWork.Text = "<Sales Data>"
                        pgbSales.Visible = True
                        rAffectRows = InterfaceMAC5_MPN.Import_Sales(pgbSales, lblWork, objFile)
                        If rAffectRows.Result = False Then failed = True
                    Next
                End If
            End If

            If chbGoodsReceived.Checked Then
                _objFiles = System.IO.Directory.GetFiles(_InterfaceINI_Import, "MI*.txt")
                If _objFiles.Count > 0 Then
                    For Each objFile As String In _objFiles
                        lblWork.Text = "<Goods Received Data>"
                        rAffectRows = InterfaceMAC5_MPN.Import_GoodsReceived(pgbGoodsReceived, lblWork, objFile)
                        If rAffectRows.Result = False Then failed = True
                    Next
                End If
            End If

            ' Any failed import call keeps every file in place and fails the run.
            If rAffectRows.Result AndAlso Not failed Then
                ' Backup_File_Import runs once for all files after every import has finished. Its
                ' own failure is turned back into success, so a failed backup does not fail an
                ' otherwise good import.
                rAffectRows = InterfaceMAC5_MPN.Backup_File_Import("*.*")
                If rAffectRows.Result Then

                Else
                    rAffectRows.Result = True
                End If
            End If

            Return rAffectRows.Result AndAlso Not failed
        Catch ex As Exception
            ' Any exception ends the whole run with False after the message, including one from
            ' GetFiles on a missing folder. Types not yet reached are not processed.
            MessageBox.Show(ex.Message, "Import_MAC5", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    Private Sub chbImportSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbImportSelectAll.CheckedChanged
    End Sub

    Private Sub chbProduct_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbProduct.CheckedChanged
    End Sub

    ''' <summary>
    ''' Exports the ticked transaction types for the chosen date range. Returns True unless an
    ''' export call fails or an exception escapes.
    ''' </summary>
    Private Function Export_MAC5(ByVal use_backup_before_export As Boolean) As Boolean
        ' Only carries each call's result; the overall outcome lives in allSucceeded, so a later
        ' success cannot hide an earlier failure.
        Dim rAffectRows As New ExportData.AffectRow
        Dim allSucceeded As Boolean = True
        Cursor.Current = Cursors.WaitCursor

        Try
            ' With backup requested, every file in the export folder is moved into a Backup
            ' subfolder named from the current date and time. The subfolder is created at the
            ' first file, so an empty export folder creates nothing. A move that fails shows its
            ' message, and the loop goes on with the next file.
            If use_backup_before_export Then
                Dim _pathBackup As String = ""
                Dim dirInfo As New System.IO.DirectoryInfo(_InterfaceINI_Export & "\Backup\" & CV.StringDateEN(Now, "") & "_" & CV.StringTime(Now, ""))
                Dim objFiles As String() = System.IO.Directory.GetFiles(_InterfaceINI_Export, "*.*")
                For Each objFile As String In objFiles
                    If Not dirInfo.Exists Then
                        dirInfo.Create()
                    End If
                    Dim file As New System.IO.FileInfo(objFile)
                    _pathBackup = dirInfo.FullName & "\" & file.Name
                    Try
                        System.IO.File.Move(_InterfaceINI_Export & "\" & file.Name, _pathBackup)
                        rAffectRows.Result = True
                    Catch ex As Exception
                        rAffectRows.Result = False
                        MessageBox.Show(ex.Message, "Move Backup File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Next
            End If
            Dim _dateFrom As String, _dateTo As String
            ' With All Date ticked, both bounds are passed as blank strings instead of the picker
            ' values.
            If chbAllDate.Checked Then
                _dateFrom = ""
                _dateTo = ""
            Else
                _dateFrom = CV.StringDateEN(dtpDateFrom.Value)
                _dateTo = CV.StringDateEN(dtpDateTo.Value)
            End If

            If chbCustomerOneTime.Checked Then
                pgbCustOneTime.Visible = True
                rAffectRows = InterfaceMAC5_MPN.Customer_OneTime(pgbCustOneTime, lblWork, _dateFrom, _dateTo)
                If rAffectRows.Result = False Then allSucceeded = False
            End If

            ' Sales are exported in two passes with different type codes that share one progress
            ' bar, and the result of each pass is checked on its own.
            If chbSalesCA.Checked Then
                pgbSales.Visible = True
                rAffectRows = InterfaceMAC5_MIRODEX.Sales_Transaction(pgbSales, lblWork, "CASH-IV", _dateFrom, _dateTo)
                If rAffectRows.Result = False Then allSucceeded = False
                rAffectRows = InterfaceMAC5_MIRODEX.Sales_Transaction(pgbSales, lblWork, "CREDIT-IR-IFO", _dateFrom, _dateTo)
                If rAffectRows.Result = False Then allSucceeded = False
            End If

            If chbCreditNote.Checked Then
                pgbReturn.Visible = True
                rAffectRows = InterfaceMAC5_MPN.Return_Transaction(pgbReturn, lblWork, _dateFrom, _dateTo)
                If rAffectRows.Result = False Then allSucceeded = False
            End If

            If chbTransfer.Checked Then
                pgbTransfer.Visible = True
                ' Transfers run three times with codes 1, 2 and B. For example, if only the 2 call
                ' fails, allSucceeded becomes False even though the B call succeeds afterwards.
                rAffectRows = InterfaceMAC5_MPN.Transfer_Transaction(pgbTransfer, lblWork, "1", _dateFrom, _dateTo)
                If rAffectRows.Result = False Then allSucceeded = False
                rAffectRows = InterfaceMAC5_MPN.Transfer_Transaction(pgbTransfer, lblWork, "2", _dateFrom, _dateTo)
                If rAffectRows.Result = False Then allSucceeded = False
                rAffectRows = InterfaceMAC5_MPN.Transfer_Transaction(pgbTransfer, lblWork, "B", _dateFrom, _dateTo)
                If rAffectRows.Result = False Then allSucceeded = False

            End If

            ' Any failed export call makes the run return False.
            Return allSucceeded
        Catch ex As Exception
            ' An exception skips the remaining types and returns False after the message.
            MessageBox.Show(ex.Message, "Export_MAC5", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Sub chbCustomerOneTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbCustomerOneTime.CheckedChanged
    End Sub

    ''' <summary>
    ''' Shared Click handler for the five import check boxes: it ticks select-all only when all five
    ''' are ticked, so unticking Van clears it. Click is raised after the box has toggled, so
    ''' Checked already holds the new state.
    ''' </summary>
    Private Sub chbProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbProduct.Click, chbArea.Click, chbVan.Click, chbSalesman.Click, chbGoodsReceived.Click
        Try
            If chbProduct.Checked AndAlso chbArea.Checked AndAlso chbVan.Checked AndAlso chbSalesman.Checked AndAlso chbGoodsReceived.Checked Then
                chbImportSelectAll.Checked = True
            Else
                chbImportSelectAll.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same rule for the four export boxes and the export select-all box.
    ''' </summary>
    Private Sub chbCustomerOneTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbCustomerOneTime.Click, chbSalesCA.Click, chbCreditNote.Click, chbTransfer.Click
        Try
            If chbCustomerOneTime.Checked AndAlso chbSalesCA.Checked AndAlso chbCreditNote.Checked AndAlso chbTransfer.Checked Then
                chbExportSelectAll.Checked = True
            Else
                chbExportSelectAll.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chbAllDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllDate.CheckedChanged
    End Sub

    ''' <summary>
    ''' Pushes the import select-all state to the five import boxes. This is done in Click so that
    ''' these changes made in code do not re-run the member handler.
    ''' </summary>
    Private Sub chbImportSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbImportSelectAll.Click
        Try
            chbProduct.Checked = chbImportSelectAll.Checked
            chbArea.Checked = chbImportSelectAll.Checked
            chbVan.Checked = chbImportSelectAll.Checked
            chbSalesman.Checked = chbImportSelectAll.Checked
            chbGoodsReceived.Checked = chbImportSelectAll.Checked
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The date pickers are usable only while All Date is unticked, matching Export_MAC5, which
    ''' ignores them in that case.
    ''' </summary>
    Private Sub chbAllDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllDate.Click
        Try
            dtpDateFrom.Enabled = Not chbAllDate.Checked
            dtpDateTo.Enabled = Not chbAllDate.Checked
        Catch ex As Exception
        End Try
    End Sub
End Class
