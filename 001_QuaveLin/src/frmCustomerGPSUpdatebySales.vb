''' <summary>
''' Lists sales transactions in a date range, for one salesperson or for all, and lets the user mark
''' rows either to copy their latitude and longitude onto the customer record or just to stop GPS
''' reminders for them. DisplayTransactionRemind reloads the grid whenever the dates, the
''' salesperson or the all-sales box change. The two header checkboxes and clicks on the first
''' column set the colUpdate and colRemindNot cells, and btnUpdateGPS_Click reads those cells back,
''' writes them through GPS_Customer and then reloads the grid. The form load fetches permissions
''' from the caption, and the last clicked row's coordinates feed the map button.
''' </summary>
Public Class frmCustomerGPSUpdatebySales
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private GPSCustomerObj As New GPS_Customer
    Private CustObj As New Customer
    Private SalesObj As New Sales
    Private custAddress As String = ""
    Private isLoadShippingAddress As Boolean = False
    ''' <summary>
    ''' Set True only when the salesperson lookup dialog returns a salesperson, and cleared after a
    ''' completed update. The closing prompt depends on this flag.
    ''' </summary>
    Private IsModified As Boolean

    ''' <summary>
    ''' Holds the current row's coordinates, filled by DataGridView1_CellClick. An empty string
    ''' means no point is chosen, and btnViewMap_Click refuses to open the map.
    ''' </summary>
    Private SelectedLatitude As String = ""
    Private SelectedLongitude As String = ""
    ''' <summary>
    ''' The map button appends "latitude,longitude" to this base to build the full address.
    ''' </summary>
    Private URL_Map As String = "https://www.google.co.th/maps/place/"

    ''' <summary>
    ''' Must be set before the form loads, because Set_Permission reads _GroupID during Load to
    ''' fetch the permission record.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    Private _GroupID As String

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    Private _TaskID As String

    ''' <summary>
    ''' Takes the task ID from the caption text before the first dot, logs the form opening, then
    ''' loads the group's permission record for that task. For example, the caption "S123.Customer
    ''' GPS" gives TaskID "S123" and MainMenu "S". On any error it shows a message and keeps the
    ''' record created when the field was initialised.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            With CurrentTask
                ' A caption with no dot splits into one piece, so the whole caption becomes the
                ' task ID. An empty caption makes Substring throw, and the Catch below handles it.
                Dim sp() As String = Me.Text.Split("."c)
                .MainMenu = sp(0).Substring(0, 1)
                .TaskID = sp(0)
                _TaskID = .TaskID
                .ScreenName = Me.Text
                .ChangeData = ""
            End With
            Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Create_NewDoc()
        ClearDataInForm(Me, "lb*")
        Me.DataGridView1.DataSource = Nothing

    End Sub

    ''' <summary>
    ''' Unbinds the grid before clearing the two header checkboxes, so the CheckedChanged handlers
    ''' that the unchecking may fire find no loaded rows to rewrite.
    ''' </summary>
    Private Sub DisplayTransactionRemind()
        Me.DataGridView1.DataSource = Nothing
        Me.DataGridView1.AutoGenerateColumns = False

        Me.chkRemindNot.Checked = False
        Me.chkUpdate.Checked = False

        Try
            Dim dt As DataTable
            ' Both pickers call this method on ValueChanged, so changing either date reloads the
            ' grid with the new range.
            Dim dFromDate As String = CV.StringDateEN(Me.DateTimePicker1.Value)
            Dim dToDate As String = CV.StringDateEN(Me.DateTimePicker2.Value)
            ' The all-sales branch omits the salesperson. Otherwise the text box value is passed
            ' as it is, even when it is empty.
            If Me.chkAllSalesNo.Checked Then
                dt = GPSCustomerObj.GetTransactionForUpdateGPS(dFromDate, dToDate)
            Else
                dt = GPSCustomerObj.GetTransactionForUpdateGPS(dFromDate, dToDate, Me.txtSalesNo.Text)
            End If

            Me.DataGridView1.DataSource = dt

            ' The update button is enabled only when rows came back. If dt is Nothing, reading
            ' Rows throws and the Catch shows the message.
            If dt.Rows.Count > 0 Then
                Me.btnUpdateGPS.Enabled = True
            Else
                Me.btnUpdateGPS.Enabled = False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "DisplayTransactionRemind")
        End Try
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Call DisplayTransactionRemind()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        Call DisplayTransactionRemind()
    End Sub

    ''' <summary>
    ''' Prompts only when the global exit-message setting is on and IsModified is True. Cancel keeps
    ''' the form open and No closes it without saving. Yes runs the update through PerformClick, and
    ''' if IsModified is still True afterwards (for example, the user answered No to the confirm, or
    ''' the grid was empty) the close is cancelled.
    ''' </summary>
    Private Sub frmCustomerGPSUpdatebySales_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved = True And IsModified = True Then
            Dim _msg As DialogResult
            _msg = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If _msg = Global.System.Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf _msg = Global.System.Windows.Forms.DialogResult.Yes Then
                btnUpdateGPS.PerformClick()
                If IsModified Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub frmCustomerGPSUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sets AutoGenerateColumns to False after language and permissions, so bound tables fill
        ' only the grid's predefined columns instead of adding new ones.
        Set_Language(Me)
        Set_Permission()
        Me.DataGridView1.AutoGenerateColumns = False
    End Sub

    ''' <summary>
    ''' Writes 1 or 0 into colRemindNot on every row. btnUpdateGPS_Click accepts either an integer 1
    ''' or True in this cell.
    ''' </summary>
    Private Sub chkRemindNot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemindNot.CheckedChanged
        Try
            If chkRemindNot.Checked = True Then
                For i As Integer = 0 To Me.DataGridView1.RowCount - 1
                    Me.DataGridView1.Rows(i).Cells("colRemindNot").Value = 1
                Next
            Else
                For i As Integer = 0 To Me.DataGridView1.RowCount - 1
                    Me.DataGridView1.Rows(i).Cells("colRemindNot").Value = 0
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chkRemindNot")
        End Try
    End Sub

    ''' <summary>
    ''' Same bulk toggle as above, for the colUpdate column.
    ''' </summary>
    Private Sub chkUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpdate.CheckedChanged
        Try
            If chkUpdate.Checked = True Then
                For i As Integer = 0 To Me.DataGridView1.RowCount - 1
                    Me.DataGridView1.Rows(i).Cells("colUpdate").Value = 1
                Next
            Else
                For i As Integer = 0 To Me.DataGridView1.RowCount - 1
                    Me.DataGridView1.Rows(i).Cells("colUpdate").Value = 0
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chkUpdate")
        End Try
    End Sub

    Private Sub btnUpdateGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateGPS.Click
        With rGroupPermission
            ' The update is refused only when neither Modified nor Created is allowed. Either one
            ' alone is enough to proceed.
            If .Modified <> RecordPermission.Allow And .Created <> RecordPermission.Allow Then
                Show_MSG_Permission()
                Exit Sub
            End If
        End With
        Cursor.Current = Cursors.WaitCursor

        ' With an empty grid this exits without writing anything and leaves IsModified unchanged.
        If Me.DataGridView1.RowCount = 0 Then Exit Sub
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to update the GPS location ?"), "Confirm", Global.System.Windows.Forms.MessageBoxButtons.YesNo, Global.System.Windows.Forms.MessageBoxIcon.Question, Global.System.Windows.Forms.MessageBoxDefaultButton.Button1) = Global.System.Windows.Forms.DialogResult.No Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim ShippingNo As String = ""
        Dim CustNo As String = ""
        Dim Latitude As String = ""
        Dim Longitude As String = ""
        Dim SalesNo As String = ""
        Dim Seq As Integer
        ' For each row, colUpdate takes priority: it replaces the GPS and also sets do-not-remind.
        ' Only when colUpdate is not set does colRemindNot alone set do-not-remind. For example, a
        ' row with colUpdate 0 and colRemindNot 1 makes just one
        ' Update_CustomerGPS_DoNotRemind(SalesNo, Seq, CustNo) call.
        For i As Integer = 0 To Me.DataGridView1.RowCount - 1
            With Me.DataGridView1.Rows(i)
                ShippingNo = CV.String(.Cells("colShippingNo").Value)
                SalesNo = CV.String(.Cells("colSalesNo").Value)
                CustNo = CV.String(.Cells("colCustNo").Value)
                Latitude = CV.String(.Cells("colLatitude").Value)
                Longitude = CV.String(.Cells("colLongtitude").Value)
                Seq = CV.Integer(.Cells("colSeq").Value)
                ' Compares against both 1 and True because the cell may hold an integer from the
                ' bulk checkboxes or a Boolean from editing the checkbox cell.
                If .Cells("colUpdate").Value = 1 Or .Cells("colUpdate").Value = True Then
                    ' When the row has a shipping number, it is passed as the fourth argument to
                    ' Update_GPSReplace. Otherwise the three-argument form is used.
                    If ShippingNo.Length > 0 Then
                        GPSCustomerObj.Update_GPSReplace(CustNo, Latitude, Longitude, ShippingNo)
                        GPSCustomerObj.Update_CustomerGPS_DoNotRemind(SalesNo, Seq, CustNo)
                    Else
                        GPSCustomerObj.Update_GPSReplace(CustNo, Latitude, Longitude)
                        GPSCustomerObj.Update_CustomerGPS_DoNotRemind(SalesNo, Seq, CustNo)
                    End If
                ElseIf CV.Integer(.Cells("colRemindNot").Value) = 1 Or CV.Boolean(.Cells("colRemindNot").Value) Then
                    GPSCustomerObj.Update_CustomerGPS_DoNotRemind(SalesNo, Seq, CustNo)

                End If
            End With
        Next

        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The GPS location has been successfully updated."), "Finished", Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Information, Global.System.Windows.Forms.MessageBoxDefaultButton.Button1)
        ' The reload below also clears both header checkboxes, ready for the next round of
        ' marking.
        IsModified = False
        DisplayTransactionRemind()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' When the dialog returns OK with a salesperson number, this shows the salesperson's name,
    ''' reloads the grid and marks the form modified. If the dialog is cancelled, focus goes back to
    ''' the text box.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Try
            Dim f As New frmLookupSales
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtSalesNo.Text = f.SalesNo

                If Me.txtSalesNo.TextLength > 0 Then
                    Me.lblSalesDesc.Text = SalesObj.GetSalesName(Me.txtSalesNo.Text)
                    DisplayTransactionRemind()
                    Me.IsModified = True
                Else
                    Me.lblSalesDesc.Text = ""
                    Me.DataGridView1.DataSource = Nothing
                End If
            Else
                Me.txtSalesNo.Focus()
            End If

            f.Dispose()
            f.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Asc(e.KeyChar) is compared with Keys.Enter (13), so only the Enter key triggers the load.
    ''' This path does not set IsModified, unlike the lookup button.
    ''' </summary>
    Private Sub txtSalesNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        Dim Key As Integer = Asc(e.KeyChar)
        If Key = Keys.Enter Then
            If Me.txtSalesNo.TextLength > 0 Then
                Me.lblSalesDesc.Text = SalesObj.GetSalesName(Me.txtSalesNo.Text)
                DisplayTransactionRemind()
            Else
                Me.lblSalesDesc.Text = ""
                Me.DataGridView1.DataSource = Nothing
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' A header click gives RowIndex -1. It picks no row, and on an empty grid there is no
            ' CurrentRow to read.
            If e.RowIndex < 0 Then Exit Sub
            ' The first column's value is read before the click commits, so it is the old state.
            ' If it was 0 or False, the row is becoming checked, so colRemindNot is forced to 1
            ' and locked. If it was set, colRemindNot is reset to 0 and unlocked.
            If e.ColumnIndex = 0 Then
                Dim i As Integer = e.RowIndex
                If DataGridView1.Item(0, i).Value = 0 Or DataGridView1.Item(0, i).Value = False Then
                    Me.DataGridView1.Rows(e.RowIndex).Cells("colRemindNot").Value = 1
                    Me.DataGridView1.Rows(e.RowIndex).Cells("colRemindNot").ReadOnly = True
                Else
                    Me.DataGridView1.Rows(e.RowIndex).Cells("colRemindNot").Value = 0
                    Me.DataGridView1.Rows(e.RowIndex).Cells("colRemindNot").ReadOnly = False
                End If
            End If

            ' Runs for a click on any column, so the map follows the last clicked row. An
            ' exception above skips these lines and clears the selected point.
            SelectedLatitude = CV.String(sender.CurrentRow.Cells("ColLatitude").Value)
            SelectedLongitude = CV.String(sender.CurrentRow.Cells("ColLongtitude").Value)

        Catch ex As Exception
            SelectedLatitude = ""
            SelectedLongitude = ""
            MessageBox.Show(ex.Message, "DataGridView1_CellClick")
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CursorChanged

    End Sub

    Private Sub DataGridView1_EditModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.EditModeChanged

    End Sub

    Private Sub DataGridView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseUp

    End Sub

    ''' <summary>
    ''' While checked, the salesperson inputs are disabled and every salesperson's rows load.
    ''' Unchecking empties the grid until a salesperson number is entered.
    ''' </summary>
    Private Sub chkAllSalesNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSalesNo.CheckedChanged
        Me.txtSalesNo.Enabled = Not chkAllSalesNo.Checked
        Me.lblSalesDesc.Enabled = Not chkAllSalesNo.Checked

        If Me.chkAllSalesNo.Checked = True Then
            Call DisplayTransactionRemind()
        Else
            DataGridView1.DataSource = Nothing
        End If
    End Sub

    Private Sub btnViewMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewMap.Click
        Try
            ' Both coordinates are required. For example, "13.75" and "100.5" open URL_Map
            ' followed by "13.75,100.5" through the system's default handler for web addresses.
            If SelectedLatitude = "" Or SelectedLongitude = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The latitude and longitude are invalid."), "Location", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Process.Start(Me.URL_Map & Me.SelectedLatitude & "," & Me.SelectedLongitude)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnViewMap_Click")
        End Try
    End Sub


End Class
