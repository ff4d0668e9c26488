Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class frmComboSet_Wizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Write-only: the caller passes the value in, but nothing can read it back through this
    ''' property. The value is stored as given, with no check, so Nothing or an empty string is kept
    ''' unchanged.
    ''' </summary>
    Friend WriteOnly Property TaskID As String
        Set(value As String)
            _TaskID = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as TaskID: stored without any check and readable only through the backing field.
    ''' </summary>
    Friend WriteOnly Property GroupID As String
        Set(value As String)
            _GroupID = value
        End Set
    End Property

#Region "Wizard"
    ''' <summary>
    ''' The wizard's four pages in order: header, groups, step (discount or free goods), summary.
    ''' </summary>
    Private Sub frmComboSet_Wizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Panels, language and the permission record must all be ready before the first page is
        ' shown. Set_Permission fills rGroupPermission, which btnFinish_Click reads later for the
        ' approve button.
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ' The array order sets the page index used everywhere else: Check_Panel(0..2) validates by
        ' this index, and the last entry is treated as the summary page.
        WizardPanel = New Panel() {pnlHeader, pnlDetailGroup, pnlDetailFree, pnlSummaryDefault}
        Clear_Screen()
        Set_Permission()
        current_panel = 0
        Show_Panel(current_panel)
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Clear_Screen()
        Try
            ' Resets the form to a blank new promotion with a fresh header record. Ordering on
            ' that header is back at its default, so a later save takes a new ordering value.
            _NewRecord = True
            rHeader = New ComboSet.Header
            txtCSetNo.Text = "" : txtCSetDesc.Text = "" : txtNote.Text = ""
            chbMaximumSet.Checked = False : txtMaximumSet.Text = "" : txtMaximumSet.Visible = False
            chbAlway.Checked = False
            dtStartDate.Value = Now : dtEndDate.Value = Now
            txtGroupCode.Text = "" : lblDescription.Text = "" : lblMinimumSKU.Text = "" : txtQtyPerSet.Text = ""

            dsData = New DataSet
            ' Loads the ComboSetGroup table that acts as the in-memory list of groups in the set.
            ' Save_ComboSet_Wizard writes this list back row by row.
            Call ComboSetObj.Select_ComboSetGroup(dsData, "")
            Dim PK(0) As DataColumn
            PK(0) = dsData.Tables("ComboSetGroup").Columns("GroupCode")
            ' GroupCode becomes the primary key so Rows.Find works in btnAddAndEdit_Click and
            ' dgDetail_DoubleClick, and the same group can't be added twice.
            dsData.Tables("ComboSetGroup").PrimaryKey = PK
            dgDetail.AutoGenerateColumns = False
            dgSummary.AutoGenerateColumns = False
            dgDetail.DataSource = dsData.Tables("ComboSetGroup").DefaultView
            ' Both grids share one DefaultView, so adding or removing a group on the groups page
            ' shows on the summary page at once.
            dgSummary.DataSource = dsData.Tables("ComboSetGroup").DefaultView

            ' Setting this in code raises the radio CheckedChanged handlers, which enable the
            ' free-goods box and disable the discount box.
            rdoFreeProduct.Checked = True
            rdoAvgByQty1.Checked = True
            txtDiscountBaht.Text = ""
            chbFreeGroup.Checked = False
            txtFreeCode.Text = "" : lblFreeDesc.Text = "" : txtFreeQty.Text = "" : txtFreeGLAccount.Text = ""
            For i As Integer = 1 To 4
                FreeCode(i).Text = "" : FreeQty(i).Text = "" : FreeGL(i).Text = ""
                CType(gbFreeItem.Controls("lblFreeDesc" & i), Label).Text = ""
                ' Clearing the data source empties each unit list until a product is looked up
                ' again for that row.
                FreeUnit(i).DataSource = Nothing
            Next
            ' Set explicitly because assigning False to an already unchecked chbFreeGroup raises
            ' no CheckedChanged, so its handler would not reset these boxes.
            gbFreeGroup.Enabled = False : gbFreeItem.Enabled = True

            btnApproved.Enabled = False : btnApproved.Visible = False
            ' Approve and attributes stay off until the promotion has been saved through
            ' btnFinish_Click.
            btnAttribute.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Clear_Screen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Set_Permission()
        Try
            ' Uses the values given through the write-only GroupID and TaskID properties, so those
            ' must be set before the form loads.
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            With rGroupPermission
                ' Users in these groups skip every check, so the five buttons keep whatever
                ' enabled state they already had. Anyone else gets create and modify rights
                ' applied per button.
                Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"
                    Case Else
                        btnFinish.Enabled = (.Created = RecordPermission.Allow)
                        btnNewGroup.Enabled = (.Created = RecordPermission.Allow)
                        btnNewGroupFree.Enabled = (.Created = RecordPermission.Allow)
                        btnEditGroup.Enabled = (.Modified = RecordPermission.Allow)
                        btnEditGroupFree.Enabled = (.Modified = RecordPermission.Allow)
                End Select
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_Panel(ByVal index As Integer)
        For i As Integer = 0 To WizardPanel.Length - 1
            WizardPanel(i).Dock = DockStyle.Fill
            ' Only one page is visible at a time. For example, index 2 shows pnlDetailFree and
            ' hides the other three.
            WizardPanel(i).Visible = (i = index)
        Next
        ' With four pages, index 3 is the summary: Next is disabled, Finish appears and the
        ' summary labels are refreshed. At index 0 Previous is disabled.
        Summary_Panel = (index = WizardPanel.Length - 1)
        btnPrevious.Enabled = (index > 0)
        btnNext.Enabled = Not Summary_Panel
        btnFinish.Visible = Summary_Panel
        If Summary_Panel Then Show_Summary()
    End Sub
    Private Sub Show_Summary()
        lblCSetNo.Text = txtCSetNo.Text.Trim
        lblCSetDesc.Text = txtCSetDesc.Text.Trim
        ' When the always option is checked, the summary shows the checkbox caption instead of the
        ' date range.
        If chbAlway.Checked Then
            lblEffectiveDate.Text = chbAlway.Text
        Else
            lblEffectiveDate.Text = Format(dtStartDate.Value, "dd/MM/yyyy") & " - " & Format(dtEndDate.Value, "dd/MM/yyyy")
        End If
        lblNote.Text = txtNote.Text.Trim
        gbDiscountView.Visible = rdoDiscount.Checked
        lblDiscountBaht.Text = txtDiscountBaht.Text
        ' Shows the caption of whichever averaging option is checked. If the first is unchecked,
        ' the second caption is used.
        lblAvgDiscountBy.Text = IIf(rdoAvgByQty1.Checked, rdoAvgByQty1.Text, rdoAvgByAmt1.Text)
        lblFreeByGroupItem.Text = IIf(chbFreeGroup.Checked, gbFreeGroup.Text, gbFreeItem.Text)
        lblFreeByGroupItem.Visible = rdoFreeProduct.Checked
        ' Each of the four summary lines is blanked first, so lines left over from an earlier
        ' visit don't remain.
        For i As Integer = 1 To 4
            Dim lbl As Label = CType(pnlSummaryDefault.Controls("lblFree" & i), Label)
            lbl.Text = ""
            If rdoFreeProduct.Checked Then
                If chbFreeGroup.Checked Then
                    ' In group mode only the first summary line is used, built as code,
                    ' description, "=" and quantity.
                    If i = 1 Then lbl.Text = txtFreeCode.Text & " " & lblFreeDesc.Text & " = " & txtFreeQty.Text
                ElseIf FreeCode(i).Text <> "" Then
                    lbl.Text = FreeCode(i).Text & " = " & FreeQty(i).Text & " " & FreeUnit(i).Text
                End If
            End If
        Next
    End Sub
    Private Function FreeCode(ByVal i As Integer) As TextBox
        ' Finds the control by name among gbFreeItem's direct controls. For example, i = 2 gives
        ' txtFreeCode2. FreeQty, FreeUnit and FreeGL follow the same naming pattern.
        Return CType(gbFreeItem.Controls("txtFreeCode" & i), TextBox)
    End Function
    Private Function FreeQty(ByVal i As Integer) As TextBox
        Return CType(gbFreeItem.Controls("txtFreeQty" & i), TextBox)
    End Function
    Private Function FreeUnit(ByVal i As Integer) As ComboBox
        Return CType(gbFreeItem.Controls("cboFreeUnit" & i), ComboBox)
    End Function
    Private Function FreeGL(ByVal i As Integer) As TextBox
        Return CType(gbFreeItem.Controls("txtFreeGLAccount" & i), TextBox)
    End Function
    Private Sub Show_UnitOfItem(ByVal cbo As ComboBox, ByVal xItemCode As String)
        ' Binds the unit list to the first table returned for the item code. Users see UnitName,
        ' while SelectedValue gives UnitCode.
        Dim ds As DataSet = UnitOfItemObj.GetUnit(xItemCode)
        cbo.DataSource = ds.Tables(0)
        cbo.DisplayMember = "UnitName"
        cbo.ValueMember = "UnitCode"
    End Sub
    ''' <summary>
    ''' Each page must be complete before the next one opens: the header needs a number and a
    ''' description (and a maximum when that option is on), the groups at least one row, and the
    ''' step a discount amount or valid free goods.
    ''' </summary>
    Friend Function Check_Panel(ByVal index As Integer) As Boolean
        Dim xMsg As String = "Invalid data."
        Select Case index
            Case 0
                ' Checks run in order and stop at the first failure, putting focus on the control
                ' that needs fixing.
                If txtCSetNo.Text.Trim = "" Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtCSetNo.Focus() : Return False
                End If
                If txtCSetDesc.Text.Trim = "" Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtCSetDesc.Focus() : Return False
                End If
                ' With the maximum option on, a value of 0 or less is rejected. For example, "0"
                ' fails and focus goes to the maximum box.
                If chbMaximumSet.Checked AndAlso CV.Integer(txtMaximumSet.Text) <= 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Maximum Set", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtMaximumSet.Focus() : Return False
                End If
            Case 1
                ' An empty group list blocks leaving the groups page, and focus goes to the lookup
                ' button to add one.
                If dsData.Tables("ComboSetGroup").Rows.Count = 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Data Grid", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    btnLookupGroup.Focus() : Return False
                End If
            Case 2
                ' Validating the step page also fills rDetailFree as a side effect.
                ' Save_ComboSet_Wizard writes that record, so this check has to run before saving.
                Return Fill_Detail(rDetailFree)
        End Select
        Return True
    End Function
    Friend Function Fill_Detail(ByRef xDetail As ComboSet.Detail) As Boolean
        ' The set's break is the total QtyPerSet of the groups on the groups page.
        Dim xBreakByQty As Integer = 0
        ' For example, two groups with QtyPerSet 2 and 3 give a break of 5.
        For Each row As DataRow In dsData.Tables("ComboSetGroup").Rows
            xBreakByQty += CV.Integer(row("QtyPerSet"))
        Next
        ' The detail is marked as not yet stored before being filled. Save_ComboSet_Wizard marks
        ' it again before writing.
        xDetail.is_record = False
        ' The step rules live in ComboSetStep, which receives the controls themselves and returns
        ' whether the discount or free-goods entry is valid.
        Return ComboSetStep.Fill_ComboSetDetail(xDetail, txtCSetNo.Text.Trim, xBreakByQty, rdoDiscount.Checked, txtDiscountBaht, _
                                                chbFreeGroup.Checked, txtFreeCode, txtFreeQty, txtFreeGLAccount, gbFreeItem)
    End Function
    ''' <summary>
    ''' Saves header, groups and step in one transaction; any failure rolls all of it back.
    ''' </summary>
    Friend Function Save_ComboSet_Wizard() As Boolean
        Dim result As Boolean = False
        ' A transaction left over from another action is discarded so header, groups and step all
        ' share this new one.
        If ComboSetObj.Exist_Transaction Then ComboSetObj.ROLLBACK_TRANS()
        ComboSetObj.BEGIN_TRANS()
        Try
            With rHeader
                .CSetNo = txtCSetNo.Text.Trim
                .CSetDesc = txtCSetDesc.Text.Trim
                ' The always flag and the maximum are stored as 1/0 and a number. With the maximum
                ' option off, 0 is saved whatever the text box holds.
                .Alway = IIf(chbAlway.Checked, 1, 0)
                .StartDate = CV.StringDateEN(dtStartDate.Value)
                .EndDate = CV.StringDateEN(dtEndDate.Value)
                .MaximumSet = IIf(chbMaximumSet.Checked, CShort(CV.Integer(txtMaximumSet.Text)), 0)
                .Note = txtNote.Text.Trim
                ' More than one group row marks the set as multi-group. For example, two rows give
                ' 1 and one row gives 0.
                .MultiGroup = IIf(dsData.Tables("ComboSetGroup").Rows.Count > 1, 1, 0)
                .Approved = 0
                ' Ordering is assigned only while it is still 0. Saving the same header again from
                ' this form keeps the ordering it already received.
                If .Ordering = 0 Then .Ordering = CShort(ComboSetObj.Get_Max_Ordering_ComboSet())
            End With
            Dim old As New ComboSet.Header
            ' Reads any stored header with the same number and copies its is_record flag onto
            ' rHeader. The header save is then told whether this number already exists.
            ComboSetObj.Get_ComboSetHeader(old, rHeader.CSetNo)
            rHeader.is_record = old.is_record
            result = ComboSetObj.Save_ComboSetHeader(rHeader)
            If result Then
                ' Existing group rows for the set are deleted and the whole in-memory list is
                ' inserted again, so the stored groups match the grid exactly.
                ComboSetObj.Delete_ComboSetGroup(rHeader.CSetNo)
                For Each rowdata As DataRow In dsData.Tables("ComboSetGroup").Rows
                    rDetailGroup.is_record = False
                    rDetailGroup.CSetNo = rHeader.CSetNo
                    rDetailGroup.GroupCode = CV.String(rowdata.Item("GroupCode"))
                    rDetailGroup.QtyPerSet = CV.Integer(rowdata.Item("QtyPerSet"))
                    ' A failed group insert marks the result False, but the loop still tries the
                    ' remaining rows. The commit below is then skipped.
                    If Not ComboSetObj.Save_ComboSetGroup(rDetailGroup) Then result = False
                Next
            End If
            If result Then
                ' The step is replaced the same way: delete, then insert rDetailFree as filled
                ' earlier by Check_Panel(2).
                ComboSetObj.Delete_ComboSetDetail(rHeader.CSetNo)
                rDetailFree.is_record = False
                rDetailFree.CSetNo = rHeader.CSetNo
                result = ComboSetObj.Save_ComboSetDetail(rDetailFree)
            End If
            If result Then
                ComboSetObj.COMMIT_TRANS()
                ' Only after a commit does the form record the saved number and stop treating the
                ' promotion as new.
                rHeader.is_record = True
                _NewRecord = False
                _CSetNo = rHeader.CSetNo
            Else
                ComboSetObj.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            result = False
            ComboSetObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Save_ComboSet_Wizard", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Any transaction still open here, including after a failed commit or rollback, is
            ' rolled back before returning.
            If ComboSetObj.Exist_Transaction Then ComboSetObj.ROLLBACK_TRANS()
        End Try
        Return result
    End Function

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Moving forward requires the current page to pass its checks. On the last page the index
        ' stays put.
        If Not Check_Panel(current_panel) Then Exit Sub
        If current_panel < WizardPanel.Length - 1 Then current_panel += 1
        Show_Panel(current_panel)
    End Sub
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' Moving back skips validation, so incomplete pages can be revisited.
        If current_panel > 0 Then current_panel -= 1
        Show_Panel(current_panel)
    End Sub
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        ' Finish revalidates every input page and jumps to the first one that fails. Page 2's
        ' check also refreshes rDetailFree just before the save.
        For i As Integer = 0 To 2
            If Not Check_Panel(i) Then
                current_panel = i
                Show_Panel(current_panel)
                Exit Sub
            End If
        Next
        If Save_ComboSet_Wizard() Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Save Promotion", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' After a successful save Finish is locked, and attributes become available because
            ' the promotion now exists.
            btnFinish.Enabled = False
            btnAttribute.Enabled = True
            ' The same administrator group names always get the approve button. Everyone else gets
            ' it only with approve permission from the record read in Set_Permission.
            Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    btnApproved.Enabled = True : btnApproved.Visible = True
                Case Else
                    btnApproved.Enabled = (rGroupPermission.Approved = RecordPermission.Allow) : btnApproved.Visible = (rGroupPermission.Approved = RecordPermission.Allow)
            End Select
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing discards any transaction still open on ComboSetObj.
        If ComboSetObj.Exist_Transaction Then ComboSetObj.ROLLBACK_TRANS()
        Me.Close()
    End Sub
#End Region

#Region "Group"
    Private Sub btnLookupGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupGroup.Click
        Try
            Dim frmReturn As New frmLookupGroup
            If frmReturn.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' A newly chosen group starts with an empty quantity, so a value from the previous
                ' group isn't reused.
                txtGroupCode.Text = frmReturn.GroupCode
                lblDescription.Text = GroupObj.GetGroupDesc(frmReturn.GroupCode)
                lblMinimumSKU.Text = CStr(GroupObj.Get_MinimumSKU(frmReturn.GroupCode))
                txtQtyPerSet.Text = ""
                txtQtyPerSet.Focus()
            End If
            frmReturn.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewGroup.Click
        Try
            Dim frm As New frmEntryGroup
            With frm
                .NewRow = True
                .GroupCode = ""
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtGroupCode.Text = .GroupCode
                    lblDescription.Text = GroupObj.GetGroupDesc(.GroupCode)
                    lblMinimumSKU.Text = CStr(GroupObj.Get_MinimumSKU(.GroupCode))
                End If
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnNewGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEditGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditGroup.Click
        ' Editing needs a group code in the editor. With a blank code nothing happens.
        If txtGroupCode.Text.Trim = "" Then Exit Sub
        Try
            Dim frm As New frmEntryGroup
            With frm
                .NewRow = False
                .GroupCode = txtGroupCode.Text
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtGroupCode.Text = .GroupCode
                    lblDescription.Text = GroupObj.GetGroupDesc(.GroupCode)
                    lblMinimumSKU.Text = CStr(GroupObj.Get_MinimumSKU(.GroupCode))
                End If
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the group in the editor to the set, or replaces its quantity when already listed.
    ''' </summary>
    Private Sub btnAddAndEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAndEdit.Click
        Dim xMsg As String = "Invalid data."
        ' A description is also required, so a code typed by hand without a lookup or editor
        ' dialog, which leaves the description blank, is rejected.
        If txtGroupCode.Text.Trim = "" OrElse lblDescription.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Code", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            btnLookupGroup.Focus()
            Exit Sub
        End If
        ' The quantity per set must be greater than 0. For example, "0" or a blank box is refused
        ' and focus goes to the quantity box.
        If CV.Integer(txtQtyPerSet.Text.Trim) <= 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "QtyPerSet", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtQtyPerSet.Focus()
            Exit Sub
        End If
        Try
            With dsData.Tables("ComboSetGroup")
                ' Find uses the GroupCode primary key set in Clear_Screen. A missing group is
                ' added as a new row, and a listed one has its values overwritten.
                Dim row As DataRow = .Rows.Find(txtGroupCode.Text.Trim)
                If row Is Nothing Then
                    row = .NewRow()
                    row("GroupCode") = txtGroupCode.Text.Trim
                    row("GroupDesc") = lblDescription.Text.Trim
                    row("MinimumSKU") = CV.Short(lblMinimumSKU.Text.Trim)
                    row("QtyPerSet") = CV.Short(txtQtyPerSet.Text.Trim)
                    .Rows.Add(row)
                Else
                    row("GroupDesc") = lblDescription.Text.Trim
                    row("MinimumSKU") = CV.Short(lblMinimumSKU.Text.Trim)
                    row("QtyPerSet") = CV.Short(txtQtyPerSet.Text.Trim)
                End If
                ' AcceptChanges marks all rows as unchanged. After a successful add or edit the
                ' editor fields are cleared for the next group.
                .AcceptChanges()
            End With
            txtGroupCode.Text = "" : lblDescription.Text = "" : lblMinimumSKU.Text = "" : txtQtyPerSet.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddAndEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Focus returns to the lookup button whether the add succeeded or raised an error.
            btnLookupGroup.Focus()
        End Try
    End Sub
    Private Sub dgDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDetail.CellContentClick

    End Sub
    ''' <summary>
    ''' Moves the double-clicked group back into the editor and out of the set until Add/Edit.
    ''' </summary>
    Private Sub dgDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.DoubleClick
        Try
            If dgDetail.CurrentRow Is Nothing Then Exit Sub
            With dsData.Tables("ComboSetGroup")
                ' The first cell's value is used as the GroupCode key to find the row in the table
                ' behind the grid.
                Dim row As DataRow = .Rows.Find(CV.String(dgDetail.CurrentRow.Cells(0).Value))
                If row IsNot Nothing Then
                    txtGroupCode.Text = row("GroupCode")
                    lblDescription.Text = row("GroupDesc")
                    lblMinimumSKU.Text = row("MinimumSKU")
                    txtQtyPerSet.Text = row("QtyPerSet")
                    ' The row leaves the set now. If the user never presses Add/Edit, the group is
                    ' not saved.
                    .Rows.Remove(row)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Header and step"
    Private Sub chbAlway_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAlway.CheckedChanged

    End Sub
    Private Sub chbAlway_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAlway.Click
        ' Runs only on user clicks. Setting Checked in code, as Clear_Screen does, does not raise
        ' Click.
        dtStartDate.Enabled = Not chbAlway.Checked
        dtEndDate.Enabled = Not chbAlway.Checked
    End Sub
    Private Sub chbMaximumSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMaximumSet.CheckedChanged

    End Sub
    Private Sub chbMaximumSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMaximumSet.Click
        txtMaximumSet.Enabled = chbMaximumSet.Checked
        txtMaximumSet.Visible = chbMaximumSet.Checked
        ' The text is cleared on every toggle, so checking the option again starts with an empty
        ' maximum.
        txtMaximumSet.Text = ""
    End Sub
    Private Sub chbFreeGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbFreeGroup.CheckedChanged
        ' Group mode and item mode are exclusive: exactly one of the two boxes is enabled.
        gbFreeGroup.Enabled = chbFreeGroup.Checked
        gbFreeItem.Enabled = Not chbFreeGroup.Checked
    End Sub
    Private Sub chbFreeGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbFreeGroup.Click
        If chbFreeGroup.Checked Then
            btnFreeGroupLookup.Focus()
        Else
            txtFreeCode1.Focus()
        End If
    End Sub
    Private Sub btnFreeGroupLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreeGroupLookup.Click
        Try
            Dim frmReturn As New frmLookupGroup
            If frmReturn.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Fills the free group code and its description, then moves focus to the free
                ' quantity.
                txtFreeCode.Text = frmReturn.GroupCode
                lblFreeDesc.Text = GroupObj.GetGroupDesc(frmReturn.GroupCode)
                txtFreeQty.Focus()
            End If
            frmReturn.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnFreeGroupLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class
