' The partial class holds the "free" side and the approval steps of a combo-set wizard form. It
' picks a free group through an entry dialog and picks up to four free products through a product
' lookup dialog. Each pick writes a code into a text box, then a description label, and for
' products it also reloads a unit combo and moves focus to the quantity box. It approves the combo
' set inside one ComboSetObj transaction that also covers the linked customer update. It also
' opens the attribute dialog, filters numeric keys in the quantity boxes, and switches the
' discount and free group boxes between each other.
Partial Public Class frmComboSet_Wizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed as PromType to the attribute dialog; this is its only use in this file.
    ''' </summary>
    Private Const promotiontype As String = "CBS"
#Region "click freegroup"
    ''' <summary>
    ''' Opens the group entry dialog in new-row mode with an empty code. On OK, the dialog's
    ''' GroupCode goes into txtFreeCode and the label is refilled from GroupObj, so both always
    ''' describe the same group. Cancelling leaves both as they were.
    ''' </summary>
    Private Sub btnNewGroupFree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewGroupFree.Click
        Try
            Dim frm As New frmEntryGroup
            With frm
                .NewRow = True
                .GroupCode = ""
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtFreeCode.Text = .GroupCode
                    lblFreeDesc.Text = GroupObj.GetGroupDesc(txtFreeCode.Text)
                End If
                ' Reached whatever the dialog result was, so the dialog is released on both the OK
                ' and the cancel path.
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnNewGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the new-group handler, but it opens the dialog in edit mode on the code now in
    ''' txtFreeCode. The label is looked up again from the returned code, because the dialog may
    ''' hand back a different code than it was given.
    ''' </summary>
    Private Sub btnEditGroupFree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditGroupFree.Click
        Try
            Dim frm As New frmEntryGroup
            With frm
                .NewRow = False
                .GroupCode = txtFreeCode.Text
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtFreeCode.Text = .GroupCode
                    lblFreeDesc.Text = GroupObj.GetGroupDesc(txtFreeCode.Text)
                End If
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "btnLookupcup"
    ''' <summary>
    ''' Free product slot 1. The lookup opens seeded with the typed code. On OK it writes the
    ''' selected code, then the product name, then reloads the unit list for that product. On
    ''' cancel, focus goes back to the code box so the user can type a code instead.
    ''' </summary>
    Private Sub btnLookupFreeCode1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreeCode1.Click
        Try
            Dim frm As New frmLookupProduct
            With frm
                .Tag = "Product"
                .LookupFor = txtFreeCode1.Text
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtFreeCode1.Text = .LookupSelected
                    lblFreeDesc1.Text = ProductObj.GetProductName(txtFreeCode1.Text)
                    Show_UnitOfItem(cboFreeUnit1, txtFreeCode1.Text)
                    ' Clears the selection right after the units are reloaded, so no unit is
                    ' preselected for the newly chosen product.
                    cboFreeUnit1.SelectedIndex = -1
                    ' Focus moves to the quantity box, which the user fills next for this slot.
                    txtFreeQty1.Focus()
                Else
                    txtFreeCode1.Focus()
                End If
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupFreeCode1", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as slot 1, working on the slot 2 code, label, unit combo and quantity box.
    ''' </summary>
    Private Sub btnLookupFreeCode2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreeCode2.Click
        Try
            Dim frm As New frmLookupProduct
            With frm
                .Tag = "Product"
                .LookupFor = txtFreeCode2.Text
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtFreeCode2.Text = .LookupSelected
                    lblFreeDesc2.Text = ProductObj.GetProductName(txtFreeCode2.Text)
                    Show_UnitOfItem(cboFreeUnit2, txtFreeCode2.Text)
                    cboFreeUnit2.SelectedIndex = -1
                    txtFreeQty2.Focus()
                Else
                    txtFreeCode2.Focus()
                End If
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupFreeCode2", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as slot 1, working on the slot 3 controls.
    ''' </summary>
    Private Sub btnLookupFreeCode3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreeCode3.Click
        Try
            Dim frm As New frmLookupProduct
            With frm
                .Tag = "Product"
                .LookupFor = txtFreeCode3.Text
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtFreeCode3.Text = .LookupSelected
                    lblFreeDesc3.Text = ProductObj.GetProductName(txtFreeCode3.Text)
                    Show_UnitOfItem(cboFreeUnit3, txtFreeCode3.Text)
                    cboFreeUnit3.SelectedIndex = -1
                    txtFreeQty3.Focus()
                Else
                    txtFreeCode3.Focus()
                End If
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupFreeCode3", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as slot 1, working on the slot 4 controls.
    ''' </summary>
    Private Sub btnLookupFreeCode4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreeCode4.Click
        Try
            Dim frm As New frmLookupProduct
            With frm
                .Tag = "Product"
                .LookupFor = txtFreeCode4.Text
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtFreeCode4.Text = .LookupSelected
                    lblFreeDesc4.Text = ProductObj.GetProductName(txtFreeCode4.Text)
                    Show_UnitOfItem(cboFreeUnit4, txtFreeCode4.Text)
                    cboFreeUnit4.SelectedIndex = -1
                    txtFreeQty4.Focus()
                Else
                    txtFreeCode4.Focus()
                End If
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupFreeCode4", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Approval needs a non-blank set number and description in the labels. Each blank check shows
    ''' a warning and returns before any confirmation or database work.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        Dim strMsgID As String
        If lblCSetNo.Text.Trim = "" Then
            strMsgID = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsgID), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If lblCSetDesc.Text.Trim = "" Then
            strMsgID = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsgID), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            strMsgID = "Do you want to approve the data?"
            ' Answering No returns here, before any transaction is begun.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsgID) & vbCrLf & CSQ(lblCSetNo.Text.Trim), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

            ' Any transaction still open is rolled back first, so the approval starts in a fresh
            ' one.
            If ComboSetObj.Exist_Transaction Then ComboSetObj.ROLLBACK_TRANS()
            ComboSetObj.BEGIN_TRANS()
            ' Approving the promotion and updating linked customers share one transaction. When
            ' linked customers exist, both the approval and the customer update must succeed to commit.
            Dim flag As Boolean = ComboSetObj.Approved_Promotion(lblCSetNo.Text.Trim)
            ' The customer update runs only when linked customers exist. AndAlso skips it when the
            ' approval already failed. Example: approval True, customers linked, update False
            ' gives flag False, so both are rolled back. With no linked customers, flag is the
            ' approval result alone.
            If CustObj.Exist_Customer_ComboSet(lblCSetNo.Text.Trim) Then
                flag = flag AndAlso CustObj.Update_Customer_ComboSet(lblCSetNo.Text.Trim)
            End If
            If flag Then
                ComboSetObj.COMMIT_TRANS()
                strMsgID = "Tha data have been successfully approved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsgID) & vbCrLf & CSQ(lblCSetNo.Text.Trim), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The button is disabled and hidden after a commit, so the same set cannot be
                ' approved twice from this form.
                btnApproved.Enabled = False
                btnApproved.Visible = False
            Else
                ComboSetObj.ROLLBACK_TRANS()
            End If

        Catch ex As Exception
            ' An exception from any step rolls back everything begun since BEGIN_TRANS, then shows
            ' the message.
            ComboSetObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit from the Try, including the early Exit Sub on No. It rolls back
            ' only when a transaction is still reported open, so a commit or an earlier rollback
            ' is not repeated.
            If ComboSetObj.Exist_Transaction Then ComboSetObj.ROLLBACK_TRANS()
        End Try
    End Sub
#Region "btnAttribute_Click"
    ''' <summary>
    ''' Uses the same two label checks as approval. It then opens the attribute dialog for this
    ''' promotion type, set number and description, and ignores the dialog's result.
    ''' </summary>
    Private Sub btnAttribute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttribute.Click
        Dim strMsgID As String
        If lblCSetNo.Text.Trim = "" Then
            strMsgID = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsgID), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If lblCSetDesc.Text.Trim = "" Then
            strMsgID = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsgID), "Header", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            Dim frm As New frmSelectAttribute
            With frm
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
#End Region

    ''' <summary>
    ''' Enter (character code 13) returns before filtering. Every other key goes to FilterNumeric
    ''' with False as the third argument.
    ''' </summary>
    Private Sub txtQtyPerSet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQtyPerSet.KeyPress
        If Asc(e.KeyChar) = 13 Then Exit Sub
        FilterNumeric(sender, e, False)
    End Sub

    ''' <summary>
    ''' Same key rule as the per-set quantity box, attached to the four quantity boxes listed in the
    ''' Handles clause.
    ''' </summary>
    Private Sub txtFreeQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreeQty3.KeyPress, txtFreeQty2.KeyPress, txtFreeQty.KeyPress, txtFreeQty1.KeyPress
        If Asc(e.KeyChar) = 13 Then Exit Sub
        FilterNumeric(sender, e, False)
    End Sub

    ''' <summary>
    ''' Both radio handlers run the same test, so whichever button raises the event, only the group
    ''' box for the checked option ends up enabled. If neither is checked, both group boxes keep
    ''' their current state.
    ''' </summary>
    Private Sub rdoDiscount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDiscount.CheckedChanged
        If rdoDiscount.Checked = True Then
            gbDiscount.Enabled = True
            gbFree.Enabled = False
        ElseIf rdoFreeProduct.Checked = True Then
            gbDiscount.Enabled = False
            gbFree.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Matches the discount handler, because unchecking one radio button and checking the other
    ''' each raise their own CheckedChanged event.
    ''' </summary>
    Private Sub rdoFreeProduct_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFreeProduct.CheckedChanged
        If rdoDiscount.Checked = True Then
            gbDiscount.Enabled = True
            gbFree.Enabled = False
        ElseIf rdoFreeProduct.Checked = True Then
            gbDiscount.Enabled = False
            gbFree.Enabled = True
        End If
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtDiscountBaht_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
