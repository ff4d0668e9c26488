' Provides a Windows form that exports selected transaction and master data through ExportExpress
' into an interface folder whose path is read from Interface.ini. On load, the form applies
' language text and resets its controls. It then reads the interface path, hands it to
' ExportExpress.InterfacePath and creates the folder if needed, and finally sets the Export button
' from the group's create or modify permission. Clicking Export runs Export_Express, which calls
' one ExportExpress method for each checked item, all sharing one date range and the pgbImport
' progress bar, and then reports the overall result, logging it on success.
Imports System.IO

Public Class frmExportText_Express
    ''' <summary>
    ''' Assigned only through the write-only properties below and read in Load for the permission
    ''' lookup, so the caller must set both before the form is shown.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private rows As New ExportData.AffectRow
    ''' <summary>
    ''' Holds the Text key of the Export section of Interface.ini. It stays empty when the key is
    ''' missing, which leaves the Export button disabled after Load.
    ''' </summary>
    Private _InterfaceINI As String = ""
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

    Private Sub frmExportText_Express_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ' Clear_Screen enables btnExport unconditionally; the permission check below runs
        ' afterwards and decides its final state.
        Clear_Screen()
        Read_InterfaceINI()
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' This check runs after Read_InterfaceINI, so btnExport is enabled only when the user
            ' has permission and an interface path was read.
            If (.Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow) AndAlso _InterfaceINI.Trim() <> "" Then
                btnExport.Enabled = True
            Else
                btnExport.Enabled = False
            End If
        End With
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Puts the status controls in their idle state: the wait label is dimmed, the work text is
    ''' cleared and the cancel button is disabled and hidden.
    ''' </summary>
    Private Sub Clear_Screen()
        lblPleasewait.Enabled = False
        lblWork.Text = ""
        btnExport.Enabled = True
        btnCancel.Enabled = False
        btnCancel.Visible = False
        btnExport.Focus()
    End Sub

    ''' <summary>
    ''' Reads the interface folder from Interface.ini in the application's startup folder,
    ''' defaulting to an empty string when the key is absent.
    ''' </summary>
    Private Sub Read_InterfaceINI()
        Try
            Dim rwIni As New clsReadWriteINI
            rwIni.FileName = Application.StartupPath & "\Interface.ini"
            _InterfaceINI = rwIni.ReadINIFile("Export", "Text", "")
            ' A blank path is reported and the method returns here, so ExportExpress.InterfacePath
            ' is not set and no folder is created.
            If _InterfaceINI.Trim() = "" Then
                MessageBox.Show("Interface path not found.!!!", "Path")
                btnExport.Enabled = False
                Exit Sub
            End If
            ExportExpress.InterfacePath = _InterfaceINI
            ' The folder is created when absent so the exports have a target. If creation throws,
            ' the error is shown, but _InterfaceINI and InterfacePath keep the value already read.
            If Not Directory.Exists(_InterfaceINI) Then
                Directory.CreateDirectory(_InterfaceINI)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The button is disabled while exporting so it cannot be started twice. The Finally block
    ''' re-enables it and clears the progress bar and status text, whether the export succeeded,
    ''' failed or threw.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        btnExport.Enabled = False
        lblPleasewait.Enabled = True
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim sDesc As String = ""
            If Export_Express(False) = True Then
                ' A log entry for the current task is saved only when Export_Express reports that
                ' every selected item succeeded.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", "", 1, 1, 1, 1, 0)
                sDesc = "The transaction data have been successfully exported."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(sDesc), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                sDesc = "Cannot export the transaction data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(sDesc), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            btnExport.Enabled = True
            lblPleasewait.Enabled = False
            pgbImport.Value = 0
            lblWork.Text = ""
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
    ''' Runs each checked export in a fixed order: order booking, sales invoice, credit note,
    ''' collection, stock transfer and stock adjust, then the salesman, product and customer
    ''' masters. Each call returns an AffectRow whose Result decides that item's label text.
    ''' </summary>
    Private Function Export_Express(ByVal use_backup_before_export As Boolean) As Boolean
        Dim rows As New ExportData.AffectRow
        Cursor.Current = Cursors.WaitCursor
        Try
            ' When requested, moves every .csv file in the interface folder into a Backup
            ' subfolder named from the current date and time before exporting. A failed move is
            ' shown and the loop continues with the next file.
            If use_backup_before_export = True Then
                Dim move_file As String = ""
                Dim _backupPath As New DirectoryInfo(_InterfaceINI & "\Backup\" & CV.StringDateEN(Now, "") & "_" & CV.StringTime(Now, ""))
                Dim fileList As String() = Directory.GetFiles(_InterfaceINI, "*.csv")
                Dim _fileName As String
                Dim _file As FileInfo
                For Each _fileName In fileList
                    ' The backup folder is created inside the loop, so it is made only when at
                    ' least one .csv file is found.
                    If Not _backupPath.Exists Then
                        _backupPath.Create()
                    End If
                    _file = New FileInfo(_fileName)
                    move_file = _backupPath.FullName & "\" & _file.Name
                    Try
                        File.Move(_InterfaceINI & "\" & _file.Name, move_file)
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
            Dim Date_From As String = "", Date_To As String = ""
            Dim allSucceeded As Boolean = True
            ' With All Date checked, both bounds are empty strings, and those are what each
            ' transaction export receives. Otherwise, the two pickers' values are formatted with
            ' CV.StringDateEN.
            If chbAllDate.Checked = True Then
                Date_From = ""
                Date_To = ""
            Else
                Date_From = CV.StringDateEN(dtpDateFrom.Value)
                Date_To = CV.StringDateEN(dtpDateTo.Value)
            End If
            If chbOrderBooking.Checked = True Then
                rows = ExportExpress.Order_Transaction(pgbImport, Date_From, Date_To)
                If rows.Result = True Then
                    lblOrderBooking.Text = "Success."
                Else
                    lblOrderBooking.Text = "Not Success."
                    allSucceeded = False
                End If
                lblOrderBooking.Visible = True
            End If

            If chbSalesInvoice.Checked = True Then
                ' Unlike the other transaction exports, the sales export also receives the state
                ' of the Send CR check box.
                rows = ExportExpress.Sales_Transaction(pgbImport, chbSendCR.Checked, Date_From, Date_To)
                If rows.Result = True Then
                    lblSalesInvoice.Text = "Success."
                Else
                    lblSalesInvoice.Text = "Not Success."
                    allSucceeded = False
                End If
                lblSalesInvoice.Visible = True
            End If

            If chbCreditNote.Checked = True Then
                rows = ExportExpress.Return_Transaction(pgbImport, Date_From, Date_To)
                If rows.Result = True Then
                    lblCreditNote.Text = "Success."
                Else
                    lblCreditNote.Text = "Not Success."
                    allSucceeded = False
                End If
                lblCreditNote.Visible = True
            End If

            If chbCollection.Checked = True Then
                rows = ExportExpress.Payment_Transaction(pgbImport, Date_From, Date_To)
                If rows.Result = True Then
                    lblCollection.Text = "Success."
                Else
                    lblCollection.Text = "Not Success."
                    allSucceeded = False
                End If
                lblCollection.Visible = True
            End If

            If chbStockTransfer.Checked = True Then
                rows = ExportExpress.Stock_Transfer_Transaction(pgbImport, Date_From, Date_To)
                If rows.Result = True Then
                    lblStockTransfer.Text = "Success."
                Else
                    lblStockTransfer.Text = "Not Success."
                    allSucceeded = False
                End If
                lblStockTransfer.Visible = True
            End If

            If chbStockAdjust.Checked = True Then
                ' The stock adjust export takes a fourth argument, passed here as the literal text
                ' '5' including its single quotes.
                rows = ExportExpress.Stock_Adjust_Transaction(pgbImport, Date_From, Date_To, "'5'")
                If rows.Result = True Then
                    lblStockAdjust.Text = "Success."
                Else
                    lblStockAdjust.Text = "Not Success."
                    allSucceeded = False
                End If
                lblStockAdjust.Visible = True
            End If

            If chbSalesmanMaster.Checked = True Then
                ' The master exports take only the progress bar, so the selected date range has no
                ' effect on them.
                rows = ExportExpress.Salesman_Master(pgbImport)
                If rows.Result = True Then
                    lblSalesman.Text = "Success."
                Else
                    lblSalesman.Text = "Not Success."
                    allSucceeded = False
                End If
                lblSalesman.Visible = True
            End If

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

            ' True means no exception was thrown and every selected export succeeded. Each selected
            ' export writes its own result to its label, and any failed item makes the overall
            ' result False.
            Return allSucceeded
        Catch ex As Exception
            ' An exception stops the remaining exports. Labels already set keep their results, and
            ' False is returned, so the caller shows the failure message and saves no log.
            MessageBox.Show(ex.Message, "Export_Express", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged

    End Sub

    ''' <summary>
    ''' Copies the Select All state to the six transaction check boxes; the salesman, product and
    ''' customer check boxes keep their own state.
    ''' </summary>
    Private Sub chbSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        Try
            chbOrderBooking.Checked = chbSelectAll.Checked
            chbSalesInvoice.Checked = chbSelectAll.Checked
            chbCreditNote.Checked = chbSelectAll.Checked
            chbCollection.Checked = chbSelectAll.Checked
            chbStockTransfer.Checked = chbSelectAll.Checked
            chbStockAdjust.Checked = chbSelectAll.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chbAllDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllDate.CheckedChanged

    End Sub

    ''' <summary>
    ''' Disables both date pickers while All Date is checked, in line with Export_Express, which
    ''' does not read them in that case.
    ''' </summary>
    Private Sub chbAllDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllDate.Click
        Try
            dtpDateFrom.Enabled = Not chbAllDate.Checked
            dtpDateTo.Enabled = Not chbAllDate.Checked
        Catch ex As Exception

        End Try
    End Sub
End Class
