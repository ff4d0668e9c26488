' Drives the credit-note entry form: it loads settings and permissions, resets the screen for a
' new document, asks to save on close, and fills lines from a chosen reference document. Load
' calls Clear_Screen and Set_Permission, reads system settings, applies the language, then runs
' CreditNote_Mode and Show_ReturnType, and sets LoadedForm only at the end. IsModified is set by
' typing and by a reference lookup, and it decides whether closing prompts for a save. GroupID
' must be assigned before the form loads, because Set_Permission reads _GroupID when it fetches
' the permission record.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Partial Public Class frmCreateFromCN
    Inherits System.Windows.Forms.Form

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    ''' <summary>
    ''' Set_Permission overwrites _TaskID with the task code taken from the form caption, so a value
    ''' assigned here is replaced once the form loads.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property
    ''' <summary>
    ''' The prompt appears only when the exit-message setting is on and the document has changes.
    ''' Cancel keeps the form open, No closes without saving, and Yes saves first.
    ''' </summary>
    Private Sub frmCreateFromCN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mDeclaration.Use_Exit_Message_Approved = True And Me.IsModified = True Then
            Dim ans As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to save the changes?"), Me.Text, Windows.Forms.MessageBoxButtons.YesNoCancel, _
                                                               Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
            '// Cancel
            If ans = System.Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            Else
                '// Yes
                If ans = System.Windows.Forms.DialogResult.Yes Then
                    ' A result of zero from Update_Transaction counts as a failed save, so the
                    ' form stays open with the data still on screen.
                    If CShort(Me.Update_Transaction()) = 0 Then
                        '' Prevent Close Form
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter is turned into Tab so that data entry moves to the next control. Form-level key events
    ''' see keys aimed at child controls only when KeyPreview is on.
    ''' </summary>
    Private Sub frmCreateFromCN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SendKeys.Send("{TAB}")

        End Select
    End Sub
    ''' <summary>
    ''' Any character key marks the document modified. Setting Handled in KeyDown does not stop
    ''' KeyPress, so an Enter used only to move focus also counts as a change.
    ''' </summary>
    Private Sub frmCreateFromCN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        IsModified = True
    End Sub

    Private Sub frmCreateFromCN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        '' Set Screen
        Clear_Screen()
        DetailGrid.Styles.Highlight.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.GeneralCenter

        ' Clears the product-category filter on the product lookup so that no earlier filter
        ' carries into lookups from this form.
        frmLookupProduct.ProdCategory = ""

        '' Security
        'ซ่อนข้อมูลบางอย่าง สำหรับ Approved Create จะใช้ Security ของ Approved
        Set_Permission()

        '' Display Condition
        Try
            ' All settings are read inside one Try. If one read throws, the reads after it are
            ' skipped (for example the VAT rate and type), a message is shown, and loading still
            ' continues.
            Pnt01 = SysConfObj.Get_SystemConfig_Value1("Use_Print_Amphur_Province")
            Pnt02 = SysConfObj.Get_SystemConfig_Value1("Use_PrintPrefixAddress")
            Return_Type = SysConfObj.Get_SystemConfig_Value1("Return_Type")
            Use_Return_DetailByInvoice = SysConfObj.Get_SystemConfig_Value1("Use_Return_DetailByInvoice")
            Use_Print_CompanyAddress = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Use_Print_CompanyAddress")
            Use_35Invoice_Select_Van_Only = SysConfObj.Get_SystemConfig_Value1("Use_35Invoice_Select_Van_Only")
            ' Comparing from the literal side means a Nothing setting falls through to the hidden,
            ' disabled van checkbox.
            If "1".Equals(Use_35Invoice_Select_Van_Only) Then
                chbSelectVan.Enabled = True
                chbSelectVan.Visible = True
            Else
                chbSelectVan.Enabled = False
                chbSelectVan.Visible = False
            End If
            Sys_VatRate = CStr(SysConfObj.GetVatRate)
            Sys_VatType = SysConfObj.GetVatType
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmCreateFromCN_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        '' Set Language
        LanguageRM.Set_Language(Me)

        '' CreditNote Mode และ Show_ReturnType
        CreditNote_Mode()
        Show_ReturnType()

        LoadedForm = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the task code from the caption. For a caption such as "A12.Credit Note [x]", TaskID is
    ''' "A12", MainMenu is "A" and ScreenName is "A12.Credit Note ". If the caption is empty,
    ''' Substring throws, a message is shown, and the permission record is not loaded.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            '' Update : Log
            Dim array_Text() As String = Me.Text.Split(CChar("."))
            With CurrentTask
                .MainMenu = array_Text(0).Substring(0, 1)
                .TaskID = array_Text(0)
                _TaskID = .TaskID
                .ScreenName = Me.Text.Split(CChar("["))(0)
                .ChangeData = ""
            End With

            ' The form-open log entry is written before the permission record is fetched.
            Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

            '' ตรวจสอบ Task ถูกบังคับให้ Request SMS Approved ก่อน ถึงใช้งาน Save ได้
            If rGroupPermission.Approved = RecordPermission.Allow Then
                Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"
                    Case Else
                End Select
                '' ใส่ Conditional
                Me.btnApproved.Enabled = False
                Me.btnApproved.Visible = False
            Else
                '' ใส่ Conditional
                Me.btnApproved.Enabled = False
                Me.btnApproved.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the form to a blank new document during Load. Unlike Create_NewDoc, it does not check
    ''' permissions, it also clears the export status and CompanyID_OB, and it leaves the
    ''' edit/delete buttons and Returned_Bill as they are.
    ''' </summary>
    Private Sub Clear_Screen()
        Me.IsModified = False
        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()

        NewDocument = True

        Me.lblDocNo.Text = "New Document"
        Me.dtDocDate.Value = Today
        Me.dtRefDocDate.Value = Today
        Me.lblLastModified.Text = ""
        Me.lblDocStatus.Text = ShowDocStatusDesc("N"c)
        Me.lblExportStatus.Text = ""

        Me.pnlCN.Enabled = True
        Me.pnlRef.Enabled = True
        Me.pnlWarehouse.Enabled = True
        Me.pnlSales.Enabled = True
        Me.gbProduct.Enabled = True

        Me.btnApproved.Enabled = False
        Me.btnApproved.Visible = False
        ' NewDocument is already True at this point, so CreditNote_Mode may clear the reference
        ' document when the form is in by-item mode.
        CreditNote_Mode()
        Show_ReturnType()

        CompanyID_OB = ""
        BranchCode_OB = ""

        ''Clear ค่าของ Product ที่จะต้อง Edit
        _Edit_ItemCode = ""

        Me.txtWarehouse.Focus()
        chbTemporaryBill.Checked = False
        chbTemporaryBill.Enabled = True
    End Sub

    Private Sub ClearDetailGrid()
        With Me.DetailGrid
            ' Removes every row between the header (row 0) and the last row. With 5 rows,
            ' RemoveRange(1, 3) leaves 2 rows. The grid must hold at least those two rows.
            .Rows.RemoveRange(1, .Rows.Count - 2)
        End With
    End Sub

    Friend Sub Create_NewDoc()

        '*** Permission
        ' Without create permission, nothing is cleared and the current document stays as it was.
        If rGroupPermission.Created <> RecordPermission.Allow Then
            Show_MSG_Permission()
            Exit Sub
        End If
        ' LoadedForm is False while the reset runs and turns True again once all controls are
        ' reset.
        LoadedForm = False

        isQtyError = False
        qtyError = ""

        ' Clearing Returned_Bill and the quantity-error state stops flags from the previous
        ' document reaching the new one.
        Returned_Bill = False
        Me.IsModified = False
        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()

        NewDocument = True

        Me.lblDocNo.Text = "New Document"
        Me.dtDocDate.Value = Today
        Me.dtRefDocDate.Value = Today
        Me.lblLastModified.Text = ""
        Me.lblDocStatus.Text = ShowDocStatusDesc("N"c)

        Me.pnlCN.Enabled = True
        Me.pnlRef.Enabled = True
        Me.pnlWarehouse.Enabled = True
        Me.pnlSales.Enabled = True
        Me.gbProduct.Enabled = True

        Me.btnEditItem.Enabled = True
        Me.btnDeleteItem.Enabled = True
        Me.btnApproved.Enabled = False
        Me.btnApproved.Visible = False
        CreditNote_Mode()
        Show_ReturnType()

        ''Clear ค่าของ Product ที่จะต้อง Edit
        _Edit_ItemCode = ""

        LoadedForm = True

        Me.txtWarehouse.Focus()
        ' Cleared once more after every reset step, so the blank document starts out unmodified.
        Me.IsModified = False
        BranchCode_OB = ""
        chbTemporaryBill.Checked = False
        chbTemporaryBill.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds a new DataSet on every call and binds the ReturnType table to the combo.
    ''' SelectedIndex -1 leaves no return type chosen.
    ''' </summary>
    Private Sub Show_ReturnType()
        Try
            dsReturnType = New DataSet
            TransacObj.Select_ReturnType(dsReturnType)
            Me.cboReturnType.ValueMember = "RTypeCode"
            Me.cboReturnType.DisplayMember = "RTypeDesc"
            Me.cboReturnType.DataSource = dsReturnType.Tables("ReturnType")
            Me.cboReturnType.SelectedIndex = -1
        Catch ex As Exception

        End Try
    End Sub
    
    ''' <summary>
    ''' Sets the entry for the kind of credit note chosen in pnlCN. By invoice (rdoReturnAll) the
    ''' lines come from the reference document picked with btnLookupRefDocNo. By item
    ''' (rdoReturnItem) the lines are typed in, each against the invoice it returns, so the
    ''' reference document is cleared and the invoice number and return price are shown.
    ''' </summary>
    Private Sub CreditNote_Mode()
        Dim ByInvoice As Boolean = Me.rdoReturnAll.Checked

        Me.txtRefDocNo.Enabled = ByInvoice
        Me.btnLookupRefDocNo.Enabled = ByInvoice
        ' Only a new document loses its reference. Tag is set back to False to match the
        ' CN_Invoice flag that the lookup stores there.
        If Not ByInvoice AndAlso NewDocument Then
            Me.txtRefDocNo.Text = ""
            Me.txtRefDocNo.Tag = False
        End If

        Me.Label33.Visible = Not ByInvoice
        Me.txtInvoiceNo.Visible = Not ByInvoice
        Me.btnLookupInvoiceNo.Visible = Not ByInvoice
        Me.lblReturnPrice.Visible = Not ByInvoice
        Me.txtPrice.Visible = Not ByInvoice
    End Sub

    ''' <summary>
    ''' When the van checkbox is ticked, fills the field from the salesperson's van and locks the
    ''' warehouse panel. Otherwise it uses the salesperson's warehouse and unlocks the panel. In
    ''' both cases the panel changes only while no sales number is entered.
    ''' </summary>
    Private Function Show_Warehouse_and_Van()
        Try
            If chbSelectVan.Checked = True Then

                Me.txtWarehouse.Text = rSales.VanNo
                Me.lblWarehouse.Text = VanObj.GetVanDesc(Me.txtWarehouse.Text)
                Me.labelWH.Text = Global.QuaveLin.LanguageRM.Get_Language("Van :")

                If txtSalesNo.Text.Equals("") Then
                    Me.pnlWarehouse.Enabled = False
                End If

            Else
                Me.txtWarehouse.Text = rSales.WhsCode
                Me.lblWarehouse.Text = VanObj.Get_WarehouseName(Me.txtWarehouse.Text)
                Me.labelWH.Text = Global.QuaveLin.LanguageRM.Get_Language("Warehouse :")

                If txtSalesNo.Text.Equals("") Then
                    Me.pnlWarehouse.Enabled = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub btnLookupRefDocNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupRefDocNo.Click
        ' IsLoading blocks a second lookup from starting while one is still in progress.
        If IsLoading Then Exit Sub

        IsLoading = True
        Try

            Dim frm As New frmLookupDoc("CN")
            If frm.ShowDialog = DialogResult.OK Then
                With frm
                    Me.txtRefDocNo.Text = .DocNo
                    ' Tag holds the CN_Invoice flag from the lookup and chooses the path below.
                    ' True loads a returned bill through Display_CN_Invoice and locks item
                    ' editing. False loads requested products and shows the OB view button.
                    Me.txtRefDocNo.Tag = .CN_Invoice
                    If Me.txtRefDocNo.TextLength > 0 Then
                        If CBool(Me.txtRefDocNo.Tag) = True Then
                            Me.btnEditItem.Enabled = False
                            Me.btnDeleteItem.Enabled = False

                            Me.Button_OB_View.Visible = False
                            Me.Button_OB_View.Enabled = False
                            Me.pnlManualDiscountH.Enabled = False

                            Returned_Bill = True
                            Display_CN_Invoice(Me.txtRefDocNo.Text)
                        Else
                            Me.Button_OB_View.Visible = True
                            Me.Button_OB_View.Enabled = True
                            Me.pnlManualDiscountH.Enabled = False

                            Returned_Bill = False
                            DisplayRequestProduct(Me.txtRefDocNo.Text)
                        End If

                        ' After a reference is chosen, the header panels are locked so the source
                        ' document cannot change under the loaded lines. An empty DocNo leaves
                        ' everything unlocked.
                        Me.pnlCN.Enabled = False
                        Me.pnlRef.Enabled = False
                        Me.pnlWarehouse.Enabled = False
                        Me.pnlSales.Enabled = False

                        IsModified = True
                    End If
                End With
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnReqNoLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
        End Try
    End Sub

    Private Sub btnLookupRefDocNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnLookupRefDocNo.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                btnLookupRefDocNo.Focus()
                ' F2 on the button works as a click.
                Call btnLookupRefDocNo.PerformClick()
        End Select

    End Sub

    Private Sub btnLookupRefDocNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnLookupRefDocNo.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                ' Enter on the button reloads requested products for a new document, whatever the
                ' CN_Invoice tag holds. If loading fails, focus goes back to the reference text
                ' with the text selected for retyping.
                If Me.NewDocument AndAlso Me.txtRefDocNo.Text.Trim <> ("") Then
                    If DisplayRequestProduct(Me.txtRefDocNo.Text) = False Then
                        Me.txtRefDocNo.Focus()
                        Me.txtRefDocNo.SelectAll()
                        Exit Sub
                    End If
                End If
        End Select
    End Sub
End Class
