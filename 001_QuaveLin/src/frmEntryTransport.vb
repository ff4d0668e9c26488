''' <summary>
''' Maintains three kinds of transport master records, typed "T", "C" and "F", each on its own tab
''' with its own grid, through one shared set of entry text boxes. On load and after every save or
''' delete, Load_Transport_Master refills all three grids from tables in one DataSet through the
''' Transport object. Clicking a grid row copies that row into the text boxes and switches to edit
''' mode; New, a tab change or a completed save or delete switches back to new-entry mode. The
''' _newrow flag carries that mode between handlers: it decides whether Save checks for a duplicate
''' and marks the record as new, and whether the code box may be edited. GroupID and TaskID must be
''' assigned before the form loads, because the permission lookup and the open-form log entry both
''' use them.
''' </summary>
Public Class frmEntryTransport

#Region "Variable Getter And Setter"
    ''' <summary>
    ''' Filled only through the write-only properties below and read at load time, so a value
    ''' assigned after Load has no effect on permissions or logging.
    ''' </summary>
    Dim _GroupID As String
    Dim _TaskID As String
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
#End Region

#Region "Variable"
    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Fetched once in Set_Permission; the Save and Delete handlers check it again instead of
    ''' relying only on the enabled state of the buttons.
    ''' </summary>
    Private rGroupPermission As GroupPermission.GroupPermissionRecord
    Dim TransportObj As New Transport
    ''' <summary>
    ''' Holds the "Transport", "CarType" and "Factory" tables; each grid is bound to the DefaultView
    ''' of one of them, so clearing and refilling a table refreshes its grid.
    ''' </summary>
    Dim dsData As New DataSet
    ''' <summary>
    ''' Shared by Save and Delete so that each Finally block can see whether the call to the
    ''' Transport object succeeded.
    ''' </summary>
    Dim Result As Boolean = False
    Dim rTransport As Transport.Record
    ''' <summary>
    ''' True means the screen holds a new entry: Save runs the duplicate check, marks the record as
    ''' not yet existing, and the code box stays editable. False means a grid row was loaded, and
    ''' its code is locked.
    ''' </summary>
    Dim _newrow As Boolean = False
#End Region

#Region "Sub"
    Private Sub frmEntryTransport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        ' Clear_Screen also blanks txtType, so the type letter is set only after the screen is
        ' cleared.
        Clear_Screen()
        _newrow = True

        If Me.TabControl1.SelectedIndex = 0 Then
            Me.txtType.Text = "T"

        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            Me.txtType.Text = "C"

        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Me.txtType.Text = "F"

        End If

        LanguageRM.Set_Language(Me)
        ' The permission lookup runs before the grids are filled, so the buttons are already in
        ' their final state when the user first sees data.
        Set_Permission()
        Load_Transport_Master()
        ' CurrentTask is filled before Save_Log, which receives it as its first argument to record
        ' the opening of the form.
        With LANRERO.CurrentTask
            .MainMenu = "02"
            .TaskID = _TaskID
            .ScreenName = "Expense Master"
            .ChangeData = ""
        End With
        Call LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The Modified check runs after the Created check and sets btnSave again. Save is enabled by
    ''' either right, while Created alone governs New.
    ''' </summary>
    Private Sub Set_Permission()
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' New depends only on Created. Save is set here and then set again by the next check;
            ' for example, Created denied and Modified allowed leaves New disabled and Save
            ' enabled.
            If .Created = RecordPermission.Allow Then
                btnNew.Enabled = True
                btnSave.Enabled = True
            Else
                btnNew.Enabled = False
                btnSave.Enabled = False
            End If
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
            If .Deleted = RecordPermission.Allow Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        End With
    End Sub
    ''' <summary>
    ''' The type box is cleared along with the data fields, so every caller restores the letter for
    ''' the current tab afterwards.
    ''' </summary>
    Private Sub Clear_Screen()
        Me.txtType.Text = ""
        Me.txtCode.Text = ""
        Me.txtDescription.Text = ""
        Me.txtAddress1.Text = ""
        Me.txtAddress2.Text = ""
        Me.txtContact1.Text = ""
        Me.txtContact2.Text = ""
        Me.txtTel.Text = ""
        Me.txtTaxID.Text = ""
        Me.txtTaxBranchID.Text = ""

    End Sub
    ''' <summary>
    ''' Each table is cleared before it is refilled so repeated calls do not append rows a second
    ''' time. On the first call the table does not exist yet, Tables returns Nothing, and Clear
    ''' throws; the empty Catch swallows that, and Finally still fills and binds the table. A
    ''' failure in a select or a binding reaches the outer Catch, which reports it, and the
    ''' remaining grids are not reloaded.
    ''' </summary>
    Private Sub Load_Transport_Master()
        Try
            Try
                dsData.Tables("Transport").Clear()
            Catch ex As Exception

            Finally
                TransportObj.Select_Transport_Data(dsData)
                dgvTransport_T.DataSource = dsData.Tables("Transport").DefaultView
            End Try
            Try
                dsData.Tables("CarType").Clear()
            Catch ex As Exception

            Finally
                TransportObj.Select_CarType_Data(dsData)
                dgvTransport_C.DataSource = dsData.Tables("CarType").DefaultView
            End Try

            Try
                dsData.Tables("Factory").Clear()
            Catch ex As Exception

            Finally
                TransportObj.Select_Factory_Data(dsData)
                dgvTransport_F.DataSource = dsData.Tables("Factory").DefaultView
            End Try
        Catch ex As Exception
            MessageBox.Show("ERROR : " + ex.Message, "Load_Transport_Master", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A click switches to edit mode for the clicked row, unless the grid is empty, in which case
    ''' new-entry mode is kept. Any exception here is dropped silently.
    ''' </summary>
    Private Sub dgvTransport_T_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTransport_T.CellClick
        Try
            If dgvTransport_T.Rows.Count = 0 Then
                _newrow = True
            Else
                _newrow = False
            End If
            Me.txtCode.Enabled = _newrow
            Show_Transport_Info(dgvTransport_T.CurrentRow)
            ' The address panel is shown for the "T" and "F" tabs and hidden for "C"; the
            ' tab-change handler applies the same rule.
            Me.pnlAddress.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    Private Sub dgvTransport_T_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTransport_T.CellContentClick

    End Sub
    Private Sub dgvTransport_C_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTransport_C.CellClick
        Try
            If dgvTransport_C.Rows.Count = 0 Then
                _newrow = True
            Else
                _newrow = False
            End If
            Me.txtCode.Enabled = _newrow
            Show_Transport_Info(dgvTransport_C.CurrentRow)
            ' "C" rows have no visible address fields, but Show_Transport_Info still copies their
            ' address cells into the hidden boxes, and Save sends them back.
            Me.pnlAddress.Visible = False

        Catch ex As Exception

        End Try
    End Sub
    Private Sub dgvTransport_C_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTransport_C.CellContentClick

    End Sub
    Private Sub dgvTransport_F_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTransport_F.CellClick
        Try
            If dgvTransport_F.Rows.Count = 0 Then
                _newrow = True
            Else
                _newrow = False
            End If
            Me.txtCode.Enabled = _newrow
            Show_Transport_Info(dgvTransport_F.CurrentRow)
            Me.pnlAddress.Visible = True

        Catch ex As Exception

        End Try
    End Sub
    Private Sub dgvTransport_F_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTransport_F.CellContentClick

    End Sub
    ''' <summary>
    ''' A tab change always drops any loaded row and returns to new-entry mode, so an edit started
    ''' on one tab is never saved under another tab's type letter.
    ''' </summary>
    Private Sub MyTabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            Clear_Screen()
            _newrow = True
            Me.txtCode.Enabled = _newrow

            If Me.TabControl1.SelectedIndex = 0 Then
                Me.txtType.Text = "T"
            ElseIf Me.TabControl1.SelectedIndex = 1 Then
                Me.txtType.Text = "C"
            ElseIf Me.TabControl1.SelectedIndex = 2 Then
                Me.txtType.Text = "F"
            End If
            If Me.TabControl1.SelectedIndex = 1 Then
                Me.pnlAddress.Visible = False
            Else
                Me.pnlAddress.Visible = True

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same reset as a tab change but without touching the address panel, and it focuses the code
    ''' box for typing.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Clear_Screen()
        _newrow = True
        Me.txtCode.Enabled = _newrow
        If Me.TabControl1.SelectedIndex = 0 Then
            Me.txtType.Text = "T"

        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            Me.txtType.Text = "C"

        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Me.txtType.Text = "F"

        End If

        Me.txtCode.Focus()

    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With rGroupPermission
            ' Save requires either the Created or the Modified right, which matches the rule used
            ' to enable the button. A user with only one of them can still reach both inserting
            ' and updating.
            If .Created <> RecordPermission.Allow AndAlso .Modified <> RecordPermission.Allow Then
                LANRERO.Show_MSG_Permission()
                Exit Sub
            End If
        End With

        Dim s As String
        ' Code and description are the required fields; the first empty one is reported and
        ' focused, and nothing is sent to the Transport object.
        If txtCode.Text = "" Then
            s = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
            Exit Sub
        ElseIf txtDescription.Text = "" Then
            s = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtDescription.Focus()
            Exit Sub
        End If
        ' Only new entries are checked for duplicates, against the pair of type letter and code.
        ' Edits skip the check because their code box is locked.
        If _newrow Then
            Result = TransportObj.Exist_Transport(txtType.Text, txtCode.Text)
            If Result Then
                s = "Duplicate record."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        ' Reset so that a duplicate check that returned True cannot leave the Finally block
        ' treating a failed save as a success.
        Result = False
        Try
            rTransport = Nothing
            With rTransport
                ' IsRecord is False for a new entry and True for a row that was loaded from a
                ' grid.
                If _newrow Then
                    .IsRecord = False
                Else
                    .IsRecord = True
                End If
                .Type = txtType.Text
                .Code = txtCode.Text
                .Description = txtDescription.Text
                .Addr1 = txtAddress1.Text
                .Addr2 = txtAddress2.Text
                .Contact1 = txtContact1.Text
                .Contact2 = txtContact2.Text
                .Tel = txtTel.Text
                .TaxID = txtTaxID.Text
                .TaxBranchID = txtTaxBranchID.Text
                Result = TransportObj.Save_Transport(rTransport)
            End With
            ' When Save_Transport returns False, Result stays False, so the Finally block leaves
            ' the entered values on screen for correction.
            If Not Result Then
                s = "Cannot save the data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(s), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtCode.Focus()
            End If
        Catch ex As Exception
            ' An exception from Save_Transport also leaves Result False, so the input is kept on
            ' screen.
            MessageBox.Show("ERROR : " + ex.Message, "Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Only after a successful save does the form return to new-entry mode for the current
            ' tab and reload all three lists. After a failed one the user's input stays on screen.
            If Result Then
                Clear_Screen()
                _newrow = True
                Me.txtCode.Enabled = _newrow
                If Me.TabControl1.SelectedIndex = 0 Then
                    Me.txtType.Text = "T"

                ElseIf Me.TabControl1.SelectedIndex = 1 Then
                    Me.txtType.Text = "C"

                ElseIf Me.TabControl1.SelectedIndex = 2 Then
                    Me.txtType.Text = "F"

                End If
                Load_Transport_Master()
            End If

        End Try
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The permission is checked again here in case the button was enabled when it should not
        ' have been.
        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        Dim s As String
        ' Only the grid on the current tab is checked, since that is the grid the deletion reads
        ' from.
        If Me.TabControl1.SelectedIndex = 0 Then
            If Me.dgvTransport_T.SelectedRows.Count = 0 Then
                s = "Please select at least one item."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            If Me.dgvTransport_C.SelectedRows.Count = 0 Then
                s = "Please select at least one item."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            If Me.dgvTransport_F.SelectedRows.Count = 0 Then
                s = "Please select at least one item."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        ' Answering No leaves the screen and the grids unchanged.
        s = "Do you want to delete the data?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(s), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Result = False
        Try
            ' Deletion uses only the grid's current row, even though the check above counts
            ' selected rows, and passes the code cell's value to Delete_Transport unconverted.
            If Me.TabControl1.SelectedIndex = 0 Then
                Result = TransportObj.Delete_Transport("T", dgvTransport_T.CurrentRow.Cells("ColCode_T").Value)
            ElseIf Me.TabControl1.SelectedIndex = 1 Then
                Result = TransportObj.Delete_Transport("C", dgvTransport_C.CurrentRow.Cells("ColCode_C").Value)
            ElseIf Me.TabControl1.SelectedIndex = 2 Then
                Result = TransportObj.Delete_Transport("F", dgvTransport_F.CurrentRow.Cells("ColCode_F").Value)

            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " + ex.Message, "Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Unlike Save, this reset and reload run whether the deletion succeeded, returned
            ' False or threw, so the screen always ends in new-entry mode with fresh grids.
            Clear_Screen()
            _newrow = True
            Me.txtCode.Enabled = _newrow
            If Me.TabControl1.SelectedIndex = 0 Then
                Me.txtType.Text = "T"

            ElseIf Me.TabControl1.SelectedIndex = 1 Then
                Me.txtType.Text = "C"

            ElseIf Me.TabControl1.SelectedIndex = 2 Then
                Me.txtType.Text = "F"

            End If
            Load_Transport_Master()
        End Try
    End Sub
    ''' <summary>
    ''' The grid column names differ per tab, so the current tab decides which set of cells is read.
    ''' Optional cells are read with Convert.ToString, so an empty one shows as blank. Any other
    ''' failure is shown in the message box.
    ''' </summary>
    Private Sub Show_Transport_Info(ByVal xRow As DataGridViewRow)
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The current tab index, not the grid that raised the click, selects the column names.
            ' xRow must come from the grid on the current tab, or the named cells are not found
            ' and the error is shown.
            If Me.TabControl1.SelectedIndex = 0 Then

                Me.txtType.Text = "T"
                ' Code and description are assigned directly without Convert.ToString, so a null
                ' value in these cells goes to the Catch below.
                txtCode.Text = xRow.Cells("ColCode_T").Value
                txtDescription.Text = xRow.Cells("ColDesc_T").Value
                txtAddress1.Text = Convert.ToString(xRow.Cells("ColAddr1_T").Value)
                txtAddress2.Text = Convert.ToString(xRow.Cells("ColAddr2_T").Value)
                txtContact1.Text = Convert.ToString(xRow.Cells("ColContact1_T").Value)
                txtContact2.Text = Convert.ToString(xRow.Cells("ColContact2_T").Value)
                txtTel.Text = Convert.ToString(xRow.Cells("ColTel_T").Value)
                txtTaxID.Text = Convert.ToString(xRow.Cells("ColTaxID_T").Value)
                txtTaxBranchID.Text = Convert.ToString(xRow.Cells("ColTaxBranchID_T").Value)

            ElseIf Me.TabControl1.SelectedIndex = 1 Then

                Me.txtType.Text = "C"
                txtCode.Text = xRow.Cells("ColCode_C").Value
                txtDescription.Text = xRow.Cells("ColDesc_C").Value
                txtAddress1.Text = Convert.ToString(xRow.Cells("ColAddr1_C").Value)
                txtAddress2.Text = Convert.ToString(xRow.Cells("ColAddr2_C").Value)
                txtContact1.Text = Convert.ToString(xRow.Cells("ColContact1_C").Value)
                txtContact2.Text = Convert.ToString(xRow.Cells("ColContact2_C").Value)
                txtTel.Text = Convert.ToString(xRow.Cells("ColTel_C").Value)
                txtTaxID.Text = Convert.ToString(xRow.Cells("ColTaxID_C").Value)
                txtTaxBranchID.Text = Convert.ToString(xRow.Cells("ColTaxBranchID_C").Value)

            ElseIf Me.TabControl1.SelectedIndex = 2 Then

                Me.txtType.Text = "F"
                txtCode.Text = xRow.Cells("ColCode_F").Value
                txtDescription.Text = xRow.Cells("ColDesc_F").Value
                txtAddress1.Text = Convert.ToString(xRow.Cells("ColAddr1_F").Value)
                txtAddress2.Text = Convert.ToString(xRow.Cells("ColAddr2_F").Value)
                txtContact1.Text = Convert.ToString(xRow.Cells("ColContact1_F").Value)
                txtContact2.Text = Convert.ToString(xRow.Cells("ColContact2_F").Value)
                txtTel.Text = Convert.ToString(xRow.Cells("ColTel_F").Value)
                txtTaxID.Text = Convert.ToString(xRow.Cells("ColTaxID_F").Value)
                txtTaxBranchID.Text = Convert.ToString(xRow.Cells("ColTaxBranchID_F").Value)

            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " + ex.Message, "Show_Transport_Info")
        Finally
            ' Restored in Finally so the wait cursor does not stay on after an error.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

End Class
