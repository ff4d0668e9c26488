' Edits a group price list: a header (number, description, price-request flag, and either validity
' dates or "always") plus, for each product, a set of units with their own prices. The working
' copy lives in dsPriceList. ShowPriceList loads its PriceListItem and PriceListUnit tables and
' keys them so that Rows.Find can look up a product or a product-unit pair. The detail area
' (txtCode, cboUnit, dgUnit) builds one product's units before AddPriceList moves them into those
' tables. SavePriceList writes the whole list back in one transaction and replaces every stored
' item row, while IsModified tracks unsaved edits so that closing, creating or looking up another
' list can first offer to save.
Imports System.Data.SqlClient
Imports GemBox.Spreadsheet
Imports System.IO
Imports System.IO.File
Imports System.Threading

Public Class frmGroupPriceList
    ''' <summary>
    ''' Group whose permissions Verified_Permission loads; it must be set through GroupID before the
    ''' form loads, because Load reads the permissions right away.
    ''' </summary>
    Private _GroupID As String
    ''' <summary>
    ''' Load overwrites this with the task id taken from the form caption before permissions are
    ''' read, so that value is the one the permission lookup uses.
    ''' </summary>
    Private _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Permission flags for this group and task. Every create, modify, delete and approve check on
    ''' the form reads this record, so Verified_Permission must fill it first.
    ''' </summary>
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    ''' <summary>
    ''' True while the header has not been saved yet; SavePriceList inserts the header when it is
    ''' set and updates it otherwise.
    ''' </summary>
    Private blnNewGroup As Boolean
    ''' <summary>
    ''' Filled in Load from the system configuration.
    ''' </summary>
    Private strVatType As String

    Private sngTaxRate As Single

    Private PriceListObj As New PriceList
    Private UnitItemObj As New UnitOfItem
    Private ProductObj As New Product
    ''' <summary>
    ''' Unit most recently picked in cboUnit, filled by ShowStandardUnitOfItem; btnAddUnit_Click
    ''' copies its code, name, factor and standard price into dgUnit.
    ''' </summary>
    Private rStandardUnit As New UnitOfItem.UnitOfItemType
    Private _NewRecord As Boolean
    ''' <summary>
    ''' Kept False while cboUnit is being rebound, so the selection events raised by the binding
    ''' itself do not look up a unit.
    ''' </summary>
    Private blnLoadStadardUnit As Boolean
    ''' <summary>
    ''' Working copy of the open list: PriceListItem holds one row per product (key ItemCode) and
    ''' PriceListUnit one row per product and unit (key ItemCode, UnitCode).
    ''' </summary>
    Private dsPriceList As New DataSet
    Private rPriceList As PriceList.PriceListType
    ''' <summary>
    ''' Product code of the row last chosen in dgShowProduct; the remove and edit actions act on it.
    ''' </summary>
    Private _ItemCode As String = ""
    ''' <summary>
    ''' Row index of that product in dgShowProduct, or -1 when the grid was empty at the last click,
    ''' which RemovePriceList reads as nothing selected.
    ''' </summary>
    Private _SelectedRowIndexList_ItemCode As Integer = 0
    Private _UnitCode As String = ""
    ''' <summary>
    ''' Set by edits and key presses, and cleared by a successful save, by Load and by loading a
    ''' list through the lookup. The save prompts read it, and a value still True after
    ''' SavePriceList means the save did not finish.
    ''' </summary>
    Private IsModified As Boolean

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
    ''' <summary>
    ''' Resets the header inputs to a blank list that is valid always, so both date pickers end up
    ''' disabled.
    ''' </summary>
    Private Sub ClearHeader()
        txtPriceListNo.Text = ""
        txtPriceListDesc.Text = ""
        chbUsePriceRequest.Checked = False
        chkAlway.Checked = True
        dtStartDate.Enabled = (Not chkAlway.Checked)
        dtEndDate.Enabled = (Not chkAlway.Checked)

    End Sub
    ''' <summary>
    ''' Empties the detail area for the next product (typed code, unit choices, labels, prices and
    ''' unit grid) and locks the unit panel until a valid product is chosen.
    ''' </summary>
    Private Sub ClearDetail()
        Try
            txtCode.Text = ""
            lbDescription.Text = ""
            ' Unbinding the combo drops the previous product's unit list, so a stale unit cannot
            ' be picked for the next product.
            cboUnit.DataSource = Nothing
            lblUnitFactor.Text = ""
            lblStandardPrice.Text = ""
            txtUnitPrice.Text = ""
            txtUnitVat.Text = ""
            btnAddPriceList.Text = "Add Item"
            pnlUnit.Enabled = False
            dgUnit.Rows.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ClearDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Empties both tables of dsPriceList in place and rebinds the grids to their default views.
    ''' Before any list has been loaded the tables do not exist, and the empty catches then let the
    ''' method return without effect.
    ''' </summary>
    Private Sub ClearDataGrid()
        Try

            '----------------------------------
            dgUnit.Rows.Clear()

            '----------------------------------
            Try
                dsPriceList.Tables("PriceListItem").Clear()
            Catch ex As Exception
            End Try
            Try
                dsPriceList.Tables("PriceListUnit").Clear()
            Catch ex As Exception
            End Try
            dgShowProduct.DataSource = dsPriceList.Tables("PriceListItem").DefaultView
            dgShowUnit.DataSource = dsPriceList.Tables("PriceListUnit").DefaultView

        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Starts a new list after offering to save unsaved edits; a Yes whose save leaves IsModified
    ''' set stops here, so nothing is lost. It needs Created permission. frmNewPriceList returns the
    ''' new number and, in its existing mode, the number of a list to copy from.
    ''' </summary>
    Public Sub CreateNewGroup()
        If Use_Exit_Message_Approved Then
            If IsModified Then
                Dim xResult As DialogResult
                xResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                If xResult = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                Else
                    If xResult = Windows.Forms.DialogResult.Yes Then
                        SavePriceList()
                        If IsModified Then
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        '-> checking permission
        With rGroupPermission
            If .Created <> GroupPermission.enumPermission.Permitted Then
                LANRERO.Show_MSG_Permission()
                Exit Sub
            End If
        End With

        Try
            txtPriceListNo.Enabled = True
            txtPriceListDesc.Enabled = True
            ClearHeader()
            ClearDetail()
            ClearDataGrid()
            blnNewGroup = True
            btnAddPriceList.Text = "Add Item"
            btnApproved.Enabled = False
            btnApproved.Visible = False

            If frmNewPriceList.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' In existing mode, ShowPriceList loads the chosen list's header and products
                ' while the number box keeps the new number, so the content is copied under that
                ' number.
                If frmNewPriceList.Exist_Mode = True Then
                    txtPriceListNo.Text = frmNewPriceList.New_PriceListNo
                    txtPriceListDesc.Focus()
                    ShowPriceList(frmNewPriceList.Exist_PriceListNo)
                Else
                    txtPriceListNo.Text = frmNewPriceList.New_PriceListNo
                    txtPriceListDesc.Focus()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "CreateNewGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            txtPriceListNo.Focus()
            ' ShowPriceList ends by clearing blnNewGroup; setting it again here makes the next
            ' save insert the new number rather than update it.
            blnNewGroup = True
        End Try
    End Sub

    ''' <summary>
    ''' Puts the form into its idle state at load: the header fields are locked, all grids and
    ''' details are cleared, and the approve, customer-view and export buttons stay hidden until a
    ''' list is chosen.
    ''' </summary>
    Private Sub Clear_Screen()

        txtPriceListNo.Enabled = False
        txtPriceListDesc.Enabled = False
        ClearHeader()
        ClearDetail()
        ClearDataGrid()
        blnNewGroup = True
        btnAddPriceList.Text = "Add Item"
        btnApproved.Enabled = False
        btnApproved.Visible = False
        btnViewCustomer.Enabled = False
        btnViewCustomer.Visible = False
        btnExport.Enabled = False
        btnExport.Visible = False
        txtPriceListNo.Focus()
    End Sub
    ''' <summary>
    ''' Cancel keeps the form open. Yes saves, and the close is cancelled if the save left
    ''' IsModified set, for example after a validation message or a rolled-back transaction.
    ''' </summary>
    Private Sub frmGroupPriceList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved Then
            If IsModified Then
                Dim xResult As DialogResult
                xResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                If xResult = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                Else
                    If xResult = Windows.Forms.DialogResult.Yes Then
                        SavePriceList()
                        If IsModified Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any key other than Enter (13) or Esc (27) marks the form modified; the check does not look
    ''' at which control has the focus.
    ''' </summary>
    Private Sub frmGroupPriceList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case 13 'Enter
                Case 27 'ESC
                Case Else
                    IsModified = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form: idle screen, language, rounding digits, VAT type, an open-form log entry,
    ''' permissions, and visibility of the VAT input and of customer selection.
    ''' </summary>
    Private Sub frmGroupPriceList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Clear_Screen sets blnNewGroup, which Verified_Permission reads below to decide on the
        ' approval controls.
        Call Clear_Screen()

        Call LanguageRM.Set_Language(Me)
        frmLookupProduct.ProdCategory = ""

        Dim xSysConf As New SysConf
        ' Use_Round_Digit is the number of decimals that btnAddUnit_Click rounds unit prices to.
        xSysConf.Get_SystemConfig_Use_Round_Digit("Use_Round_Digit", Use_Round_Digit)
        strVatType = xSysConf.GetVatType()
        '-----------------------------------------------
        '------------------ Save Log ---------------------
        Dim xSplit() As String
        ' The caption's text before the first period is the task id, and its first character is
        ' the main menu; for example, a caption "A12.Price List" gives TaskID "A12" and MainMenu
        ' "A". _TaskID is set here because Verified_Permission needs it.
        xSplit = Me.Text.Split(".")
        With CurrentTask
            .MainMenu = xSplit(0).Substring(0, 1)
            .TaskID = xSplit(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        Call Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        '-----------------------------------------------
        Call Verified_Permission()

        '----------------------------------------------------
        Dim xStatusMultiVat As SysConf.SystemConf
        ' With multiple VAT rates (Value1 "1"), the VAT entry and the third product-grid column
        ' are shown; otherwise both are hidden, which also makes btnAddUnit_Click skip its VAT
        ' check.
        xSysConf.Get_SystemConf(xStatusMultiVat, "Use_MultipleVatRate")
        If xStatusMultiVat.Value1 = "1" Then
            txtUnitVat.Visible = True
            LabelVat.Visible = True
            dgShowProduct.Columns(2).Visible = True
        Else
            txtUnitVat.Visible = False
            LabelVat.Visible = False
            dgShowProduct.Columns(2).Visible = False
        End If
        ' The comparison ignores case; when prices come from customer promotions, customer
        ' selection for a group list is hidden.
        If xSysConf.Get_SystemConfig_Value1_NoEncypt("Use_PriceList_From").ToString.ToUpper = "CustomerPromotion".ToUpper Then
            Button_SelectCust.Visible = False
        End If



        ' Clearing the header above can raise CheckedChanged on chbUsePriceRequest, which sets
        ' IsModified; resetting it last means a form that has just opened does not prompt to save.
        IsModified = False
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Reads the permission record for _GroupID and _TaskID and decides which controls are live.
    ''' With approve rights, users outside the administrator groups see the approve button only when
    ''' a product code is filled in, and the detail is then locked, while administrators keep the
    ''' current state. Without approve rights, Created or Modified enables adding products and
    ''' units, and Deleted enables editing products and deleting units.
    ''' </summary>
    Private Sub Verified_Permission()
        Try
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            With rGroupPermission
                If .Approved = GroupPermission.enumPermission.Permitted Then
                    'Check Login is administrator 
                    Select Case Login_Account.GroupID.ToLower.Trim
                        Case "melvero", "admin", "administrator", "administrators"

                        Case Else
                            '--------------------------------
                            If txtCode.Text.Trim = "" Then
                                btnApproved.Enabled = False
                                btnApproved.Visible = False
                            Else
                                btnApproved.Enabled = True
                                btnApproved.Visible = True
                                gbPriceListDetail.Enabled = False
                                tlpPriceList.Enabled = False
                                gbxPRReq.Enabled = False
                            End If
                    End Select

                    ' Applies after either branch above, so a list that has not been saved yet is
                    ' never offered for approval and stays editable.
                    If blnNewGroup Then
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                        gbPriceListDetail.Enabled = True
                        tlpPriceList.Enabled = True
                        gbxPRReq.Enabled = True

                    End If
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                    gbPriceListDetail.Enabled = True
                    tlpPriceList.Enabled = True
                    gbxPRReq.Enabled = True

                    If .Created = GroupPermission.enumPermission.Permitted OrElse _
                       .Modified = GroupPermission.enumPermission.Permitted Then
                        btnAddPriceList.Enabled = True
                        btnAddUnit.Enabled = True
                        gbxPRReq.Enabled = True

                    Else
                        btnAddPriceList.Enabled = False
                        btnAddUnit.Enabled = False
                        gbxPRReq.Enabled = False
                    End If
                    ' Editing a product removes it from the list before it is added again (see
                    ' btnEditPriceList_Click), so it is gated by delete rights, as unit deletion
                    ' is.
                    If .Deleted = GroupPermission.enumPermission.Permitted Then
                        btnEditPriceList.Enabled = True
                        btnDeleteUnit.Enabled = True
                    Else
                        btnEditPriceList.Enabled = False
                        btnDeleteUnit.Enabled = False
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Verified_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Puts a product code into the detail area. When the product has a name, its units are loaded
    ''' and the unit panel opens; an unknown code beeps and reselects the text, but only once a
    ''' price list number has been entered.
    ''' </summary>
    Private Sub ShowPriceListItem(ByVal iItemCode As String)
        Try
            txtCode.Text = iItemCode

            If txtCode.TextLength > 0 Then
                lbDescription.Text = ProductObj.GetProductName(txtCode.Text)
                btnAddPriceList.Text = "Add Item"
                If lbDescription.Text = "" Then
                    If txtPriceListNo.Text <> "" Then
                        Beep()
                        txtCode.Focus()
                        txtCode.SelectAll()
                    End If
                    pnlUnit.Enabled = False
                Else
                    Call ShowStandardUnit(txtCode.Text.Trim)

                    If dgShowUnit.RowCount > 0 Then
                        For Each row As DataGridViewRow In dgShowUnit.Rows
                            dgUnit.Rows.Add(row)
                            Application.DoEvents()
                        Next
                    End If

                    pnlUnit.Enabled = True
                    cboUnit.Focus()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowPriceListItem")
        End Try
    End Sub
    ''' <summary>
    ''' Points dgShowUnit at a new view of PriceListUnit filtered to one product; dsPriceList holds
    ''' only the open list, so the product code alone is enough. An empty code matches no row and
    ''' leaves the grid empty, which the remove and edit actions check.
    ''' </summary>
    Private Sub ShowPriceListUnit(ByVal iPriceListNo As String, ByVal iItemCode As String)
        Try
            Dim strFilter As String = ""
            ' CSQ builds the quoted literal that the RowFilter expression needs.
            strFilter = " ItemCode = " & CSQ(iItemCode)
            Dim dv As DataView = New DataView(dsPriceList.Tables("PriceListUnit"))
            dv.RowFilter = strFilter
            dgShowUnit.DataSource = dv
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowPriceListUnit")
            ' On failure the grid is unbound, so no units of another product remain visible.
            dgShowUnit.DataSource = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Binds cboUnit to the units defined for a product. The guard flag stays False while
    ''' DataSource and SelectedIndex -1 are set, so those changes do nothing. It is then raised, and
    ''' selecting index 0 lets cboUnit_SelectedIndexChanged load the first unit's factor and
    ''' standard price.
    ''' </summary>
    Private Sub ShowStandardUnit(ByVal iItemCode As String)
        Dim ds As New DataSet
        blnLoadStadardUnit = False
        Try
            ds = UnitItemObj.SelectUnitOfItem(ds, iItemCode)
            With cboUnit
                .DisplayMember = "UnitName"
                .ValueMember = "UnitCode"
                .DataSource = ds.Tables("UnitOfItem")
                .SelectedIndex = -1
                blnLoadStadardUnit = True
                ' A product with no units leaves the combo with no selection and the labels
                ' unchanged.
                If .Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowStandardUnit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Fills rStandardUnit for the chosen unit and shows its factor and standard price, or 0 and
    ''' 0.00 when there is no record.
    ''' </summary>
    Private Sub ShowStandardUnitOfItem(ByVal iItemCode As String, ByVal iUnitCode As String)
        Try

            rStandardUnit = UnitItemObj.GetUnitOfItemRecord(iItemCode, iUnitCode)
            With rStandardUnit
                If .IsRecord Then
                    ' The "###0" format prints, for example, 1234 as 1234 without group
                    ' separators.
                    lblUnitFactor.Text = .UnitFactor.ToString("###0")
                    lblStandardPrice.Text = .UnitPrice
                Else
                    lblUnitFactor.Text = "0"
                    lblStandardPrice.Text = "0.00"
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowStandardUnitOfItem")
        Finally
            ' The price box is cleared and focused every time, so a price has to be typed after
            ' each unit change.
            txtUnitPrice.Text = ""
            txtUnitPrice.Focus()
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the header by number and, when it is found, copies its description into the form.
    ''' </summary>
    Private Function GetGroupRecord(ByVal iPriceListNo As String) As Boolean
        Dim ds As New DataSet
        ds = PriceListObj.GetPriceListByPriceNo(iPriceListNo)
        ' Rows.Count serves as the condition: any non-zero count is True.
        If ds.Tables(0).Rows.Count Then
            txtPriceListDesc.Text = ds.Tables(0).Rows(0).Item("PriceListDesc")
            Return True
        Else
            Return False
        End If
        '------------------------------------------

    End Function

    ''' <summary>
    ''' Opens the product lookup seeded with the typed text. Cancel returns the focus to the code
    ''' box, and the lookup form is disposed on both paths.
    ''' </summary>
    Private Sub btnCodeLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCodeLookup.Click
        Dim xFrmLookup As New frmLookupProduct
        xFrmLookup = New frmLookupProduct
        xFrmLookup.Tag = "Product"
        xFrmLookup.LookupFor = txtCode.Text
        xFrmLookup.CallBy = "PriceList"


        If xFrmLookup.ShowDialog() = DialogResult.OK Then
            txtCode.Text = xFrmLookup.LookupSelected
            If txtCode.TextLength > 0 Then
                lbDescription.Text = ProductObj.GetProductName(txtCode.Text)
                btnAddPriceList.Text = "Add Item"
                ' Units of the previously chosen product are cleared so they do not carry over to
                ' the newly picked one.
                dgUnit.Rows.Clear()
                If lbDescription.Text = "" Then
                    If txtPriceListNo.Text <> "" Then
                        Beep()
                        txtCode.Focus()
                        txtCode.SelectAll()
                    End If
                    pnlUnit.Enabled = False
                Else
                    Call ShowStandardUnit(txtCode.Text.Trim)
                    pnlUnit.Enabled = True
                    txtUnitVat.Focus()
                End If
            End If
            ' Set whenever the lookup returns OK, even if the returned code has no product name.
            IsModified = True
        Else
            txtCode.Focus()
        End If
        xFrmLookup.Dispose()
        xFrmLookup.Close()
    End Sub

    ''' <summary>
    ''' Checks that a named product and at least one unit are present, then moves them into the
    ''' tables through AddPriceList.
    ''' </summary>
    Private Sub btnAddPriceList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPriceList.Click
        Dim strMsg As String
        If txtCode.Text.Trim = "" OrElse lbDescription.Text.Trim = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
            Exit Sub
        End If
        If dgUnit.RowCount = 0 Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Unit", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            dgUnit.Focus()
            Exit Sub
        End If
        ' AddPriceList calls Application.DoEvents, so a second click could otherwise be handled in
        ' the middle of its loop; the button stays disabled until Finally.
        btnAddPriceList.Enabled = False

        Try
            ' On a duplicate or an error the detail is kept, so the user can correct it.
            If Not AddPriceList() Then
                Exit Try
            End If
            If dgShowProduct.Rows.Count > 0 Then
                ' The new product was appended to PriceListItem, so the last grid row is selected.
                ' Its units are shown before ClearDetail empties txtCode, whose value the filter
                ' needs.
                dgShowProduct.Rows(dgShowProduct.Rows.Count - 1).Selected = True
                ShowPriceListUnit(txtPriceListNo.Text.Trim, txtCode.Text)
            End If
            ClearDetail()
            btnAddPriceList.Text = "Add Item"
            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnAddPriceList.Enabled = True
            txtCode.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Removes the selected product and its units from the working tables only; the database
    ''' changes when the list is saved. The unit grid must not be empty, because RemovePriceList
    ''' deletes the units by walking dgShowUnit.
    ''' </summary>
    Private Sub btnDelPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelPrice.Click
        Dim strMsg As String

        If dgShowProduct.RowCount = 0 Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "ProductGrid", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If _ItemCode.Trim = "" Then 'Item Code
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), LanguageRM.Get_Language("Item Code"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If dgShowUnit.RowCount = 0 Then
            strMsg = "Please select an item from the list first."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Edit Item", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            If dgShowProduct.SelectedRows.Count > 0 Then
                ' The product is taken from the selected grid row rather than from the last click.
                _SelectedRowIndexList_ItemCode = dgShowProduct.SelectedRows(0).Index
                _ItemCode = dgShowProduct.SelectedRows(0).Cells(0).Value
            Else
                strMsg = "Please select an item from the list first."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Edit Item", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            RemovePriceList()
            ClearDetail()
            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Remove Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the product in the detail area to PriceListItem and copies each dgUnit row into
    ''' PriceListUnit, using the keys set in ShowPriceList. A product that is already present is
    ''' rejected with a message; falling out of the Try then returns False. For each unit, an
    ''' existing (ItemCode, UnitCode) row is overwritten and a missing one added, and every unit
    ''' gets the VAT from txtUnitVat.
    ''' </summary>
    Private Function AddPriceList() As Boolean
        Try
            'FF, factor, price------------------
            Dim blnResult As Boolean
            Dim intPos As Integer
            Dim objRow As DataRow
            Dim strUnitCode As String
            With dsPriceList.Tables("PriceListItem")
                intPos = 0
                ' Rows.Find returns Nothing for an unknown code, and IndexOf(Nothing) gives -1,
                ' the "new product" case.
                intPos = .Rows.IndexOf(.Rows.Find(txtCode.Text.Trim))
                If intPos = -1 Then
                    blnResult = True
                    objRow = .NewRow
                    objRow.Item("ItemCode") = txtCode.Text.Trim
                    objRow.Item("ItemDesc") = lbDescription.Text.Trim
                    ' The product-level VAT is stored as formatted text (for example, 1234.5
                    ' becomes "1,234.50"), while each unit row below stores the numeric value.
                    objRow.Item("UnitVat") = Format(CV.Double(txtUnitVat.Text), "#,##0.00###")

                    .Rows.Add(objRow)
                Else
                    blnResult = False
                End If

                ' Rows are accepted at once; SavePriceList does not rely on row states, because it
                ' rewrites every row.
                .AcceptChanges()
            End With
            If Not blnResult Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate itemcode data.!!!"), LanguageRM.Get_Language("Item Code"), _
                                           MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Try
            End If


            ' Keeps the added product as the current one for a later remove or edit.
            _ItemCode = txtCode.Text.Trim
            '----------------------------------------------
            For Each row As DataGridViewRow In dgUnit.Rows
                strUnitCode = row.Cells("ColUnitCode1").Value
                With dsPriceList.Tables("PriceListUnit")
                    intPos = 0
                    ' The order must match the PriceListUnit primary key set in ShowPriceList:
                    ' item code, then unit code.
                    Dim FindCriteria(1) As String
                    FindCriteria(0) = txtCode.Text.Trim
                    FindCriteria(1) = strUnitCode

                    intPos = .Rows.IndexOf(.Rows.Find(FindCriteria))
                    If intPos = -1 Then
                        'False=Edit/True=Add New row
                        blnResult = True
                        objRow = .NewRow
                        objRow.Item("ItemCode") = txtCode.Text.Trim
                        objRow.Item("UnitCode") = strUnitCode
                        objRow.Item("UnitName") = row.Cells("ColUnitName1").Value
                        objRow.Item("UnitFactor") = row.Cells("ColUnitFactor1").Value
                        objRow.Item("StandardPrice") = row.Cells("ColStandardPrice1").Value
                        objRow.Item("UnitPrice") = row.Cells("ColUnitPrice1").Value
                        objRow.Item("UnitVat") = CV.Double(txtUnitVat.Text)
                        .Rows.Add(objRow)
                    Else
                        'False=Edit/True=Add New row
                        .Rows(intPos).BeginEdit()
                        .Rows(intPos).Item("ItemCode") = txtCode.Text.Trim
                        .Rows(intPos).Item("UnitCode") = strUnitCode
                        .Rows(intPos).Item("UnitName") = row.Cells("ColUnitName1").Value
                        .Rows(intPos).Item("UnitFactor") = row.Cells("ColUnitFactor1").Value
                        .Rows(intPos).Item("StandardPrice") = row.Cells("ColStandardPrice1").Value
                        .Rows(intPos).Item("UnitPrice") = row.Cells("ColUnitPrice1").Value
                        .Rows(intPos).Item("UnitVat") = CV.Double(txtUnitVat.Text)
                        .Rows(intPos).EndEdit()

                    End If
                    .AcceptChanges()
                End With
                Application.DoEvents()
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AddPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes the item _ItemCode from PriceListItem, then removes its
    ''' units by key. It relies on dgShowUnit showing exactly the units of _ItemCode.
    ''' </summary>
    Private Function RemovePriceList() As Boolean
        Try
            Dim intPos As Integer
            Dim strUnitCode As String
            Dim objRow As DataRow
            With dsPriceList.Tables("PriceListItem")
                ' The table row is looked up by _ItemCode, so any sort or filter of the grid's
                ' view does not matter. A value of -1 means no row was clicked or no row matched.
                intPos = If(_SelectedRowIndexList_ItemCode = -1, -1, .Rows.IndexOf(.Rows.Find(_ItemCode)))
                If intPos = -1 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item data are not found."), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Try
                Else
                    ' The product row goes first; dgShowUnit is bound to PriceListUnit, so it
                    ' still lists this product's units for the loop below.
                    .Rows.RemoveAt(intPos)
                    .AcceptChanges()
                    '------------------
                    If dgShowUnit.RowCount > 0 Then
                        With dgShowUnit
                            ' Walks backwards because each removal shrinks the filtered view
                            ' behind dgShowUnit; walking forwards would skip every other unit.
                            For i As Integer = .Rows.Count - 1 To 0 Step -1
                                strUnitCode = .Rows(i).Cells("ColUnitCode").Value
                                Dim FindCriteria(1) As String
                                FindCriteria(0) = _ItemCode
                                FindCriteria(1) = strUnitCode
                                With dsPriceList.Tables("PriceListUnit")
                                    objRow = .Rows.Find(FindCriteria) 'With row selected
                                    ' Rows.Remove deletes and accepts in one step, so the row
                                    ' leaves the table at once.
                                    .Rows.Remove(objRow)
                                End With
                                Application.DoEvents()
                            Next
                        End With
                    End If

                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RemovePriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Writes the open list to the database in one transaction. It needs Created or Modified
    ''' rights, a number, a description and at least one product; each failing check returns False
    ''' with a message. The header is inserted or updated, then every stored item row of the list is
    ''' deleted and one row per product and unit is inserted again. For example, two products with
    ''' three and two units give five inserts. blnNewGroup and IsModified are cleared only after the
    ''' commit.
    ''' </summary>
    Public Function SavePriceList() As Boolean
        Dim blnResult As Boolean
        Dim PriceListRecord As New PriceList.PriceListType
        Dim PriceListItemRecord As New PriceList.PriceListItemType
        With rGroupPermission
            If .Created <> GroupPermission.enumPermission.Permitted AndAlso .Modified <> GroupPermission.enumPermission.Permitted Then
                Show_MSG_Permission()
                Exit Function
            End If
        End With
        If (txtPriceListNo.Text.Trim = "" OrElse txtPriceListDesc.Text.Trim = "") Then 'PriceList No Or PriceList Description
            Dim strMsg As String
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "PriceListNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        If dgShowProduct.Rows.Count = 0 Then
            Dim strMsg As String
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), LanguageRM.Get_Language("ItemCode"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        'Modified Date:20101026
        PriceListObj.BEGIN_TRANS()
        ' When no transaction could be opened, nothing has been written yet, so the method leaves
        ' without a rollback.
        If Not PriceListObj.Exist_Transaction Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please try again later, because the transaction cannot be saved now."),
                                       "Begin Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            With PriceListRecord
                .PriceListNo = txtPriceListNo.Text.Trim
                .PriceListDesc = txtPriceListDesc.Text.Trim
                ' Both flags are stored as 1 or 0.
                .PriceRequest = IIf(chbUsePriceRequest.Checked, 1, 0)
                .Alway = IIf(chkAlway.Checked, 1, 0)
                ' The dates are sent as text through CV.StringDateEN; ShowPriceList reads them
                ' back with CV.DateStringEN.
                .StartDate = CV.StringDateEN(Me.dtStartDate.Value)
                .EndDate = CV.StringDateEN(Me.dtEndDate.Value)
                ' Every save sends Approved as 0 in the header record.
                .Approved = 0
                ' blnNewGroup picks insert or update. It is cleared after the commit, so a second
                ' save of the same list edits it.
                If blnNewGroup Then
                    PriceListObj.AddPriceList(PriceListRecord)
                Else
                    PriceListObj.EditPriceList(PriceListRecord)
                End If
                ' A result of -1 signals failure; any other count, including zero for a list that
                ' was never saved, lets the rewrite go on.
                If PriceListObj.DeletePriceListItemByPriceNo(txtPriceListNo.Text) = -1 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please try again later, because the transaction cannot be saved now(Delete)."),
                                               "Delete Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    PriceListObj.ROLLBACK_TRANS()
                    Exit Function
                End If
                ' Products come from the grid rows and their units from the table by product code,
                ' so a listed product without unit rows writes nothing.
                For Each row As DataGridViewRow In dgShowProduct.Rows
                    Dim xItemCode As String
                    xItemCode = row.Cells("ColItemCode").Value
                    Dim sCri As String = " ItemCode = " & CSQ(xItemCode.Trim)
                    Dim rows() As DataRow = dsPriceList.Tables("PriceListUnit").Select(sCri)
                    For Each oRow As DataRow In rows
                        PriceListItemRecord.IsRecord = False
                        PriceListItemRecord.PriceListNo = txtPriceListNo.Text.Trim
                        PriceListItemRecord.ItemCode = xItemCode
                        PriceListItemRecord.UnitCode = CV.String(oRow.Item("UnitCode"))
                        PriceListItemRecord.UnitFactor = CV.Double(oRow.Item("UnitFactor"))
                        PriceListItemRecord.UnitPrice = CV.Double(oRow.Item("UnitPrice"))
                        PriceListItemRecord.UnitVat = CV.Double(oRow.Item("UnitVat"))
                        ' An insert that affects no row aborts the save and rolls back all of it,
                        ' the header included.
                        blnResult = PriceListObj.AddPriceListItem(PriceListItemRecord) > 0
                        If Not blnResult Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please try again later, because the transaction cannot be saved now."),
                                                       "Begin Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            PriceListObj.ROLLBACK_TRANS()
                            Exit Function
                        End If
                        Application.DoEvents()
                    Next
                    Application.DoEvents()
                Next
            End With

            PriceListObj.COMMIT_TRANS()
            ' From here on the list exists in the database, so a further save updates the header.
            blnNewGroup = False
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            blnResult = True

            'Modified Date:20101026
            If rGroupPermission.Approved = GroupPermission.enumPermission.Permitted Then
                If PriceListObj.Get_Approved(txtPriceListNo.Text.Trim) Then
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                Else
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                End If
            Else
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
            IsModified = False

        Catch ex As Exception
            ' Any exception undoes the whole transaction, and IsModified stays set.
            PriceListObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "SavePriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnResult = False
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return blnResult

    End Function
    ''' <summary>
    ''' Deletes the open list from the database after several checks: Deleted rights, a number, no
    ''' promotion or customer using the list, and a confirmation whose default answer is No. Item
    ''' rows are deleted before the header inside one transaction, and on success every area of the
    ''' form is cleared.
    ''' </summary>
    Public Function ClearPrice() As Short
        With rGroupPermission
            If .Deleted <> GroupPermission.enumPermission.Permitted Then
                Show_MSG_Permission()
                Exit Function
            End If
        End With
        Dim strMsg As String
        If txtPriceListNo.Text.Trim = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "PriceListNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        If Exist_Use_PriceList(txtPriceListNo.Text.Trim) Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "PriceList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        strMsg = "Do you want to delete the data?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg) & vbNewLine & CSQ(txtPriceListDesc.Text), "Comfirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        PriceListObj.BEGIN_TRANS()
        Try
            ' As in SavePriceList, only -1 counts as failure here.
            If PriceListObj.DeletePriceListItemByPriceNo(txtPriceListNo.Text) = -1 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please try again later, because the transaction cannot be saved now(Delete)."),
                                           "Delete Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                PriceListObj.ROLLBACK_TRANS()
                Exit Function
            End If
            PriceListObj.DeletePriceListByPriceNo(txtPriceListNo.Text)
            PriceListObj.COMMIT_TRANS()
            ClearDataGrid()
            ClearHeader()
            ClearDetail()
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The price list data have been successfully deleted."), "Clear Price", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            txtPriceListNo.Focus()
        Catch ex As Exception
            PriceListObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when a promotion or, failing that, a customer uses the list; the customer query
    ''' is skipped once a promotion match is found.
    ''' </summary>
    Private Function Exist_Use_PriceList(ByVal xPriceListNo As String) As Boolean
        Dim myYes As Boolean = False
        Try
            myYes = PriceListObj.Exist_Use_By_Promotion(xPriceListNo)
            If myYes Then Exit Try
            myYes = PriceListObj.Exist_Use_By_Customer(xPriceListNo)
        Catch ex As Exception
            ' A failed check is reported and counts as in use.
            myYes = True
            MessageBox.Show(ex.Message, "Exist_Use_PriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myYes
    End Function

    ''' <summary>
    ''' Runs when the number box is left. An unknown number starts a new list with empty tables, and
    ''' a known number loads that list. Either way, the customer view is enabled afterwards.
    ''' </summary>
    Private Sub Verified_PriceList()
        Try

            ' GetGroupRecord also copies the description of a found list into the form.
            blnNewGroup = Not GetGroupRecord(txtPriceListNo.Text)
            If blnNewGroup Then
                Beep()
                txtPriceListDesc.Text = ""
                '----------------------------------
                ClearDetail()
                ClearDataGrid()
                '----------------------------------
                ShowPriceList(txtPriceListNo.Text)
                txtPriceListDesc.Focus()


                ' Needed because ShowPriceList, called just above, always ends with blnNewGroup
                ' False.
                blnNewGroup = True

            Else
                Beep()
                ShowPriceList(txtPriceListNo.Text)
                txtCode.Focus()
                blnNewGroup = False
            End If
            btnViewCustomer.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Verified_PriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Loads a list's header and rebuilds dsPriceList from the database, then binds the product
    ''' grid and shows the units of its first row. When no header record exists, the header fields
    ''' keep their current values and the tables come back empty.
    ''' </summary>
    Private Sub ShowPriceList(ByVal PriceListNo As String)
        Try
            rPriceList = PriceListObj.GetGroupPrice(PriceListNo)
            With rPriceList
                If .IsRecord Then
                    txtPriceListDesc.Text = .PriceListDesc
                    chbUsePriceRequest.Checked = (.PriceRequest <> 0)
                    chkAlway.Checked = (.Alway <> 0)
                    dtStartDate.Value = CV.DateStringEN(.StartDate)
                    dtEndDate.Value = CV.DateStringEN(.EndDate)
                End If
            End With
            ' Once a description is present, the number box locks, so the key of the open list
            ' cannot change while it is edited.
            If txtPriceListDesc.Text.Trim <> "" Then
                txtPriceListNo.Enabled = False
            Else
                txtPriceListNo.Enabled = True
            End If
            dtStartDate.Enabled = Not (chkAlway.Checked)
            dtEndDate.Enabled = Not (chkAlway.Checked)

            ' Approval is offered only for a list stored in the database, to users with approve
            ' rights, and only while that list is not yet approved.
            If PriceListObj.Exist_PriceList(txtPriceListNo.Text) AndAlso _
                       rGroupPermission.Approved = GroupPermission.enumPermission.Permitted Then
                If PriceListObj.Get_Approved(PriceListNo) Then
                    btnApproved.Enabled = False
                    btnApproved.Visible = False

                Else
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                End If
            End If

            '-----------------------------------
            ClearDetail()
            ClearDataGrid()
            '-----------------------------------
            dsPriceList = New DataSet
            dsPriceList = PriceListObj.SelectPriceListItem(dsPriceList, PriceListNo)
            Dim pk(0) As DataColumn
            pk(0) = dsPriceList.Tables("PriceListItem").Columns("ItemCode")
            dsPriceList.Tables("PriceListItem").PrimaryKey = pk
            dsPriceList = PriceListObj.SelectPriceListUnit(dsPriceList, PriceListNo)
            Dim pkey(1) As DataColumn
            pkey(0) = dsPriceList.Tables("PriceListUnit").Columns("ItemCode")
            pkey(1) = dsPriceList.Tables("PriceListUnit").Columns("UnitCode")
            dsPriceList.Tables("PriceListUnit").PrimaryKey = pkey
            dgShowProduct.DataSource = dsPriceList.Tables("PriceListItem").DefaultView
            With dgShowProduct
                If .RowCount > 0 Then
                    ' Column 0 of the product grid holds the item code; after binding, the first
                    ' row is current, so its units are shown.
                    _ItemCode = .Item(0, .CurrentRow.Index).Value
                Else
                    _ItemCode = ""
                End If
                ShowPriceListUnit(txtPriceListNo.Text.Trim, _ItemCode)
            End With
            If PriceListNo = "" Then
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If

            btnAddPriceList.Text = "Add Item"
            ' Ends with blnNewGroup False; callers that open a new list set it again afterwards.
            blnNewGroup = False
        Catch ex As Exception
            MessageBox.Show("Could not show price List!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enter moves on to the description only when a number has been typed; in an empty box the key
    ''' is left unhandled.
    ''' </summary>
    Private Sub txtPriceListNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPriceListNo.KeyPress
        If txtPriceListNo.Text.Trim <> "" Then
            If Asc(e.KeyChar) = Keys.Enter Then
                e.Handled = True
                txtPriceListDesc.Focus()
            End If
        End If
    End Sub

    Private Sub txtCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.LostFocus

    End Sub

    Private Sub txtCode_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged

    End Sub

    ''' <summary>
    ''' On Enter, the typed text is passed through GetProductCode and the result is named. The
    ''' previous units are cleared in every case, and new units are loaded only for a product that
    ''' has a name.
    ''' </summary>
    Private Sub txtCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtCode.Text = ProductObj.GetProductCode(txtCode.Text)
            lbDescription.Text = ProductObj.GetProductName(txtCode.Text)
            btnAddPriceList.Text = "Add Item"
            dgUnit.Rows.Clear()
            If lbDescription.Text = "" Then
                If txtPriceListNo.Text <> "" Then
                    Beep()
                    txtCode.Focus()
                    txtCode.SelectAll()
                End If
                pnlUnit.Enabled = False
            Else
                Call ShowStandardUnit(txtCode.Text.Trim)
                pnlUnit.Enabled = True
                txtUnitVat.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter adds the current product, as if the add button had been clicked.
    ''' </summary>
    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            btnAddPriceList_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Switches the product entry controls on or off together.
    ''' </summary>
    Private Sub EnabledControl(ByVal Status As Boolean)
        txtCode.Enabled = Status
        btnCodeLookup.Enabled = Status
        btnAddPriceList.Enabled = Status
        btnEditPriceList.Enabled = Status
    End Sub
    ''' <summary>
    ''' The focus goes back to the number while either header field is empty, and otherwise on to
    ''' the product code.
    ''' </summary>
    Private Sub txtDesc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceListDesc.Leave
        If txtPriceListNo.Text = "" OrElse txtPriceListDesc.Text = "" Then
            txtPriceListNo.Focus()
        Else
            txtCode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After the usual save prompt, opens the price list lookup; a chosen list is loaded and export
    ''' is offered.
    ''' </summary>
    Private Sub btnGroupLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupLookup.Click
        Try
            If Use_Exit_Message_Approved Then
                If IsModified Then
                    Dim xResult As DialogResult
                    xResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    If xResult = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    Else
                        If xResult = Windows.Forms.DialogResult.Yes Then
                            SavePriceList()
                            If IsModified Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            Dim xFrmLookup As New frmLookupDiscount
            xFrmLookup.LookupName = "Group Price List"
            If xFrmLookup.ShowDialog() = DialogResult.OK Then
                txtPriceListNo.Text = xFrmLookup.LookupSelected
                If txtPriceListNo.TextLength > 0 Then
                    Try
                        ShowPriceList(txtPriceListNo.Text)
                        btnViewCustomer.Enabled = True
                        gbPriceListDetail.Enabled = True
                        btnExport.Visible = True
                        btnExport.Enabled = True
                        txtCode.Focus()
                    Catch ex As NullReferenceException
                    End Try
                End If
                ' A freshly loaded list has no edits yet.
                IsModified = False
            Else
                txtPriceListNo.Focus()
            End If
            xFrmLookup.Dispose()
            xFrmLookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnGroupLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for a list that has already been saved (blnNewGroup False) and has item
    ''' rows in the database; a new list is never queried.
    ''' </summary>
    Private Function PriceListExist() As Boolean
        Dim dsCustDepo As New DataSet
        PriceListExist = False
        If Not blnNewGroup Then
            dsCustDepo = PriceListObj.GetPriceListItemByPriceNo(txtPriceListNo.Text)
            If dsCustDepo.Tables(0).Rows.Count Then
                PriceListExist = True
            Else
                PriceListExist = False
            End If
            dsCustDepo.Dispose()
        End If

    End Function
    ''' <summary>
    ''' Refuses with a message unless the list has been saved with products.
    ''' </summary>
    Public Sub PrintPriceList()
        If Not PriceListExist() Then
            Dim strMsg As String
            strMsg = "The price list have to be saved before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

    End Sub

    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPriceListDesc.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtCode.Focus()
        End If
    End Sub

    Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
        ' F2 opens the product lookup, as the lookup button does.
        If e.KeyCode = Keys.F2 Then
            btnCodeLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' The detail area stays disabled while the number or the description is empty, so products
    ''' cannot be entered for an unnamed list.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceListDesc.TextChanged
        If txtPriceListDesc.Text = "" OrElse txtPriceListNo.Text = "" Then
            gbPriceListDetail.Enabled = False
        Else
            gbPriceListDetail.Enabled = True
        End If
    End Sub

    Private Sub dgShowProduct_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgShowProduct.CellContentClick

    End Sub

    ''' <summary>
    ''' Records the clicked product and its row, then filters the unit grid to that product. An
    ''' empty grid stores "" and -1.
    ''' </summary>
    Private Sub dgShowProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgShowProduct.Click
        Try
            With dgShowProduct
                If .RowCount > 0 Then
                    _ItemCode = .Item(0, .CurrentRow.Index).Value
                    _SelectedRowIndexList_ItemCode = .CurrentRow.Index
                Else
                    _ItemCode = ""
                    _SelectedRowIndexList_ItemCode = -1
                End If
                ShowPriceListUnit(txtPriceListNo.Text.Trim, _ItemCode)
            End With

        Catch ex As Exception
            ' On an error, for example when there is no current row, the code is cleared, so the
            ' unit grid shows nothing.
            _ItemCode = ""
            ShowPriceListUnit(txtPriceListNo.Text.Trim, _ItemCode)

        End Try
    End Sub

    ''' <summary>
    ''' Updates only the product code, not the row index or the unit grid.
    ''' </summary>
    Private Sub dgShowProduct_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgShowProduct.DoubleClick
        Try
            With dgShowProduct
                If .RowCount > 0 Then
                    _ItemCode = .Item(0, .CurrentRow.Index).Value
                Else
                    _ItemCode = ""
                End If
            End With
        Catch ex As Exception
            _ItemCode = ""
        End Try
    End Sub

    ''' <summary>
    ''' While the guard is up, a selection loads that unit's factor and standard price, and index -1
    ''' blanks them.
    ''' </summary>
    Private Sub cboUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUnit.SelectedIndexChanged
        Try
            If blnLoadStadardUnit Then
                If cboUnit.SelectedIndex >= 0 Then
                    Call ShowStandardUnitOfItem(txtCode.Text.Trim, cboUnit.SelectedValue.ToString)
                Else
                    lblUnitFactor.Text = ""
                    lblStandardPrice.Text = ""
                    txtUnitPrice.Text = ""
                End If
            End If
            ' Set on every index change, including those raised by ShowStandardUnit's own
            ' rebinding.
            IsModified = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Looks for the unit code in dgUnit, comparing trimmed values; an error counts as found, so
    ''' the add is refused.
    ''' </summary>
    Private Function Exist_Unit(ByVal iNewUnitCode As String) As Boolean
        Dim myUnitNo As Boolean = False
        Try
            For Each row As DataGridViewRow In dgUnit.Rows
                Dim iUnitCode As String = row.Cells("ColUnitCode1").Value
                If iNewUnitCode.Trim = iUnitCode.Trim Then
                    myUnitNo = True
                    Exit For
                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exist_Unit", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myUnitNo = True
        End Try
        Return myUnitNo
    End Function
    ''' <summary>
    ''' Adds the unit held in rStandardUnit to dgUnit with the typed price. Required: a named
    ''' product, a standard price shown, a non-zero price, VAT when its box is visible, and a unit
    ''' not already in the grid.
    ''' </summary>
    Private Sub btnAddUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUnit.Click
        Dim strMsg As String
        If txtCode.Text.Trim = "" OrElse lbDescription.Text.Trim = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
            Exit Sub
        End If
        If lblStandardPrice.Text.Trim = "" OrElse txtUnitPrice.Text.Trim = "" OrElse CV.Double(txtUnitPrice.Text.Trim) = 0 Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "UnitPrice", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtUnitPrice.Focus()
            Exit Sub
        End If
        If txtUnitVat.Visible = True Then
            If txtUnitVat.Text = "" Then
                strMsg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "UnitVat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtUnitVat.Focus()
                Exit Sub
            End If
        End If

        If Exist_Unit(rStandardUnit.UnitCode) Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Unit", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cboUnit.Focus()
            cboUnit.DroppedDown = True
            Exit Sub
        End If

        Try
            With dgUnit
                Dim row As Integer
                row = .Rows.Add()
                ' Columns 0 to 4 hold code, name, factor, standard price and unit price, the order
                ' that AddPriceList reads as ColUnitCode1 through ColUnitPrice1.
                .Item(0, row).Value = rStandardUnit.UnitCode
                .Item(1, row).Value = rStandardUnit.UnitName
                .Item(2, row).Value = rStandardUnit.UnitFactor
                .Item(3, row).Value = rStandardUnit.UnitPrice
                ' Rounded to the Use_Round_Digit decimals loaded in Load; for example, 12.3456
                ' with 2 digits becomes 12.35.
                .Item(4, row).Value = Math.Round(Convert.ToDouble(txtUnitPrice.Text), Use_Round_Digit)
                txtUnitPrice.Text = ""
                IsModified = True

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddUnit")
        Finally
            cboUnit.Focus()

        End Try
    End Sub
    ''' <summary>
    ''' Removes the current row of dgUnit; with an empty grid it only sets IsModified. The focus
    ''' returns to the unit combo.
    ''' </summary>
    Private Sub btnDeleteUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteUnit.Click
        Try
            With dgUnit
                Dim intPos As Integer
                If .RowCount > 0 Then
                    intPos = .CurrentRow.Index
                    dgUnit.Rows.RemoveAt(intPos)
                End If
            End With
            IsModified = True
        Catch ex As Exception

        Finally
            cboUnit.Focus()
        End Try
    End Sub

    Private Sub txtPriceListNo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceListNo.Leave
        ' Leaving a non-empty number box checks whether it names an existing list.
        If txtPriceListNo.Text.Trim <> "" Then
            Try
                Call Verified_PriceList()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub txtPriceListNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceListNo.TextChanged

    End Sub

    Private Sub txtUnitPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnitPrice.KeyPress
        Try
            ' Enter moves the focus to the add-unit button instead of adding the unit right away.
            If Asc(e.KeyChar) = Keys.Enter Then
                e.Handled = True
                btnAddUnit.Focus()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtUnitPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnitPrice.TextChanged

    End Sub

    ''' <summary>
    ''' Opens the customer viewer for the typed list number; an empty number is refused.
    ''' </summary>
    Private Sub btnViewCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewCustomer.Click
        If txtPriceListNo.Text.Trim = "" Then
            Dim strMsg As String
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "PriceListNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPriceListNo.Focus()
            Exit Sub
        End If
        Try
            With New frmViewCustomer
                .PriceListNo = txtPriceListNo.Text
                .ShowDialog()
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ViewCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgUnit_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgUnit.CellContentClick

    End Sub

    ''' <summary>
    ''' After a confirmation whose default answer is Yes, approves the list in the database and
    ''' hides the button on success; a False result leaves the button in place without a message.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        Dim strMsg As String
        If txtPriceListNo.Text.Trim = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "PriceListNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPriceListNo.Focus()
            Exit Sub
        End If

        Try
            strMsg = "Do you want to approve the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg) & vbNewLine & CSQ(txtPriceListNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            If PriceListObj.Approved_GroupPriceList(txtPriceListNo.Text) Then
                strMsg = "Tha data have been successfully approved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg) & vbNewLine & CSQ(txtPriceListNo.Text), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Customer selection requires the list to be saved and approved in the database. The attribute
    ''' form receives the type "GPL" together with the list number and description.
    ''' </summary>
    Private Sub Button_SelectCust_Click(sender As Object, e As EventArgs) Handles Button_SelectCust.Click
        Dim sMsg As String
        If txtPriceListNo.Text = "" Then
            sMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(sMsg), "PromNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPriceListNo.Focus()
            Exit Sub
        End If
        If Not PriceListObj.IsExistGroupPriceList(txtPriceListNo.Text) Then
            sMsg = "The data need to be saved before selecting the customer."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(sMsg), "Save Data", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        'Modified Date:20101026
        If Not PriceListObj.IsApproved(txtPriceListNo.Text) Then
            sMsg = "The data need to be approved before selecting the customer."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(sMsg), "Save Data", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        Try
            With New frmSelectAttribute
                .PromType = "GPL"
                .PromNo = txtPriceListNo.Text
                .Description = txtPriceListDesc.Text
                .ShowDialog()
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAttribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub chbUsePriceRequest_CheckedChanged(sender As Object, e As EventArgs) Handles chbUsePriceRequest.CheckedChanged
        ' Changing the price-request flag counts as an unsaved edit.
        IsModified = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnDelPrice.Click

    End Sub

    ''' <summary>
    ''' Moves the selected product back into the detail area for editing: code, name and VAT come
    ''' from its row, and its units are copied from dgShowUnit into dgUnit. RemovePriceList then
    ''' takes the product out of the tables, so adding it again is not rejected as a duplicate.
    ''' Until it is added again, the product is absent from the list that would be saved.
    ''' </summary>
    Private Sub btnEditPriceList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditPriceList.Click
        Dim strMsg As String
        Try
            If _ItemCode.Trim = "" Then
                strMsg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), LanguageRM.Get_Language("Item Code"), MessageBoxButtons.OK,
                                           MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If dgShowUnit.RowCount = 0 Then
                strMsg = "Please select an item from the list first."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Edit Item", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' ClearDetail empties dgUnit first, so only this product's units end up there.
            ClearDetail()
            If dgShowProduct.SelectedRows.Count > 0 Then
                _SelectedRowIndexList_ItemCode = dgShowProduct.SelectedRows(0).Index
                _ItemCode = dgShowProduct.SelectedRows(0).Cells(0).Value
            Else
                strMsg = "Please select an item from the list first."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Edit Item", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If _SelectedRowIndexList_ItemCode >= 0 Then
                Dim objRow As DataGridViewRow
                objRow = dgShowProduct.Rows(_SelectedRowIndexList_ItemCode)
                txtCode.Text = objRow.Cells("ColItemCode").Value
                lbDescription.Text = objRow.Cells("ColItemDesc").Value
                txtUnitVat.Text = objRow.Cells("ColUnitVat").Value
                'Show unit
                For Each row As DataGridViewRow In dgShowUnit.Rows
                    With dgUnit
                        Dim RowUnit As Integer = .Rows.Add()
                        .Item(0, RowUnit).Value = row.Cells("ColUnitCode").Value
                        .Item(1, RowUnit).Value = row.Cells("ColUnitName").Value
                        .Item(2, RowUnit).Value = row.Cells("ColUnitFactor").Value
                        .Item(3, RowUnit).Value = row.Cells("ColStandardPrice").Value
                        .Item(4, RowUnit).Value = row.Cells("ColUnitPrice").Value
                        txtUnitPrice.Text = ""
                    End With
                Next
                Call RemovePriceList()
                ' Rebinding selects the first unit; the -1 that follows blanks factor and price,
                ' so no unit is preselected.
                Call ShowStandardUnit(txtCode.Text.Trim)

                cboUnit.SelectedIndex = -1
                pnlUnit.Enabled = True
                txtUnitVat.Focus()
            End If
            IsModified = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Edit Price")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected unit into the combo and the price box and deletes it from dgUnit, so
    ''' adding it again replaces it.
    ''' </summary>
    Private Sub btnEditUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUnit.Click
        Try

            If dgUnit.SelectedRows.Count > 0 Then
                Dim intPos As Integer = dgUnit.SelectedRows(0).Index
                With dgUnit
                    ' Setting SelectedValue raises the index change, and that change clears the
                    ' price box, so the price has to be set after it. The "#,##0.00###" format
                    ' shows, for example, 1234.5 as "1,234.50".
                    cboUnit.SelectedValue = .Rows(intPos).Cells("ColUnitCode1").Value
                    txtUnitPrice.Text = Format(.Rows(intPos).Cells("ColUnitPrice1").Value, "#,##0.00###")
                End With
                btnDeleteUnit.PerformClick()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Edit Unit")
        End Try

    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Exports the list under the trimmed number in the box.
        PriceList_Export(txtPriceListNo.Text.Trim)
    End Sub

    Private Sub chkAlway_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlway.CheckedChanged

    End Sub

    ''' <summary>
    ''' The dates are editable only while the list is not marked as always valid.
    ''' </summary>
    Private Sub chkAlway_Click(sender As Object, e As EventArgs) Handles chkAlway.Click
        Try
            dtStartDate.Enabled = (Not chkAlway.Checked)
            dtEndDate.Enabled = (Not chkAlway.Checked)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the list's products and units to an Excel sheet in an "Excel Report" folder under the
    ''' application's startup folder, then opens the file. Row 0 holds the title, row 1 the export
    ''' time and row 3 the headers, and the data starts at row 4.
    ''' </summary>
    Private Function PriceList_Export(xPriceListNo As String) As Boolean
        Dim intRow As Integer = 0
        Dim intCol As Integer = 0
        Dim mydat As New DataSet, xmlpath As String
        Dim styleSubjct As New CellStyle, styleNumber As New CellStyle
        styleSubjct.Font.Weight = ExcelFont.BoldWeight
        styleNumber.NumberFormat = "#,##0.0000"

        ' GemBox needs its license set before an ExcelFile is created.
        SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

        Dim ef As ExcelFile = New ExcelFile
        ' Raises the limit on how many cells range-wide operations, such as the style assignments
        ' below, may touch.
        ef.GroupMethodsAffectedCellsLimit = 90000
        Try
            Call PriceListObj.Select_PriceListItem_Export(mydat, xPriceListNo)

            ' When the query returns no rows, the method leaves without creating a file.
            If mydat.Tables("PriceListItem").Rows.Count = 0 Then
                Exit Try
            End If

            'Create page 1 : Header
            Dim ws As ExcelWorksheet = ef.Worksheets.Add("PriceList")
            ws.PrintOptions.Portrait = False 'Landescape
            ws.Cells(0, 0).Value = "Price List : " & xPriceListNo & "  " & txtPriceListDesc.Text.Trim
            ws.Cells(1, 0).Value = "Export Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & "  " & LANRERO.CurrentTime_HHmmss

            'Create Header Column            
            intRow = 3
            intCol = 0
            ws.Cells(intRow, intCol).Value = "Item Code" : intCol = intCol + 1
            ws.Cells(intRow, intCol).Value = "Item Description" : intCol = intCol + 1
            ws.Cells(intRow, intCol).Value = "Unit Name" : intCol = intCol + 1
            ws.Cells(intRow, intCol).Value = "Unit Factor" : intCol = intCol + 1
            ws.Cells(intRow, intCol).Value = "Standard Price" : intCol = intCol + 1
            ws.Cells(intRow, intCol).Value = "Unit Price" : intCol = intCol + 1

            intRow += 1

            ' Each DataRow is one product-unit pair, so a product with three units spans three
            ' sheet rows.
            For Each r As DataRow In mydat.Tables("PriceListItem").Rows
                intCol = 0
                ws.Cells(intRow, intCol).Value = CV.String(r("itemcode")) : intCol = intCol + 1
                ws.Cells(intRow, intCol).Value = CV.String(r("itemdesc")) : intCol = intCol + 1
                ws.Cells(intRow, intCol).Value = CV.String(r("unitname")) : intCol = intCol + 1
                ws.Cells(intRow, intCol).Value = CV.Double(r("unitfactor")) : intCol = intCol + 1
                ws.Cells(intRow, intCol).Value = CV.Double(r("stdprice")) : intCol = intCol + 1
                ws.Cells(intRow, intCol).Value = CV.Double(r("unitprice")) : intCol = intCol + 1
                intRow = intRow + 1
                Application.DoEvents()
            Next

            ' Bold is applied to rows 0 and 1 of column 0 and to header row 3 across columns 0 to
            ' 5. The number format covers Standard Price and Unit Price (columns 4 and 5) of every
            ' data row; for example, three data rows leave intRow at 7 and format rows 4 to 6.
            ws.Cells.GetSubrangeAbsolute(0, 0, 1, 0).Style = styleSubjct
            ws.Cells.GetSubrangeAbsolute(3, 0, 3, 5).Style = styleSubjct
            ws.Cells.GetSubrangeAbsolute(4, 4, intRow - 1, 5).Style = styleNumber
            ' Columns 1 to 5 are sized to their content; column 0 keeps its width.
            ws.Columns(1).AutoFit()
            ws.Columns(2).AutoFit()
            ws.Columns(3).AutoFit()
            ws.Columns(4).AutoFit()
            ws.Columns(5).AutoFit()

            ' Save and launch the Excel.
            Thread.Sleep(1000)

            ' The folder is created when it is missing, so SaveXls has a place to write.
            If Not Directory.Exists(Application.StartupPath & "\Excel Report") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\Excel Report")
            End If
            ' The file is named after the list number (for example, "PriceList_GP01.xls"), so
            ' exporting the same list again writes to the same name.
            Dim strFileName As String = "PriceList_" & xPriceListNo & ".xls"
            ef.SaveXls(Application.StartupPath & "\Excel Report\" & strFileName)
            Thread.Sleep(1000)
            If System.IO.File.Exists(Application.StartupPath & "\Excel Report\" & strFileName) Then
                ' Starting the file path opens it with the program associated with .xls files.
                System.Diagnostics.Process.Start(Application.StartupPath & "\Excel Report\" & strFileName)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PriceList_Export")
        End Try
    End Function
End Class
