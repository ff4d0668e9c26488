' Windows form for building a salesman's trip schedule: the user picks a salesman, keeps a list of
' visit dates, assigns trip groups to each date, and can reorder the customers of the selected
' group. Choosing a salesman runs ShowSchedule, which loads dtVisit and dtSchedule; clicking a
' date filters dtSchedule's view to that date, and choosing a group runs Show_Customer, which
' first rebuilds the group's stored member rows when they differ from its customers and then fills
' dsCustomer. Date and group edits stay in the in-memory tables, flagged by IsModified, until
' SaveSchedule deletes the salesman's stored schedule and re-adds every remaining row inside one
' transaction. Customer order is written separately by btnUpdateSeq after Move_Customer swaps
' rows. The permission record loaded in Load gates new, save and delete.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


Public Class frmTripSchedule

#Region "Variables"

    ''' <summary>
    ''' Set through GroupID by the caller and read in Load, together with _TaskID, to fetch the
    ''' permission record, so it must be set before the form loads.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String

    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Replaced in Load by Get_GroupPermission. NewSchedule checks Created, SaveSchedule needs
    ''' Created or Modified, DeleteSchedule needs Deleted, and Load enables the add buttons from it.
    ''' </summary>
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private ScheduleObj As New TripSchedule
    Private SalesObj As New Sales
    Private TripGroupObj As New TripGroup
    Private TripMemberObj As New TripGroupMember
    Private CustObj As New Customer

    ''' <summary>
    ''' Backs VisitDateGrid through its DefaultView. Each row holds VisitDate in the string form
    ''' ConvertDateFormat gives, plus VisitDateDisplay for showing. ShowVisitDate replaces the whole
    ''' table.
    ''' </summary>
    Private dtVisit As New DataTable
    ''' <summary>
    ''' Rows of SalesNo, GroupCode, GroupName and VisitDate for the current salesman. ScheduleGrid
    ''' shows only the selected date's rows through DefaultView.RowFilter, but SaveSchedule writes
    ''' every row of the table.
    ''' </summary>
    Private dtSchedule As New DataTable
    ''' <summary>
    ''' Rebuilt by Show_Customer. Its "Customer" table holds the members of the selected group, with
    ''' SeqNo renumbered from 1 and made the primary key for Rows.Find.
    ''' </summary>
    Private dsCustomer As New DataSet
    Private _selected_visitdate As String = ""
    ''' <summary>
    ''' Index in the Customer table's Rows collection of the customer Move_Customer acts on.
    ''' Show_Customer resets it to 0, dgCustomer_Click sets it, and Move_Customer moves it with the
    ''' swapped row.
    ''' </summary>
    Private _selected_index As Integer

    ''' <summary>
    ''' SeqNo of the clicked customer row, used as the key for Rows.Find in dgCustomer_Click.
    ''' </summary>
    Private _Seq As Integer
    Private _TempSeq As Integer
    Private _CustNo As String
    ''' <summary>
    ''' Set True after a successful swap in Move_Customer and False when the swap raises an
    ''' exception.
    ''' </summary>
    Private _Moved As Boolean

    'action
    Dim IsModified As Boolean

#End Region

    ''' <summary>
    ''' Write-only. Load reads the stored value, so it must be assigned before the form is shown.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    ''' <summary>
    ''' Load overwrites the stored value with the task id taken from the form caption.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    ''' <summary>
    ''' Offers to save first only when Use_Exit_Message_Approved and IsModified are both set. Yes
    ''' saves and goes on only if the save cleared IsModified. No discards the edits. Cancel leaves
    ''' everything as it is. After that, clearing requires Created permission.
    ''' </summary>
    Public Sub NewSchedule()
        If Use_Exit_Message_Approved And IsModified Then
            Select Case MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                Case DialogResult.Yes
                    SaveSchedule()

                    ' IsModified is still True when SaveSchedule was refused or failed, so the
                    ' form keeps its data for the user to correct.
                    If IsModified = False Then
                        'OK
                    Else
                        Exit Sub
                    End If
                Case DialogResult.No
                    'NO
                Case DialogResult.Cancel
                    Exit Sub
            End Select

            ' Reached on No as well, so the unsaved edits are dropped knowingly and later prompts
            ' do not repeat.
            IsModified = False
        End If

        With rGroupPermission
            If .Created <> RecordPermission.Allow Then
                LANRERO.Show_MSG_Permission()
                Exit Sub
            End If
        End With

        ClearDataInForm(Me, "lb*")

        txtGroupCode.Text = ""
        lbName.Text = ""
        ' The tables are emptied rather than replaced, so the grids stay bound to the same
        ' objects. Unlike Clear_Screen, this also empties dsCustomer.
        dtVisit.Clear()
        dtSchedule.Clear()
        dsCustomer.Clear()
        txtSalesNo.Focus()
    End Sub

    ''' <summary>
    ''' Called from Load. It does the same reset as NewSchedule but without the save prompt, the
    ''' permission check or clearing dsCustomer.
    ''' </summary>
    Private Sub Clear_Screen()
        ClearDataInForm(Me, "lb*")

        txtGroupCode.Text = ""
        lbName.Text = ""
        dtVisit.Clear()
        dtSchedule.Clear()

        txtSalesNo.Focus()
    End Sub

    ''' <summary>
    ''' Returns False on a permission refusal or a failed validation, because Exit Function leaves
    ''' the implicit result at its default False. Otherwise, in one transaction, it deletes all
    ''' stored schedule rows for the salesman, regenerates group members, and re-adds each current
    ''' dtSchedule row from every visit date. It commits only when bSaved is still True at the end.
    ''' </summary>
    Public Function SaveSchedule() As Boolean
        Dim bSaved As Boolean = True

        With rGroupPermission
            If Not (.Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow) Then
                LANRERO.Show_MSG_Permission()
                Exit Function
            End If
        End With

        '//VALIDATION ON LEAVE//

        If txtSalesNo.Text.Trim.Length = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please select a salesman."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Function
        End If

        ' Validation runs in this order: salesman, at least one visit date, at least one group.
        ' Each failure focuses the control to fix and returns False.
        If VisitDateGrid.Rows.Count = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The visit date is required."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            DtpVisitDate.Focus()
            Exit Function
        End If

        ' Select() with no filter ignores the grid's RowFilter and returns only current
        ' (non-deleted) rows. A schedule whose groups all sit on a date that is not displayed
        ' still passes.
        If dtSchedule.Select().Length = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one trip group is required."), "Trip Group", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtGroupCode.Focus()
            Exit Function
        End If

        Try
            ScheduleObj.BEGIN_TRANS()
            ' The delete count lands in bSaved only until the next step reassigns it, so a
            ' salesman with no stored rows (count 0) still saves.
            bSaved = (ScheduleObj.DeleteTripSchedule(txtSalesNo.Text.Trim) <> 0)

            'Step : Update the Trip Group Member
            bSaved = Update_TripGroupMember()

            'Step : SAVE TO DB
            Dim ScheduleType As New TripSchedule.TripScheduleType
            ' Iterates the table rather than its view, so groups on every visit date are written,
            ' not only the filtered ones.
            For Each dr As DataRow In dtSchedule.Rows
                If dr.RowState <> DataRowState.Deleted Then
                    ScheduleType.IsRecord = False
                    ScheduleType.SalesNo = CStr(dr("SalesNo"))
                    ScheduleType.GroupCode = CStr(dr("GroupCode"))
                    ScheduleType.VisitDate = CStr(dr("VisitDate"))
                    ' AndAlso skips AddTripSchedule once bSaved is False. After a successful add,
                    ' bSaved carries the result of the trip group last-modified update into the
                    ' next row and into the commit decision.
                    bSaved = bSaved AndAlso ScheduleObj.AddTripSchedule(ScheduleType)
                    If bSaved Then
                        bSaved = ScheduleObj.Update_TripGroupMember_last_modified(ScheduleType.GroupCode)
                        bSaved = ScheduleObj.Update_TripGroup_last_modified(ScheduleType.GroupCode)
                    End If
                    ' Lets the form repaint and process queued messages between rows of a long
                    ' save.
                    Application.DoEvents()
                End If
            Next

            ' IsModified is cleared only on this path, so a rolled-back save leaves the form
            ' flagged as changed.
            If bSaved Then
                'RESET IsModified
                IsModified = False
                ScheduleObj.COMMIT_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                ScheduleObj.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            ' Any exception rolls back, returns False and shows the message. FormClosing then
            ' keeps the form open.
            ScheduleObj.ROLLBACK_TRANS()
            bSaved = False
            MessageBox.Show("Could not save schedule." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Rolls back any transaction still reported open after commit or rollback, so none
            ' outlives this call.
            If ScheduleObj.Exist_Transaction Then
                ScheduleObj.ROLLBACK_TRANS()
            End If
        End Try

        SaveSchedule = bSaved
    End Function

    ''' <summary>
    ''' Needs Deleted permission and a salesman number. After confirmation it removes every stored
    ''' schedule row for the salesman. Only when at least one row went does it clear IsModified and
    ''' call NewSchedule, which therefore does not prompt. When zero rows are deleted, the form and
    ''' the flag stay unchanged and no message is shown.
    ''' </summary>
    Public Sub DeleteSchedule()
        With rGroupPermission
            If .Deleted <> RecordPermission.Allow Then
                LANRERO.Show_MSG_Permission()
                Exit Sub
            End If
        End With

        If txtSalesNo.Text <> "" Then
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to delete the data?") & vbCrLf & CSQ(txtSalesNo.Text), "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                If ScheduleObj.DeleteTripSchedule(txtSalesNo.Text) > 0 Then
                    IsModified = False
                    Call NewSchedule()
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully deleted."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces dtVisit with the table returned for the salesman, passing an empty string as the
    ''' second argument, and binds its view. Any sort set earlier by btnAddVisitDate is not carried
    ''' over.
    ''' </summary>
    Private Sub ShowVisitDate()
        Try
            dtVisit = ScheduleObj.GetVisitDate(txtSalesNo.Text, "")
            VisitDateGrid.DataSource = dtVisit.DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowVisitDate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. Dates load first, then dtSchedule is loaded and bound, so ShowTripGroup's
    ''' RowFilter applies to the bound view. Binding the table directly shows its DefaultView, which
    ''' is why the filter reaches ScheduleGrid. The first date's groups are shown, then the first
    ''' group's customers.
    ''' </summary>
    Private Sub ShowSchedule()
        Try
            ShowVisitDate()
            dtSchedule = ScheduleObj.GetTripScheduleBySalesNo(txtSalesNo.Text)
            ScheduleGrid.DataSource = dtSchedule

            If VisitDateGrid.Rows.Count > 0 Then
                ShowTripGroup(CStr(VisitDateGrid.Rows(0).Cells("ColVisitDateGroup").Value))

                If ScheduleGrid.RowCount > 0 Then
                    Show_Customer(CStr(ScheduleGrid.Rows(0).Cells("ColGroupCode").Value))
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowSchedule", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Restricts ScheduleGrid to rows whose VisitDate equals the given value passed through CSQ,
    ''' then selects the first visible row if there is one.
    ''' </summary>
    Private Sub ShowTripGroup(ByVal iVisitDate As String)
        Try
            dtSchedule.DefaultView.RowFilter = " VisitDate = " & CSQ(iVisitDate)

            If ScheduleGrid.RowCount > 0 Then ScheduleGrid.Rows(0).Selected = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowTripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' For a non-blank code, it rebuilds the stored member rows when Has_Customer returns False or
    ''' when the member count differs from the customer count. For example, 5 members against 6
    ''' customers means delete and re-create 6 with SeqNo 1 to 6, while 6 against 6 keeps the stored
    ''' order. These database writes happen at once, outside SaveSchedule's transaction. A blank
    ''' code skips the rebuild but still queries members for "".
    ''' </summary>
    Private Sub Show_Customer(ByVal iGroupCode As String)
        Try
            If iGroupCode.Trim <> "" Then
                If TripMemberObj.Has_Customer(iGroupCode) Then
                    Dim nTripGroupMemberCount As Integer = TripMemberObj.Get_Count_TripGroupMember(iGroupCode)
                    Dim nCustomerCount As Integer = TripMemberObj.Get_Count_Customer(iGroupCode)
                    If nTripGroupMemberCount <> nCustomerCount Then
                        Call TripMemberObj.DeleteTripGroupMember(iGroupCode)
                        Call Create_Customer_Trip(iGroupCode)
                    End If
                Else
                    Call TripMemberObj.DeleteTripGroupMember(iGroupCode)
                    Call Create_Customer_Trip(iGroupCode)
                End If
            End If

            ' A fresh DataSet each call keeps rows of the previous group from accumulating and
            ' rebinds the grid.
            dsCustomer = New DataSet
            Call TripMemberObj.Select_Customer(dsCustomer, iGroupCode)
            Try
                Dim nSeq As Integer = 1
                ' Overwrites the stored SeqNo with the row's position, so stored values 1, 3, 7
                ' become 1, 2, 3. Errors inside this block are ignored and the table is bound as
                ' it is.
                For Each dr As DataRow In dsCustomer.Tables("Customer").Rows
                    dr("SeqNo") = nSeq
                    nSeq = nSeq + 1
                Next
                ' The renumbering makes SeqNo unique, so it can serve as the primary key that
                ' dgCustomer_Click uses with Rows.Find.
                Dim key(0) As DataColumn
                key(0) = dsCustomer.Tables("Customer").Columns("SeqNo")
                dsCustomer.Tables("Customer").PrimaryKey = key
            Catch ex As Exception
            End Try

            dgCustomer.DataSource = dsCustomer.Tables("Customer").DefaultView
            ' Selection goes back to the first customer, so Move_Customer acts on row 0 until
            ' another row is clicked.
            If dgCustomer.RowCount > 0 Then
                _selected_index = 0
                dgCustomer.Rows(_selected_index).Selected = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same member-rebuild rule as Show_Customer to the group of every current schedule
    ''' row. A group scheduled on several dates is checked once per row. Returns False when
    ''' Create_Customer_Trip fails or an exception occurs.
    ''' </summary>
    Private Function Update_TripGroupMember() As Boolean
        Update_TripGroupMember = False
        Dim sGroup As String
        Try
            For Each dr As DataRow In dtSchedule.Rows
                If dr.RowState <> DataRowState.Deleted Then
                    sGroup = CV.String(dr("GroupCode"))
                    If TripMemberObj.Has_Customer(sGroup) Then
                        Dim nTripGroupMemberCount As Integer = TripMemberObj.Get_Count_TripGroupMember(sGroup)
                        Dim nCustomerCount As Integer = TripMemberObj.Get_Count_Customer(sGroup)
                        If nTripGroupMemberCount <> nCustomerCount Then
                            Call TripMemberObj.DeleteTripGroupMember(sGroup)
                            ' Exit Function returns the False set at the top, which makes
                            ' SaveSchedule roll back.
                            If Not Create_Customer_Trip(sGroup) Then Exit Function
                        End If
                    Else
                        Call TripMemberObj.DeleteTripGroupMember(sGroup)
                        If Not Create_Customer_Trip(sGroup) Then Exit Function
                    End If
                End If
            Next
            Update_TripGroupMember = True
        Catch ex As Exception
            Update_TripGroupMember = False
            MessageBox.Show(ex.Message, "Update_TripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Clears only the group entry and its name; the customer grid is left as it is.
    ''' </summary>
    Private Sub ClearCustomerInput()
        txtGroupCode.Text = ""
        lbName.Text = ""
    End Sub

#Region "Lookup"

    ''' <summary>
    ''' Modal trip group lookup. On OK it copies the chosen code, resolves its name when the code is
    ''' non-empty, and sends Tab to move focus on. The dialog is disposed whether or not OK was
    ''' chosen.
    ''' </summary>
    Private Sub LookupTripGroup()
        Dim _obj As New frmLookupTripGroup
        If _obj.ShowDialog() = DialogResult.OK Then
            txtGroupCode.Text = _obj.GroupCode
            If txtGroupCode.TextLength > 0 Then
                lbName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
            End If

            SendKeys.Send("{TAB}")
        End If
        _obj.Dispose()
    End Sub

#End Region

#Region "Events"

    Private Sub frmTripSchedule_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Uses Use_Exit_Message, a different flag from NewSchedule's Use_Exit_Message_Approved. Yes
    ''' keeps the form open when SaveSchedule returns False, which includes a permission refusal or
    ''' a failed validation.
    ''' </summary>
    Private Sub frmTripSchedule_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message And IsModified Then
            Dim dlgResult As DialogResult
            dlgResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            Select Case dlgResult
                Case System.Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case System.Windows.Forms.DialogResult.Yes
                    If Not SaveSchedule() Then e.Cancel = True
                Case System.Windows.Forms.DialogResult.No
                    'NO

            End Select
        End If
    End Sub

    Private Sub frmTripSchedule_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Asc of the typed character is compared with Keys values: Enter is 13 and Escape is
            ' 27, matching their character codes. Every other character marks the form modified.
            If Asc(e.KeyChar) = Keys.Enter Then

            ElseIf Asc(e.KeyChar) = Keys.Escape Then

            Else
                IsModified = True
            End If
        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the screen, applies language, derives the task from the caption, logs the form
    ''' opening, then loads permissions and enables buttons to match.
    ''' </summary>
    Private Sub frmTripSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '//CLEAR SCREEN//

        Call Clear_Screen()

        '//SET LANGUAGE//

        Call LanguageRM.Set_Language(Me)

        '//SET LOG//

        Dim ActionNames() As String = Me.Text.Split("."c)

        ' The caption is split on '.', and its first part becomes TaskID while that part's first
        ' character becomes MainMenu. For example, "T12.Trip" gives TaskID "T12" and MainMenu "T".
        ' The caption must be non-empty for Substring(0, 1) to succeed.
        With LANRERO.CurrentTask
            .MainMenu = ActionNames(0).Substring(0, 1)
            .TaskID = ActionNames(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        '//CHECK PERMISSION ON THIS FORM//

        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnAddVisitDate.Enabled = True
                btnAddCustomer.Enabled = True

                ' btnUpdateSeq starts disabled in both branches; Move_Customer enables it after
                ' the first swap.
                btnUpdateSeq.Enabled = False
            Else
                btnAddVisitDate.Enabled = False

                btnAddCustomer.Enabled = False

                btnUpdateSeq.Enabled = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' On OK with a code, it shows the salesman's name, reloads the schedule and clears the group
    ''' entry. ShowSchedule replaces dtVisit and dtSchedule, so in-memory edits for the previous
    ''' salesman are replaced without the IsModified prompt, and the flag is left as it was.
    ''' </summary>
    Private Sub btnSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesLookup.Click
        Try
            Dim obj As New frmLookupSales
            obj.LookupFor = ""
            If obj.ShowDialog() = DialogResult.OK Then

                txtSalesNo.Text = obj.SalesNo
                If txtSalesNo.TextLength > 0 Then
                    lbSalesName.Text = SalesObj.GetSalesName(txtSalesNo.Text)
                    Call ShowSchedule()
                    Call ClearCustomerInput()
                End If
                SendKeys.Send("{TAB}")
            End If

            obj.Dispose()
            obj.Close()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "SalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the groups of the selected date and the first group's customers, or an empty customer
    ''' list when the date has no groups. It is also called directly with e as Nothing, which works
    ''' because e is not read. Exceptions only clear _selected_visitdate.
    ''' </summary>
    Private Sub VisitDateGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VisitDateGrid.CellClick
        Try
            If VisitDateGrid.SelectedRows.Count > 0 Then
                _selected_visitdate = CStr(VisitDateGrid.Rows(VisitDateGrid.SelectedRows(0).Index).Cells("ColVisitDateGroup").Value)
                ShowTripGroup(_selected_visitdate)

                If ScheduleGrid.RowCount > 0 Then
                    Show_Customer(CStr(ScheduleGrid.Rows(0).Cells("ColGroupCode").Value))
                Else
                    Show_Customer("")
                End If
            Else
                _selected_visitdate = ""
            End If
        Catch ex As Exception
            _selected_visitdate = ""
        End Try

    End Sub

    ''' <summary>
    ''' Adds the entered trip group to the selected visit date. A duplicate is checked on SalesNo,
    ''' GroupCode and VisitDate across the whole table. With no date row selected, SelectedRows(0)
    ''' throws and the error message is shown.
    ''' </summary>
    Private Sub btnAddCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCustomer.Click

        If txtGroupCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please select a trip group."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtGroupCode.Focus()
            Exit Sub
        End If

        Try
            Dim visitdate As String = CStr(VisitDateGrid.SelectedRows(0).Cells("ColVisitDateGroup").Value)
            If dtSchedule.Select("SalesNo = " & CSQ(txtSalesNo.Text) & " AND GroupCode = " & CSQ(txtGroupCode.Text) & " AND VisitDate = " & CSQ(visitdate)).Length = 0 Then
                Dim dr As DataRow = dtSchedule.NewRow
                dr("SalesNo") = txtSalesNo.Text
                dr("GroupCode") = txtGroupCode.Text
                dr("GroupName") = lbName.Text
                dr("VisitDate") = visitdate
                dtSchedule.Rows.Add(dr)
                ' The view has a filter but no sort, so the added row, whose date matches the
                ' filter, is its last entry at DefaultView.Count - 1.
                ScheduleGrid.Rows(dtSchedule.DefaultView.Count - 1).Selected = True

                ' Besides showing the group's customers, this rebuilds the group's stored members
                ' immediately when needed.
                Call Show_Customer(txtGroupCode.Text)

                Call ClearCustomerInput()

                'SET MODIFICATION
                IsModified = True
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The trip group is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtGroupCode.Focus()
                txtGroupCode.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error add TripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removing the grid row deletes the bound dtSchedule row: a loaded row is marked Deleted and
    ''' skipped by SaveSchedule, while a row added since loading is removed outright. With no
    ''' selected row, SelectedRows(0) throws and the warning is shown. IsModified is set in both
    ''' cases.
    ''' </summary>
    Private Sub btnDeleteCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCustomer.Click
        If dtSchedule.DefaultView.Count > 0 Then
            Try
                ScheduleGrid.Rows.Remove(ScheduleGrid.SelectedRows(0))
            Catch
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please firstly select a trip group from the list."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End Try

            'SET MODIFICATION
            IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' A visit date is stored only through schedule rows, since SaveSchedule writes dtSchedule
    ''' alone. A date with no groups is therefore not kept after a save and reload. Duplicates are
    ''' compared on the ConvertDateFormat string.
    ''' </summary>
    Private Sub btnAddVisitDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddVisitDate.Click
        If txtSalesNo.Text.Trim.Length = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please select a salesman."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Sub
        End If

        Dim strDate As String = ConvertDateFormat(DtpVisitDate.Value)
        If dtVisit.Select("VisitDate = " & CSQ(strDate)).Length = 0 Then
            Dim dr As DataRow = dtVisit.NewRow
            dr("VisitDate") = strDate
            dr("VisitDateDisplay") = FormatDateToDDMMYY(strDate)
            dtVisit.Rows.Add(dr)
            ' The view is sorted descending on the VisitDate string, so the new date takes its
            ' place in that order in the grid.
            dtVisit.DefaultView.Sort = "VisitDate DESC"

            'SET MODIFICATION
            IsModified = True
        Else
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The visit date is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            DtpVisitDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected date from the grid, which also removes it from dtVisit, and then
    ''' removes that date's groups from dtSchedule. Afterwards the first remaining date is selected
    ''' and shown. With no selected row, SelectedRows(0) throws and the outer warning is shown.
    ''' </summary>
    Private Sub btnDeletVisitDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletVisitDate.Click
        If dtVisit.Rows.Count > 0 Then
            Try
                Dim index As Integer = VisitDateGrid.SelectedRows(0).Index
                _selected_visitdate = CStr(VisitDateGrid.SelectedRows(0).Cells("ColVisitDateGroup").Value)
                VisitDateGrid.Rows.Remove(VisitDateGrid.SelectedRows(0))

                Try
                    ' The groups removed are those of _selected_visitdate, the date of the row just
                    ' removed from VisitDateGrid. They are taken out of the table outright, so the
                    ' next save drops them.
                    Dim cnt As Integer = dtSchedule.Select(" VisitDate = " & CSQ(_selected_visitdate)).Count
                    For Each dr As DataRow In dtSchedule.Select(" VisitDate = " & CSQ(_selected_visitdate))
                        If dr("VisitDate") = _selected_visitdate Then
                            dtSchedule.Rows.Remove(dr)
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' Setting Selected does not raise CellClick, so the handler is called directly to
                ' refresh the group and customer grids.
                If VisitDateGrid.Rows.Count > 0 Then
                    VisitDateGrid.Rows(0).Selected = True

                    VisitDateGrid_CellClick(Me, Nothing)
                End If
            Catch
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The trip group is duplicate.."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End Try

            'SET MODIFICATION
            IsModified = True
        End If
    End Sub

    Private Sub txtSalesNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown
        ' F2 opens the salesman lookup. e.Handled keeps the key from reaching the text box.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnSalesLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub txtSalesNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        ' Enter loads the typed salesman the same way the lookup does, and e.Handled suppresses
        ' the key's default handling.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True

            If txtSalesNo.TextLength > 0 Then
                lbSalesName.Text = SalesObj.GetSalesName(txtSalesNo.Text)
                Call ShowSchedule()
                Call ClearCustomerInput()
            End If
        End If
    End Sub

    Private Sub btnTripGroupLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTripGroupLookup.Click
        ' A trip group can only be attached to a date, so the lookup needs at least one row in
        ' dtVisit.
        If dtVisit.Rows.Count = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please firstly select a trip group from the list."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            VisitDateGrid.Focus()
            Exit Sub
        End If

        Call Me.LookupTripGroup()
    End Sub

    Private Sub txtGroupCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGroupCode.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnTripGroupLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub txtGroupCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupCode.KeyPress
        ' Enter only resolves the group's name; adding the group is left to btnAddCustomer.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True

            If txtGroupCode.TextLength > 0 Then
                lbName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
            End If
        End If
    End Sub

    Private Sub VisitDateGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VisitDateGrid.CellContentClick

    End Sub

    Private Sub ScheduleGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ScheduleGrid.CellContentClick

    End Sub

    ''' <summary>
    ''' Shows the customers of the current row's group. An error, such as there being no current
    ''' row, is shown in a message box.
    ''' </summary>
    Private Sub ScheduleGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScheduleGrid.Click
        Try
            If ScheduleGrid.RowCount > 0 Then
                Show_Customer(CStr(ScheduleGrid("ColGroupCode", ScheduleGrid.CurrentRow.Index).Value))
            Else
                Show_Customer("")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ScheduleGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgCustomer_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellContentClick

    End Sub

    ''' <summary>
    ''' Takes the clicked row's SeqNo, finds that row by primary key and stores its index in the
    ''' Rows collection. For example, SeqNo 3 gives index 2. When Find returns Nothing, IndexOf
    ''' gives -1 and Move_Customer does nothing.
    ''' </summary>
    Private Sub dgCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgCustomer.Click
        Try
            If dgCustomer.RowCount = 0 Then
                Exit Sub
            End If

            With dgCustomer
                _Seq = CInt(.Item("ColSeq", .CurrentRow.Index).Value)
                _CustNo = CStr(.Item("ColCustNo", .CurrentRow.Index).Value)

                _TempSeq = _Seq

                _selected_index = dsCustomer.Tables("Customer").Rows.IndexOf(dsCustomer.Tables("Customer").Rows.Find(_Seq))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "dgCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' Unlike move down, move up with an empty grid also disables the update and both move
            ' buttons.
            If dgCustomer.RowCount = 0 Then
                btnUpdateSeq.Enabled = False
                btnMoveUp.Enabled = False
                btnMoveDown.Enabled = False
                Exit Sub
            End If
            'update customer sequence
            Call Move_Customer(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "MoveUp", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Try
            If dgCustomer.RowCount = 0 Then
                Exit Sub
            End If
            'update customer sequence
            Call Move_Customer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "MoveDown", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid's current order to the stored members. Because Move_Customer swaps customers
    ''' between positions while each SeqNo stays in place, each customer is written with its new
    ''' position. This is independent of SaveSchedule and IsModified.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateSeq.Click
        Try
            If dgCustomer.RowCount = 0 Then
                Exit Sub
            End If

            Dim _retVal As Boolean          'return value
            Dim _allSaved As Boolean = True
            Dim _type As New TripGroupMember.TripGroupMemberType

            'loop TripGroupMemberType
            Dim dr As DataRow
            ' Each member is edited first and added only when the edit reports no record. The
            ' closing message reports success only when every row was stored.
            For Each dr In dsCustomer.Tables("Customer").Rows
                _type = New TripGroupMember.TripGroupMemberType
                _type.GroupCode = CV.String(dr("GroupCode"))
                _type.CustNo = CV.String(dr("CustNo"))
                _type.SeqNo = CV.Integer(dr("SeqNo"))

                _retVal = TripMemberObj.EditTripGroupMember(_type)
                'if no record
                If Not _retVal Then
                    _retVal = TripMemberObj.AddTripGroupMember(_type) > 0
                End If
                If Not _retVal Then _allSaved = False
            Next
            'message & reset flag button
            If _allSaved Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update Seq", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot save the data."), "Update Seq", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the group's customers through Select_CustomerByGroup and stores each one as a member
    ''' with SeqNo 1, 2, 3 and so on, in the order they are returned. Each one is edited first and
    ''' added when the edit reports no record. Returns False only when an exception is raised, after
    ''' showing it.
    ''' </summary>
    Private Function Create_Customer_Trip(ByVal iGroupCode As String) As Boolean
        Try
            Dim dsTemp As New DataSet
            CustObj.Select_CustomerByGroup(dsTemp, iGroupCode)

            Dim _retVal As Boolean          'return value
            Dim _type As TripGroupMember.TripGroupMemberType
            Dim nSeq As Integer = 1
            Dim dr As DataRow
            For Each dr In dsTemp.Tables("Customer").Rows
                _type = New TripGroupMember.TripGroupMemberType
                _type.GroupCode = CV.String(dr("GroupCode"))
                _type.CustNo = CV.String(dr("CustNo"))
                _type.SeqNo = nSeq

                _retVal = TripMemberObj.EditTripGroupMember(_type)
                'if no record
                If Not _retVal Then
                    _retVal = TripMemberObj.AddTripGroupMember(_type) <> 0
                End If

                nSeq = nSeq + 1
            Next
            Create_Customer_Trip = True
        Catch ex As Exception
            Create_Customer_Trip = False
            MessageBox.Show(ex.Message, "Create_Customer_Trip", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Swaps CustNo and CustName between the selected row and its neighbour; SeqNo and every other
    ''' column stay in place. For example, with SeqNo 1 = A and SeqNo 2 = B, moving index 1 up gives
    ''' 1 = B and 2 = A, with the selection at index 0. It does nothing at the top when moving up,
    ''' at the bottom when moving down, or when the index is -1.
    ''' </summary>
    Private Sub Move_Customer(ByVal iMoveUp As Boolean)
        Try
            If dgCustomer.RowCount = 0 Then
                Exit Sub
            End If
            'get datatable:Customer
            Dim dtCustomer As DataTable = dsCustomer.Tables("Customer")
            Dim current_row_index As Integer = _selected_index
            Dim moved_row_index As Integer
            'select row index
            If current_row_index = -1 Then
                Exit Sub
            End If
            'select row Move Up or Down
            If iMoveUp Then
                If current_row_index = 0 Then
                    Exit Sub
                Else
                    moved_row_index = current_row_index - 1
                End If
            Else
                If current_row_index = dtCustomer.Rows.Count - 1 Then
                    Exit Sub
                Else
                    moved_row_index = current_row_index + 1
                End If
            End If

            Dim current_row_custNo As String = CStr(dtCustomer.Rows(current_row_index)("CustNo"))
            Dim current_row_custName As String = CStr(dtCustomer.Rows(current_row_index)("CustName"))

            'interchange data in column CustNo & CustName
            dtCustomer.Rows(current_row_index).BeginEdit()
            dtCustomer.Rows(current_row_index)("CustNo") = dtCustomer.Rows(moved_row_index)("CustNo")
            dtCustomer.Rows(current_row_index)("CustName") = dtCustomer.Rows(moved_row_index)("CustName")
            dtCustomer.Rows(current_row_index).EndEdit()

            dtCustomer.Rows(moved_row_index).BeginEdit()
            dtCustomer.Rows(moved_row_index)("CustNo") = current_row_custNo
            dtCustomer.Rows(moved_row_index)("CustName") = current_row_custName
            dtCustomer.Rows(moved_row_index).EndEdit()

            ' AcceptChanges marks the swapped rows unchanged. The SeqNo sort keeps grid order
            ' equal to Rows order, so moved_row_index selects the same row in dgCustomer.
            dtCustomer.AcceptChanges()
            dtCustomer.DefaultView.Sort = "SeqNo"
            ' Only the local reference is cleared; the table stays in dsCustomer and bound to the
            ' grid.
            dtCustomer = Nothing

            'force select row that has been moved
            dgCustomer.Rows(moved_row_index).Selected = True
            _selected_index = moved_row_index

            'added update button
            _Moved = True
            ' Moves change only dsCustomer and do not set IsModified. They reach the database only
            ' through btnUpdateSeq.
            btnUpdateSeq.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Move_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _Moved = False
        End Try
    End Sub

#End Region

End Class
