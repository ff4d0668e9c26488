' Lets a user edit the discount steps of one promotion item in a step dialog and, on confirmation,
' replaces that item's stored steps inside one database transaction. It also checks a group's
' items against a promotion's items for duplicates, confirms closing while in exit mode, and on
' load shapes the form's controls by promotion type. Header fields are copied into frmPromStep
' labels, the dialog's grid rows are read back into PromStepType records, and each record goes to
' PromObj.AddPromStep. Set_Permission, run at the end of load, fills rGroupPermission, which
' SetPromStep later passes to the step dialog.
Imports C1.Win.C1FlexGrid
Partial Public Class frmSetupProm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns OK when the steps were saved, Abort when saving failed after OK, and otherwise the
    ''' dialog's own result with nothing written.
    ''' </summary>
    Private Function SetPromStep() As DialogResult
        Dim dlg As frmPromStep = New frmPromStep
        With dlg
            .lbPromNo.Text = txtPromNo.Text
            .lbPromDesc.Text = txtPromDesc.Text
            .lbItemCode.Text = txtItemCode.Text
            .lbItemDesc.Text = lbItemDesc.Text
            .lbBreakBy.Text = cmbBreakBy.Text
            .lbDiscFor.Text = cmbDiscFor.Text
            ' Any Break By text not starting with "Q" is tagged "A". Any Disc For text other than
            ' "Percent", such as "Preset Number", is tagged "B".
            If cmbBreakBy.Text.StartsWith("Q") Then
                .lbBreakBy.Tag = "Q"
            Else
                .lbBreakBy.Tag = "A"
            End If
            If cmbDiscFor.Text = "Percent" Then
                .lbDiscFor.Tag = "P"
            Else
                .lbDiscFor.Tag = "B"
            End If
            ' Only DCG, FRG and PPL can show the default unit label, and only when
            ' PromObj.Exits_BigUnit reports one for the trimmed item code; all other types hide
            ' it.
            Select Case _promtype.ToUpper
                Case "DCG", "FRG", "PPL"
                    If PromObj.Exits_BigUnit(txtItemCode.Text.Trim) Then
                        .lblBigUnit.Text = "Default Unit"
                        .lblBigUnit.Visible = True
                    Else
                        .lblBigUnit.Text = ""
                        .lblBigUnit.Visible = False
                    End If
                Case Else
                    .lblBigUnit.Text = ""
                    .lblBigUnit.Visible = False
            End Select
            .PromotionType = _promtype
            .PerCS = chkPerPC.Checked
            .rGroupPermission = rGroupPermission
        End With
        ' The dialog is disposed only at the end, so its grid and labels can still be read after
        ' ShowDialog returns.
        Dim result As DialogResult = dlg.ShowDialog
        If result = DialogResult.OK Then
            ' A transaction still open on PromObj is rolled back first, so the delete and inserts
            ' below run in a transaction of their own.
            If PromObj.Exist_Transaction Then PromObj.ROLLBACK_TRANS()
            PromObj.BEGIN_TRANS()
            ' Old steps are deleted before the inserts so the stored set matches the grid exactly;
            ' if any insert throws, the rollback restores the old steps as well.
            Try
                'Delete old Promotion_Step
                PromObj.DeletePromStep(_promtype, txtPromNo.Text, txtItemCode.Text)

                'AddPromotion Step
                Dim i As Short
                ' One record is reused for every row; each of its fields is assigned on every
                ' pass, so no value carries over from the previous row.
                Dim Promstep As New Promotion.PromStepType
                With dlg
                    ' Row 0 and the last row are never read; with Rows.Count = 5, rows 1, 2 and 3
                    ' are saved.
                    For i = 1 To .StepGrid.Rows.Count - 2
                        Promstep.PromType = _promtype
                        Promstep.PromNo = .lbPromNo.Text
                        Promstep.PromCode = .lbItemCode.Text
                        Promstep.StepDisc = .StepGrid(i, "colStep")
                        Promstep.BreakQty = .StepGrid(i, "colBreakQty")
                        Promstep.BreakUnitCode = .StepGrid(i, "colBreakUnit")
                        Promstep.BreakUnitFactor = .StepGrid(i, "colBreakFactor")
                        Promstep.BreakAmt = .StepGrid(i, "colBreakAmt")
                        Promstep.DiscPerLevel1 = .StepGrid(i, "colDiscPerLevel1")
                        Promstep.DiscPerLevel2 = .StepGrid(i, "colDiscPerLevel2")
                        Promstep.DiscPerLevel3 = .StepGrid(i, "colDiscPerLevel3")
                        Promstep.DiscBaht = .StepGrid(i, "colDiscBaht")
                        ' For each of the four free-item slots, an empty item code forces quantity
                        ' and factor to 0 and unit to "", so values left in a blank slot are not
                        ' stored. IIf evaluates both branches, so every cell is still read.
                        Promstep.FreeItemCode1 = IIf(.StepGrid(i, "colFreeItemCode1") = "", "", .StepGrid(i, "colFreeItemCode1"))
                        Promstep.FreeQty1 = IIf(.StepGrid(i, "colFreeItemCode1") = "", 0, .StepGrid(i, "colFreeQty1"))
                        Promstep.FreeUnitCode1 = IIf(.StepGrid(i, "colFreeItemCode1") = "", "", .StepGrid(i, "colFreeUnit1"))
                        Promstep.FreeUnitFactor1 = IIf(.StepGrid(i, "colFreeItemCode1") = "", 0, .StepGrid(i, "colFreeFactor1"))

                        Promstep.FreeItemCode2 = IIf(.StepGrid(i, "colFreeItemCode2") = "", "", .StepGrid(i, "colFreeItemCode2"))
                        Promstep.FreeQty2 = IIf(.StepGrid(i, "colFreeItemCode2") = "", 0, .StepGrid(i, "colFreeQty2"))
                        Promstep.FreeUnitCode2 = IIf(.StepGrid(i, "colFreeItemCode2") = "", "", .StepGrid(i, "colFreeUnit2"))
                        Promstep.FreeUnitFactor2 = IIf(.StepGrid(i, "colFreeItemCode2") = "", 0, .StepGrid(i, "colFreeFactor2"))

                        Promstep.FreeItemCode3 = IIf(.StepGrid(i, "colFreeItemCode3") = "", "", .StepGrid(i, "colFreeItemCode3"))
                        Promstep.FreeQty3 = IIf(.StepGrid(i, "colFreeItemCode3") = "", 0, .StepGrid(i, "colFreeQty3"))
                        Promstep.FreeUnitCode3 = IIf(.StepGrid(i, "colFreeItemCode3") = "", "", .StepGrid(i, "colFreeUnit3"))
                        Promstep.FreeUnitFactor3 = IIf(.StepGrid(i, "colFreeItemCode3") = "", 0, .StepGrid(i, "colFreeFactor3"))

                        Promstep.FreeItemCode4 = IIf(.StepGrid(i, "colFreeItemCode4") = "", "", .StepGrid(i, "colFreeItemCode4"))
                        Promstep.FreeQty4 = IIf(.StepGrid(i, "colFreeItemCode4") = "", 0, .StepGrid(i, "colFreeQty4"))
                        Promstep.FreeUnitCode4 = IIf(.StepGrid(i, "colFreeItemCode4") = "", "", .StepGrid(i, "colFreeUnit4"))
                        Promstep.FreeUnitFactor4 = IIf(.StepGrid(i, "colFreeItemCode4") = "", 0, .StepGrid(i, "colFreeFactor4"))
                        Promstep.Point = .StepGrid(i, "colPoint")
                        Promstep.GLAccount1 = .StepGrid(i, "colGLAccount1")
                        Promstep.GLAccount2 = .StepGrid(i, "colGLAccount2")
                        Promstep.GLAccount3 = .StepGrid(i, "colGLAccount3")
                        Promstep.GLAccount4 = .StepGrid(i, "colGLAccount4")
                        ' Grid check-box values are stored as 1 for checked and 0 otherwise.
                        If .StepGrid(i, "colFreeGroup") = True Then
                            Promstep.FreeGroup = 1
                        Else
                            Promstep.FreeGroup = 0
                        End If
                        If .StepGrid(i, "colFree4Item") = True Then
                            Promstep.Free4Item = 1
                        Else
                            Promstep.Free4Item = 0
                        End If
                        ' Alway and the dates come from the main form, not the grid, so every step
                        ' row gets the same values.
                        Promstep.Alway = IIf(chkAlway.Checked = True, 1, 0)
                        Promstep.StartDate = ConvertDateToLANREROFormat(dtStartDate.Value)
                        Promstep.EndDate = ConvertDateToLANREROFormat(dtEndDate.Value)
                        'Add Promotion_Step
                        PromObj.AddPromStep(Promstep)
                    Next
                End With
                ' Commit happens only after every row has been inserted.
                PromObj.COMMIT_TRANS()
            Catch ex As Exception
                ' Abort lets the caller tell a failed save from a cancelled dialog.
                result = DialogResult.Abort
                PromObj.ROLLBACK_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Could not set promotion step!") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Finally
                ' Runs on both paths and rolls back only if PromObj still reports an open
                ' transaction.
                If PromObj.Exist_Transaction Then PromObj.ROLLBACK_TRANS()
            End Try
        End If
        dlg.Dispose()
        dlg.Close()
        Return result
    End Function
    ''' <summary>
    ''' Calls IsExistPromGroupItem for every pair of a promotion item and a group item; with 3
    ''' promotion items and 10 group items that is up to 30 calls. The first match shows a warning
    ''' with the group item code and returns True; if either table is empty the result is False.
    ''' </summary>
    Private Function IsDuplicateItemInGroup(iPromNo As String, iGroupCode As String) As Boolean
        ' Both empty DataSets are replaced by the ones PromObj returns below.
        Dim dtPromotion As New DataSet
        Dim dtGroup As New DataSet
        dtGroup = PromObj.GetPromGroupItem(iGroupCode)
        dtPromotion = PromObj.GetPromItemByTypeByPromNo(_promtype, iPromNo)
        For Each rowProm As DataRow In dtPromotion.Tables(0).Rows
            For Each row As DataRow In dtGroup.Tables(0).Rows
                If PromObj.IsExistPromGroupItem(rowProm("PromCode"), row("ItemCode")) Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate item code!" + vbNewLine + CSQ(row("ItemCode"))), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Return True
                End If
            Next
        Next
        Return False

    End Function
    Private Sub ShowBranch()

    End Sub
    ''' <summary>
    ''' Prompts only while _Exit_Mode is set; answering No cancels the close, and without exit mode
    ''' the form closes with no prompt.
    ''' </summary>
    Private Sub frmSetupProm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _Exit_Mode Then
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The promotion data are not completed.") + vbNewLine + LanguageRM.Get_Language_ExactData("Do you want to Close?"), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets up the form per _promtype, clears the header and item fields, then applies permissions.
    ''' IsModified is reset last so the changes made while loading are not left flagged.
    ''' </summary>
    Private Sub frmSetupProm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        btnPromOrdering.Text = LanguageRM.Get_Language("Promotion Ordering") & " <  > "
        Load_SystemConfiguration()
        'Set Label "Priority" Visible = True 

        Select Case _promtype
            ' Item-level types hide the new-group and edit-group buttons.
            Case "DCI", "FRI", "DSI", "POI", "PUI"
                btnNewGroup.Visible = False
                btnEditGroup.Visible = False
        End Select

        ' These comparisons are exact and case-sensitive. The priority controls are shown but
        ' disabled for these types; for PPL the block at the second Select hides them again and
        ' sets the value to 0, so PPL ends with priority hidden.
        If _promtype = "DCI" Or _promtype = "DCG" Or _promtype = "FRI" Or _promtype = "FRG" Then
            LabelPriority.Visible = True
            NumericPriority.Visible = True
            LabelPriority.Enabled = False
            NumericPriority.Enabled = False
        ElseIf _promtype = "POI" OrElse _promtype = "POG" Then
            LabelPriority.Visible = True
            NumericPriority.Visible = True
            LabelPriority.Enabled = False
            NumericPriority.Enabled = False
        ElseIf _promtype = "PPL" Then
            LabelPriority.Visible = True
            NumericPriority.Visible = True
            LabelPriority.Enabled = False
            NumericPriority.Enabled = False

            LabelDiscFor.Visible = False
            cmbDiscFor.Visible = False
            chkPerPC.Visible = False
        End If

        txtPromNo.Text = ""
        txtPromDesc.Text = ""
        dtStartDate.Text = ""
        dtEndDate.Text = ""
        txtBudgetCode.Text = ""
        lblBudgetDesc.Text = ""
        lblAccCode.Text = ""
        lblSubAccCode.Text = ""
        lblCostCenterCode.Text = ""
        txtTargetQty.Text = ""
        txtTargetAmt.Text = ""
        ClearPromItem()
        ClearItemGrid()
        txtPromDesc.Enabled = False
        dtStartDate.Enabled = False
        dtEndDate.Enabled = False
        chkAlway.Enabled = False
        GroupPromItem.Enabled = False
        txtNote.Enabled = False
        ' Unlike the checks above, this match is on the upper-cased, trimmed type, so a value such
        ' as "ppl " gets only this block's settings.
        Select Case _promtype.ToUpper.Trim
            Case "PUI", "PUG"
                LabelDiscFor.Visible = False
                cmbDiscFor.Visible = False
                LabelDiscForDesc.Visible = False
                chkPerPC.Visible = False
                ItemGrid.Cols("colDiscFor").Visible = False
                ItemGrid.Cols("colPerPC").Visible = False
            Case "DSI", "DSG", "POI", "POG"
                chkPerPC.Visible = False
                LabelDiscForDesc.Text = "(B - Point, P - %)"
                ItemGrid.Cols("colPerPC").Visible = False
            Case "DCI", "DCG", "FRI", "FRG"
                ' The reward date box is shown only when _Use_Reward is exactly "1".
                If _Use_Reward = "1" Then
                    gboxRewardEffectiveDate.Enabled = True
                    gboxRewardEffectiveDate.Visible = True
                Else
                    gboxRewardEffectiveDate.Enabled = False
                    gboxRewardEffectiveDate.Visible = False
                End If
            Case "PPL"
                NumericPriority.Value = 0
                NumericPriority.Enabled = False
                NumericPriority.Visible = False
                LabelPriority.Visible = False
                gboxRewardEffectiveDate.Enabled = False
                gboxRewardEffectiveDate.Visible = False
                chkPerPC.Checked = False
                chkPerPC.Enabled = False
                chkPerPC.Visible = False
                ItemGrid.Cols("colDiscFor").Visible = False

            Case Else
                gboxRewardEffectiveDate.Enabled = False
                gboxRewardEffectiveDate.Visible = False
        End Select
        'Auto Show Break By And Disc For
        Show_BreakBy_DiscFor()
        ' Permissions run after all the type-based setup, so their enable and disable choices win
        ' over any earlier ones.
        Set_Permission()
        IsModified = False
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub Set_Permission()
        Try
            ' The task ID is the part of the form caption before the first "." and the main menu
            ' is its first character; "P123.Setup" gives TaskID "P123" and MainMenu "P". An empty
            ' first part makes Substring throw, which the Catch below reports.
            Dim split() As String = Text.Split(".")
            With CurrentTask
                .MainMenu = split(0).Substring(0, 1)
                .TaskID = split(0)
                _TaskID = CurrentTask.TaskID
                .ScreenName = Text
                .ChangeData = ""
                ' Records that the form was opened under the current task.
                Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
            End With
            ' Stored in the field that SetPromStep later hands to the step dialog.
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            With rGroupPermission
                ' Group IDs are compared lower-cased and trimmed; the listed groups keep the
                ' controls as set earlier, and every other group loses print, approve and ordering
                ' and has its editing areas disabled before the record rights are applied.
                Select Case Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"
                        ' Do nothing
                    Case Else
                        btnPrint.Enabled = False
                        btnPrint.Visible = False
                        GroupPromItem.Enabled = False
                        ItemGrid.Enabled = False
                        gboxAccount.Enabled = False
                        gboxTarget.Enabled = False
                        btnViewStep.Enabled = False
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                        btnPromOrdering.Enabled = False
                        btnPromOrdering.Visible = False

                        If rGroupPermission.Created = RecordPermission.Allow Then
                            btnNew.Enabled = True
                            btnSave.Enabled = True
                            btnNewGroup.Enabled = True
                            btnAddItem.Enabled = True
                            btnPromStep.Enabled = True
                        Else
                            btnNew.Enabled = False
                            btnSave.Enabled = False
                            btnNewGroup.Enabled = False
                            btnAddItem.Enabled = False
                            btnPromStep.Enabled = False
                        End If
                        ' This runs after the Created check, so Save and Step stay enabled when
                        ' either the create or the modify right is granted.
                        If rGroupPermission.Modified = RecordPermission.Allow Then
                            btnEdit.Enabled = True
                            btnSave.Enabled = True
                            btnEditGroup.Enabled = True
                            btnPromStep.Enabled = True
                        Else
                            btnEdit.Enabled = False
                            ' With Modified denied, Save and Step follow Created, so Created
                            ' allowed and Modified denied leaves Save enabled and Edit disabled.
                            btnSave.Enabled = (rGroupPermission.Created = RecordPermission.Allow)
                            btnEditGroup.Enabled = False
                            btnPromStep.Enabled = (rGroupPermission.Created = RecordPermission.Allow)
                        End If
                        ' The delete right governs both deleting the promotion and removing items.
                        If rGroupPermission.Deleted = RecordPermission.Allow Then
                            btnDelete.Enabled = True
                            btnRemoveItem.Enabled = True
                        Else
                            btnDelete.Enabled = False
                            btnRemoveItem.Enabled = False
                        End If
                End Select
            End With
        Catch ex As Exception
            ' Any failure is shown in a message box titled Set_Permission; controls changed before
            ' the failure keep their new state.
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
