''' <summary>
''' Edits one salesman's trip schedule: which trip groups the salesman visits and on which dates.
''' Choosing a salesman loads a per-group summary grid and a per-date grid. Selecting a summary row
''' shows that group's dates read-only in dtVisit_View. Loading a group (lookup, Enter in the code
''' box, or the Edit button) fills the editable dtVisit_Setting, where dates are added and removed
''' in memory until SaveSchedule replaces the group's stored rows in one transaction. A single
''' stored VisitDate of "NONE" means the group is visited every day, both when reading and when
''' writing, and the permission record read at Load gates every changing action.
''' </summary>
Public Class frmMaintainTripScheduleNew
    ''' <summary>
    ''' _GroupID comes from the caller, while _TaskID is taken from the form title during Load; the
    ''' permission lookup uses both.
    ''' </summary>
    Dim _GroupID, _TaskID As String
    ''' <summary>
    ''' Must be set before the form loads, because Load reads the permission record with this value.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    ''' <summary>
    ''' Load overwrites _TaskID with the ID taken from the form title before the permission lookup,
    ''' so the value set here does not reach that lookup.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property
    Dim GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Filled once in Load and then checked by the add, save, edit, delete and clear actions.
    ''' </summary>
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord
    Dim SalesObj As New Sales
    Dim ScheduleObj As New TripSchedule
    Dim CustObj As New Customer
    Dim TripGroupObj As New TripGroup
    Dim TripMemberObj As New TripGroupMember
    ''' <summary>
    ''' Editable visit dates for the group in txtGroupCode, with columns VisitDate and
    ''' VisitDateDisplay, bound to VisitDateGrid_Setting and written back by SaveSchedule.
    ''' </summary>
    Dim dtVisit_Setting As New DataTable
    ''' <summary>
    ''' Read-only visit dates for whichever group is selected in ScheduleGrid_View.
    ''' </summary>
    Dim dtVisit_View As New DataTable
    Dim dtTripGroup_View As New DataTable
    Dim dtDate_View As New DataTable
    Dim dsCustomer As New DataSet
    ''' <summary>
    ''' Set to True when a date is added or removed and back to False after a committed save.
    ''' </summary>
    Dim IsModified As Boolean

    Private Sub frmMaintainTripScheduleNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs before the language and permission setup, so the form starts with empty fields and
        ' tables.
        Clear_Screen()
        'Change Language 
        Call LanguageRM.Set_Language(Me)
        Dim ArrTitle() As String
        ' The title is expected to start with the task ID followed by a period, e.g. "S12.Trip
        ' Schedule" gives TaskID "S12" and MainMenu "S"; a title with no period yields the whole
        ' title as the ID.
        ArrTitle = Me.Text.Split(".")
        With CurrentTask
            .MainMenu = ArrTitle(0).Substring(0, 1)
            .TaskID = ArrTitle(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With

        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' The record fetched here is the only permission source for the rest of the form.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' Adding a date counts as either creating or modifying a schedule, so either right
            ' enables the button.
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnAddVisitDate.Enabled = True
            Else
                btnAddVisitDate.Enabled = False

            End If
        End With
    End Sub

    ''' <summary>
    ''' DataTable.Clear and DataSet.Clear remove rows but keep the columns, so the grids stay bound
    ''' and later rows still fit the schema.
    ''' </summary>
    Private Sub Clear_Screen()
        Call ClearDataInForm(Me, "lb*")
        txtGroupCode.Text = ""
        txtGroupCode.Tag = ""
        lbName.Text = ""
        chkVisitEveryDays.Checked = False
        dtVisit_View.Clear()
        dtTripGroup_View.Clear()
        dtVisit_Setting.Clear()
        dsCustomer.Clear()
        ' Leaves focus on the salesman field, the first value every action needs.
        txtSalesNo.Focus()
    End Sub

    ''' <summary>
    ''' Reloads the per-group summary for the current salesman and returns to the first tab.
    ''' </summary>
    Private Sub ShowSchedule()
        Try
            dtTripGroup_View = ScheduleObj.GetTripScheduleBySalesNo_GroupBy_TripGroup(txtSalesNo.Text)
            ScheduleGrid_View.DataSource = dtTripGroup_View
            TabControl1.TabPages(0).Select()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "ShowSchedule", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Picking a new salesman clears the screen first, so a group code, its dates and the every-day
    ''' flag from the previous salesman cannot be saved under the new one.
    ''' </summary>
    Private Sub btnSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesLookup.Click
        Try
            Dim frm As New frmLookupSales
            frm.LookupFor = ""
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Call Clear_Screen()
                txtSalesNo.Text = frm.SalesNo
                ' The dialog can return OK with no number, in which case the grids stay empty.
                If txtSalesNo.TextLength > 0 Then
                    lbSalesName.Text = SalesObj.GetSalesName(txtSalesNo.Text)
                    dtTripGroup_View = ScheduleObj.GetTripScheduleBySalesNo_GroupBy_TripGroup(txtSalesNo.Text)
                    ScheduleGrid_View.DataSource = dtTripGroup_View
                    'ViewDate_TripGroup
                    dtDate_View = ScheduleObj.GetTripSchedule_GroupBy_Date(txtSalesNo.Text)
                    ViewDate_TripGroup.DataSource = dtDate_View
                End If
                ' Sends a Tab key so focus leaves the salesman field after a successful lookup.
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
            frm.Dispose()
            frm.Close()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "SalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stored dates of the current salesman and group into dtVisit_Setting and sets the
    ''' every-day checkbox. The checkbox is reset first so a previous group's state does not carry
    ''' over. With stored rows {"NONE"} the box is checked and the grid empty; with {d1, d2} the
    ''' grid shows both; with no rows the box is unchecked and the grid empty.
    ''' </summary>
    Private Sub ShowVisitDate()
        Try
            chkVisitEveryDays.Checked = False
            dtVisit_Setting = ScheduleObj.GetVisitDate(txtSalesNo.Text, txtGroupCode.Text)
            If dtVisit_Setting.Rows.Count = 1 Then
                ' Only a lone row can be the every-day marker; two or more rows are always treated
                ' as real dates.
                If dtVisit_Setting.Rows(0)("VisitDate") = "NONE" Then
                    chkVisitEveryDays.Checked = True
                    ' Empties the marker row but keeps the columns, so dates added later share the
                    ' schema the save loop reads.
                    dtVisit_Setting.Clear()
                    VisitDateGrid_Setting.DataSource = dtVisit_Setting.DefaultView
                Else
                    VisitDateGrid_Setting.DataSource = dtVisit_Setting.DefaultView
                End If
            Else
                VisitDateGrid_Setting.DataSource = dtVisit_Setting.DefaultView
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "ShowVisitDate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Setting Tag equal to the text marks this code as loaded, which SaveSchedule checks before
    ''' writing.
    ''' </summary>
    Private Sub btnTripGroupLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTripGroupLookup.Click
        Dim frm As New frmLookupTripGroup
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtGroupCode.Text = frm.GroupCode
            txtGroupCode.Tag = txtGroupCode.Text
            If txtGroupCode.TextLength > 0 Then
                lbName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
                Call ShowVisitDate()
                Call Show_Customer(txtGroupCode.Text)
            End If
            Call System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when ShowVisitDate sets the box in code, so loading an every-day
    ''' group hides the date panel too.
    ''' </summary>
    Private Sub chkVisitEveryDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitEveryDays.CheckedChanged
        GroupVisitDate.Enabled = Not chkVisitEveryDays.Checked
        If chkVisitEveryDays.Checked Then
            GroupVisitDate.Visible = False
        Else
            GroupVisitDate.Visible = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Panel_Detail1.Enabled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub ScheduleGrid_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles ScheduleGrid_View.CellClick
    End Sub

    ''' <summary>
    ''' Adds the picker's date to dtVisit_Setting in memory only; nothing is stored until
    ''' SaveSchedule. A salesman and a group must be chosen first.
    ''' </summary>
    Private Sub btnAddVisitDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddVisitDate.Click
        Dim rVisitDate As String
        Dim Msg As String
        Dim NewRow As DataRow

        If txtSalesNo.Text.Trim.Length = 0 Then
            Msg = "Please select a salesman."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Sub
        ElseIf txtGroupCode.Text.Trim.Length = 0 Then
            Msg = "Please select a trip group."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtGroupCode.Focus()
            Exit Sub
        End If



        ' Converted with the same routine whose output format is compared against the VisitDate
        ' column below, so the duplicate check and the saved value agree.
        rVisitDate = DataModule.ConvertDateFormat(DtpVisitDate.Value)
        ' The filter is built from CSQ's rendering of the date string; any match means the date is
        ' already listed and no row is added.
        If dtVisit_Setting.Select("VisitDate = " & CSQ(rVisitDate)).Length = 0 Then
            NewRow = dtVisit_Setting.NewRow
            NewRow("VisitDate") = rVisitDate
            ' The display column is derived from the stored string, so both columns of a new row
            ' describe the same date.
            NewRow("VisitDateDisplay") = DataModule.FormatDateToDDMMYY(rVisitDate)
            dtVisit_Setting.Rows.Add(NewRow)
            ' Sorting is applied to the view the grid shows and works on the stored string form of
            ' the date.
            dtVisit_Setting.DefaultView.Sort = "VisitDate DESC"
            IsModified = True
        Else
            Msg = "The visit date is duplicate."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            DtpVisitDate.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter in the group code box loads that group, but only once a salesman is set, because both
    ''' keys are needed to read visit dates. btnEdit_TripGroup_Click also reaches here by passing a
    ''' synthetic Enter.
    ''' </summary>
    Private Sub txtGroupCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupCode.KeyPress
        ' Character code 13 is the carriage return that the Enter key produces.
        If Asc(e.KeyChar) = 13 Then
            ' Marking the key handled stops the text box from processing the Enter character
            ' itself.
            e.Handled = True
            If txtSalesNo.TextLength > 0 Then
                lbName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
                ' The loaded code is stored in Tag so SaveSchedule can detect text changed later
                ' without reloading.
                txtGroupCode.Tag = txtGroupCode.Text
                Call ShowVisitDate()
                Call Show_Customer(txtGroupCode.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected date from the grid and then removes every table row whose VisitDate
    ''' equals the removed cell's value, so no copy of that date reaches the save loop.
    ''' </summary>
    Private Sub btnDeletVisitDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeletVisitDate.Click
        Dim tmpValue As String = ""
        Dim index As Integer

        If dtVisit_Setting.Rows.Count > 0 And VisitDateGrid_Setting.SelectedRows.Count > 0 Then
            Try
                ' The value is read before the grid row is removed, because the selection is gone
                ' afterwards.
                tmpValue = VisitDateGrid_Setting.Rows(VisitDateGrid_Setting.SelectedRows(0).Index).Cells("ColVisitDateGroup").Value
                index = VisitDateGrid_Setting.SelectedRows(0).Index
                VisitDateGrid_Setting.Rows.Remove(VisitDateGrid_Setting.SelectedRows(0))

                Try
                    Dim arrRows() As DataRow
                    arrRows = dtVisit_Setting.Select(" VisitDate = " & CSQ(tmpValue))

                    For Each row As DataRow In arrRows
                        If row.Item("VisitDate") = tmpValue Then
                            dtVisit_Setting.Rows.Remove(row)
                        End If
                    Next

                Catch ex As Exception

                End Try


            Catch ex As Exception
                Dim Msg As String = "The trip group is duplicate.."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End Try
            ' Set whenever a row was selected, even if the table removal above raised an error.
            IsModified = True

        End If

    End Sub

    ''' <summary>
    ''' Checks run in this order: permission, salesman, then either a group code (every-day mode) or
    ''' at least one date row, then that the typed code matches the loaded one. Any early exit
    ''' leaves the Boolean function result at its default of False. On success it returns True after
    ''' a commit.
    ''' </summary>
    Public Function SaveSchedule() As Boolean
        Dim rTripSchedule As TripSchedule.TripScheduleType
        Dim IsComplete As Boolean
        Dim Msg As String
        IsComplete = True
        With rGroupPermission
            If .Created <> RecordPermission.Allow AndAlso _
            .Modified <> RecordPermission.Allow Then
                Call LANRERO.Show_MSG_Permission()
                Exit Function
            End If
        End With
        If txtSalesNo.Text.Trim.Length = 0 Then
            Msg = "Please select a salesman."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Function
        End If

        If chkVisitEveryDays.Checked Then
            If txtGroupCode.Text.Length = 0 Then
                Msg = "The Trip Group is required."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                txtGroupCode.Focus()
                Exit Function
            End If
        ElseIf VisitDateGrid_Setting.Rows.Count = 0 Then
            Msg = "The visit date is required."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            DtpVisitDate.Focus()
            Exit Function
        End If

        ' Prevents saving one group's dates under another code. For example, if "G01" is loaded
        ' and the user types "G02" without pressing Enter, Tag "G01" differs from "G02" and the
        ' save stops.
        If txtGroupCode.Tag <> txtGroupCode.Text Then
            Msg = "Please check the 'Trip Group'."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtGroupCode.Focus()
            Exit Function
        End If

        Try
            ' The delete and all inserts below share this transaction, so they are committed or
            ' rolled back together.
            Call ScheduleObj.BEGIN_TRANS()

            ' Deletes all existing rows of this group for the salesman first, so the inserts below
            ' form the complete new set. The result is a row count, and 0 (a group not yet
            ' scheduled) is no failure.
            Call ScheduleObj.DeleteTripSchedule_TripGroup(txtSalesNo.Text, txtGroupCode.Text)
            Call Save_Customer_Trip(txtGroupCode.Text)
            ' One record is reused for every insert, and its fields are overwritten on each pass.
            rTripSchedule = New TripSchedule.TripScheduleType

            If chkVisitEveryDays.Checked Then
                rTripSchedule.IsRecord = False
                rTripSchedule.SalesNo = txtSalesNo.Text
                rTripSchedule.GroupCode = txtGroupCode.Text
                ' This marker is what ShowVisitDate and the summary selection handler recognise as
                ' every day.
                rTripSchedule.VisitDate = "NONE"

                ' AndAlso skips the insert once IsComplete is already False.
                IsComplete = IsComplete AndAlso ScheduleObj.AddTripSchedule(rTripSchedule)
            Else
                For Each rows As DataRow In dtVisit_Setting.Rows
                    ' Rows in the Deleted state remain in Rows, and reading their current values
                    ' throws, so they are skipped.
                    If rows.RowState <> DataRowState.Deleted Then

                        rTripSchedule.IsRecord = False
                        rTripSchedule.SalesNo = txtSalesNo.Text
                        rTripSchedule.GroupCode = txtGroupCode.Text
                        rTripSchedule.VisitDate = CStr(rows.Item("VisitDate"))

                        ' After the first failed insert, AndAlso short-circuits and no further
                        ' AddTripSchedule calls are made, e.g. if the second of three inserts
                        ' fails, the third is never attempted.
                        IsComplete = IsComplete AndAlso ScheduleObj.AddTripSchedule(rTripSchedule)
                        ' Lets the form repaint between inserts during a long save.
                        Application.DoEvents()
                    End If
                Next
            End If

            ' Refreshed before the commit or rollback decision, so the summary is reloaded
            ' whatever the outcome.
            dtTripGroup_View = ScheduleObj.GetTripScheduleBySalesNo_GroupBy_TripGroup(txtSalesNo.Text)
            ScheduleGrid_View.DataSource = dtTripGroup_View


            If IsComplete Then
                IsModified = False
                Call ScheduleObj.COMMIT_TRANS()
                Msg = "The data have been successfully saved."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                Call ScheduleObj.ROLLBACK_TRANS()
            End If
        Catch Ex As Exception
            Call ScheduleObj.ROLLBACK_TRANS()
            IsComplete = False
            MessageBox.Show("Could not save schedule." & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Rolls back only if a transaction is still open when the block is left.
            If ScheduleObj.Exist_Transaction Then Call ScheduleObj.ROLLBACK_TRANS()
        End Try
        SaveSchedule = IsComplete
    End Function

    ''' <summary>
    ''' Reads the group's customers into the "Customer" table and gives them sequence numbers 1, 2,
    ''' 3 in the order they were read. Each member is edited if possible and added otherwise.
    ''' </summary>
    Private Function Create_Customer_Trip(ByVal iGroupCode As String) As Boolean
        Dim dt As DataSet
        Dim rMember As TripGroupMember.TripGroupMemberType
        Dim Index As Integer
        Try
            dt = New DataSet
            CustObj.Select_CustomerByGroup(dt, iGroupCode)
            Index = 1
            For Each dr As DataRow In dt.Tables("Customer").Rows
                rMember = New TripGroupMember.TripGroupMemberType
                rMember.GroupCode = CV.String(dr.Item("GroupCode"))
                rMember.CustNo = CV.String(dr.Item("CustNo"))
                ' Index starts at 1, so the first customer read gets SeqNo 1.
                rMember.SeqNo = Index
                ' An edit that returns False is taken to mean the member is not stored yet, so an
                ' add is tried instead.
                If TripMemberObj.EditTripGroupMember(rMember) Then

                Else
                    If TripMemberObj.AddTripGroupMember(rMember) = 0 Then

                    End If
                End If

                Index = Index + 1
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_Customer_Trip", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub Show_Customer(ByVal iGroupCode As String)

    End Sub
    Private Function Save_Customer_Trip(ByVal iGroupCode As String) As Boolean
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The Boolean result is not used here; SaveSchedule shows its own messages.
        Call SaveSchedule()
    End Sub

    Private Sub Move_Customer(ByVal iMoveUp As Boolean)

    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Deletes every stored row of the selected group for the current salesman, after a Yes on the
    ''' confirmation prompt. The user needs delete rights.
    ''' </summary>
    Private Sub btnDelete_TripGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_TripGroup.Click
        Dim Index As Integer
        Dim GroupCode, Msg As String
        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            Call LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        If txtSalesNo.Text <> "" Then
            If ScheduleGrid_View.SelectedRows.Count = 0 Then
                Msg = "At least one trip group is required."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Trip Group", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Index = ScheduleGrid_View.SelectedRows.Item(0).Index
            GroupCode = ScheduleGrid_View("ColGroupCode", Index).Value
            Msg = "Do you want to delete the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg) & vbNewLine & CSQ(GroupCode), "Confirm to delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' Only a positive deleted-row count updates the grids and shows the success
                ' message; a count of 0 changes nothing on screen.
                If ScheduleObj.DeleteTripSchedule_TripGroup(txtSalesNo.Text, GroupCode) > 0 Then
                    dtVisit_View.Clear()
                    ' Going through DataBoundItem removes the row the user actually selected, even
                    ' if the grid view is sorted differently from the table.
                    dtTripGroup_View.Rows.Remove(CType(ScheduleGrid_View.Rows(Index).DataBoundItem, DataRowView).Row)
                    Msg = "The data have been successfully deleted."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads the selected summary row's group into the edit area by reusing the Enter-key path,
    ''' then switches to the third tab, whose index is 2.
    ''' </summary>
    Private Sub btnEdit_TripGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_TripGroup.Click
        Dim Index As Integer
        Dim GroupCode, Msg As String
        With rGroupPermission
            ' Editing needs the same rights as adding a date: modify or create.
            If Not (.Modified = RecordPermission.Allow Or .Created = RecordPermission.Allow) Then
                Call LANRERO.Show_MSG_Permission()
                Exit Sub
            End If
        End With
        If txtSalesNo.Text <> "" Then
            If ScheduleGrid_View.SelectedRows.Count = 0 Then
                Msg = "At least one trip group is required."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Trip Group", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Index = ScheduleGrid_View.SelectedRows.Item(0).Index
            GroupCode = ScheduleGrid_View("ColGroupCode", Index).Value
            txtGroupCode.Text = GroupCode
            ' A synthetic Enter keypress runs the same loading code as typing the code and
            ' pressing Enter.
            Dim kp As New System.Windows.Forms.KeyPressEventArgs(Convert.ToChar(13))
            txtGroupCode_KeyPress(Me, kp)
            TabControl1.SelectTab(2)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the whole schedule of the current salesman after confirmation. A selected summary
    ''' row is required even though every group is deleted.
    ''' </summary>
    Private Sub btnClear_All_Trip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear_All_Trip.Click
        Dim Msg As String
        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            Call LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        If txtSalesNo.Text <> "" Then
            If ScheduleGrid_View.SelectedRows.Count = 0 Then
                Msg = "At least one trip group is required."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Trip Group", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Msg = "Do you want to delete the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Confirm to Clear", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' Deletes by salesman only; the on-screen tables are cleared only when at least
                ' one row was removed.
                If ScheduleObj.DeleteTripSchedule(txtSalesNo.Text) > 0 Then
                    dtTripGroup_View.Clear()
                    dtVisit_View.Clear()
                    Msg = "The data have been successfully deleted."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If

        End If
    End Sub

    Private Sub btnUpdateSeq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shows the visit dates of the selected summary group and falls back to the first row when
    ''' nothing is selected. Both the every-day label and the date grid are hidden first, then
    ''' exactly one of them is shown.
    ''' </summary>
    Private Sub ScheduleGrid_View_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScheduleGrid_View.SelectionChanged
        Dim tmpGroupCode As String = ""
        Dim Index As Integer
        If ScheduleGrid_View.Rows.Count = 0 Then
            Exit Sub
        End If
        If ScheduleGrid_View.SelectedRows.Count = 0 Then
            Index = 0
        Else
            Index = ScheduleGrid_View.SelectedRows(0).Index
        End If

        Try
            ' Guards against a negative row index before the cell lookup.
            If Index > -1 Then
                tmpGroupCode = ScheduleGrid_View("ColGroupCode", Index).Value
                labelVisitEveryDays_View.Visible = False
                VisitDateGrid_View.Visible = False
                dtVisit_View = ScheduleObj.GetVisitDate(txtSalesNo.Text, tmpGroupCode)

                If dtVisit_View.Rows.Count = 1 Then
                    ' A lone "NONE" row shows the every-day label instead of the grid, and the
                    ' table is emptied so the hidden grid has no marker row.
                    If dtVisit_View.Rows(0)("VisitDate") = "NONE" Then
                        labelVisitEveryDays_View.Visible = True
                        dtVisit_View.Clear()
                        VisitDateGrid_View.DataSource = dtVisit_View.DefaultView
                    Else
                        VisitDateGrid_View.DataSource = dtVisit_View.DefaultView
                        VisitDateGrid_View.Visible = True
                    End If
                Else
                    VisitDateGrid_View.DataSource = dtVisit_View.DefaultView
                    VisitDateGrid_View.Visible = True
                End If
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "ShowVisitDate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub
End Class
