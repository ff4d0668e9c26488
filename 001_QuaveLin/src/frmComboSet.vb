''' <summary>
''' Edits one combo-set promotion of type CBS. Each promotion has a header (number, description,
''' optional maximum set count, a date range or an always-on flag, a note and a multi-group flag)
''' and a grid of groups, each with a quantity per set. On load the form clears the screen, fills
''' the shared rHeader and dsData through ComboSetObj, and then sets the buttons from the permission
''' record of the given group and task. Groups are staged in the in-memory ComboSetGroup table and
''' reach the database only when Save_ComboSet_Promotion rewrites the header and every group row in
''' one transaction. The save, delete and approve routines roll back in Finally any transaction
''' still open, and close rolls back in its Catch.
''' </summary>
Public Class frmComboSet

    ''' <summary>
    ''' Group and task keys set by the caller. Set_Permission passes them to GroupPermissionObj to
    ''' fetch the permission record.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String
    Private _parent_menu As String = ""
    ''' <summary>
    ''' True while the shown promotion has not been saved yet. Clear_Screen locks the number box
    ''' only when this is False, Set_Permission uses it when Modified is denied, ComboSet_Step saves
    ''' first when it is True, and a successful save sets it to False.
    ''' </summary>
    Private _NewRecord As Boolean
    ''' <summary>
    ''' Promotion number the Load handler shows. A successful save overwrites it with the saved
    ''' number.
    ''' </summary>
    Private _CSetNo As String = ""


    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Filled by Set_Permission. The new, edit and save handlers read its Created, Modified and
    ''' Approved values, and ComboSet_Step passes it to the step dialog.
    ''' </summary>
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord

    Private ComboSetObj As New ComboSet
    Private GroupObj As New PromGroup
    Private CustObj As New Customer

    ''' <summary>
    ''' Promotion type passed with the promotion number to the customer-link delete and to the
    ''' attribute dialog.
    ''' </summary>
    Private Const promotiontype As String = "CBS"

    ''' <summary>
    ''' Header of the shown promotion. Show_ComboSet_Data replaces it on each load, Set_Permission
    ''' reads its Approved value, and Save_ComboSet_Promotion writes the screen values into it,
    ''' keeping the Ordering of the loaded record.
    ''' </summary>
    Dim rHeader As New ComboSet.Header
    ''' <summary>
    ''' Reused for every group row during a save. Each field is overwritten before each insert, so
    ''' no value carries over from the previous row.
    ''' </summary>
    Dim rDetailGroup As New ComboSet.Group
    Dim rDetailStep As New ComboSet.Detail

    ''' <summary>
    ''' Holds the ComboSetGroup table that dgDetail shows, keyed on GroupCode. Changes stay in
    ''' memory until Save_ComboSet_Promotion copies every row to the database.
    ''' </summary>
    Dim dsData As New DataSet

    ''' <summary>
    ''' These write-only inputs must be set before the form is shown, because the Load handler reads
    ''' the group, task, new-record and number values.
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
    Friend WriteOnly Property Parent_Menu() As String
        Set(ByVal Value As String)
            _parent_menu = Value
        End Set
    End Property
    Public WriteOnly Property NewRecord() As Boolean
        Set(ByVal Value As Boolean)
            _NewRecord = Value
        End Set
    End Property
    Public WriteOnly Property CSetNo() As String
        Set(ByVal Value As String)
            _CSetNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Clear_Screen runs first because Show_ComboSet_Data fills header fields only when a record
    ''' exists. Set_Permission runs after loading so that it sees the shown promotion number.
    ''' </summary>
    Private Sub frmComboSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)
        Clear_Screen()
        Show_ComboSet_Data(_CSetNo)
        Set_Permission()

        Cursor.Current = Cursors.Default
    End Sub
#Region "Procedure"
    ''' <summary>
    ''' Resets every header control and every group-entry control, and unbinds the grid. It leaves
    ''' dsData and rHeader as they are; Load and the lookup handler call Show_ComboSet_Data right
    ''' after it to refill them.
    ''' </summary>
    Private Sub Clear_Screen()
        Try
            Me.btnApproved.Enabled = False
            Me.btnApproved.Visible = False

            ' An existing promotion keeps its number fixed. For a new record the box's enabled
            ' state is left unchanged.
            If _NewRecord = False Then
                Me.txtCSetNo.Enabled = False
            End If

            Me.txtCSetNo.Text = ""

            Me.txtCSetDesc.Text = ""
            Me.txtMaximumSet.Text = ""
            Me.chbMaximumSet.Checked = False
            Me.txtMaximumSet.Enabled = False
            Me.txtMaximumSet.Visible = False
            Me.chbAlway.Checked = False
            ' The date pickers are enabled because chbAlway was just unchecked. Their Visible
            ' state and their labels are not reset here.
            Me.dtStartDate.Enabled = Not Me.chbAlway.Checked
            Me.dtEndDate.Enabled = Not Me.chbAlway.Checked
            Me.chbMultiGroup.Checked = False
            Me.txtNote.Text = ""

            Me.txtCode.Text = ""
            Me.lblDescription.Text = ""
            Me.lblMinimumSKU.Text = ""
            Me.txtQtyPerSet.Text = ""

            Me.dgDetail.DataSource = Nothing
        Catch ex As Exception
        Finally
            Me.txtCSetNo.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Turns the permission record for the group and task into button states. It reads txtCSetNo
    ''' and rHeader.Approved, so the approve button is right only after Show_ComboSet_Data has run.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            ' Kept in rGroupPermission, so later handlers use the same permissions without another
            ' lookup.
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

            With rGroupPermission
                ' Admin group names, compared trimmed and lower-case, skip every permission check.
                ' They get the approve button only when an unapproved promotion number is shown.
                Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"
                        ' In the admin branch the save and group buttons keep whatever state they
                        ' already had.
                        If Me.txtCSetNo.Text.Trim <> "" AndAlso rHeader.Approved <> 1 Then
                            Me.btnApproved.Enabled = True
                            Me.btnApproved.Visible = True
                        End If
                    Case Else
                        If .Created = RecordPermission.Allow Then
                            Me.btnSave.Enabled = True
                            Me.btnNewGroup.Enabled = True
                        Else
                            Me.btnSave.Enabled = False
                            Me.btnNewGroup.Enabled = False
                        End If

                        ' Without Modified, btnSave stays enabled only for a new promotion that
                        ' Created allows.
                        If .Modified = RecordPermission.Allow Then
                            Me.btnSave.Enabled = True
                            Me.btnEditGroup.Enabled = True
                        Else
                            ' Example: Created allowed and Modified denied on an existing record.
                            ' The Created step enables save and new-group, then this line turns
                            ' save off again because _NewRecord is False, so only new-group stays
                            ' enabled.
                            Me.btnSave.Enabled = (.Created = RecordPermission.Allow AndAlso _NewRecord)
                            Me.btnEditGroup.Enabled = False
                        End If

                        ' The approve button appears only for approvers and only when an
                        ' unapproved promotion number is already shown.
                        If .Approved = RecordPermission.Allow Then
                            If Me.txtCSetNo.Text.Trim = "" OrElse rHeader.Approved = 1 Then
                                Me.btnApproved.Enabled = False
                                Me.btnApproved.Visible = False
                            Else
                                Me.btnApproved.Enabled = True
                                Me.btnApproved.Visible = True
                            End If
                        Else
                            Me.btnApproved.Enabled = False
                            Me.btnApproved.Visible = False
                        End If
                End Select
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the header and groups for xCSetNo into rHeader and dsData and shows them. When no
    ''' header is found, the header controls keep their current values, but the group table is still
    ''' fetched and bound.
    ''' </summary>
    Private Sub Show_ComboSet_Data(ByVal xCSetNo As String)
        Try
            ' A new header object is created first, so no field of the previously shown promotion
            ' is passed into the lookup.
            rHeader = New ComboSet.Header
            Call ComboSetObj.Get_ComboSetHeader(rHeader, xCSetNo)

            With rHeader
                If .is_record Then
                    Me.txtCSetNo.Text = .CSetNo
                    Me.txtCSetDesc.Text = .CSetDesc

                    ' A maximum of zero or less means no limit, so the box is hidden and the check
                    ' is cleared. For example, a MaximumSet of 5 checks the box and shows "5".
                    If .MaximumSet > 0 Then
                        Me.chbMaximumSet.Checked = True
                        Me.txtMaximumSet.Visible = True

                        Me.txtMaximumSet.Text = CStr(.MaximumSet)
                    Else
                        Me.chbMaximumSet.Checked = False
                        Me.txtMaximumSet.Visible = False

                        Me.txtMaximumSet.Text = ""
                    End If

                    ' Any nonzero stored flag counts as checked, here and for MultiGroup below.
                    If .Alway = 0 Then
                        Me.chbAlway.Checked = False
                    Else
                        Me.chbAlway.Checked = True
                    End If

                    ' An empty stored date falls back to the current time, so each picker still
                    ' gets a value.
                    If .StartDate = "" Then
                        Me.dtStartDate.Value = Now
                    Else
                        Me.dtStartDate.Value = RevertDateFromLANREROFormat(.StartDate)
                    End If

                    If .EndDate = "" Then
                        Me.dtEndDate.Value = Now
                    Else
                        Me.dtEndDate.Value = RevertDateFromLANREROFormat(.EndDate)
                    End If

                    ' An always-on promotion disables and hides both pickers and their labels.
                    Me.dtStartDate.Enabled = Not Me.chbAlway.Checked
                    Me.dtEndDate.Enabled = Not Me.chbAlway.Checked

                    Me.dtStartDate.Visible = Not Me.chbAlway.Checked
                    Me.dtEndDate.Visible = Not Me.chbAlway.Checked

                    Me.lblStartDate.Visible = Not Me.chbAlway.Checked
                    Me.lblEndDate.Visible = Not Me.chbAlway.Checked

                    Me.txtNote.Text = .Note

                    If .MultiGroup = 0 Then
                        Me.chbMultiGroup.Checked = False
                    Else
                        Me.chbMultiGroup.Checked = True
                    End If
                End If

                ' A new DataSet replaces the old one, so any group edits that were not saved are
                ' dropped.
                dsData = New DataSet
                ' The group query uses the number in rHeader, not the xCSetNo argument.
                Call ComboSetObj.Select_ComboSetGroup(dsData, .CSetNo)

                Dim PK(0) As DataColumn

                ' With GroupCode as the primary key, Rows.Find can locate a group by code in
                ' btnAddAndEdit and in the double-click handler. Adding a row whose code is
                ' already present raises a constraint error.
                PK(0) = dsData.Tables("ComboSetGroup").Columns("GroupCode")
                dsData.Tables("ComboSetGroup").PrimaryKey = PK

                Me.dgDetail.DataSource = dsData.Tables("ComboSetGroup").DefaultView

                ' When several groups are allowed, the entry panel stays open. Otherwise it opens
                ' only while the grid is empty. For example, with multi-group off and one row
                ' loaded, the panel is disabled.
                If Me.chbMultiGroup.Checked Then
                    Me.pnlGroup.Enabled = True
                Else
                    If Me.dgDetail.RowCount = 0 Then
                        Me.pnlGroup.Enabled = True
                    Else
                        Me.pnlGroup.Enabled = False
                    End If
                End If

                ' An approved promotion hides the approve button. Set_Permission sets this button
                ' again after loading.
                If rHeader.Approved = 1 Then
                    Me.btnApproved.Enabled = False
                    Me.btnApproved.Visible = False
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_ComboSet_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the step dialog for the shown promotion and returns its result. A new record is saved
    ''' first, after the user answers Yes. If the user answers No or the save fails, the function
    ''' returns the default DialogResult.None, so the caller does not open the attribute dialog.
    ''' </summary>
    Private Function ComboSet_Step() As DialogResult
        Try
            If _NewRecord Then
                Dim xMsg As String = "Do you want to save the data?"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Comfirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                    Exit Function
                Else
                    If Not Save_ComboSet_Promotion() Then Exit Function
                End If
            End If

            Dim frm As New frmComboSet_Step
            With frm
                .lblCSetNo.Text = txtCSetNo.Text.Trim
                .lblCSetDesc.Text = txtCSetDesc.Text.Trim
                .GroupPermission = rGroupPermission
                ' ShowDialog blocks until the step dialog closes, and its result becomes the
                ' return value.
                ComboSet_Step = .ShowDialog
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ComboSet_Step", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Writes the header, then the full set of group rows, inside one transaction. It returns True
    ''' only when every write succeeds. btnSave changes the approve button only on True, and
    ''' ComboSet_Step opens the step dialog only on True.
    ''' </summary>
    Private Function Save_ComboSet_Promotion() As Boolean
        Save_ComboSet_Promotion = False

        ' The transaction begins before the Try, so the rollback in Finally covers every exit,
        ' including an exception while converting the maximum set.
        ComboSetObj.BEGIN_TRANS()

        Try
            With rHeader
                .CSetNo = txtCSetNo.Text.Trim
                .CSetDesc = Me.txtCSetDesc.Text.Trim

                If Me.chbAlway.Checked Then
                    .Alway = 1
                Else
                    .Alway = 0
                End If
                ' Both dates are saved from the pickers even when always-on is checked.
                .StartDate = CV.StringDateEN(dtStartDate.Value)
                .EndDate = CV.StringDateEN(dtEndDate.Value)

                If Me.chbMaximumSet.Checked Then
                    ' When the box is checked, it must hold a number in Short range. Otherwise
                    ' CShort throws, the Catch returns False and Finally rolls back. For example,
                    ' "" and "40000" both fail.
                    .MaximumSet = CShort(Me.txtMaximumSet.Text)
                Else
                    .MaximumSet = 0
                End If

                .Note = Me.txtNote.Text.Trim

                If Me.chbMultiGroup.Checked Then
                    .MultiGroup = 1
                Else
                    .MultiGroup = 0
                End If

                ' Every save clears the approval, so an edited promotion needs approval again.
                .Approved = 0

                ' The loaded header's Ordering is kept. Only a zero value is replaced by the
                ' result of Get_Max_Ordering_ComboSet.
                If .Ordering = 0 Then
                    .Ordering = CShort(ComboSetObj.Get_Max_Ordering_ComboSet())
                End If

                Save_ComboSet_Promotion = ComboSetObj.Save_ComboSetHeader(rHeader)

                If Save_ComboSet_Promotion Then
                    ' From here the form treats the promotion as existing, so ComboSet_Step no
                    ' longer asks to save first, and Set_Permission's new-record case no longer
                    ' applies.
                    Me._NewRecord = False

                    rHeader.is_record = True
                    Me._CSetNo = rHeader.CSetNo

                    ' The form stays disabled during the group rewrite and is enabled again in
                    ' Finally on every path.
                    Me.Enabled = False
                    ' The stored groups are deleted and every row of the in-memory table is
                    ' inserted again, so a commit leaves exactly the grid's groups. An empty table
                    ' leaves the promotion with no groups.
                    ComboSetObj.Delete_ComboSetGroup(txtCSetNo.Text.Trim)
                    For Each rowdata As DataRow In dsData.Tables("ComboSetGroup").Rows
                        With rDetailGroup
                            .is_record = False
                            .CSetNo = txtCSetNo.Text.Trim

                            .GroupCode = CV.String(rowdata.Item("GroupCode"))
                            .QtyPerSet = CV.Integer(rowdata.Item("QtyPerSet"))

                            Save_ComboSet_Promotion = ComboSetObj.Save_ComboSetGroup(rDetailGroup)
                        End With
                        ' The first failed insert stops the loop, and the False result leads to
                        ' the rollback below.
                        If Not Save_ComboSet_Promotion Then Exit For
                        ' Lets queued UI messages run between rows. The form is disabled meanwhile,
                        ' so no other handler runs while the transaction is still open.
                        Application.DoEvents()
                    Next
                End If
            End With

            If Save_ComboSet_Promotion Then
                ComboSetObj.COMMIT_TRANS()

                Dim xMsg As String = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Save Promotion", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                ComboSetObj.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            ' An exception always makes the result False, even if the header was already written,
            ' because Finally then rolls it back.
            Save_ComboSet_Promotion = False

            MessageBox.Show(ex.Message, "Save_ComboSet_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Enabled = True
            ' Rolls back only a transaction left open, such as when an exception skipped both the
            ' commit and the rollback above.
            If ComboSetObj.Exist_Transaction Then
                ComboSetObj.ROLLBACK_TRANS()
            End If
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Clears the screen and loads the promotion chosen in the lookup dialog. A cancelled lookup
    ''' leaves the screen as it was.
    ''' </summary>
    Private Sub btnLookupComboSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupComboSet.Click
        Try
            Dim frmReturn As New frmLookupComboSet
            If frmReturn.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Call Clear_Screen()

                txtCSetNo.Text = frmReturn.Selected_Lookup
                Call Show_ComboSet_Data(txtCSetNo.Text.Trim)
            End If
            frmReturn = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupProm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when Created is allowed. It clears the screen and unlocks the number box so a new
    ''' number can be typed.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rGroupPermission.Created = RecordPermission.Allow Then
            Try
                Call Clear_Screen()
                txtCSetNo.Enabled = True
                txtCSetNo.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Runs only when Modified is allowed. It keeps the number locked and unlocks the description.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rGroupPermission.Modified = RecordPermission.Allow Then
            Try
                txtCSetNo.Enabled = False
                txtCSetDesc.Enabled = True
                txtCSetDesc.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, deletes the customer links, group rows, detail rows and header for the
    ''' shown number in one transaction, with all child rows removed before the header.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If txtCSetNo.Text.Trim = "" Then Exit Sub

        Dim xMsg As String = "Are you sure you want to delete data?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg) & vbNewLine & CSQ(txtCSetNo.Text.Trim), "Remove Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            txtCSetNo.Focus()
            Exit Sub
        End If

        ComboSetObj.BEGIN_TRANS()

        Try
            CustObj.Delete_CustPromotion_ByPromotion(promotiontype, txtCSetNo.Text.Trim)

            ComboSetObj.Delete_ComboSetGroup(txtCSetNo.Text.Trim)
            ComboSetObj.Delete_ComboSetDetail(txtCSetNo.Text.Trim)
            ComboSetObj.Delete_ComboSetHeader(txtCSetNo.Text.Trim)

            ComboSetObj.COMMIT_TRANS()

            Clear_Screen()

            xMsg = "The data have been successfully deleted."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Delete Promotion", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ' Any failed delete undoes all earlier deletes, and the screen keeps showing the
            ' promotion.
            ComboSetObj.ROLLBACK_TRANS()

            MessageBox.Show(ex.Message, "btnDelete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If ComboSetObj.Exist_Transaction Then
                ComboSetObj.ROLLBACK_TRANS()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' A number, a description and at least one grid row are all required before saving.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtCSetNo.Text.Trim = "" OrElse txtCSetDesc.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetNo.Focus()

            Exit Sub
        End If

        If dgDetail.RowCount = 0 Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCode.Focus()
            Exit Sub

        End If

        Try
            ' After a successful save, admins and approvers get the approve button. For any other
            ' user, DialogResult is set to OK, which closes the form when it was opened with
            ' ShowDialog.
            If Save_ComboSet_Promotion() Then
                With rGroupPermission
                    Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                        Case "melvero", "admin", "administrator", "administrators"
                            Me.btnApproved.Enabled = True
                            Me.btnApproved.Visible = True
                        Case Else
                            If .Approved = RecordPermission.Allow Then
                                Me.btnApproved.Enabled = True
                                Me.btnApproved.Visible = True
                            Else
                                Me.DialogResult = Windows.Forms.DialogResult.OK
                            End If
                    End Select
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rolls back any open transaction first. Then, when Exist_ComboSetDetail finds no detail rows
    ''' for the shown number, the whole promotion is deleted in one transaction before the form
    ''' closes. For example, a promotion saved with groups but no details is removed on close.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If ComboSetObj.Exist_Transaction Then
            ComboSetObj.ROLLBACK_TRANS()
        End If

        Try
            If txtCSetNo.Text.Trim <> "" Then
                If ComboSetObj.Exist_ComboSetDetail(txtCSetNo.Text.Trim) = False Then

                    ComboSetObj.BEGIN_TRANS()

                    CustObj.Delete_CustPromotion_ByPromotion(promotiontype, txtCSetNo.Text.Trim)

                    ComboSetObj.Delete_ComboSetGroup(txtCSetNo.Text.Trim)
                    ComboSetObj.Delete_ComboSetDetail(txtCSetNo.Text.Trim)
                    ComboSetObj.Delete_ComboSetHeader(txtCSetNo.Text.Trim)

                    ComboSetObj.COMMIT_TRANS()

                End If
            End If

            Me.Close()
        Catch ex As Exception
            ' On error, Me.Close is skipped, so the form stays open after the rollback.
            If ComboSetObj.Exist_Transaction Then
                ComboSetObj.ROLLBACK_TRANS()
            End If

            MessageBox.Show(ex.Message, "btnClose", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Needs a number and a description first. A chosen group fills the code, description and
    ''' minimum SKU, and the quantity is cleared so it must be typed for that group.
    ''' </summary>
    Private Sub btnLookupGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupGroup.Click
        If txtCSetNo.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetNo.Focus()

            Exit Sub
        End If

        If txtCSetDesc.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetDesc.Focus()

            Exit Sub
        End If

        Try
            Dim frmReturn As New frmLookupGroup
            If frmReturn.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtCode.Text = frmReturn.GroupCode
                lblDescription.Text = GroupObj.GetGroupDesc(frmReturn.GroupCode)
                lblMinimumSKU.Text = CStr(GroupObj.Get_MinimumSKU(frmReturn.GroupCode))
                txtQtyPerSet.Text = ""
                txtQtyPerSet.Focus()
            Else
                txtCode.Focus()
            End If

            With frmReturn
                .Dispose()
                .Close()
            End With

            frmReturn = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the group entry dialog to create a new group and puts its code and description into
    ''' the entry fields. Minimum SKU and quantity are not filled here, and any error is ignored.
    ''' </summary>
    Private Sub btnNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewGroup.Click
        If txtCSetNo.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetNo.Focus()

            Exit Sub
        End If

        If txtCSetDesc.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetDesc.Focus()

            Exit Sub
        End If

        Try
            Dim frmReturn As New frmEntryGroup
            With frmReturn
                .NewRow = True
                .GroupCode = ""

                If frmReturn.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtCode.Text = .GroupCode
                    lblDescription.Text = GroupObj.GetGroupDesc(.GroupCode)
                End If

                .Dispose()
                .Close()
            End With
            frmReturn = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the group entry dialog on the group whose code is in txtCode, then shows the code and
    ''' description it returns.
    ''' </summary>
    Private Sub btnEditGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditGroup.Click
        If txtCSetNo.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetNo.Focus()

            Exit Sub
        End If

        If txtCSetDesc.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetDesc.Focus()

            Exit Sub
        End If


        If txtCode.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "GroupCode", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            txtCode.Focus()

            Exit Sub
        End If

        Try
            Dim frmReturn As New frmEntryGroup
            With frmReturn
                .NewRow = False
                .GroupCode = txtCode.Text

                If frmReturn.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtCode.Text = .GroupCode
                    lblDescription.Text = GroupObj.GetGroupDesc(.GroupCode)
                End If

                .Dispose()
                .Close()
            End With
            frmReturn = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checks the entry fields, then adds the group to the in-memory table or updates the row with
    ''' the same code. Nothing is written to the database until the promotion is saved.
    ''' </summary>
    Private Sub btnAddAndEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAndEdit.Click
        If txtCode.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Code", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCode.Focus()

            Exit Sub
        End If

        If lblDescription.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Desc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCode.Focus()

            Exit Sub
        End If

        ' The quantity must convert to a value above zero, so 0 or a negative entry is rejected.
        If CV.Integer(txtQtyPerSet.Text.Trim) <= 0 Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "QtyPerSet", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCode.Focus()

            Exit Sub
        End If

        ' Without multi-group, a grid that already holds one row blocks any add, even an update of
        ' that same group. Double-clicking the row first moves it out so it can be changed.
        If chbMultiGroup.Checked = False AndAlso dgDetail.RowCount = 1 Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Data Grid", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If

        Try
            With Me.dsData.Tables("ComboSetGroup")
                If .Rows.Count > 0 Then

                    ' Find uses the GroupCode key. IndexOf returns -1 when no row is found, and -1
                    ' marks a new code.
                    Dim row As Integer = .Rows.IndexOf(.Rows.Find(Me.txtCode.Text.Trim))

                    If row = -1 Then '' New group create
                        Dim rows As DataRow = .NewRow()

                        rows("GroupCode") = Me.txtCode.Text.Trim
                        rows("GroupDesc") = Me.lblDescription.Text.Trim

                        ' MinimumSKU comes from the label that the group lookup filled.
                        rows("MinimumSKU") = CV.Short(Me.lblMinimumSKU.Text.Trim)
                        rows("QtyPerSet") = CV.Short(Me.txtQtyPerSet.Text.Trim)

                        .Rows.Add(rows)
                    Else ''Group code replace
                        ' An existing code keeps its row and position; only the description,
                        ' minimum SKU and quantity change.
                        .Rows(row).BeginEdit()

                        .Rows(row)("GroupDesc") = Me.lblDescription.Text.Trim

                        .Rows(row)("MinimumSKU") = CV.Short(Me.lblMinimumSKU.Text.Trim)
                        .Rows(row)("QtyPerSet") = CV.Short(Me.txtQtyPerSet.Text.Trim)

                        .Rows(row).EndEdit()
                    End If
                Else
                    Dim rows As DataRow = .NewRow()

                    rows("GroupCode") = Me.txtCode.Text.Trim
                    rows("GroupDesc") = Me.lblDescription.Text.Trim

                    rows("MinimumSKU") = CV.Short(Me.lblMinimumSKU.Text.Trim)
                    rows("QtyPerSet") = CV.Short(Me.txtQtyPerSet.Text.Trim)

                    .Rows.Add(rows)
                End If

                ' Marks all rows as unchanged. The save reads every row regardless of its state.
                .AcceptChanges()
            End With

            If txtCode.Text.Trim = "" Then
                Dim xMsg As String = "Please enter the promotion code."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtCode.Focus()
            End If

            ' The entry fields are cleared for the next group.
            txtCode.Text = ""

            lblDescription.Text = ""
            lblMinimumSKU.Text = ""
            txtQtyPerSet.Text = ""

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddAndEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.txtCode.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Needs a number, a description and at least one group. When the step dialog returns OK,
    ''' btnAttribute is clicked in code, so its own checks run before the attribute dialog opens.
    ''' </summary>
    Private Sub btnComboSetStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComboSetStep.Click
        If txtCSetNo.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetNo.Focus()

            Exit Sub
        End If

        If txtCSetDesc.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetDesc.Focus()

            Exit Sub
        End If

        If dgDetail.RowCount = 0 Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCode.Focus()
            Exit Sub

        End If

        Try
            If ComboSet_Step() = Windows.Forms.DialogResult.OK Then
                btnAttribute.PerformClick()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnComboSetStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnViewStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewStep.Click

    End Sub
    ''' <summary>
    ''' Opens the attribute dialog for this promotion type, number and description. Its dialog
    ''' result is not used.
    ''' </summary>
    Private Sub btnAttribute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttribute.Click
        If txtCSetNo.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetNo.Focus()

            Exit Sub
        End If

        If txtCSetDesc.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetDesc.Focus()

            Exit Sub
        End If

        Try
            Dim frmReturn As New frmSelectAttribute
            With frmReturn
                .PromType = promotiontype
                .PromNo = txtCSetNo.Text.Trim
                .Description = txtCSetDesc.Text.Trim
                .ShowDialog()

                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAttribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' After confirmation, approves the shown promotion in its own transaction, updates linked
    ''' customers, and on success hides the button and sets DialogResult to OK.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If txtCSetNo.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetNo.Focus()

            Exit Sub
        End If

        If txtCSetDesc.Text.Trim = "" Then
            Dim xMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            txtCSetDesc.Focus()

            Exit Sub
        End If

        Try
            Dim xMsg As String = "Do you want to approve the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg) & vbNewLine & CSQ(txtCSetNo.Text.Trim), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If

            ' Any transaction left open earlier is rolled back, so the approval starts a
            ' transaction of its own.
            If ComboSetObj.Exist_Transaction Then
                ComboSetObj.ROLLBACK_TRANS()
            End If

            ComboSetObj.BEGIN_TRANS()

            Dim result As Boolean = ComboSetObj.Approved_Promotion(txtCSetNo.Text.Trim)
            ' The customer update runs only when customers are linked. When it runs, both it and
            ' the approval must succeed for the commit.
            If CustObj.Exist_Customer_ComboSet(txtCSetNo.Text.Trim) Then
                ' AndAlso skips the customer update when the approval has already failed.
                result = result AndAlso CustObj.Update_Customer_ComboSet(txtCSetNo.Text.Trim)
            End If

            If result Then
                ComboSetObj.COMMIT_TRANS()

                xMsg = "Tha data have been successfully approved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg) & vbNewLine & CSQ(txtCSetNo.Text.Trim), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                btnApproved.Enabled = False
                btnApproved.Visible = False

                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ComboSetObj.ROLLBACK_TRANS()
            End If

        Catch ex As Exception
            ' The catch rolls back at once; the check in Finally then finds no open transaction.
            ComboSetObj.ROLLBACK_TRANS()

            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If ComboSetObj.Exist_Transaction Then
                ComboSetObj.ROLLBACK_TRANS()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Enter reloads the header and groups for the typed number, which drops unsaved group edits.
    ''' Set_Permission is not run again here, and errors are ignored.
    ''' </summary>
    Private Sub txtCSetNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCSetNo.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    Show_ComboSet_Data(txtCSetNo.Text.Trim)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtCSetNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCSetNo.TextChanged

    End Sub
    Private Sub chbAlway_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAlway.CheckedChanged

    End Sub
    ''' <summary>
    ''' Click fires after Checked has toggled, so the pickers and their labels are hidden as soon as
    ''' always-on becomes checked.
    ''' </summary>
    Private Sub chbAlway_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAlway.Click
        Try
            Me.dtStartDate.Visible = Not Me.chbAlway.Checked
            Me.dtEndDate.Visible = Not Me.chbAlway.Checked

            Me.lblStartDate.Visible = Not Me.chbAlway.Checked
            Me.lblEndDate.Visible = Not Me.chbAlway.Checked

        Catch ex As Exception
        End Try
    End Sub
    Private Sub chbMultiGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMultiGroup.CheckedChanged

    End Sub
    Private Sub chbMultiGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMultiGroup.Click
        Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDetail.CellContentClick

    End Sub
    Private Sub dgDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.Click
    End Sub

    ''' <summary>
    ''' Moves the double-clicked group back into the entry fields and removes it from the table, so
    ''' it can be changed and added again with btnAddAndEdit. The group code is read from the grid's
    ''' first column.
    ''' </summary>
    Private Sub dgDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.DoubleClick
        Try
            Dim row As Integer = -1

            With Me.dsData.Tables("ComboSetGroup")
                Dim GroupCode As String = ""

                If .Rows.Count > 0 Then
                    GroupCode = dgDetail(0, dgDetail.CurrentRow.Index).Value.ToString

                    row = .Rows.IndexOf(.Rows.Find(GroupCode))

                    If row <> -1 Then
                        Me.txtCode.Text = .Rows(row)("GroupCode")
                        Me.lblDescription.Text = .Rows(row)("GroupDesc")

                        Me.lblMinimumSKU.Text = .Rows(row)("MinimumSKU")
                        Me.txtQtyPerSet.Text = .Rows(row)("QtyPerSet")

                        ' Removing the row and enabling the panel lets a single-group promotion
                        ' accept the edited group again.
                        .Rows.RemoveAt(row)

                        Me.pnlGroup.Enabled = True
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chbMaximumSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMaximumSet.CheckedChanged

    End Sub
    ''' <summary>
    ''' Checking shows and enables the maximum box; unchecking hides it. The text is cleared either
    ''' way, so after a new check the save fails until a number is typed.
    ''' </summary>
    Private Sub chbMaximumSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMaximumSet.Click
        Try
            Me.txtMaximumSet.Enabled = Me.chbMaximumSet.Checked
            Me.txtMaximumSet.Visible = Me.chbMaximumSet.Checked

            txtMaximumSet.Text = ""
        Catch ex As Exception
        End Try
    End Sub


End Class
