' Shows synchronization statistics for one sales route on a chosen date. The user enters a sales
' number or picks one from a lookup dialog, and GetSalesInfo fills the name and van labels. The
' Load button and the filter radio buttons call ShowSyncInfo. It turns the checked radio into an
' option number and fills the download grid with "D" statistics and the upload grid with "U"
' statistics from SyncObj.GetSyncStat. The Load handler sets blnLoad, and each reload handler does
' nothing until that flag is set.
Imports System.Math
Imports System.collections
Public Class frmSyncInfo
    Inherits System.Windows.Forms.Form
    Private _GroupID As String
    Private _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim SyncObj As New SyncStat
    Dim SalesObj As new Sales()
    Dim blnLoad as boolean

    ''' <summary>
    ''' Stores the group identifier; the property can be set but not read back.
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

    ''' <summary>
    ''' RemoveRange(1, Count - 2) keeps row 0 and the last row. For example, with 5 rows it removes
    ''' indices 1 to 3. The grid needs at least 2 rows, otherwise the count is negative.
    ''' </summary>
    Private Sub ClearDownloadGrid()
        DownloadGrid.Rows.RemoveRange(1, DownloadGrid.Rows.Count - 2)
    End Sub
    Private Sub ClearUploadGrid()
        UploadGrid.Rows.RemoveRange(1, UploadGrid.Rows.Count - 2)
    End Sub
    ''' <summary>
    ''' Any failure, whether in the query or in filling the grid, is shown in a message box and not
    ''' thrown, so callers never see it.
    ''' </summary>
    Private Sub ShowDownloadInfo(ByVal OptionNum As Int16)
        Dim ds As New DataSet()
        Dim row As DataRow
        Dim idx As Integer
        Try

            ' The date goes to the query in the form ConvertDateToASAFormat produces, and "D"
            ' selects download statistics.
            ds = SyncObj.GetSyncStat(txtSalesNo.Text, DataModule.ConvertDateToASAFormat(dtpDateSync.Value), "D", OptionNum)
            ClearDownloadGrid()
            With DownloadGrid
                For Each row In ds.Tables(0).Rows
                    ' Each new row goes in just above the last row, so records keep query order.
                    ' For example, starting with 2 rows the first record goes in at 1, and the
                    ' next at 2.
                    idx = .Rows.Count - 1
                    .Rows.Insert(idx)
                    .Item(idx, "RouteNo") = row("UserName")
                    .Item(idx, "TableName") = row("TableName")
                    .Item(idx, "SyncDate") = row("SyncDate")
                    .Item(idx, "Warnings") = row("Warnings")
                    .Item(idx, "Errors") = row("Errors")
                    .Item(idx, "Fetched_rows") = row("fetched_rows")
                    .Item(idx, "Deleted_rows") = row("deleted_rows")
                    .Item(idx, "Filtered_rows") = row("filtered_rows")
                    .Item(idx, "Bytes") = row("bytes")
                Next
            End With
        Catch ex As Exception
            MessageBox.Show("Could not show download info !" & vbCrLf & ex.Message, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ShowUploadInfo(ByVal OptionNum As Int16)
        Dim ds As New DataSet()
        Dim row As DataRow
        Dim idx As Integer
        Try

            ' "U" selects upload statistics. The upload result carries inserted, updated and
            ' deadlock counts where the download result has fetched and filtered counts.
            ds = SyncObj.GetSyncStat(txtSalesNo.Text, DataModule.ConvertDateToASAFormat(dtpDateSync.Value), "U", OptionNum)
            ClearUploadGrid()
            With UploadGrid
                For Each row In ds.Tables(0).Rows
                    idx = .Rows.Count - 1
                    .Rows.Insert(idx)
                    .Item(idx, "RouteNo") = row("UserName")
                    .Item(idx, "TableName") = row("TableName")
                    .Item(idx, "SyncDate") = row("SyncDate")
                    .Item(idx, "Warnings") = row("Warnings")
                    .Item(idx, "Errors") = row("Errors")
                    .Item(idx, "Inserted_rows") = row("inserted_rows")
                    .Item(idx, "Deleted_rows") = row("deleted_rows")
                    .Item(idx, "Updated_rows") = row("updated_rows")
                    .Item(idx, "Bytes") = row("bytes")
                    .Item(idx, "deadlocks") = row("deadlocks")
                Next
            End With
        Catch ex As Exception
            MessageBox.Show("Could not show upload info !" & vbCrLf & ex.Message, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' If no radio button is checked, OptionNum keeps its default of 0 and that value is still
    ''' passed on.
    ''' </summary>
    Private Sub ShowSyncInfo()
        Dim OptionNum As Int16

        If RadioAll.Checked Then
            OptionNum = 1
        ElseIf RadioMoreThanZero.Checked Then
            OptionNum = 2
        ElseIf RadiokWarningError.Checked Then
            OptionNum = 3
        End If

        ' Download is filled first, then upload. Each method catches its own errors, so an upload
        ' error does not undo the download grid.
        ShowDownloadInfo(OptionNum)
        ShowUploadInfo(OptionNum)

    End Sub
    Private Sub ClearSalesInfo()
        txtSalesNo.Text = ""
        lbSalesName.Text = ""
        lbVanNo.Text = ""
        lbVanDesc.Text = ""
    End Sub
    ''' <summary>
    ''' Returns False only when an exception occurs. A sales number with no match clears the fields
    ''' and still returns True.
    ''' </summary>
    Private Function GetSalesInfo(ByVal iSalesNo As String) As Boolean
        Dim drowdsSales As DataRow
        Dim dsSales As New DataSet
        Dim flgComplete As Boolean = True

        Try
            dsSales = SalesObj.GetSalesBySales(iSalesNo)
            If dsSales.Tables(0).Rows.Count > 0 Then
                drowdsSales = dsSales.Tables(0).Rows(0)
                ' Only the first matching row is used.
                lbSalesName.Text = drowdsSales("SalesNAme")
                lbVanNo.Text = drowdsSales("VanNo")
                lbVanDesc.Text = drowdsSales("VanDesc")


            Else
                ' Also clears txtSalesNo, so the next Load click does nothing until a number is
                ' entered again.
                ClearSalesInfo()
            End If

        Catch ex As Exception
            flgComplete = False
            MessageBox.Show("Could not get sales route!" & vbCrLf & ex.Message, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)

        Finally
            ' Runs whether or not the lookup succeeded.
            dsSales.Dispose()
        End Try

        GetSalesInfo = flgComplete

    End Function
    Private Sub frmSyncInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        LanguageRM.Set_Language(Me)
        ClearSalesInfo()
        ClearDownloadGrid()
        ClearUploadGrid()
        ' Set before the date is assigned, so reload handlers are live from here on.
        blnLoad = True
        dtpDateSync.Value = Now

        ' The part of the title before the first "." becomes the task ID, and its first character
        ' becomes the main menu. For example, "A12.Sync Info" gives TaskID "A12" and MainMenu "A".
        ' A title beginning with "." makes Substring throw.
        Dim p() As String = Me.Text.Split(".")
        With CurrentTask
            .MainMenu = p(0).Substring(0, 1)
            .TaskID = p(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        ' Records the form opening under the task just filled in.
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

    End Sub

    Private Sub dtpDateSync_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateSync.ValueChanged
    End Sub

    ''' <summary>
    ''' Unlike btnLoadData, this handler reloads even when no sales number has been entered. Errors
    ''' are swallowed here.
    ''' </summary>
    Private Sub RadioAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAll.Click
        If blnLoad = True Then
            Try
                ShowSyncInfo()

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub RadiokWarningError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiokWarningError.Click
        If blnLoad = True Then
            Try
                ShowSyncInfo()

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub RadioMoreThanZero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMoreThanZero.Click
        If blnLoad = True Then
            Try
                ShowSyncInfo()

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The Using block disposes the dialog after it closes. A new number only refreshes the labels;
    ''' the grids stay as they were until the next reload.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Using frm As New frmLookupSales
            If frm.ShowDialog = DialogResult.OK Then
                txtSalesNo.Text = frm.SalesNo
                GetSalesInfo(txtSalesNo.Text)
            End If
        End Using
    End Sub

    Private Sub txtSalesNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown

        ' Setting Handled stops the F2 key from reaching the text box.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupSales_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtSalesNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        ' Character 13 is Enter. Marking it handled stops the key from going any further before
        ' the lookup runs.
        If Asc(e.keyChar) = 13 Then
            e.Handled = True
            GetSalesInfo(txtSalesNo.Text)
        End If
    End Sub

    Private Sub btnLoadData_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadData.Click
        If blnLoad = True Then
            Try
                ' An empty sales number leaves both grids unchanged.
                If txtSalesNo.Text <> "" Then
                    ShowSyncInfo()
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub chkAllSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSales.CheckedChanged

    End Sub

    Private Sub txtSalesNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalesNo.TextChanged

    End Sub
End Class
