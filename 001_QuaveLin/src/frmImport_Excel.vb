''' <summary>
''' Imports master data from a chosen Excel workbook into the application's tables, one section at a
''' time in a fixed order (items, units, customers, trip groups, trip schedules, price lists, vans,
''' salesmen, salesman products, warehouse and van opening stock, sales targets). The user picks a
''' file with Browse, and Import runs every section against that path, sharing one progress bar and
''' a Cancel flag on ImportExcel. Each section that reports back adds a row of counts to the list
''' view. On load the form derives the current task from its caption and logs that the form was
''' opened.
''' </summary>
Public Class frmImport_Excel

    Dim _GroupID As String
    Dim _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord

    Dim _FileName As String

    ''' <summary>
    ''' Write-only inputs set by the caller before showing the form; the load handler later
    ''' overwrites _TaskID with the number taken from the caption.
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

#Region " Form Events "

    Private Sub frmImport_Excel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' *************************************************************
        ' Purpose: Initial Form Events
        ' Input:   ByVal sender As System.Object, ByVal e As System.EventArgs
        ' Output:  None
        ' Date:    15/08/2007
        ' Remark   None
        ' *************************************************************

        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Clear_Screen()

        ' The caption is read after Set_Language runs, so the task comes from the translated
        ' caption. For a caption such as "51.Import Excel", s(0) is "51", giving MainMenu "5" and
        ' TaskID "51". A caption without a dot uses the whole caption, and an empty one makes
        ' Substring throw.
        Dim s() As String = Me.Text.Split(".")
        With CurrentTask
            .MainMenu = s(0).Substring(0, 1)
            .TaskID = s(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""

            ' Records the form-open action against the task just filled in, so CurrentTask must be
            ' set before this call.
            Call Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        End With

        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region " Custom Sub "

    ''' <summary>
    ''' Puts the form in its idle state. The Cancel button is disabled and hidden here, so during a
    ''' run the Cancel flag can only be raised through Exit.
    ''' </summary>
    Private Sub Clear_Screen()

        lblPleasewait.Enabled = False
        lblImport.Text = ""
        lsvInfo.Items.Clear()

        btnImport.Enabled = True
        btnCancel.Enabled = False

        btnCancel.Visible = False

        ' Focus
        btnImport.Focus()
    End Sub
    Private Sub Read_InterfaceINI()

    End Sub

#End Region

#Region "Button Click Event"
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            With OpenFileDialog1
                ' Clearing FileName first makes the dialog open without the previous selection.
                .FileName = ""
                .Filter = "Excel Files(*.xls;*.xlsx)|*.xls;*.xlsx"

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The text box changes only when the user confirms, but _FileName below is
                    ' assigned either way.
                    txtImportPath.Text = .FileName
                End If

                _FileName = .FileName
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBrowse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Returns at once if an import is already in progress, because the button is disabled for
        ' the whole run.
        If btnImport.Enabled = False Then Exit Sub

        Dim Message As String
        ' Only an empty or blank path is rejected here. Whether the file exists or can be opened
        ' is left to the ImportExcel calls, whose exceptions are caught below.
        If txtImportPath.Text.Trim = "" Then
            Message = "Invalid Import Path Data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Message), "Import Path", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        btnImport.Enabled = False
        lblPleasewait.Enabled = True

        Cursor.Current = Cursors.WaitCursor

        Try
            ' The flag is cleared before each run so that a cancel or exit raised earlier does not
            ' stop the new import.
            ImportExcel.Cancel = False

            ' False also results when no section reported anything, so an empty or unmatched
            ' workbook shows the "Cannot import" message.
            If Imports_Excel() = True Then
                Message = "The master data have been successfully imported."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Message), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                Message = "Cannot import the master data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Message), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnImport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after success, failure or an exception, so the button, label and progress bar
            ' are always reset for another attempt.
            Cursor.Current = Cursors.Default
            btnImport.Enabled = True
            lblPleasewait.Enabled = False
            pgbImport.Value = 0
            lblImport.Text = ""
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ImportExcel.Cancel = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCancel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            ImportExcel.Cancel = True
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Imports Data"
    ''' <summary>
    ''' Runs the sections strictly one after another. Each call reads the workbook at txtImportPath
    ''' and drives pgbImport. An ERR value of the literal string "Nothing" means the section has
    ''' nothing to report: it gets no list row, and the result and failure flag are left unchanged.
    ''' </summary>
    Private Function Imports_Excel() As Boolean
        Dim au As New ImportData.AffectRow
        Dim failed As Boolean = False
        Cursor.Current = Cursors.WaitCursor

        Try
            lsvInfo.Items.Clear()

            ' Item
            lblImport.Text = "<Item>"
            au = ImportExcel.Import_Item(pgbImport, txtImportPath.Text)
            ' Example: Item reports with Result True, so the result is True and failed is False.
            ' UnitOfItem then reports with Result False, so the result is False and failed is
            ' True. Customer reports True, but True AndAlso Not True keeps the result False.
            If au.ERR.Equals("Nothing") = False Then
                ' The result is reassigned by each section that reports, and stays False once any
                ' such section has failed. If no section reports, the function returns its
                ' default of False.
                Imports_Excel = Import_Information("<Item>", au) AndAlso Not failed
                ' A section can add its row to the list and still force failure through its own
                ' Result flag.
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            ' UnitOfItem
            lblImport.Text = "<UnitOfItem>"
            au = ImportExcel.Import_UnitOfItem(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<UnitOfItem>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            ' Customer
            lblImport.Text = "<Customer>"
            au = ImportExcel.Import_Customer(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Customer>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            ' TripGroup
            lblImport.Text = "<Trip Group>"
            au = ImportExcel.Import_TripGroup(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Trip Group>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            ' TripSchedule
            lblImport.Text = "<Trip Schedule>"
            au = ImportExcel.Import_TripSchedule(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Trip Schedule>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            ' PriceList
            lblImport.Text = "<Price List>"
            au = ImportExcel.Import_PriceList(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Price List>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            'Van
            lblImport.Text = "<Van>"
            au = ImportExcel.Import_Van(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Van>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            'Salesman
            lblImport.Text = "<Salesman>"
            au = ImportExcel.Import_Salesman(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Salesman>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            'Salesman Product
            lblImport.Text = "<Salesman Product>"
            au = ImportExcel.Import_Salesman_Product(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Salesman Product>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            'Begin Stock WH
            lblImport.Text = "<Begin Stock WH>"
            au = ImportExcel.Import_Stock_WH(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Begin Stock WH>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            'Begin Stock Van
            lblImport.Text = "<Begin Stock Van>"
            au = ImportExcel.Import_Stock_Van(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Begin Stock Van>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

            'Sales Target
            lblImport.Text = "<Sales Target>"
            au = ImportExcel.Import_SalesTarget(pgbImport, txtImportPath.Text)
            If au.ERR.Equals("Nothing") = False Then
                Imports_Excel = Import_Information("<Sales Target>", au) AndAlso Not failed
                If au.Result = False Then Imports_Excel = au.Result
                failed = Not Imports_Excel
            End If

        Catch ex As Exception
            Imports_Excel = False
            MessageBox.Show(ex.Message, "Imports_Excel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Adds one list-view row: the section name, then Total, Inserted, Updated and Deleted, then
    ''' the ERR text. This order has to match the column order of lsvInfo.
    ''' </summary>
    Private Function Import_Information(ByVal iTableName As String, ByVal irows As ImportData.AffectRow) As Boolean
        Try
            Dim lItem As New ListViewItem

            With lItem
                .Text = iTableName
                With .SubItems
                    ' The "##0" format always prints at least one digit and no group separators,
                    ' so 0 becomes "0" and 1234 becomes "1234".
                    .Add(CStr(irows.Total.ToString("##0")))
                    .Add(CStr(irows.Inserted.ToString("##0")))
                    .Add(CStr(irows.Updated.ToString("##0")))
                    .Add(CStr(irows.Deleted.ToString("##0")))
                    .Add(irows.ERR)
                End With
            End With

            lsvInfo.Items.Add(lItem)

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Information")
            Return False
        End Try
    End Function
#End Region

End Class
