' Manages a goods-received-from-supplier document on screen: it resets the form to a blank new
' document, fills it from a purchase-order lookup, lets the user pick supplier, warehouse and
' product through modal lookup dialogs, and reopens saved documents for approval and stock update.
' Load applies the language, clears the screen, reads the VAT configuration and then applies group
' permissions, so `GroupID` must be set before the form is shown. `IsModified` is shared state:
' keystrokes, lookups and PO loading set it, and closing checks it to offer a save. `IsLoading`
' stops the two document lookups from re-entering while one is running.
Partial Public Class frmGoodsReceivedSupplier
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only by `Set_Permission` during Load, so it has to be assigned before the form loads.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    ''' <summary>
    ''' Whatever is assigned here is replaced in `Set_Permission` by the task ID taken from the form
    ''' caption.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    '=========================== Form Events ===========================
    Private Sub frmGoodsReceivedSupplier_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when both flags are set. Cancel keeps the form open, and so does
        ' Yes when `Update_Transaction` returns False. No closes the form and discards the
        ' changes.
        If Use_Exit_Message_Approved And IsModified Then
            Dim Response As DialogResult
            Response = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If Response = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf Response = DialogResult.Yes Then
                If Update_Transaction() = False Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmGoodsReceivedSupplier_KeyDown(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                                Handles Me.KeyDown
        ' Enter becomes Tab, so the user moves through the fields in tab order. Setting `Handled`
        ' stops Enter from also reaching the focused control.
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub frmGoodsReceivedSupplier_KeyPress(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                         Handles Me.KeyPress
        ' Any typed character marks the document dirty, even one that leaves a value unchanged, so
        ' the close prompt can appear without a real edit.
        IsModified = True
    End Sub

    Private Sub frmGoodsReceivedSupplier_Load(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles MyBase.Load
        ' Order matters here. `Clear_Screen` enables the add, edit and delete buttons
        ' unconditionally, and `Set_Permission` runs after it so the group's rights narrow them
        ' again.
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        Call Me.Clear_Screen()
        ' Clears the product-category value on `frmLookupProduct` so an earlier value does not
        ' carry into this screen's product lookups.
        frmLookupProduct.ProdCategory = ""
        Bill_Seperate_VAT_Status = mDeclaration.SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Seperate_VAT_Status")
        Call Set_Permission()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Set_Permission()
        ' The caption must begin with the task ID before the first dot. For "R12.Goods Received
        ' [New]": TaskID = "R12", MainMenu = "R", ScreenName = "R12.Goods Received " (the text
        ' before the first "[").
        Dim MainMenu As String() = Me.Text.Split(".")
        With CurrentTask
            .MainMenu = MainMenu(0).Substring(0, 1)
            .TaskID = MainMenu(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text.Split("[")(0) 'Get main menu only bcos in text have [New] [Open] ...
            .ChangeData = ""
        End With
        ' The form-open action is logged before permissions are read, so it is recorded whatever
        ' the group's rights.
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' Permissions are keyed by the group set from outside and the task ID just taken from the
        ' caption.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' Add and Edit share one rule: either create or modify permission enables both.
            If .Created = RecordPermission.Allow Or .Modified = RecordPermission.Allow Then
                btnAddItem.Enabled = True
                btnEditItem.Enabled = True
            Else
                btnAddItem.Enabled = False
                btnEditItem.Enabled = False
            End If
            If .Deleted = RecordPermission.Allow Then
                btnDeleteItem.Enabled = True
            Else
                btnDeleteItem.Enabled = False
            End If
        End With
    End Sub

    '=================================================================================
    '======================== Private Subs & Functions ===============================
    Private Sub Clear_Screen()
        ' Returns the form to a blank new document. It is used on Load, and its button states are
        ' refined by `Set_Permission` afterwards.
        IsModified = False
        Call DataModule.ClearDataInForm(Me, "lb*")
        Call Me.ClearDetailGrid()
        NewDocument = True
        lblDocNo.Text = "New Document"
        lblUpdateStk.Text = "No"
        dtRefDocDate.Value = Today.Date
        lblLastModified.Text = ""
        ' Status labels show the normal PO status and the not-yet-exported state for a new
        ' document.
        lblDocStatus.Text = DataModule.ShowPODocStatusDesc("Normal")
        lblExportStatus.Text = DataModule.ShowExportStatus(ExportStatus.NotExportYet)
        lblSeq.Text = "1"
        ' Volume and weight totals are shown with four decimals and start at zero.
        lbTotalCurrentVolume.Text = "0.0000"
        lbTotalRequisVolume.Text = "0.0000"
        lbTotalVolume.Text = "0.0000"
        lbTotalCurrentWeight.Text = "0.0000"
        lbTotalRequisWeight.Text = "0.0000"
        lbTotalWeight.Text = "0.0000"
        btnApproved.Enabled = False
        btnApproved.Visible = False
        gbStockStatus.Enabled = False
        btnUpdateStk.Enabled = False
        pnlRef.Enabled = True
        pnlRefInvoice.Enabled = True
        pnlSupplier.Enabled = True
        pnlWarehouse.Enabled = True
        gbProduct.Enabled = True
        btnAddItem.Enabled = True
        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = True
        _Edit_ItemCode = ""
        cmbPurchaseVatType.Enabled = True
        ' The selection is reset to -1 first. If `vatType` is neither IV nor EV
        ' (case-insensitive), the combo stays empty and the item lookup refuses to run until the
        ' user picks a VAT type.
        cmbPurchaseVatType.SelectedIndex = -1
        If vatType.ToUpper = "IV" Then
            cmbPurchaseVatType.SelectedIndex = 0
        ElseIf vatType.ToUpper = "EV" Then
            cmbPurchaseVatType.SelectedIndex = 1
        End If
        txtRefDocNo.Focus()
    End Sub

    Private Sub ClearDetailGrid()
        Me.dgvGoodsReceived.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Called from outside the form. It resets the screen like `Clear_Screen`, but only after
    ''' checking create permission. It also resets the document date, makes Delete follow the
    ''' group's permission, re-enables the unit combo and shows grid columns 7 and 10. Unlike
    ''' `Clear_Screen`, it does not reset the export status label. Keep the two methods in step when
    ''' changing either.
    ''' </summary>
    Friend Sub Create_NewDoc()
        If Not rGroupPermission.Created = RecordPermission.Allow Then
            Call Show_MSG_Permission()
            Exit Sub
        End If

        IsModified = False
        Call DataModule.ClearDataInForm(Me, "lb*")
        Call Me.ClearDetailGrid()
        NewDocument = True
        lblDocNo.Text = "New Document"
        lblUpdateStk.Text = "No"
        dtRefDocDate.Value = Today.Date
        DTPDocDate.Value = Today.Date
        lblLastModified.Text = ""
        lblDocStatus.Text = DataModule.ShowPODocStatusDesc("Normal")
        lblSeq.Text = "1"
        lbTotalCurrentVolume.Text = "0.0000"
        lbTotalRequisVolume.Text = "0.0000"
        lbTotalVolume.Text = "0.0000"
        lbTotalCurrentWeight.Text = "0.0000"
        lbTotalRequisWeight.Text = "0.0000"
        lbTotalWeight.Text = "0.0000"
        btnApproved.Enabled = False
        btnApproved.Visible = False
        gbStockStatus.Enabled = False
        btnUpdateStk.Enabled = False
        pnlRef.Enabled = True
        pnlRefInvoice.Enabled = True
        pnlSupplier.Enabled = True
        pnlWarehouse.Enabled = True
        gbProduct.Enabled = True
        ' Add and Edit can be enabled outright because create permission has already passed, which
        ' satisfies `Set_Permission`'s rule.
        btnAddItem.Enabled = True
        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = (rGroupPermission.Deleted = RecordPermission.Allow)
        ComboUnit.Enabled = True
        dgvGoodsReceived.Columns(7).Visible = True
        dgvGoodsReceived.Columns(10).Visible = True
        _Edit_ItemCode = ""
        cmbPurchaseVatType.Enabled = True
        cmbPurchaseVatType.SelectedIndex = -1
        If vatType.ToUpper = "IV" Then
            cmbPurchaseVatType.SelectedIndex = 0
        ElseIf vatType.ToUpper = "EV" Then
            cmbPurchaseVatType.SelectedIndex = 1
        End If
        txtRefDocNo.Focus()
        IsModified = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    End Sub

    Private Sub btnLookupRefDocNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupRefDocNo.Click
        ' Guards against re-entry while the dialog or PO loading is in progress. `Finally` clears
        ' the flag on success, on error and on the early `Exit Sub`.
        If IsLoading Then Exit Sub
        IsLoading = True
        Try
            Dim RefDocNo As String
            Dim rfrlook As New frmLookUp_PODocument

            rfrlook.TransacType = "A" ' TransacType_Tran
            rfrlook.Approved = False 'User Screen Goods Received New
            rfrlook.Tag = "Goods Received Supplier"

            ' After a PO is chosen, its lines and totals are loaded. Header panels, discount and
            ' manual item entry are then locked, so lines come only from the PO's pending items.
            If rfrlook.ShowDialog() = DialogResult.OK Then
                RefDocNo = rfrlook.DocumentNo
                txtRefDocNo.Text = RefDocNo
                If txtRefDocNo.TextLength > 0 Then
                    Call Me.Display_PODocument()
                    Call SummaryBill()
                    pnlRef.Enabled = False
                    pnlSupplier.Enabled = False
                    pnlWarehouse.Enabled = False
                    gbDiscount.Enabled = False
                    btnLookupItem.Enabled = False
                    txtItemCode.Enabled = False
                    gbProduct.Enabled = True
                    btnAddAllPending.Enabled = True
                    ' Edit and Delete follow the same permission rules as `Set_Permission`.
                    btnEditItem.Enabled = (rGroupPermission.Created = RecordPermission.Allow Or rGroupPermission.Modified = RecordPermission.Allow)
                    btnDeleteItem.Enabled = (rGroupPermission.Deleted = RecordPermission.Allow)
                    ComboUnit.Enabled = False
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                    gbStockStatus.Enabled = False
                    btnUpdateStk.Enabled = False
                    ' Loading a PO counts as an unsaved change, so closing will offer to save.
                    IsModified = True
                    ' Adds every pending PO line at once. `PerformClick` does nothing unless the
                    ' button can be selected, which is why it was enabled just above.
                    btnAddAllPending.PerformClick()
                End If
            End If
            rfrlook.Dispose()
            rfrlook.Close()
            rfrlook = Nothing
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupRefDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
        End Try

    End Sub

    Private Sub btnLookupSupplier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupSupplier.Click
        Try
            ' On OK the supplier code is copied and its name resolved. `IsModified` is set even
            ' when the returned code is empty.
            Dim rfrlook As New frmSelectSupplier
            If rfrlook.ShowDialog() = DialogResult.OK Then
                txtSupplier.Text = rfrlook.SuppCode
                If txtSupplier.TextLength > 0 Then
                    Call Me.Show_Supplier(txtSupplier.Text)
                End If
                IsModified = True
            End If
            rfrlook.Dispose()
            rfrlook.Close()
            rfrlook = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSupplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupWarehouse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        ' A supplier counts as valid only when both the code and the resolved name label are
        ' filled.
        If txtSupplier.Text = "" Or lblSupplier.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid supplier data."), "Supplier", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtSupplier.Focus()
            Exit Sub
        End If
        Try
            Dim rfrlook As New frmLookupVan
            rfrlook.Select_Warehouse = True
            If rfrlook.ShowDialog() = DialogResult.OK Then
                txtWarehouse.Text = rfrlook.VanNo
                If txtWarehouse.TextLength > 0 Then
                    Call Me.Show_Warehouse(txtWarehouse.Text)
                    ' On-van volume is shown only when the configuration value is exactly "1".
                    If mDeclaration.SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                        Call Me.Show_OnVan_Volume(txtWarehouse.Text)
                    End If
                    IsModified = True
                End If
            Else
                ' On cancel, focus returns to the warehouse box with its text selected so the code
                ' can be typed directly.
                txtWarehouse.Focus()
                txtWarehouse.SelectAll()
            End If
            rfrlook.Dispose()
            rfrlook.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        ' Checks run in order: supplier, then warehouse, then VAT type. The first one that fails
        ' puts focus on its control and stops the lookup.
        If txtSupplier.Text = "" Or lblSupplier.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid supplier data."), "Supplier", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtSupplier.Focus()
            Exit Sub
        End If
        If txtWarehouse.Text = "" Or lblWarehouse.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid warehouse data."), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Sub
        End If
        If cmbPurchaseVatType.SelectedIndex < 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Purchse Vat Type", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cmbPurchaseVatType.Focus()
            Exit Sub
        End If
        Try
            Dim frmlook As New frmLookupProduct

            frmlook.Tag = "Product" 'LookupCriteria
            ' The current item code is passed as the starting search text.
            frmlook.LookupFor = txtItemCode.Text
            If frmlook.ShowDialog() = DialogResult.OK Then
                txtItemCode.Text = frmlook.LookupSelected
                If txtItemCode.TextLength > 0 Then
                    ' A new item gets the next row number; with 3 grid rows and no item being
                    ' edited, `lblSeq` becomes "4". Re-selecting the item under edit keeps its
                    ' existing sequence.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then lblSeq.Text = dgvGoodsReceived.RowCount + 1
                    ' Focus moves to quantity when the product record loads, otherwise back to the
                    ' item code.
                    If GetProductRecord(txtItemCode.Text) Then
                        txtQty.Focus()
                    Else
                        txtItemCode.Focus()
                    End If
                Else
                    txtItemCode.Focus()
                End If
                IsModified = True

            End If
            frmlook.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Supplier(ByVal iSuppCode As String)
        Try
            ' If the name lookup throws, the error is shown and `lblSupplier` keeps its previous
            ' text, which blocks the warehouse and item lookups.
            lblSupplier.Text = SupplierObj.Get_SupplierName(iSuppCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Warehouse(ByVal iWhCode As String)
        Try
            ' On error `lblWarehouse` keeps its previous text. An empty label blocks the item
            ' lookup.
            lblWarehouse.Text = VanObj.Get_WarehouseName(iWhCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a saved goods-received document in view mode, guarded by `IsLoading` like the PO
    ''' lookup.
    ''' </summary>
    Friend Sub LookUp_Document()
        If IsLoading Then Exit Sub
        IsLoading = True
        Try
            Dim theDocNo As String = ""
            Dim rfrlook As New frmLookUp_GoodsReceived

            rfrlook.TransacType = "A" 'TransacType_Tran
            rfrlook.Approved = True 'View Goods Received
            rfrlook.Tag = "View Goods Received Supplier"
            If rfrlook.ShowDialog() = DialogResult.OK Then
                theDocNo = rfrlook.DocumentNo
                ' The label is set before the blank check, so an empty selection still overwrites
                ' the document number shown.
                lblDocNo.Text = rfrlook.DocumentNo
                If theDocNo.Trim <> "" Then
                    NewDocument = False
                    Call Display_ViewPODocument()
                    ' Approval and stock-update controls change only for groups with approve
                    ' permission; otherwise they keep their current state.
                    If rGroupPermission.Approved = RecordPermission.Allow Then
                        ' Approved with stock updated ("Yes"): both off. Approved with "No": stock
                        ' update on. Not approved: the Approve button is shown and stock update
                        ' stays off.
                        If TransacObj.Get_Approved(theDocNo) = True Then
                            btnApproved.Enabled = False
                            btnApproved.Visible = False
                            If lblUpdateStk.Text = "Yes" Then
                                gbStockStatus.Enabled = False
                                btnUpdateStk.Enabled = False
                            Else
                                gbStockStatus.Enabled = True
                                btnUpdateStk.Enabled = True
                            End If
                        Else
                            btnApproved.Enabled = True
                            btnApproved.Visible = True
                            gbStockStatus.Enabled = False
                            btnUpdateStk.Enabled = False
                        End If
                    End If
                    DTPDocDate.Enabled = False
                    pnlRef.Enabled = False
                    pnlRefInvoice.Enabled = False
                    pnlSupplier.Enabled = False
                    pnlWarehouse.Enabled = False
                    ' Once stock has been updated, the product area and line edit, delete and
                    ' add-pending buttons are locked.
                    If (lblUpdateStk.Text = "Yes") Then
                        gbProduct.Enabled = False
                        btnEditItem.Enabled = False
                        btnDeleteItem.Enabled = False
                        btnAddAllPending.Enabled = False

                    End If
                    ' A status text beginning with "C" turns off approval and stock update,
                    ' overriding the permission checks above.
                    If lblDocStatus.Text.StartsWith("C") Then
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                        gbStockStatus.Enabled = False
                        btnUpdateStk.Enabled = False
                    End If
                    ' Cleared after display so that viewing a document alone does not trigger the
                    ' save prompt on close.
                    IsModified = False
                End If
            End If
            rfrlook.Dispose()
            rfrlook.Close()
            rfrlook = Nothing

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
        End Try
    End Sub
End Class
