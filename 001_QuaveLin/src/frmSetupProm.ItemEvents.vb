' Handles the item part of the promotion setup form: adding, editing, removing and picking the
' products or groups in a promotion, and moving focus between its fields with Enter. Adding an
' item first checks the inputs. It then commits the item in a PromObj transaction and opens the
' step setup through SetPromStep. An OK result puts a row in ItemGrid; any other result deletes
' the stored item again. Double-clicking a grid row loads it into the fields and sets _Edit_Mode,
' which makes btnPromStep update that item instead of adding one. Several handlers roll back a
' PromObj transaction that is still open before they start one or when the form goes.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Partial Public Class frmSetupProm
    Inherits System.Windows.Forms.Form

#Region "Function Show_BreakBy_DiscFor"
    ''' <summary>
    ''' For POI and POG the label reads "Based On" and the list becomes Preset Number then Percent,
    ''' so Percent stays at index 1, where the Enter and double-click handlers expect it. The other
    ''' listed types fall into an empty case and keep the combo as it is.
    ''' </summary>
    Private Sub Show_BreakBy_DiscFor()
        Try
            Select Case _promtype.ToUpper
                Case "DCI", "DCG", "FRI", "FRG", "PUI", "PUG", "DSI", "DSG", "PPS"
                Case "POI", "POG"
                    LabelDiscFor.Text = "Based On"
                    cmbDiscFor.Items.Clear()
                    cmbDiscFor.Items.Add("Preset Number")
                    cmbDiscFor.Items.Add("Percent")
            End Select
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Show_BreakBy_DiscFor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

#End Region

#Region "System Configuration"
    ''' <summary>
    ''' Copies three switches from the system configuration into form fields. If a read throws, its
    ''' message is shown and the fields after it are not assigned.
    ''' </summary>
    Private Sub Load_SystemConfiguration()
        Try
            _Use_Reward = SysConfObj.Get_SystemConfig_Value1("Use_Reward")
            _Use_Accumulate = SysConfObj.Get_SystemConfig_Value1("Use_Accumulate")
            _Use_Promotion_View_SetAttribute = SysConfObj.Get_SystemConfig_Value1("Use_Promotion_View_SetAttribute")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_SystemConfiguration", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

#End Region

#Region "ปุ่มเพิ่มสินค้าเข้าโปรโมชั่น"
    ''' <summary>
    ''' The checks run in order and stop at the first failure: empty code, an item already stored
    ''' for this promotion, empty break-by, then empty disc-for.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        If txtItemCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            txtItemCode.SelectAll()
            Exit Sub
        End If
        If PromObj.IsExistPromItem(_promtype, txtPromNo.Text, txtItemCode.Text) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate record."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            txtItemCode.SelectAll()
            Exit Sub
        End If
        If cmbBreakBy.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cmbBreakBy.Focus()
            Exit Sub
        End If
        If cmbDiscFor.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cmbDiscFor.Focus()
            Exit Sub
        End If

        ' Only the group promotion types get the extra group check. IsDuplicateItemInGroup
        ' returning True sends focus back to the code with no message shown here.
        Select Case _promtype
            Case "DCG", "FRG", "DSG", "POG", "PUG"
                If IsDuplicateItemInGroup(txtPromNo.Text, txtItemCode.Text) Then
                    txtItemCode.Focus()
                    txtItemCode.SelectAll()
                    Exit Sub
                End If
        End Select
        Add_Item_To_Promotion()

    End Sub
#End Region

#Region "ฟังก์ชั่นเพิ่มสินค้าเข้าโปรโมชั่น"
    ''' <summary>
    ''' Works in two stages. The insert is committed in its own transaction, and then the step
    ''' dialog decides whether the item stays. A cancelled dialog removes the committed item with
    ''' DeletePromItem, outside any transaction.
    ''' </summary>
    Private Sub Add_Item_To_Promotion()
        Dim prom As Promotion.PromItemType
        Try
            PromObj.BEGIN_TRANS()
            Try
                prom.PromType = _promtype
                prom.PromNo = txtPromNo.Text
                prom.PromCode = txtItemCode.Text
                ' Break-by text starting with "Q" is stored as Q and anything else as A, so
                ' "Quantity" gives Q and "Amount" gives A.
                prom.BreakBy = IIf(cmbBreakBy.Text.StartsWith("Q"), "Q", "A")
                ' "Percent" is stored as P and anything else as B, so "Preset Number" from
                ' Show_BreakBy_DiscFor, which also starts with P, is stored as B.
                prom.DiscFor = IIf(cmbDiscFor.Text = "Percent", "P", "B")
                ' The per-piece checkbox is stored as the number 1 or 0.
                If chkPerPC.Checked Then
                    prom.PerPC = 1
                Else
                    prom.PerPC = 0
                End If
                ' AddPromItem shows its own error and returns the rows added, -1 on failure.
                If PromObj.AddPromItem(prom) <= 0 Then Exit Sub
                PromObj.COMMIT_TRANS()
            Catch ex As Exception
                PromObj.ROLLBACK_TRANS()
                MessageBox.Show(ex.Message, "Add_Item_To_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Finally
                ' Finally also runs after the commit and after each Exit Sub. A transaction is
                ' still open here only when AddPromItem returned 0 or less, and that one is rolled
                ' back.
                If PromObj.Exist_Transaction Then
                    PromObj.ROLLBACK_TRANS()
                End If
            End Try
            ' This step runs only when the insert above succeeded: a failed insert or the inner
            ' Catch leaves the method, and Finally rolls the transaction back.
            If SetPromStep() = Windows.Forms.DialogResult.OK Then
                With ItemGrid
                    ' The new row goes in just above the last row, so the last row stays at the
                    ' end. For example, with Rows.Count = 3, r is 2, the item goes in at index 2
                    ' and the old last row moves to index 3.
                    Dim r As Integer = .Rows.Count - 1
                    .Rows.Insert(r)
                    .Item(r, "colPromCode") = txtItemCode.Text
                    .Item(r, "colDesc") = lbItemDesc.Text
                    .Item(r, "colBreakBy") = cmbBreakBy.Text
                    .Item(r, "colDiscFor") = cmbDiscFor.Text
                    .Item(r, "colPerPC") = chkPerPC.Checked
                End With
                ClearPromItem()
                ' Runs btnAttribute's click handler as if the user had pressed it, after the
                ' fields have been cleared.
                btnAttribute.PerformClick()
                txtItemCode.Focus()
            Else
                ' Deleting here keeps the store in step with the grid, which got no row for this
                ' item.
                PromObj.DeletePromItem(_promtype, txtPromNo.Text, txtItemCode.Text)
                btnAddItem.Focus()
            End If
        Catch ex As Exception
            ' This outer handler catches errors from SetPromStep, the grid writes and the delete.
            ' The transaction errors are handled by the inner Try.
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Could not add item to promotion!") & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region

#Region "Item Code On KeyPress"
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        ' Enter (character 13) fetches the description: products for item types, groups for group
        ' types. Types not listed leave the label as it was. The combos are then reset to index 0
        ' and index 1 (Percent). Clearing _Edit_Mode makes the next btnPromStep click add the item
        ' instead of editing it.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Select Case _promtype
                Case "DCI", "FRI", "DSI", "POI", "PUI"
                    lbItemDesc.Text = ProdObj.GetProductName(txtItemCode.Text)

                Case "DCG", "FRG", "DSG", "POG", "PUG"
                    lbItemDesc.Text = GroupObj.GetGroupDesc(txtItemCode.Text)
            End Select
            cmbBreakBy.SelectedIndex = 0
            cmbDiscFor.SelectedIndex = 1
            cmbBreakBy.Focus()
            _Edit_Mode = False
        End If
    End Sub

#End Region

#Region "cmbBreakBy On KeyPress"
    ''' <summary>
    ''' Enter skips straight to the add button when the disc-for combo is hidden.
    ''' </summary>
    Private Sub cmbBreakBy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbBreakBy.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If cmbDiscFor.Visible Then
                cmbDiscFor.Focus()
            Else
                btnAddItem.Focus()
            End If
        End If
    End Sub

#End Region

#Region "cmbDiscFor On KeyPress"
    Private Sub cmbDiscFor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbDiscFor.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            btnAddItem.Focus()
        End If
    End Sub
#End Region

#Region "ปุ่ม Promotion Simulation"
    ''' <summary>
    ''' Requires a promotion number, a description and an item code, each checked after trimming. In
    ''' edit mode it updates the stored item and its grid row and then opens the step setup.
    ''' Otherwise it refuses a code that is already in the grid and adds the item through
    ''' Add_Item_To_Promotion.
    ''' </summary>
    Private Sub btnPromStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPromStep.Click

        Dim prom As Promotion.PromItemType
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
        If txtItemCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If
        If _Edit_Mode Then
            ' A transaction left open is rolled back first, so the edit commits only its own
            ' changes.
            If PromObj.Exist_Transaction Then
                PromObj.ROLLBACK_TRANS()
            End If
            PromObj.BEGIN_TRANS()
            Try
                prom.PromType = _promtype
                prom.PromNo = txtPromNo.Text
                prom.PromCode = txtItemCode.Text
                prom.BreakBy = IIf(cmbBreakBy.Text.StartsWith("Q"), "Q", "A")
                prom.DiscFor = IIf(cmbDiscFor.Text = "Percent", "P", "B")
                If chkPerPC.Checked Then
                    prom.PerPC = 1
                Else
                    prom.PerPC = 0
                End If
                ' The edit is committed before the grid update and the step dialog, so cancelling
                ' SetPromStep keeps the edited values.
                PromObj.EditPromItem(prom)
                PromObj.COMMIT_TRANS()

                With ItemGrid
                    ' Uses the grid's current row, which is the row loaded by the double-click
                    ' unless the selection has moved since.
                    Dim i As Short = .Row
                    .Item(i, "colPromCode") = txtItemCode.Text
                    .Item(i, "colDesc") = lbItemDesc.Text
                    ' The edit path writes fixed words, while the add path writes the combo text.
                    ' The double-click handler reads "Percent" as Percent and any other text as
                    ' the first choice, so either form loads back correctly.
                    .Item(i, "colBreakBy") = IIf(cmbBreakBy.Text.StartsWith("Q"), "Quantity", "Amount")
                    .Item(i, "colDiscFor") = IIf(cmbDiscFor.Text = "Percent", "Percent", "Baht")
                    .Item(i, "colPerPC") = chkPerPC.Checked
                End With
                ' Unlike the add path, a cancelled step dialog here leaves the item in place.
                If SetPromStep() = Windows.Forms.DialogResult.OK Then
                    btnAttribute.PerformClick()
                End If
            Catch ex As Exception
                PromObj.ROLLBACK_TRANS()
                MessageBox.Show(ex.Message, "btnPromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If PromObj.Exist_Transaction Then
                    PromObj.ROLLBACK_TRANS()
                End If

            End Try

        Else
            ' Exist_ItemGrid compares the trimmed code with every row's colPromCode.
            If Exist_ItemGrid() Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Duplicate item!"), "Exist_ItemGrid", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
                Add_Item_To_Promotion()
            End If

        End If

        ' Reached after any edit or add attempt that gets past the duplicate check. The flag makes
        ' btnClose ask for confirmation.
        _Exit_Mode = True 'กรณี user ไม่ completed ข้อมูล
    End Sub

#End Region


#Region "Check Exist Item Code On Grid"
    ''' <summary>
    ''' Scans the rows from index 0 and stops at the first row whose colPromCode equals the trimmed
    ''' item code. Any exception during the scan makes the result False. DoEvents lets the form
    ''' handle pending messages between rows.
    ''' </summary>
    Private Function Exist_ItemGrid() As Boolean

        Exist_ItemGrid = False
        Try
            With ItemGrid
                For i As Integer = 0 To .Rows.Count - 1
                    If .Item(i, "colPromCode") = txtItemCode.Text.Trim Then
                        Exist_ItemGrid = True
                        Exit For
                    End If
                    Application.DoEvents()
                Next
            End With
        Catch ex As Exception
            Exist_ItemGrid = False
        End Try
    End Function

#End Region

#Region "Form Closed"
    ''' <summary>
    ''' Rolls back a transaction still open when the form closes, by any route, so no uncommitted
    ''' change outlives the form.
    ''' </summary>
    Private Sub frmSetupProm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If PromObj.Exist_Transaction Then
            PromObj.ROLLBACK_TRANS()
        End If
    End Sub

#End Region

#Region "DoubleClick On Grid"
    ''' <summary>
    ''' A row with a code is loaded into the fields and puts the form in edit mode. The code box is
    ''' disabled, so the edit keeps the same item key. A row without a code only disables
    ''' btnEditGroup.
    ''' </summary>
    Private Sub ItemGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemGrid.DoubleClick
        With ItemGrid
            Dim i As Short = .Row
            If .Item(i, "colPromCode") <> "" Then
                txtItemCode.Text = .Item(i, "colPromCode")
                lbItemDesc.Text = .Item(i, "colDesc")
                ' The row is read back by its text: a break-by starting with A selects index
                ' 1, otherwise index 0. A disc-for of Percent selects index 1, otherwise index 0
                ' (Baht, or Preset Number for POI and POG). The combo item order must match this.
                cmbBreakBy.SelectedIndex = If(.Item(i, "colBreakBy").ToString.ToUpper.StartsWith("A"), 1, 0)
                cmbDiscFor.SelectedIndex = If(.Item(i, "colDiscFor").ToString.ToUpper = "PERCENT", 1, 0)
                ' colPerPC holds the Boolean written from chkPerPC.Checked by the add and edit
                ' paths.
                chkPerPC.Checked = .Item(i, "colPerPC")

                cmbBreakBy.Focus()
                _Edit_Mode = True
                ' When Exist_PromStep finds steps stored for this item, the two combos are locked;
                ' otherwise they are unlocked.
                If PromObj.Exist_PromStep(_promtype, txtPromNo.Text.Trim, txtItemCode.Text.Trim) = True Then
                    cmbBreakBy.Enabled = False
                    cmbDiscFor.Enabled = False
                Else
                    cmbBreakBy.Enabled = True
                    cmbDiscFor.Enabled = True

                End If
                txtItemCode.Enabled = False
                btnEditGroup.Enabled = True
            Else
                btnEditGroup.Enabled = False
            End If


        End With

    End Sub

#End Region

#Region "txtItemCode KeyDown"
    ''' <summary>
    ''' F2 opens the item lookup by calling its click handler directly.
    ''' </summary>
    Private Sub txtItemCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemCode.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnItemLookup_Click(Me, EventArgs.Empty)
        End If
    End Sub

#End Region

#Region "ปุ่ม Remove item"
    ''' <summary>
    ''' Needs an item code and a Yes answer; No returns focus to cmbBreakBy. The grid row removed is
    ''' the current row, while the deletes use the code in txtItemCode.
    ''' </summary>
    Private Sub btnRemoveItem_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveItem.Click
        If txtItemCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please select item you want to remove."), "Remove", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If

        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to remove the item code ?") & vbCrLf & CSQ(txtItemCode.Text), "Remove Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            cmbBreakBy.Focus()
            Exit Sub
        End If

        With ItemGrid
            Dim i As Short = .Row
            If .Rows.Count = 2 Then
                'ไม่ให้ลบเพราะ 1 row
                Exit Sub
            ElseIf i = .Rows.Count - 1 Then
                'ไม่ให้ลบเพราะเท่ากับ Add new row
                Exit Sub
            End If
            ' The step rows are deleted before the item, both in one transaction. The grid row is
            ' removed only after the commit, so a failure leaves the grid unchanged. The fields
            ' are cleared in either case.
            PromObj.BEGIN_TRANS()
            Try
                PromObj.DeletePromStep(_promtype, txtPromNo.Text, txtItemCode.Text)
                PromObj.DeletePromItem(_promtype, txtPromNo.Text, txtItemCode.Text)

                PromObj.COMMIT_TRANS()
                .RemoveItem(i)
            Catch ex As Exception
                PromObj.ROLLBACK_TRANS()
                MessageBox.Show(ex.Message, "btnRemoveItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If PromObj.Exist_Transaction Then
                    PromObj.ROLLBACK_TRANS()
                End If
            End Try
            ClearPromItem()
            txtItemCode.Focus()
        End With


    End Sub
#End Region

#Region "ปุ่ม Lookup promution"
    ''' <summary>
    ''' The lookup dialog is given the current promotion type. On OK the fields and grid are
    ''' cleared, the promotion number is read from the dialog's selected row, and ShowPromData loads
    ''' it.
    ''' </summary>
    Private Sub btnLookupProm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupProm.Click
        Try
            Dim frm As New frmLookupProm
            frm.PromotionType = _promtype
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                With frm
                    ClearPromItem()
                    ClearItemGrid()
                    txtPromNo.Text = .PromGrid.Item(.PromGrid.Row, "ColPromNo")
                    ShowPromData(txtPromNo.Text)
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupProm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Text Box Promotion Description Click"
    Private Sub txtPromDesc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPromDesc.Click

    End Sub

#End Region

#Region "TextBox Promotion Description On KeyPress"
    ''' <summary>
    ''' Enter moves focus from the description to the start date, then to the end date, then to the
    ''' note.
    ''' </summary>
    Private Sub txtPromDesc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPromDesc.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            dtStartDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This handler and the end-date one have no Handles clause, so they run only when attached
    ''' with AddHandler.
    ''' </summary>
    Private Sub C1StartDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            dtEndDate.Focus()
        End If
    End Sub
    Private Sub C1EndDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtNote.Focus()

        End If
    End Sub

#End Region

#Region "ปุ่ม Promotion Number On KeyPress"
    ''' <summary>
    ''' Trim is used only for the empty check; the text passed on is untrimmed. When ShowPromData
    ''' returns False, a new promotion is started, the number is locked and focus moves to the
    ''' description.
    ''' </summary>
    Private Sub txtPromNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPromNo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If Trim(txtPromNo.Text) <> "" Then
                If Not ShowPromData(txtPromNo.Text) Then
                    NewPromotion()
                    txtPromNo.Enabled = False
                    txtPromDesc.Focus()
                End If

            End If
        End If
    End Sub

#End Region

#Region "ปุ่ม View Step"
    ''' <summary>
    ''' Does nothing when the current row has no code. Otherwise it passes that row's values, pack
    ''' size included. The break-by and disc-for go in as grid text, which is the combo text or the
    ''' fixed words depending on whether the row was added or edited.
    ''' </summary>
    Private Sub btnViewStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewStep.Click
        Dim frm As New frmViewStep
        With ItemGrid
            If .Item(.Row, "colPromCode") = "" Then
                Exit Sub
            End If
            frm.PromotionType = _promtype
            frm.PromNo = txtPromNo.Text
            frm.PromCode = .Item(.Row, "colPromCode")
            frm.PromPackSize = .Item(.Row, "colPackSize")
            frm.BreakBy = .Item(.Row, "colBreakBy")
            frm.DiscountFor = .Item(.Row, "colDiscFor")
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
        End With

    End Sub
#End Region


#Region "ปุ่มปิดหน้าจอ"
    ''' <summary>
    ''' With _Exit_Mode set, No keeps the form open and Yes clears the flag. Any open transaction is
    ''' then rolled back. Both ConnectionState branches close the form, but only the non-zero branch
    ''' catches an exception from Close.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If _Exit_Mode Then
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The promotion data are not completed.") & vbCrLf & LanguageRM.Get_Language("Do you want to close?"), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            Else
                _Exit_Mode = False
            End If

        End If
        If PromObj.Exist_Transaction Then
            PromObj.ROLLBACK_TRANS()
        End If
        If PromObj.ConnectionState = 0 Then
            Me.Close()
        Else
            Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnClose", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub
#End Region

    End Class
