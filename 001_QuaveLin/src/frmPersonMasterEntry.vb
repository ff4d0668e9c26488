''' <summary>
''' A Windows Forms screen that lists, adds, edits and deletes person records for one branch at a
''' time. On load it fills the branch and position lists, clears the inputs and enables buttons from
''' the group permission for the task given through GroupID and TaskID, so both must be set before
''' the form is shown. Choosing a branch reloads the grid, and clicking a grid row copies that
''' person into the inputs and switches to edit mode. New, a successful save, a delete and a branch
''' change all return to insert mode. The shared _newrow flag decides whether Save runs the
''' duplicate check, how it marks the record, and whether the code box can be edited.
''' </summary>
Public Class frmPersonMasterEntry
    ''' <summary>
    ''' True while the inputs describe a person not yet stored. It is always copied to
    ''' txtCode.Enabled, so the code of a person loaded from the grid cannot be changed.
    ''' </summary>
    Private _newrow As Boolean = False

    ''' <summary>
    ''' Read only in Set_Permission during Load, so setting GroupID or TaskID later changes nothing
    ''' on screen.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String

    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord

    Private PersonObj As New Person
    Private BranchObj As New Branch
    Private SalesObj As New Sales
    Private dsBranch As New DataSet
    Private dsPosition As New DataSet
    Private dsData As New DataSet
    ''' <summary>
    ''' Shared by Save and Delete. Save's Finally block reads it to decide whether to reset the
    ''' screen.
    ''' </summary>
    Private Result As Boolean = False
    Private rPerson As Person.MasterRecord
    Private _CompanyID As String = ""

#Region "Property"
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

#Region "Form Event"
    Private Sub frmPersonMasterEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Show_Position must run before Clear_Screen, which selects index 0 of the position list.
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)

        _CompanyID = BranchObj.Get_CompanyID
        ' Selecting a branch in Show_Branch raises cboBranch_SelectedIndexChanged, so the grid is
        ' filled here as well.
        Show_Branch(_CompanyID)
        Show_Position()
        Clear_Screen()
        _newrow = True
        Set_Permission()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Private Function"
    ''' <summary>
    ''' Save is enabled when Created or Modified is 1, because Save both adds new persons and
    ''' updates existing ones. New follows Created alone.
    ''' </summary>
    Private Sub Set_Permission()
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' Save is set twice: the Modified check below overrides this result. For example,
            ' Created denied and Modified allowed leaves New disabled and Save enabled.
            If rGroupPermission.Created = RecordPermission.Allow Then
                btnNew.Enabled = True
                btnSave.Enabled = True
            Else
                btnNew.Enabled = False
                btnSave.Enabled = False
            End If

            If rGroupPermission.Modified = RecordPermission.Allow OrElse rGroupPermission.Created = RecordPermission.Allow Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If

            If rGroupPermission.Deleted = RecordPermission.Allow Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        End With
    End Sub
    Private Sub Clear_Screen()
        txtCode.Text = ""
        txtName.Text = ""
        txtSalesNo.Text = ""
        txtVanNo.Text = ""
        ' Index 0 is the entry that Save rejects as no position chosen. Setting it may raise
        ' cboPosition_SelectedIndexChanged.
        cboPosition.SelectedIndex = 0
    End Sub
    Private Sub Show_Branch(ByVal iCompanyID As String)
        Try
            dsBranch = New DataSet
            ' Expects a table named "Branch" with BranchName and BranchCode columns, which are
            ' bound below.
            BranchObj.Select_Branch_Combobox_Select(dsBranch)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                .SelectedIndex = 0
                ' Save rejects index 0. When the table has exactly two rows, the second one is
                ' preselected so the user does not have to pick it.
                If dsBranch.Tables("Branch").Rows.Count = 2 Then
                    .SelectedIndex = 1
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_Position()
        Try
            dsPosition = New DataSet
            PersonObj.Select_Position(dsPosition)
            With cboPosition
                .DisplayMember = "Position"
                ' The position text is its own value. That text is what Save stores and what Save
                ' and cboPosition_SelectedIndexChanged compare against names such as "Salesman".
                .ValueMember = "Position"
                .DataSource = dsPosition.Tables("Position").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_Person_Data(ByVal xBranchCode As String)
        Try
            dsData = New DataSet
            PersonObj.Select_Person(dsData, xBranchCode)
            ' The grid's ColVCode, ColName, ColPosition, ColSalesNo and ColVanNo columns are read
            ' by Show_Person_Data_Info and btnDelete_Click.
            dgvDetail.DataSource = dsData.Tables("Person").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Person_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Setting the position raises cboPosition_SelectedIndexChanged when the index changes.
    ''' For any position other than salesman, that handler clears the salesman and van boxes, so
    ''' the position is set before they are filled.
    ''' </summary>
    Private Sub Show_Person_Data_Info(ByVal xRow As DataGridViewRow)
        Try
            ' If reading a cell throws, the message box appears and the boxes after that point
            ' keep their previous contents.
            txtCode.Text = xRow.Cells("ColVCode").Value
            txtName.Text = xRow.Cells("ColName").Value
            cboPosition.SelectedValue = xRow.Cells("ColPosition").Value.ToString
            txtSalesNo.Text = xRow.Cells("ColSalesNo").Value
            txtVanNo.Text = xRow.Cells("ColVanNo").Value

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Person_Data_Info", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Maps a numbered label to its number and anything else to 0. For example, "3-Driver" gives 3,
    ''' while plain "Driver" gives 0.
    ''' </summary>
    Private Function Position_Index(ByVal xPosition As String) As Integer
        Try
            Select Case xPosition
                Case "1-Salesman"
                    Return 1
                Case "2-Spare Salesman"
                    Return 2
                Case "3-Driver"
                    Return 3
                Case "4-Spare Driver"
                    Return 4
                Case "5-Trainer Fix"
                    Return 5
                Case "6-Trainer Rollout"
                    Return 6
                Case "7-Assistance Manager"
                    Return 7
                Case "8-Manager"
                    Return 8
                Case Else
                    Return 0
            End Select
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Control Events"
    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        ' The grid now shows another branch, so the form returns to insert mode. The inputs are
        ' not cleared.
        _newrow = True
        txtCode.Enabled = _newrow
        Show_Person_Data(cboBranch.SelectedValue.ToString)
    End Sub
    Private Sub cboPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPosition.SelectedIndexChanged
        Try
            ' The salesman case matches either the value "Salesman" or the second list entry. Only
            ' then is the salesman lookup usable. Every other position enables the van lookup and
            ' blanks both numbers.
            If cboPosition.SelectedValue.ToString.Equals("Salesman") OrElse cboPosition.SelectedIndex = 1 Then
                pnlBrowseSalesman.Enabled = True
                pnlBrowseVan.Enabled = False
            Else
                pnlBrowseSalesman.Enabled = False
                pnlBrowseVan.Enabled = True
                txtSalesNo.Text = ""
                txtVanNo.Text = ""
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub btnBrowseSalesman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseSalesman.Click
        Try
            Dim oLookupSalesObj As New frmLookupSales
            With oLookupSalesObj

                .Select_Branch = False

                ' The lookup is opened for the branch currently selected on this form.
                .BranchCode = cboBranch.SelectedValue.ToString

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' On OK, the name is replaced by the one SalesObj returns for the chosen sales
                    ' number. The van number also comes from the lookup.
                    txtSalesNo.Text = .SalesNo

                    txtName.Text = SalesObj.GetSalesName(.SalesNo)

                    txtVanNo.Text = .VanNo
                Else
                    ' On Cancel no field changes; only the focus moves.
                    txtSalesNo.Focus()
                End If


                ' The lookup's values are read above, before it is disposed here.
                .Dispose()
                .Close()
            End With

            oLookupSalesObj = Nothing
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "btnBrowseSalesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnBrowseVan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseVan.Click
        Try
            Dim oLookupUnit As New frmLookupVan(False)
            With oLookupUnit
                ' Only the van number is taken from this lookup. The sales number and name are
                ' left as they are.
                .BranchCodeFilter = cboBranch.SelectedValue.ToString

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtVanNo.Text = .VanNo
                End If


                .Dispose()
                .Close()
            End With

            oLookupUnit = Nothing
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "btnBrowseVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Clears the inputs but leaves the branch and the grid unchanged.
        Clear_Screen()
        _newrow = True
        txtCode.Enabled = _newrow
        txtCode.Focus()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim strMsg As String

        ' Each check stops at the first failure, shows a localized "Invalid data." warning and
        ' focuses the control at fault.
        If txtCode.Text = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
            Exit Sub
        End If
        If txtName.Text = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtName.Focus()
            Exit Sub
        End If
        ' As with position, index 0 of the branch list counts as nothing chosen, and -1 means no
        ' selection.
        If cboBranch.SelectedIndex = 0 OrElse cboBranch.SelectedIndex = -1 Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cboBranch.Focus()
            Exit Sub
        End If

        If cboPosition.SelectedIndex = 0 OrElse cboPosition.SelectedIndex = -1 Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cboPosition.Focus()
            Exit Sub
        End If

        ' Only these three exact position values require a van number. Any other position may be
        ' saved without one.
        Select Case cboPosition.SelectedValue.ToString
            Case "Salesman", "Driver", "Trainer Rollout"

                If txtVanNo.Text = "" Then
                    strMsg = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtName.Focus()
                    Exit Sub
                End If
        End Select

        ' The duplicate check, keyed on branch and code, runs only in insert mode. In edit mode
        ' the code box is locked, so the key stays that of the loaded row.
        If _newrow Then
            Result = PersonObj.Exist_Person(cboBranch.SelectedValue.ToString, txtCode.Text)
            If Result = True Then
                strMsg = "Duplicate record."

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        Result = False
        Try
            rPerson = Nothing
            With rPerson

                ' IsRecord is the inverse of _newrow: False for a person entered after New, True
                ' for one loaded from the grid.
                If _newrow Then
                    .IsRecord = False
                Else
                    .IsRecord = True
                End If
                ' Text values are trimmed before storing, and the position is stored as its list
                ' value.
                .BranchCode = cboBranch.SelectedValue.ToString
                .VCode = txtCode.Text.Trim
                .Name = txtName.Text.Trim
                .Position = cboPosition.SelectedValue.ToString
                .SalesNo = txtSalesNo.Text.Trim
                .VanNo = txtVanNo.Text.Trim
                Result = PersonObj.Save_Person(rPerson)
            End With
            ' A False return without an exception warns the user and keeps the inputs on screen.
            If Not Result Then
                strMsg = "Cannot save the data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtCode.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Only after a save that stored the person does the form go back to insert mode and
            ' reload the grid. After a failure the user's input stays on screen for another try.
            If Result Then
                Clear_Screen()
                _newrow = True
                txtCode.Enabled = _newrow
                Show_Person_Data(cboBranch.SelectedValue.ToString)
            End If
        End Try


    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim dlgResult As DialogResult
        Dim strMsg As String
        ' Some row must be selected, but only the current row's code is passed to Delete_Person
        ' below.
        If Me.dgvDetail.SelectedRows.Count = 0 Then
            strMsg = "Please select at least one item."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        strMsg = "Do you want to delete the data?"
        dlgResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        ' Only an explicit No cancels the delete.
        If dlgResult = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Result = False
        Try
            Result = PersonObj.Delete_Person(cboBranch.SelectedValue.ToString, dgvDetail.CurrentRow.Cells("ColVCode").Value)
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Unlike Save, the form resets and reloads the grid whether the delete returned True,
            ' returned False or raised. No message is shown for a False result.
            Clear_Screen()
            _newrow = True
            txtCode.Enabled = _newrow
            Show_Person_Data(cboBranch.SelectedValue.ToString)
        End Try
    End Sub
    Private Sub dgvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick

    End Sub
    Private Sub dgvDetail_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellClick
        Try
            ' An empty grid keeps insert mode. Otherwise the clicked row is loaded for editing and
            ' the code box is locked.
            If Me.dgvDetail.Rows.Count = 0 Then
                _newrow = True
            Else
                _newrow = False
            End If
            txtCode.Enabled = _newrow
            Show_Person_Data_Info(dgvDetail.CurrentRow)
        Catch ex As Exception

        End Try

    End Sub

#End Region
End Class
