' Handles the button, menu and key events of the promotion setup form, turning user actions into
' calls on PromObj, CustObj, GroupObj and ReportObj. Delete, save and approve write to the
' database in the same way. Any transaction already open on PromObj is rolled back, a new one is
' begun, the changes are made and committed, and both the Catch and the Finally roll back whatever
' is still open. Header and item values are read straight from the form's controls, so each
' handler works on whatever the user last entered. Permissions in rGroupPermission gate creating,
' editing and approving, and a successful save is what shows the approve button.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports C1.Win.C1FlexGrid
Imports System.Drawing

Partial Public Class frmSetupProm
    Inherits System.Windows.Forms.Form


    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        ' Only users whose group may create records get the dialog; for anyone else the click does
        ' nothing and shows no message.
        If rGroupPermission.Created = RecordPermission.Allow Then
            ' Any transaction still open from an unfinished edit is rolled back first, so pending
            ' changes to the previous promotion are discarded before a new one is started.
            If PromObj.Exist_Transaction Then
                PromObj.ROLLBACK_TRANS()
            End If
            Dim oDialog As New frmNewPromotion
            oDialog.PromotionType = _promtype
            If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The old item entry and grid are cleared before the new number is loaded, so
                ' nothing from the previous promotion stays on screen.
                ClearPromItem()
                ClearItemGrid()
                txtPromNo.Text = oDialog.PromNo
                ShowPromData(txtPromNo.Text)
                ' The number is locked once it comes from the dialog, so the user cannot retype
                ' the key of the record now being edited.
                txtPromNo.Enabled = False
                txtPromDesc.Focus()

            End If
            oDialog.Dispose()
            oDialog.Close()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' An empty number means nothing is loaded, so the click is ignored without asking for
        ' confirmation.
        If txtPromNo.Text = "" Then Exit Sub
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to delete the data?") & Environment.NewLine & CSQ(txtPromNo.Text), "Remove Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            cmbBreakBy.Focus()
            Exit Sub
        End If
        Try
            If PromObj.Exist_Transaction Then
                PromObj.ROLLBACK_TRANS()
            End If
            ' All four deletes share one transaction, so a failure in any of them rolls back the
            ' others and the promotion stays complete.
            PromObj.BEGIN_TRANS()

            ' Customer links, steps and items are removed before the header, so no step of the
            ' sequence deletes the header while its related rows are still present.
            CustObj.Delete_CustPromotion_ByPromotion(_promtype, txtPromNo.Text)
            PromObj.DeletePromStep(_promtype, txtPromNo.Text)
            PromObj.DeletePromItem(_promtype, txtPromNo.Text)
            PromObj.DeletePromHeader(_promtype, txtPromNo.Text)
            PromObj.COMMIT_TRANS()

            ' The form is emptied and item entry is disabled only after the commit succeeds; on
            ' failure the user still sees the promotion that could not be deleted.
            txtPromNo.Text = ""
            txtPromDesc.Text = ""
            txtNote.Text = ""
            ClearPromItem()
            ClearItemGrid()
            GroupPromItem.Enabled = False

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully deleted."), "Confirm Delete", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            PromObj.ROLLBACK_TRANS()
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot delete the promotion no.") & " " & CSQ(txtPromNo.Text) & " !", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            If PromObj.Exist_Transaction Then
                PromObj.ROLLBACK_TRANS()
            End If
        End Try

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Editing needs the Modified permission. _Exit_Mode is set True here and set back to False
        ' after a successful save or approval.
        If rGroupPermission.Modified = RecordPermission.Allow Then
            EditPromotion()
            _Exit_Mode = True
            txtPromDesc.Focus()
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Number and description are checked before any transaction is begun, so a rejected save
        ' leaves the database untouched.
        If txtPromNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromNo.Focus()

            Exit Sub
        End If

        If txtPromDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromDesc.Focus()
            Exit Sub
        End If

        'Check Item
        If ItemGrid.Rows.Count - 2 = 0 Then
            ' The grid counts as empty when it has exactly two rows. With Count = 2 the test is 2
            ' - 2 = 0 and the warning shows; with Count = 3 the save goes ahead.
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The promotion cannot be saved because there is no item selected."), "PromItem", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If PromObj.Exist_Transaction Then
            PromObj.ROLLBACK_TRANS()
        End If
        PromObj.BEGIN_TRANS()
        Try
            ' The header is rebuilt from the controls on every save, so any field not set here is
            ' not written.
            Dim oHeader As New Promotion.PromHeaderType

            oHeader.PromType = _promtype
            oHeader.PromNo = txtPromNo.Text
            oHeader.PromDesc = txtPromDesc.Text
            ' Dates are converted with ConvertDateToLANREROFormat before storing, the same as the
            ' use-period dates below.
            oHeader.StartDate = ConvertDateToLANREROFormat(dtStartDate.Value)
            oHeader.EndDate = ConvertDateToLANREROFormat(dtEndDate.Value)
            oHeader.Alway = IIf(chkAlway.Checked, 1, 0)
            ' NumericUpDown.Value is a Decimal. Convert.ToInt16 rounds it to the nearest integer,
            ' with ties going to the even number (2.5 gives 2), and it throws OverflowException
            ' above 32767. That exception lands in the Catch below and rolls back the transaction.
            oHeader.Priority = Convert.ToInt16(NumericPriority.Value)
            oHeader.Note = txtNote.Text
            ' Every save writes Approved = 0 and zero actual quantity and amount, so a saved
            ' promotion has to be approved again through btnApproved.
            oHeader.Approved = 0

            oHeader.BudgetCode = txtBudgetCode.Text
            oHeader.AccountCode = lblAccCode.Text
            oHeader.SubAccountCode = lblSubAccCode.Text
            oHeader.CostCenterCode = lblCostCenterCode.Text
            ' The targets go through CV before they are stored; the actual values below are always
            ' stored as zero.
            oHeader.TargetQty = CV.Integer(txtTargetQty.Text)
            oHeader.TargetAmt = CV.Double(txtTargetAmt.Text)
            oHeader.ActualQty = 0
            oHeader.ActualAmt = 0

            oHeader.UseAlway = IIf(chbUseAlway.Checked, 1, 0)
            oHeader.UseStartDate = ConvertDateToLANREROFormat(dtUseStartDate.Value)
            oHeader.UseEndDate = ConvertDateToLANREROFormat(dtUseEndDate.Value)

            ' The header update and the step update run in the same transaction, so the steps
            ' never commit with a header that failed to save.
            PromObj.EditPromHeader(oHeader)
            PromObj.Update_PromStep_Alway(oHeader)
            PromObj.COMMIT_TRANS()

            ' After a save the header fields are locked again; the user must press Edit before
            ' changing them.
            txtPromDesc.Enabled = False
            GroupPromItem.Enabled = False

            dtStartDate.Enabled = False
            dtEndDate.Enabled = False
            chkAlway.Enabled = False
            txtNote.Enabled = False


            ' Priority is locked again only for the DCI and DCG types; for the other types these
            ' two controls are left as they are.
            If _promtype = "DCI" Or _promtype = "DCG" Then
                LabelPriority.Enabled = False
                NumericPriority.Enabled = False
            End If

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Save Promotion", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            ' PerformClick runs the handler attached to btnPromOrdering, just as a user click
            ' would. It runs only after a successful commit.
            btnPromOrdering.PerformClick()

            'Enabled approve
            If rGroupPermission.Approved = RecordPermission.Allow Then
                ' The approve button appears only after a save, and only for groups that have the
                ' Approved permission.
                btnApproved.Enabled = True
                btnApproved.Visible = True
            End If

            _Exit_Mode = False
            IsModified = False

        Catch ex As Exception
            ' The message is shown before the rollback, so the database error text reaches the
            ' user even if the rollback itself then throws.
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot save the data.") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            PromObj.ROLLBACK_TRANS()
        Finally
            If PromObj.Exist_Transaction Then
                PromObj.ROLLBACK_TRANS()
            End If
        End Try

    End Sub

    Private Sub MenuViewStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewStep.Click
        ' The menu item reuses the view-step button's handler and passes the form as the sender.
        btnViewStep_Click(Me, System.EventArgs.Empty)
    End Sub

    Private Sub txtPromNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPromNo.KeyDown

        ' F2 in the number box opens the promotion lookup; Handled stops the text box from
        ' processing the key itself.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            Me.btnLookupProm_Click(Me, System.EventArgs.Empty)
        End If

    End Sub

    Private Sub btnNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewGroup.Click

        ' Groups can be created only once a promotion header exists on the form, with a number and
        ' a description.
        If txtPromNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromNo.Focus()
            Exit Sub
        End If

        If txtPromDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromDesc.Focus()
            Exit Sub
        End If

        Dim oDialog As New frmEntryGroup
        ' NewRow = True with an empty GroupCode opens the dialog in create mode; the code it
        ' returns is put in the item code box.
        oDialog.NewRow = True
        oDialog.GroupCode = ""

        If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtItemCode.Text = oDialog.GroupCode
            lbItemDesc.Text = GroupObj.GetGroupDesc(txtItemCode.Text)
            ' SelectedIndex 1 picks the second entry of the discount-for list. It throws
            ' ArgumentOutOfRangeException if the list holds fewer than two entries.
            cmbDiscFor.SelectedIndex = 1
        End If
        oDialog.Dispose()
        oDialog.Close()
        oDialog = Nothing

    End Sub

    Private Sub btnEditGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditGroup.Click

        If txtPromNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromNo.Focus()
            Exit Sub
        End If

        If txtPromDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromDesc.Focus()
            Exit Sub
        End If

        ' An existing group can only be edited after its code has been entered or picked in the
        ' item code box.
        If txtItemCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "GroupCode", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If

        Dim oDialog As New frmEntryGroup
        oDialog.NewRow = False
        oDialog.GroupCode = txtItemCode.Text
        ' The dialog also gets the promotion type and trimmed number along with the group code.
        oDialog.PromType = _promtype
        oDialog.PromNo = txtPromNo.Text.Trim
        If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The group code is read back from the dialog, and the description is looked up again
            ' from that code.
            txtItemCode.Text = oDialog.GroupCode
            lbItemDesc.Text = GroupObj.GetGroupDesc(txtItemCode.Text)
        End If
        oDialog.Dispose()
        oDialog.Close()
        oDialog = Nothing

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Cancel discards any open transaction and returns the form to its empty, locked state
        ' with both dates reset to now.
        If PromObj.Exist_Transaction Then
            PromObj.ROLLBACK_TRANS()
        End If
        Me.txtPromDesc.Enabled = False
        Me.GroupPromItem.Enabled = False

        Me.dtStartDate.Enabled = False
        Me.dtEndDate.Enabled = False
        Me.chkAlway.Enabled = False

        If _promtype = "DCI" Or _promtype = "DCG" Then
            LabelPriority.Enabled = False
            NumericPriority.Enabled = False
        End If

        txtPromNo.Text = ""
        txtPromDesc.Text = ""
        dtStartDate.Value = Now
        dtEndDate.Value = Now

        ClearPromItem()
        ClearItemGrid()

        ClearItemGrid()
        txtPromNo.Focus()

    End Sub

    Private Sub txtNote_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNote.KeyPress
        ' Character code 13 is Enter. Setting Handled stops it from reaching the note box, and
        ' focus moves on to the item code.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtItemCode.Focus()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' Printing needs a promotion number, because that number is passed to the report below.
        If txtPromNo.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromNo.Focus()
            Exit Sub
        End If

        ' The report held by ReportObj is closed before a template is loaded, so the previous
        ' preview's document is not reused.
        ReportObj.Report.Close()

        ' Each promotion type picks a report template and a title. Several types share a file: FRI
        ' uses the item-promotion report, and POI and POG use the direct-ship templates.
        If _promtype = "DCI" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\PromotionByItem.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("Discount Promotion By Item")
        ElseIf _promtype = "DCG" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\PromotionByGroup.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("Discount Promotion By Group")
        ElseIf _promtype = "FRI" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\PromotionByItem.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("FreeItem Promotion By Item")
        ElseIf _promtype = "FRG" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\PromotionByGroup.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("FreeItem Promotion By Group")
        ElseIf _promtype = "DSI" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\DirectShipByItem.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("Direct Ship Promotion By Item")
        ElseIf _promtype = "DSG" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\DirectShipByGroup.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("Direct Ship Promotion By Group")
        ElseIf _promtype = "POI" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\DirectShipByItem.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("Point Promotion By Item")
        ElseIf _promtype = "POG" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\DirectShipByGroup.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("Point Promotion By Group")
        ElseIf _promtype = "PUI" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\PurchaseByItem.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("Purchase Promotion By Item")
        ElseIf _promtype = "PUG" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\PurchaseByGroup.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("PromotionName").Text = CSQ("Purchase Promotion By Group")
        End If
        ' Type and number go into formula fields of whichever template was loaded, wrapped in CSQ
        ' like the title above.
        ReportObj.Report.DataDefinition.FormulaFields("PromotionType").Text = CSQ(_promtype)
        ReportObj.Report.DataDefinition.FormulaFields("PromotionNo").Text = CSQ(txtPromNo.Text)

        ' The connection uses the LANRERO report server settings and is set after the formulas,
        ' just before the preview.
        ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
        ReportObj.PreviewReport()

    End Sub

    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click

        ' An empty item code stops the edit before anything is written.
        If txtItemCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "PromCode", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If

        Dim oPromItem As New Promotion.PromItemType

        oPromItem.PromType = _promtype
        oPromItem.PromNo = txtPromNo.Text
        oPromItem.PromCode = txtItemCode.Text
        oPromItem.BreakBy = cmbBreakBy.Text
        oPromItem.DiscFor = cmbDiscFor.Text

        ' The check box is stored as a 1 or 0 flag.
        If chkPerPC.Checked = True Then
            oPromItem.PerPC = 1
        Else
            oPromItem.PerPC = 0
        End If

        ' The item is written to the database first, and then the same values are copied into the
        ' grid row.
        PromObj.EditPromItem(oPromItem)

        With Me.ItemGrid
            ' .Row is the grid's current row, so the values overwrite whichever row is selected
            ' rather than adding a new one.
            Dim i As Int16 = .Row
            .Item(i, "colPromCode") = txtItemCode.Text
            .Item(i, "colDesc") = lbItemDesc.Text
            .Item(i, "colBreakBy") = cmbBreakBy.Text
            .Item(i, "colDiscFor") = cmbDiscFor.Text
            .Item(i, "colPerPC") = chkPerPC.Checked
        End With

        ' SetPromStep runs only when an item code is present; otherwise the user is asked for a
        ' promotion code.
        If txtItemCode.Text <> "" Then
            SetPromStep()
        Else
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please enter the promotion code."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
        End If


    End Sub

    Private Sub ItemGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemGrid.Click

    End Sub


    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click

        ' Approval uses the same header checks as saving; the confirmation question is asked
        ' inside the Try.
        If txtPromNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromNo.Focus()
            Exit Sub
        End If

        If txtPromDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromDesc.Focus()
            Exit Sub
        End If

        Try
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to approve the data?") & Environment.NewLine & CSQ(txtPromNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            If PromObj.Exist_Transaction Then
                PromObj.ROLLBACK_TRANS()
            End If
            ' Approving the promotion and updating its customer links run in one transaction, so
            ' either both take effect or neither does.
            PromObj.BEGIN_TRANS()

            ' IsSuccess starts as the result of Approved_Promotion. When customer links exist for
            ' this promotion, it stays True only if Update_CustPromotion_Modified also succeeds.
            Dim IsSuccess As Boolean = PromObj.Approved_Promotion(_promtype, txtPromNo.Text)

            ' The customer update runs only when links exist for this promotion. AndAlso
            ' short-circuits: if Approved_Promotion returned False, Update_CustPromotion_Modified
            ' is not called and IsSuccess stays False.
            If CustObj.Exist_CustPromotion_By_Promotion(_promtype, txtPromNo.Text) = True Then
                IsSuccess = IsSuccess AndAlso CustObj.Update_CustPromotion_Modified(_promtype, txtPromNo.Text)
            End If

            ' On success the change is committed and the approve button is hidden until a later
            ' save shows it again. On a False result the work is rolled back with no message.
            If IsSuccess = True Then
                PromObj.COMMIT_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Tha data have been successfully approved.") & Environment.NewLine & CSQ(txtPromNo.Text), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                btnApproved.Enabled = False
                btnApproved.Visible = False
            Else
                PromObj.ROLLBACK_TRANS()
            End If
            ' _Exit_Mode is reset whether or not the approval succeeded.
            _Exit_Mode = False

        Catch ex As Exception
            ' An exception rolls back and shows the raw exception text, unlike the localized
            ' messages used elsewhere.
            PromObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If PromObj.Exist_Transaction Then
                PromObj.ROLLBACK_TRANS()
            End If
        End Try
    End Sub

    Private Sub txtPromNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPromNo.TextChanged

    End Sub

    Private Sub btnBudgetLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBudgetLookup.Click

        Try

            Dim oDialog As New frmBudgetLookup
            ' Only an OK result copies the chosen code and reloads the budget details; Cancel
            ' leaves the current budget unchanged.
            If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtBudgetCode.Text = oDialog.BudgetCode
                Show_Budget()
            End If

            oDialog.Dispose()
            oDialog.Close()
            oDialog = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBudgetLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Show_Budget()

        ' Get_Budget is given oBudget together with the code typed in the box, and the fields read
        ' back depend on its IsRecord flag.
        Dim oBudget As New Promotion.Budget
        Try

            PromObj.Get_Budget(oBudget, txtBudgetCode.Text)

            ' When a budget is found, the code box and the four labels take its values. Otherwise
            ' the labels are blanked, so stale account codes are not saved into the header on the
            ' next save.
            If oBudget.IsRecord = True Then
                txtBudgetCode.Text = oBudget.BudgetCode
                lblBudgetDesc.Text = oBudget.BudgetDesc
                lblAccCode.Text = oBudget.AccountCode
                lblSubAccCode.Text = oBudget.SubAccountCode
                lblCostCenterCode.Text = oBudget.CostCenterCode
            Else
                ' Even when no record is found, the code box is overwritten with the value from
                ' oBudget.
                txtBudgetCode.Text = oBudget.BudgetCode
                lblBudgetDesc.Text = ""
                lblAccCode.Text = ""
                lblSubAccCode.Text = ""
                lblCostCenterCode.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The cursor is reset to the default whether the load succeeds or fails.
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub btnNewBudget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewBudget.Click

        Try

            Dim oDialog As New frmEntryBudget
            oDialog.NewRow = True
            oDialog.BudgetCode = ""

            ' The dialog result is ignored, so a newly created budget is not loaded into the form;
            ' the user must still pick it with the lookup.
            oDialog.ShowDialog()
            oDialog.Dispose()
            oDialog.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnNewBudget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnEditBudget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditBudget.Click

        ' Editing a budget needs a code in the box; it is passed to the dialog with NewRow =
        ' False.
        If txtBudgetCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Edit Budget", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtBudgetCode.Focus()
            Exit Sub
        End If

        Try

            Dim oDialog As New frmEntryBudget
            oDialog.NewRow = False
            oDialog.BudgetCode = txtBudgetCode.Text

            If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' After an OK the budget is loaded again, so the labels show any account or cost
                ' center changes made in the dialog.
                Show_Budget()
            End If

            oDialog.Dispose()
            oDialog.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditBudget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnAttribute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttribute.Click

        If txtPromNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromNo.Focus()
            Exit Sub
        End If

        If txtPromDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromDesc.Focus()
            Exit Sub
        End If

        ' An open transaction means unsaved changes are pending, so attributes can be edited only
        ' after the promotion has been saved.
        If PromObj.Exist_Transaction Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please save the promotion."), "Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try

            ' The attribute dialog is keyed by promotion type and number, and its result is not
            ' used here.
            Dim oDialog As New frmSelectAttribute
            oDialog.PromType = _promtype
            oDialog.PromNo = txtPromNo.Text

            oDialog.ShowDialog()
            oDialog.Dispose()
            oDialog.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAttribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
