' Drives the invoice-creation screen through its lifecycle: loading, resetting to a blank
' document, closing, and the lookups that fill the order-booking reference, warehouse and
' salesperson or reopen a saved invoice. Load runs in this order: Clear_Screen, Set_Permission
' (which parses the caption and stores rGroupPermission), Load_SystemConfig, then language setup.
' Shared flags coordinate the handlers. IsModified is set by typing and lookups, cleared by
' resets, and checked on close. LoadedForm and IsLoading block re-entry into lookups. Settings
' read by Load_SystemConfig, such as Use_35Invoice_Promotion, are applied again by each reset.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports C1.Win.C1Command
Imports C1.Win.C1Input

Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stored in _GroupID, which Set_Permission passes to the group-permission lookup during Load,
    ''' so it must be assigned before the form is shown.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property
    ''' <summary>
    ''' Set_Permission overwrites _TaskID with the prefix of the form caption during Load, so a
    ''' value assigned here only lasts until then.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    ''' <summary>
    ''' Prompts only when Use_Exit_Message_Approved is on and the document has been changed. Cancel
    ''' keeps the form open. Yes saves through Update_Transaction and keeps the form open if the
    ''' save returns False, so edits are not lost. No lets the form close without saving.
    ''' </summary>
    Private Sub frmCreateInvoice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim retval As DialogResult

        If Use_Exit_Message_Approved Then
            If IsModified = True Then

                retval = MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                If retval = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                ElseIf retval = Windows.Forms.DialogResult.Yes Then
                    If Update_Transaction() = False Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns Enter into Tab so the user moves to the next input control instead of the key reaching
    ''' a default button.
    ''' </summary>
    Private Sub frmCreateInvoice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Any character key typed while the form gets the event marks the document dirty, even if no
    ''' value ends up different; this is what triggers the save prompt on close.
    ''' </summary>
    Private Sub frmCreateInvoice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        IsModified = True
    End Sub

    ''' <summary>
    ''' Clear_Screen runs before Load_SystemConfig, so its promotion-mode panel rules see settings
    ''' not yet read; Load_SystemConfig repeats those rules for that reason.
    ''' </summary>
    Private Sub frmCreateInvoice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor
        Me.Clear_Screen()
        frmLookupProduct.ProdCategory = ""
        Call Set_Permission()
        Call Load_SystemConfig()
        Call LanguageRM.Set_Language(Me)
        LoadedForm = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the task ID from the caption text before the first dot and the screen name from the
    ''' text before the first bracket. For example, the caption "35.Create Invoice [X]" gives TaskID
    ''' "35", MainMenu "3" and ScreenName "35.Create Invoice ". An empty caption makes Substring
    ''' throw, and the error is shown in a message box.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            Dim SPARAM() As String = Me.Text.Split("."c)
            CurrentTask.MainMenu = SPARAM(0).Substring(0, 1)
            CurrentTask.TaskID = SPARAM(0)
            _TaskID = SPARAM(0)
            CurrentTask.ScreenName = Me.Text.Split("["c)(0)
            CurrentTask.ChangeData = ""

            ' The form-open event is logged before the permission lookup, so it is recorded
            ' whatever rights the group has.
            Call Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            ' rGroupPermission is kept on the form; Create_NewDoc later checks its Created right
            ' before resetting the screen.
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            If rGroupPermission.Approved = RecordPermission.Allow Then
                Select Case Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"
                End Select
                btnApproved.Enabled = False
                btnApproved.Visible = False
            Else
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the screen to an empty new document without checking permissions. Unlike
    ''' Create_NewDoc, it also clears lblExportStatus but leaves txtNote and the edit and delete
    ''' item buttons untouched.
    ''' </summary>
    Private Sub Clear_Screen()

        IsModified = False
        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()

        NewDocument = True
        lblDocNo.Text = "New Document"
        dtDocDate.Value = Today
        dtRefDocDate.Value = Today
        lblLastModified.Text = ""
        ' The status label shows the description for status code "N", the same code Create_NewDoc
        ' uses for a fresh document.
        lblDocStatus.Text = ShowDocStatusDesc("N"c)
        lblExportStatus.Text = ""


        ' Volume and weight totals use four decimals; the discount fields below use two.
        lbTotalCurrentVolume.Text = "0.0000"
        lbTotalRequisVolume.Text = "0.0000"
        lbTotalVolume.Text = "0.0000"
        lbTotalCurrentWeight.Text = "0.0000"
        lbTotalRequisWeight.Text = "0.0000"
        lbTotalWeight.Text = "0.0000"

        pnlRef.Enabled = True
        pnlWarehouse.Enabled = True
        pnlSales.Enabled = True
        gbProduct.Enabled = True
        pnlBillDiscountH.Enabled = True
        pnlManualDiscountH.Enabled = True
        btnApplyDisc.Enabled = True
        btnApplyDisc.Visible = True

        txtDiscPer1.Text = "0.00"
        txtDiscPer2.Text = "0.00"
        txtDiscPer3.Text = "0.00"
        txtDiscBaht.Text = "0.00"
        txtOtherDisc.Text = "0.00"
        lblTotalDiscountD.Text = "0.00"

        txtBillDiscount.Text = "0.00"
        txtDiscPerH.Text = "0.00"
        txtDiscBahtH.Text = "0.00"
        lblManualDiscount.Text = "0.00"

        pnlDirectShip.Enabled = True
        chbShipByCustomer.Checked = False

        pnlShipping.Enabled = True
        pnlNote.Enabled = True

        txtShipTo.Text = ""
        txtShipTo.Tag = ""

        btnApproved.Enabled = False
        btnApproved.Visible = False

        _Edit_ItemCode = ""

        txtWarehouse.Focus()

        BillDiscount_Current = 0.0

        ' Runs after the panels above were enabled, so it overrides them. Mode "1" hides and
        ' unchecks the free-item box and locks both the detail and manual header discount panels.
        ' Mode "2" locks only the manual header discount. Any other value leaves everything
        ' enabled.
        If Use_35Invoice_Promotion.Equals("1") Then
            chbIsFree.Checked = False
            chbIsFree.Enabled = False
            chbIsFree.Visible = False
            pnlDiscountDetail.Enabled = False
            pnlManualDiscountH.Enabled = False
        ElseIf Use_35Invoice_Promotion.Equals("2") Then
            pnlManualDiscountH.Enabled = False
        End If
        ' Dropping the edited row and the promotion edit flags keeps a pending item edit from the
        ' previous document from carrying into the new one.
        Current_Row_Edit = Nothing

        Promotion_Edit_Quantity = False
        Promotion_Edit_Discount = False

        chbTemporaryBill.Checked = False
        chbTemporaryBill.Enabled = True
    End Sub
    Private Sub ClearDetailGrid()
        dgvDetail.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Only the first two reads are inside the Try. An exception from any later read goes up to the
    ''' caller, which is Form Load, and the remaining settings are not read.
    ''' </summary>
    Private Sub Load_SystemConfig()
        Try
            Pnt01 = SysConfObj.Get_SystemConfig_Value1("Use_Print_Amphur_Province")
            Pnt02 = SysConfObj.Get_SystemConfig_Value1("Use_PrintPrefixAddress")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_SystemConfig")
        End Try

        Bill_Header_Original = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_PCInvoice_Original")
        Bill_Header_Copy = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_PCInvoice_Copy")

        Bill_Seperate_VAT_Status = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Seperate_VAT_Status")
        VATTYPE = SysConfObj.GetVatType()
        VATRATE = SysConfObj.GetVatRate()

        Use_35Invoice_Select_Van_Only = SysConfObj.Get_SystemConfig_Value1("Use_35Invoice_Select_Van_Only")
        ' The van-selection checkbox appears only when the setting is exactly "1". btnLookupSales
        ' uses that checkbox to decide whether a warehouse is required.
        If Use_35Invoice_Select_Van_Only.Equals("1") Then
            chbSelectVan.Enabled = True
            chbSelectVan.Visible = True
        Else
            chbSelectVan.Enabled = False
            chbSelectVan.Visible = False
        End If

        Use_35Invoice_Print_Format = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Use_35Invoice_Print_Format")

        Use_Print_CompanyAddress = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Use_Print_CompanyAddress")
        Use_Print_Amphur_Province = SysConfObj.Get_SystemConfig_Value1("Use_Print_Amphur_Province")
        Use_PrintPrefixAddress = SysConfObj.Get_SystemConfig_Value1("Use_PrintPrefixAddress")


        Use_35Invoice_can_edit_price = SysConfObj.Get_SystemConfig_Value1("Use_35Invoice_can_edit_price")
        Use_35Invoice_Promotion = SysConfObj.Get_SystemConfig_Value1("Use_35Invoice_Promotion")

        ' These two settings are stored on LANRERO rather than on this form.
        LANRERO.Use_Price_Base_on_BigUnit = SysConfObj.Get_SystemConfig_Value1("Use_Price_Base_on_BigUnit")
        LANRERO.Use_Promotion_Free_Weight = SysConfObj.Get_SystemConfig_Value1("Use_Promotion_Free_Weight")

        ' Applies the same promotion-mode rules as the resets, because during Load the reset ran
        ' before this value was read.
        If Use_35Invoice_Promotion.Equals("1") Then
            chbIsFree.Checked = False
            chbIsFree.Enabled = False
            chbIsFree.Visible = False
            pnlDiscountDetail.Enabled = False
            pnlManualDiscountH.Enabled = False
        ElseIf Use_35Invoice_Promotion.Equals("2") Then
            pnlManualDiscountH.Enabled = False
        End If

        ' The unit price can be typed only when the setting is "1". Otherwise the box is both
        ' read-only and disabled.
        If Use_35Invoice_can_edit_price.Equals("1") Then
            txtPrice.ReadOnly = False
            txtPrice.Enabled = True
        Else
            txtPrice.ReadOnly = True
            txtPrice.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Does nothing but show the permission message when the group lacks the create right.
    ''' LoadedForm is False for the whole reset, so LookUp_Document exits at once if it is reached
    ''' meanwhile. Unlike Clear_Screen, it also clears txtNote and re-enables the edit and delete
    ''' item buttons.
    ''' </summary>
    Friend Sub Create_NewDoc()

        If rGroupPermission.Created <> RecordPermission.Allow Then
            Call LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        LoadedForm = False
        IsModified = False
        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()

        NewDocument = True
        lblDocNo.Text = "New Document"
        dtDocDate.Value = Today
        dtRefDocDate.Value = Today
        lblLastModified.Text = ""
        lblDocStatus.Text = ShowDocStatusDesc("N"c)

        lbTotalCurrentVolume.Text = "0.0000"
        lbTotalRequisVolume.Text = "0.0000"
        lbTotalVolume.Text = "0.0000"
        lbTotalCurrentWeight.Text = "0.0000"
        lbTotalRequisWeight.Text = "0.0000"
        lbTotalWeight.Text = "0.0000"

        txtNote.Text = ""

        pnlRef.Enabled = True
        pnlWarehouse.Enabled = True
        pnlSales.Enabled = True
        gbProduct.Enabled = True
        pnlBillDiscountH.Enabled = True
        pnlManualDiscountH.Enabled = True
        btnApplyDisc.Enabled = True
        btnApplyDisc.Visible = True


        txtDiscPer1.Text = "0.00"
        txtDiscPer2.Text = "0.00"
        txtDiscPer3.Text = "0.00"
        txtDiscBaht.Text = "0.00"
        txtOtherDisc.Text = "0.00"
        lblTotalDiscountD.Text = "0.00"

        txtBillDiscount.Text = "0.00"
        txtDiscPerH.Text = "0.00"
        txtDiscBahtH.Text = "0.00"
        lblManualDiscount.Text = "0.00"

        pnlDirectShip.Enabled = True
        chbShipByCustomer.Checked = False

        pnlShipping.Enabled = True
        pnlNote.Enabled = True

        txtShipTo.Text = ""
        txtShipTo.Tag = ""
        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = True
        btnApproved.Enabled = False
        btnApproved.Visible = False

        _Edit_ItemCode = ""

        LoadedForm = True
        txtWarehouse.Focus()
        ' Cleared again at the end so the document counts as unmodified once the reset and focus
        ' change are done.
        IsModified = False

        BillDiscount_Current = 0.0

        If Use_35Invoice_Promotion.Equals("1") Then
            chbIsFree.Checked = False
            chbIsFree.Enabled = False
            chbIsFree.Visible = False
            pnlDiscountDetail.Enabled = False
            pnlManualDiscountH.Enabled = False
        ElseIf Use_35Invoice_Promotion.Equals("2") Then
            pnlManualDiscountH.Enabled = False
        End If
        Current_Row_Edit = Nothing

        Promotion_Edit_Quantity = False
        Promotion_Edit_Discount = False

        chbTemporaryBill.Checked = False
        chbTemporaryBill.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    End Sub

    ''' <summary>
    ''' IsLoading blocks a second lookup while the dialog is open. Because the Catch does not
    ''' rethrow, the flag is always reset at the end. Once a booking is shown, the reference,
    ''' warehouse and sales panels are locked.
    ''' </summary>
    Private Sub btnLookupRefDocNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupRefDocNo.Click
        If IsLoading = True Then
            Exit Sub
        End If
        IsLoading = True
        Try
            Dim SubFrm As New frmLookupDoc("ORDERBOOKING_35")
            With SubFrm
                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    Me.txtRefDocNo.Text = .DocNo
                    If Me.txtRefDocNo.TextLength > 0 Then
                        Call Display_OrderBooking(Me.txtRefDocNo.Text)
                        pnlRef.Enabled = False
                        pnlWarehouse.Enabled = False
                        pnlSales.Enabled = False
                        IsModified = True

                    End If

                End If
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnReqNoLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        IsLoading = False

    End Sub

    ''' <summary>
    ''' F2 on the button opens the order-booking lookup, the same as a click.
    ''' </summary>
    Private Sub btnLookupRefDocNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnLookupRefDocNo.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnLookupRefDocNo.Focus()
            btnLookupRefDocNo.PerformClick()
        End If
    End Sub

    Private Sub btnLookupRefDocNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnLookupRefDocNo.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If Me.NewDocument = True Then
                If txtRefDocNo.Text.Trim = "" Then
                End If
            Else
                Exit Sub
            End If

        End If
    End Sub

    ''' <summary>
    ''' Checks IsLoading but does not set it. Picking a warehouse clears the salesperson and
    ''' customer, so choices made under the previous warehouse are not kept. On cancel, focus
    ''' returns to the warehouse box with its text selected.
    ''' </summary>
    Private Sub btnLookupWarehouse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        If IsLoading = True Then
            Exit Sub
        End If
        Try
            Dim SubFrm As New frmLookupVan
            SubFrm.Select_Warehouse = True

            If SubFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                With SubFrm
                    Me.txtWarehouse.Text = .VanNo
                    If Me.txtWarehouse.TextLength > 0 Then
                        Me.lblWarehouse.Text = VanObj.Get_WarehouseName(Me.txtWarehouse.Text)

                        txtSalesNo.Text = ""
                        lblSalesDesc.Text = ""
                        txtCustNo.Text = ""
                        lblCustName.Text = ""

                        IsModified = True
                    End If
                End With
            Else
                txtWarehouse.Focus()
                txtWarehouse.SelectAll()
            End If
            SubFrm.Dispose()
            SubFrm.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Unless van selection is checked, a warehouse code and its resolved name must both be present
    ''' first. The lookup is then given that warehouse code; with van selection checked, it is set
    ''' to select by branch instead.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        If IsLoading = True Then
            Exit Sub
        End If

        If chbSelectVan.Checked = False Then
            If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid warehouse data."), LanguageRM.Get_Language_ExactData("Warehouse"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Try
            Dim SubFrm As New frmLookupSales
            If chbSelectVan.Checked = True Then
                SubFrm.Select_Branch = True
            Else
                SubFrm.Select_Branch = False
                SubFrm.WarehouseCode = txtWarehouse.Text
                SubFrm.Select_All_Warehouse = True
            End If

            If SubFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                With SubFrm
                    Me.txtSalesNo.Text = .SalesNo
                    If Me.txtSalesNo.TextLength > 0 Then
                        ' After a salesperson is chosen, their info and the matching warehouse and
                        ' van are shown, and the customer is cleared so it must be chosen again.
                        Call Show_SalesInfo(Me.txtSalesNo.Text, True, "")
                        Call Show_Warehouse_and_Van()
                        txtCustNo.Text = ""
                        lblCustName.Text = ""
                        IsModified = True
                    End If
                End With
            Else
                txtSalesNo.Focus()
            End If
            SubFrm.Dispose()
            SubFrm.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' LoadedForm acts as the re-entry guard, and the Finally always sets it back to True. The
    ''' lookup is given type "3", the same type passed to Display_Document.
    ''' </summary>
    Friend Sub LookUp_Document()
        If LoadedForm = False Then
            Exit Sub
        End If
        LoadedForm = False

        Try
            Dim docNo As String = ""
            Dim SubFrm As New frmLookupDocument(True)
            SubFrm.TransacType = "3"
            SubFrm.Tag = "Invoice"
            If SubFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                docNo = SubFrm.DocumentNo
            End If
            SubFrm.Dispose()
            SubFrm.Close()
            SubFrm = Nothing

            If docNo.Trim <> "" Then
                ' The screen is reset first, then marked as an existing document with its header
                ' panels locked. IsModified is cleared after the display, so loading the document
                ' does not count as an edit.
                Call Create_NewDoc()
                NewDocument = False
                pnlRef.Enabled = False
                pnlWarehouse.Enabled = False
                pnlSales.Enabled = False
                Call Display_Document(docNo, "3")
                IsModified = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            LoadedForm = True
        End Try

    End Sub

End Class
