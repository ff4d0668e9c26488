''' <summary>
''' Edits a single product record, together with its unit-of-item rows, its barcode and up to two
''' pictures, in a modal dialog. On load, settings are read through SysConf. For a new product
''' (NewRow true) the form gets blank defaults; otherwise GetProductRecord reads the record keyed by
''' DataModule.gCriteria and fills UnitGrid through LoadUnitData. Unit rows are typed into the input
''' fields and committed to UnitGrid by btnAdd, btnEdit and btnDelete, which share _EditUnit and
''' _EditRow to tell an overwrite from an append. Saving runs UpdateProduct, which validates the
''' form and writes the product, barcode and grid rows between BEGIN_TRANS and COMMIT_TRANS or
''' ROLLBACK_TRANS, and then Upload_Image posts any changed pictures. IsModified is raised by keys
''' and control changes and checked on closing; gUpdateStatus, Me.Tag and DialogResult report the
''' outcome to the caller.
''' </summary>
Public Class frmEntryProduct

#Region "VARIABLE"
    ''' <summary>
    ''' Backs NewRow: true means create mode, so UpdateProduct calls AddProduct and the code box
    ''' stays editable; it must be set before Load runs, and it turns false after the first
    ''' successful save so later saves go through EditProduct.
    ''' </summary>
    Dim _newrow As Boolean
    ''' <summary>
    ''' Receives the saved code after a commit in UpdateProduct and is read back through ItemCode.
    ''' </summary>
    Dim _itemcode As String
    Dim CheckAddEdit As Boolean
    ''' <summary>
    ''' True between btnEdit and the next add or delete; it makes btnAdd overwrite _EditRow instead
    ''' of appending, and lets the duplicate checks ignore a hit on that same row.
    ''' </summary>
    Dim _EditUnit As Boolean = False
    ''' <summary>
    ''' Grid row index currently being edited, or -1 when a new row will be appended; btnAdd appends
    ''' only when this is -1 and _EditUnit is false.
    ''' </summary>
    Dim _EditRow As Integer = -1
    ''' <summary>
    ''' Supplied through the write-only GroupPermission property; Set_Permission reads Approved,
    ''' Created and Modified from it during Load, so the caller has to set it before showing the
    ''' form.
    ''' </summary>
    Dim _GroupPermission As GroupPermission.GroupPermissionRecord
    Dim MenuObj As New Menu
    Dim rGP_SuperSKU As GroupPermission.GroupPermissionRecord
    Dim ProductObj As New Product
    Dim ClassObj As New ProductClass
    Dim CategoryObj As New Category
    Dim UnitObj As New Unit
    ''' <summary>
    ''' Unit master list bound to ComboUnit; btnAdd takes rows from its first table by
    ''' ComboUnit.SelectedIndex, so the combo order has to match the table's row order.
    ''' </summary>
    Dim dsUnit As New DataSet
    ''' <summary>
    ''' Dirty flag: raised by keys, combo and checkbox changes and unit grid edits, reset after Load
    ''' and after a committed save; FormClosing offers to save only while it is true.
    ''' </summary>
    Dim IsModified As Boolean = False
    ''' <summary>
    ''' Loaded in Load; the value "1" lets several unit rows share one factor, and any other value,
    ''' including the empty default, makes btnAdd refuse a factor already in the grid.
    ''' </summary>
    Private Use_UnitFactor_Duplicate As String = ""
    ''' <summary>
    ''' Base address for pictures; when empty or not starting with "http", Show_Picture does nothing
    ''' and Upload_Image returns True without posting.
    ''' </summary>
    Private PhotoPath_BackOffice As String = ""
    ''' <summary>
    ''' Shared by Upload_Image, which writes it, and btnSave_Click, which shows a message when it
    ''' ends up false.
    ''' </summary>
    Private Result As Boolean = False
#End Region

#Region "PROPERTIES"
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property
    Public Property ItemCode() As String
        Get
            Return _itemcode
        End Get
        Set(ByVal Value As String)
            _itemcode = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Write-only, so the permission record can be handed in by the caller but not read back from
    ''' outside.
    ''' </summary>
    Friend WriteOnly Property GroupPermission() As GroupPermission.GroupPermissionRecord
        Set(ByVal Value As GroupPermission.GroupPermissionRecord)
            _GroupPermission = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies the first product row returned for the code into the header controls and loads its
    ''' unit rows; when no row comes back, the header and grid stay as they are, but the barcode and
    ''' the class and category descriptions below are still looked up from whatever the text boxes
    ''' hold.
    ''' </summary>
    Private Sub GetProductRecord(ByVal iItemCode As String)
        Dim rows As System.Data.DataRow
        Dim ds As New DataSet

        ds = ProductObj.GetProductByItemCode(iItemCode)
        If ds.Tables(0).Rows.Count > 0 Then
            rows = ds.Tables(0).Rows(0)
            ' ItemCode, ClassCode, CategoryCode and PackSize are assigned without a DBNull check,
            ' so the row is expected to carry values in these columns.
            txtCode.Text = rows("ItemCode")
            txtDesc.Text = IIf(IsDBNull(rows("ItemDesc")), "", rows("ItemDesc"))
            txtClass.Text = rows("ClassCode")
            txtCategory.Text = rows("CategoryCode")
            txtPackSize.Text = rows("PackSize")
            Dim PackSize As Short = rows("PackSize")

            txtUnitName.Text = IIf(IsDBNull(rows("UnitName")), "", rows("UnitName"))

            If LANRERO.Use_Round_Digit <> 4 Then
                ' Null measurement columns show as "0.0000". Width, length and height each fire
                ' Calculate_Volume when assigned, but txtVolume is set after them, so the stored
                ' Factor4 value is the one left on screen.
                txtWeight.Text = IIf(IsDBNull(rows("Weight")), "0.0000", rows("Weight"))
                txtWidth.Text = IIf(IsDBNull(rows("Factor1")), "0.0000", rows("Factor1"))
                txtLength.Text = IIf(IsDBNull(rows("Factor2")), "0.0000", rows("Factor2"))
                txtHeight.Text = IIf(IsDBNull(rows("Factor3")), "0.0000", rows("Factor3"))
                txtVolume.Text = IIf(IsDBNull(rows("Factor4")), "0.0000", rows("Factor4"))
                txtPoint.Text = IIf(IsDBNull(rows("Factor5")), "0.0000", rows("Factor5"))
            Else
                txtWeight.Text = IIf(IsDBNull(rows("Weight")), "0.0000", rows("Weight"))
                txtWidth.Text = IIf(IsDBNull(rows("Factor1")), "0.0000", rows("Factor1"))
                txtLength.Text = IIf(IsDBNull(rows("Factor2")), "0.0000", rows("Factor2"))
                txtHeight.Text = IIf(IsDBNull(rows("Factor3")), "0.0000", rows("Factor3"))
                txtVolume.Text = IIf(IsDBNull(rows("Factor4")), "0.0000", rows("Factor4"))
                txtPoint.Text = IIf(IsDBNull(rows("Factor5")), "0.0000", rows("Factor5"))
            End If

            ' Flag columns map straight onto checkboxes: Factor10 is the free-item flag, Factor6
            ' the tax-price flag and Factor9 the must-sell flag, matching the fields UpdateProduct
            ' writes back.
            chkVat.Checked = rows("VatStatus")
            chkIsFree.Checked = rows("Factor10")
            chkIsCase.Checked = rows("IsCase")
            chkNoDisc.Checked = rows("NoDisc")
            chkMix.Checked = rows("Mix")
            chbTaxPrice.Checked = rows("Factor6")
            txtTaxPrice.Text = IIf(IsDBNull(rows("Factor7")), "", rows("Factor7"))
            ' The tax price box is editable only while its flag is set, the same rule
            ' chbTaxPrice_Click applies on user clicks.
            txtTaxPrice.Enabled = chbTaxPrice.Checked
            chbMustSell.Checked = rows("Factor9")
            ' IsCancel codes 0, 1 and 2 map to the combo items in the order Load adds them; any
            ' other code leaves the combo unselected, and UpdateProduct then sets no IsCancel
            ' value when saving.
            Select Case rows("IsCancel").ToString()
                Case "0"
                    cboStatus.SelectedIndex = 0  'Normal
                Case "1"
                    cboStatus.SelectedIndex = 1  'Holding
                Case "2"
                    cboStatus.SelectedIndex = 2  'Call Card
                Case Else
            End Select
            txtSuperSKU.Text = CV.String(rows("SuperSKU"))
            ' The description is looked up even when the super SKU is blank.
            lblSuperSKUDesc.Text = ProductObj.GetProductName(txtSuperSKU.Text.Trim)
            If txtSuperSKU.Text.Trim <> "" Then
                ' When Exist_Product_SuperSKU reports the entered code, both the field and its
                ' lookup button are locked, so that link cannot be changed from this form.
                If ProductObj.Exist_Product_SuperSKU(txtSuperSKU.Text.Trim) Then
                    txtSuperSKU.Enabled = False
                    btnLookupSuperSKU.Enabled = False
                End If
            End If

            ' LoadUnitData appends to UnitGrid without clearing it first, so this runs once per
            ' form instance.
            LoadUnitData(txtCode.Text)
        End If

        txtBarcode.Text = ProductObj.GetBarcodeByItemCode(txtCode.Text)
        lbClassDesc.Text = ClassObj.GetClassName(txtClass.Text)
        lbCategoryDesc.Text = CategoryObj.GetCategoryNameByCategory(txtCategory.Text)
    End Sub

#Region "EVENTS"

    ''' <summary>
    ''' The save prompt appears only when Use_Exit_Message_Approved is set and IsModified is true;
    ''' answering No lets the form close unchanged.
    ''' </summary>
    Private Sub frmEntryProduct_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Use_Exit_Message_Approved = True Then
            If IsModified = True Then
                Dim DRes As DialogResult
                Select Case MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Case Windows.Forms.DialogResult.Yes
                        ' PerformClick runs btnSave_Click synchronously. UpdateProduct clears
                        ' IsModified only after a commit, so a failed validation or save keeps the
                        ' flag set and the close is cancelled. PerformClick raises Click only when
                        ' the button can be selected, so with saving disabled by Set_Permission
                        ' the close is cancelled as well.
                        Call Me.btnSave.PerformClick()
                        If IsModified Then
                            e.Cancel = True
                        Else
                            ' A completed save closes the dialog with OK, so the caller sees
                            ' success.
                            Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        End If
                    Case Windows.Forms.DialogResult.No
                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters: settings are read first because the barcode mode and rounding depend on them,
    ''' the status items are added before GetProductRecord selects one, and IsModified is reset last
    ''' because the earlier steps fire handlers that set it.
    ''' </summary>
    Private Sub frmEntryProduct_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        Dim oSysConf As New SysConf
        ' Use_Round_Digit later sets the decimals for unit prices in btnAdd and for the computed
        ' volume.
        Call oSysConf.Get_SystemConfig_Use_Round_Digit("Use_Round_Digit", LANRERO.Use_Round_Digit)
        LANRERO.Search_Barcode_Table = oSysConf.Get_SystemConfig_Value1("Search_Barcode_Table")
        Use_UnitFactor_Duplicate = oSysConf.Get_SystemConfig_Value1("Use_UnitFactor_Duplicate")
        oSysConf.Get_SystemConfig_Value1_String("PhotoPath_BackOffice", PhotoPath_BackOffice)
        ' Runs before ComboUnit is bound; the index is reset again after binding.
        call ClearUnitInput()
        With cboStatus   'สถานะสินค้า(0 ปกติ,1 ยกเลิก 2 พิเศษ) ข้อมูลในฟิลด์ IsCan
            ' Item order has to stay Normal, Holding, Call Card: GetProductRecord selects by index
            ' from the IsCancel code, and UpdateProduct maps the item text back to the code.
            .Items.Clear()
            .Items.Add("Normal")
            .Items.Add("Holding")
            .Items.Add("Call Card")
        End With
        ' Create mode: the code box stays editable and the fields get starting values, such as
        ' pack size 1 and VAT on.
        If _newrow Then
            ClearDataInForm(Me, "lb*")
            txtPackSize.Text = "1"
            txtWeight.Text = "0.00"
            txtWidth.Text = "0"
            txtLength.Text = "0"
            txtHeight.Text = "0"
            txtVolume.Text = "0"
            txtPoint.Text = "0"

            chbTaxPrice.Checked = False
            txtTaxPrice.Text = ""

            txtSuperSKU.Text = ""
            lblSuperSKUDesc.Text = ""

            chkVat.Checked = True
            chbMustSell.Checked = False
            ' Setting chbUnitDefault fires chbUnitDefault_CheckedChanged, which copies the same
            ' state into chbUnitOrder.
            chbUnitDefault.Checked = True
            chbUnitOrder.Checked = True
            cboStatus.SelectedIndex = 0  'Normal
        Else : txtCode.Enabled = False
            GetProductRecord(DataModule.gCriteria)
            ' Runs after the record is loaded because Show_Picture exits while the code or the
            ' description is empty.
            Show_Picture()
        End If

        dsUnit = UnitObj.GetUnit
        ComboUnit.DataSource = dsUnit.Tables(0)
        ComboUnit.DisplayMember = "UnitName"
        ComboUnit.ValueMember = "UnitCode"
        ' Setting DataSource selects the first unit, so the selection is cleared; btnAdd refuses
        ' to add while nothing is selected.
        ComboUnit.SelectedIndex = -1

        ' Compared case-insensitively: in UnitOfItem mode barcodes are entered per unit row and
        ' checked for duplicates on save, otherwise the single product barcode box is used.
        If LANRERO.Search_Barcode_Table.ToUpper = "UnitOfItem".ToUpper Then
            txtBarcode.Enabled = False
            LabelBarcode.Enabled = False
            txtBarcodeUnitOfIItem.Enabled = True
            LabelBarcodeUnitOfItem.Enabled = True
        Else
            txtBarcode.Enabled = True
            LabelBarcode.Enabled = True
            txtBarcodeUnitOfIItem.Enabled = False
            LabelBarcodeUnitOfItem.Enabled = False
        End If


        Set_Permission()
        IsModified = False
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab, Escape closes through btnClose_Click, and any other key pressed
    ''' on the form marks it dirty.
    ''' </summary>
    Private Sub frmEntryProduct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then
            btnClose_Click(Me, EventArgs.Empty)
        Else
            IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' The approve button is shown only to users with Approved permission, on an existing product
    ''' that Get_Approved does not already report as approved. Save is enabled with either Created
    ''' or Modified permission, and the super SKU group follows MenuObj.Get_Menu_Visible for the
    ''' given menu id.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            With _GroupPermission
                If .Approved = RecordPermission.Allow Then
                    If _newrow Then
                        btnApproved.Enabled = False : btnApproved.Visible = False
                    ElseIf ProductObj.Get_Approved(DataModule.gCriteria) Then
                        btnApproved.Enabled = False : btnApproved.Visible = False
                    Else
                        btnApproved.Enabled = True : btnApproved.Visible = True
                    End If
                Else
                    btnApproved.Enabled = False : btnApproved.Visible = False
                End If

                If .Created = RecordPermission.Allow Or .Modified = RecordPermission.Allow Then
                    btnSave.Enabled = True
                Else
                    btnSave.Enabled = False
                End If

                Dim Is_Visible As Boolean
                Is_Visible = MenuObj.Get_Menu_Visible("175")
                gbSuperSKU.Visible = Is_Visible
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the header fields in order and stops at the first failure, focusing that field. It
    ''' then checks the unit grid, rejects an existing code in create mode, and writes the product,
    ''' barcode and unit rows between BEGIN_TRANS and either COMMIT_TRANS or ROLLBACK_TRANS;
    ''' gUpdateStatus reports COMPLETE or FAIL.
    ''' </summary>
    Private Sub UpdateProduct(ByVal CreateNew As Boolean, Optional ByVal iCriteria As String = "xxx")
        If txtCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
            Exit Sub
        End If

        If txtDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtDesc.Focus()
            Exit Sub
        End If

        ' Both the code and its description label are required. The label is filled only by the
        ' lookup, by Enter in the box or on load, so a class code typed without pressing Enter
        ' fails here.
        If txtClass.Text = "" Or lbClassDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtClass.Focus()
            Exit Sub
        End If

        If txtCategory.Text = "" Or lbCategoryDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtCategory.Focus()
            Exit Sub
        End If

        ' Grid rules are checked before the transaction starts, so a rejection here leaves nothing
        ' to roll back.
        If Check_UnitOfItem() = False Then Exit Sub

        If CreateNew Then
            If ProductObj.Exist_Product(txtCode.Text) Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate record.") & mFunction.CSQ(txtCode.Text), "ExistProduct", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Dim Ret As Integer, j As Short
        Dim AEdit As New Product.ProductType
        Dim pUnit As New UnitOfItem
        Dim rUnit As UnitOfItem.UnitOfItemType
        ' Every path after this point ends in COMMIT_TRANS or ROLLBACK_TRANS, including the
        ' exception handler at the end.
        ProductObj.BEGIN_TRANS()
        Ret = 0
        Try
            AEdit.ItemCode = txtCode.Text
            AEdit.ItemDesc = txtDesc.Text
            AEdit.ClassCode = txtClass.Text
            AEdit.CategoryCode = txtCategory.Text
            ' An empty box becomes 1, the same default txtPackSize_Leave applies; text that does
            ' not convert raises an exception, which the Catch below turns into a rollback.
            AEdit.PackSize = IIf(txtPackSize.Text = "", 1, txtPackSize.Text)
            AEdit.UnitName = txtUnitName.Text
            AEdit.Weight = IIf(txtWeight.Text = "", 0, txtWeight.Text)
            ' Empty dimension boxes are saved as 0; Factor1 to Factor5 carry width, length,
            ' height, volume and point.
            AEdit.Factor1 = CDbl(IIf(txtWidth.Text = "", 0, txtWidth.Text))
            AEdit.Factor2 = CDbl(IIf(txtLength.Text = "", 0, txtLength.Text))
            AEdit.Factor3 = CDbl(IIf(txtHeight.Text = "", 0, txtHeight.Text))
            AEdit.Factor4 = CDbl(IIf(txtVolume.Text = "", 0, txtVolume.Text))
            AEdit.Factor5 = CDbl(IIf(txtPoint.Text = "", 0, txtPoint.Text))

            ' Factor6 stores the tax-price flag as 1 or 0, and Factor7 holds the amount only while
            ' the flag is set, otherwise 0.
            If chbTaxPrice.Checked Then
                AEdit.Factor6 = 1
                AEdit.Factor7 = CDbl(IIf(txtTaxPrice.Text = "", 0, txtTaxPrice.Text))
            Else : AEdit.Factor6 = 0
                AEdit.Factor7 = 0
            End If
            AEdit.Factor9 = IIf(chbMustSell.Checked, 1, 0)

            ' Maps the visible English item text back to the IsCancel codes that GetProductRecord
            ' reads.
            Select Case cboStatus.Text
                Case "Normal"
                    AEdit.IsCancel = "0"
                Case "Holding"
                    AEdit.IsCancel = "1"
                Case "Call Card"
                    AEdit.IsCancel = "2"
                Case Else

            End Select

            AEdit.VatStatus = IIf(chkVat.Checked, "1", "0")
            AEdit.Factor10 = IIf(chkIsFree.Checked, 1, 0)
            AEdit.IsCase = IIf(chkIsCase.Checked, 1, 0)
            AEdit.NoDisc = IIf(chkNoDisc.Checked, 1, 0)
            AEdit.Mix = IIf(chkMix.Checked, 1, 0)
            ' A blank super SKU leaves the field on AEdit unassigned.
            If txtSuperSKU.Text.Trim <> "" Then AEdit.SuperSKU = txtSuperSKU.Text.Trim
            ' Each save writes Approved as 0, so an approved product saved again is no longer
            ' reported as approved by Get_Approved.
            AEdit.Approved = 0
            If CreateNew = True Then
                Ret = ProductObj.AddProduct(AEdit)
            Else : Ret = ProductObj.EditProduct(AEdit)
            End If
            ' A return value above zero from AddProduct or EditProduct counts as success; anything
            ' else rolls back.
            If Ret > 0 Then
                '/* Re-new barcode
                ProductObj.DeleteBarcodeByItemCode(txtCode.Text)
                ' The product barcode is replaced: existing barcodes for the code are deleted
                ' first, and the box value is added back only when it is not empty.
                If txtBarcode.Text <> "" Then ProductObj.AddBarcode(txtBarcode.Text, txtCode.Text)
                '/* End of re-new barcode

                '/* Re-new product Unit Conversion & price
                pUnit.DeleteUnit(txtCode.Text)

                Dim ItemCodeOk As Boolean
                Dim TempBar As String
                With UnitGrid
                    ItemCodeOk = True
                    ' Grid row 0 is the header, so data rows start at 1; the same convention runs
                    ' through every grid loop and FindRow check in this form.
                    For j = 1 To .Rows.Count - 1
                        ' In UnitOfItem mode, a non-empty barcode that IsExist_BarcodeUnitOfItem
                        ' reports stops the loop, and the whole save is rolled back below. Rows
                        ' before the hit have already been inserted, but they are discarded along
                        ' with the rest.
                        If LANRERO.Search_Barcode_Table.ToUpper = "UnitOfItem".ToUpper Then
                            TempBar = .Item(j, "Barcode").ToString
                            If TempBar.Length > 0 Then
                                If ProductObj.IsExist_BarcodeUnitOfItem(CStr(.Item(j, "Barcode"))) = True Then
                                    Dim i_barcode As String = "Duplicate Barcode!"
                                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(i_barcode) & vbCrLf & "Barcode >" & .Item(j, "Barcode"), "Duplicate Barcode", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                                    ItemCodeOk = False
                                    Exit For
                                End If
                            End If
                        End If

                        If ItemCodeOk = True Then
                            rUnit.Barcode = .Item(j, "Barcode")
                            rUnit.ItemCode = .Item(j, "ItemCode")
                            rUnit.UnitCode = .Item(j, "UnitCode")
                            rUnit.UnitFactor = .Item(j, "UnitFactor")
                            rUnit.UnitPrice = .Item(j, "UnitPrice")
                            rUnit.UnitCost = .Item(j, "OBPrice")
                            ' UnitStatus is 2 for the sales default unit, 1 for the purchase order
                            ' unit and 0 otherwise; default wins over order, the reverse of the
                            ' mapping in LoadUnitData.
                            If .Item(j, "ColDefault") = True Then
                                rUnit.UnitStatus = 2  'Unit Default for sales 
                            ElseIf .Item(j, "ColOrder") = True Then
                                rUnit.UnitStatus = 1  'Unit Order for purchase 
                            Else
                                rUnit.UnitStatus = 0  'normal 
                            End If

                            rUnit.Approved = 0
                            Call pUnit.Insert_UnitOfItem(rUnit)
                        End If
                    Next j
                End With

                ' One duplicate barcode fails the whole save, including the product record written
                ' above.
                If Not ItemCodeOk Then
                    ProductObj.ROLLBACK_TRANS()
                    gUpdateStatus = DataModule.UpdateRecord.FAIL
                    Exit Sub
                End If

                ' Commits before the form state is updated, so IsModified is cleared only once the
                ' data is stored.
                ProductObj.COMMIT_TRANS()
                _itemcode = txtCode.Text
                gUpdateStatus = DataModule.UpdateRecord.COMPLETE
                ' Me.Tag carries the saved code back to the caller alongside gUpdateStatus.
                Me.Tag = txtCode.Text
                Dim i_save_data As String = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(i_save_data), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' After the first save the form behaves as an edit form, so pressing Save again
                ' goes through EditProduct instead of raising a duplicate error.
                _newrow = False
                txtCode.Enabled = False
                IsModified = False
                ' With Approved permission the form stays open and offers the approve button while
                ' the product is unapproved; without it, DialogResult OK closes the modal dialog,
                ' and FormClosing does not prompt because IsModified is already false.
                If _GroupPermission.Approved = RecordPermission.Allow Then
                    If ProductObj.Get_Approved(txtCode.Text) = True Then
                        btnApproved.Enabled = False : btnApproved.Visible = False
                    Else
                        If _newrow Then
                            btnApproved.Enabled = True : btnApproved.Visible = True
                        Else
                            btnApproved.Enabled = True : btnApproved.Visible = True
                        End If
                    End If
                Else
                    DialogResult = System.Windows.Forms.DialogResult.OK
                End If

            Else
                ProductObj.ROLLBACK_TRANS()
                gUpdateStatus = DataModule.UpdateRecord.FAIL
            End If
        Catch exp As Exception
            ProductObj.ROLLBACK_TRANS()
            gUpdateStatus = DataModule.UpdateRecord.FAIL
            MessageBox.Show("Could not save product data!" & vbCrLf & exp.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scans all grid rows and then applies three rules in order: some row must have factor 1;
    ''' unless the item is free, some row must be the default; and unless the item is free, no row
    ''' may have a price of zero or less. For example, rows with factors 1 and 12 and prices 10 and
    ''' 0 on a non-free item fail on the price rule. A grid holding only its header fails the factor
    ''' rule.
    ''' </summary>
    Private Function Check_UnitOfItem() As Boolean
        Dim Complete As Boolean = False
        Dim Check_Unit As Boolean = False
        Dim Unit_Default As Boolean = False
        Dim Check_Price As Boolean = False

        Try

            With UnitGrid
                For i As Integer = 1 To .Rows.Count - 1
                    If CV.Integer(.Item(i, "UnitFactor")) = 1 Then
                        Check_Unit = True
                    End If
                    Dim ColCurrentUnitFactorValue As Integer = CV.Integer(.Item(i, "ColCurrentUnitFactor"))
                    Dim ColProductUnitFactorValue As Integer = CV.Integer(.Item(i, "UnitFactor"))
                    Dim ColCurrentDefaultValue As Integer = CV.Integer(.Item(i, "ColCurrentDefault"))
                    Dim ColDefaultValue As Integer = CV.Integer(.Item(i, "ColDefault"))
                    
                    If CV.Integer(.Item(i, "ColDefault")) <> 0 Then
                        Unit_Default = True
                    End If
                    If chkIsFree.Checked = False Then
                        If CV.Double(.Item(i, "UnitPrice")) <= 0 Then
                            Check_Price = True
                        End If
                    End If
                    ' DoEvents runs per row, letting the UI process queued messages while the grid
                    ' is scanned.
                    Application.DoEvents()
                Next i
            End With

            If Check_Unit = False Then
                Dim i_unit_factor As String = "The unit whose factor = 1 is required for every item."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(i_unit_factor), "UnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Return False
            End If

            If chkIsFree.Checked = False Then
                If Unit_Default = False Then
                    Dim i_unit_default As String = "The default unit is required for every item."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(i_unit_default), "Unit Default", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            End If

            If Check_Price = True Then
                Dim i_unit_price As String = "The unit price is required."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(i_unit_price), "Unit Price", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Return False
            End If

            Complete = True
        Catch exp As Exception
            Complete = False
            MessageBox.Show(exp.Message, "Check_UnitOfItem")
        End Try
        Return Complete
    End Function

    Private Function Check_Barcode() As Boolean
        Try
            With UnitGrid
                For i As Integer = 1 To .Rows.Count - 1
                    Dim rItemCode As String = CV.String(.Item(i, "ItemCode"))
                    Dim sbarcode As String = CV.String(.Item(i, "Barcode"))
                    If sbarcode.Equals("") Then

                    End If
                    Application.DoEvents()
                Next i
            End With

        Catch exp As Exception

        End Try
    End Function

    ''' <summary>
    ''' The image upload follows the product save in the same click and runs whether or not
    ''' UpdateProduct committed; when picture settings are off, Upload_Image returns True and no
    ''' message appears.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If _newrow Then
            UpdateProduct(True)
        Else
            UpdateProduct(False, DataModule.gCriteria)
        End If

        Result = Upload_Image()

        If Not Result Then
            MessageBox.Show("Can not upload image to server!!!", "Upload Image", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' A chosen class clears the category, because categories are looked up per class and an old
    ''' category may not belong to the new class; cancelling returns focus to the class box.
    ''' </summary>
    Private Sub btnClassLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClassLookup.Click
        Try
            Dim dlg As New frmLookupClass_New
            If dlg.ShowDialog() = DialogResult.OK Then
                txtClass.Text = dlg.ClassCode
                If txtClass.TextLength > 0 Then lbClassDesc.Text = ClassObj.GetClassName(txtClass.Text)
                txtCategory.Text = ""
                lbCategoryDesc.Text = ""
                SendKeys.Send("{TAB}")
            Else
                txtClass.Focus()
            End If
            dlg.Dispose()
            dlg.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnClassLookup", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnCategoryLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCategoryLookup.Click
        Try
            Dim dlg As New frmLookupCategory_New
            ' Passes the current class so the lookup lists only the categories under that class.
            dlg.ClassCode = txtClass.Text 'lookup category follow by class
            If dlg.ShowDialog() = DialogResult.OK Then
                txtCategory.Text = dlg.CategoryCode
                If txtCategory.TextLength > 0 Then
                    lbCategoryDesc.Text = CategoryObj.GetCategoryNameByCategory(txtCategory.Text)

                    SendKeys.Send("{TAB}")
                End If
            Else : txtCategory.Focus()
            End If
            dlg.Dispose()
            dlg.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCategoryLookup", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the edit as cancelled; setting DialogResult closes the modal form through FormClosing,
    ''' so unsaved changes can still prompt a save there.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        gUpdateStatus = DataModule.UpdateRecord.CANCEL
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmEntryProduct_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F10 runs the save handler directly, as if Save were clicked.
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub txtClass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClass.KeyDown
        ' F2 opens the same lookup as the button next to the field.
        If e.KeyCode = Keys.F2 Then btnClassLookup_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub txtCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCategory.KeyDown
        If e.KeyCode = Keys.F2 Then btnCategoryLookup_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub txtCost_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtPackSize_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPackSize.Leave
        ' Leaving the box empty restores pack size 1, the same default UpdateProduct uses.
        If txtPackSize.TextLength = 0 Then txtPackSize.Text = "1"
    End Sub

    Private Sub txtCost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Private Sub txtPackSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPackSize.KeyPress
        ' Allows backspace (8), Enter (13) and the digits 0 to 9 (48 to 57); everything else,
        ' including a decimal point or minus sign, is swallowed, so pack size stays a whole
        ' positive number.
        Select Case Asc(e.KeyChar)
            Case 8, 13
            Case Is < 48, Is > 57
                e.Handled = True
        End Select
    End Sub

    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txtPrice_TextChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Enter resolves the class description; an empty class also clears the category, as a category
    ''' depends on its class.
    ''' </summary>
    Private Sub txtClass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClass.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If txtClass.TextLength > 0 Then
                lbClassDesc.Text = ClassObj.GetClassName(txtClass.Text)
            Else : lbClassDesc.Text = ""
                txtCategory.Text = ""
                lbCategoryDesc.Text = ""
            End If
        End If
    End Sub

    Private Sub txtCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCategory.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If txtCategory.TextLength > 0 Then
                ' Typed categories are checked together with the class, unlike the lookup and load
                ' paths, which resolve by category alone; a pair that does not match leaves the
                ' description to whatever this lookup returns, and UpdateProduct then rejects an
                ' empty label.
                lbCategoryDesc.Text = CategoryObj.GetCategoryNameByClassByCategory(txtClass.Text, txtCategory.Text)
            Else : lbCategoryDesc.Text = ""
            End If
        End If
    End Sub

    Private Sub txtWeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWeight.KeyPress
        ' Enter passes through unfiltered so the form can move focus; other keys go to
        ' FilterNumeric, with True here as in the other decimal fields and False for the unit
        ' factor box.
        If Asc(e.KeyChar) <> 13 Then FilterNumeric(txtWeight, e, True)
    End Sub

    Private Sub txtWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWidth.KeyPress
        If Asc(e.KeyChar) <> 13 Then FilterNumeric(txtWidth, e, True)
    End Sub

    Private Sub txtLong_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLength.KeyPress
        If Asc(e.KeyChar) <> 13 Then FilterNumeric(txtLength, e, True)
    End Sub

    Private Sub txtHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHeight.KeyPress
        If Asc(e.KeyChar) <> 13 Then FilterNumeric(txtHeight, e, True)
    End Sub

#End Region

#Region " UNIT "

    ''' <summary>
    ''' Resets the unit entry fields to "no unit selected". Unchecking chbUnitDefault fires its
    ''' handler, which also unchecks chbUnitOrder, so the order box is set to True after it, not
    ''' before.
    ''' </summary>
    Private Sub ClearUnitInput()
        ComboUnit.SelectedIndex = -1
        txtUnitFactor.Text = ""
        txtUnitPrice.Text = ""
        txtPurchasePrice.Text = ""
        txtBarcodeUnitOfIItem.Text = ""
        chbUnitDefault.Checked = False
        chbUnitOrder.Checked = True
    End Sub

    ''' <summary>
    ''' Appends one grid row per unit-of-item row for the code. UnitStatus "1" gives an order-only
    ''' row, "2" a default row that is also the order unit, and any other value neither.
    ''' ColCurrentUnitFactor and ColCurrentDefault keep the loaded values beside the editable ones.
    ''' </summary>
    Private Function LoadUnitData(ByVal iItemCode As String) As Boolean
        Dim Row As DataRow
        Dim dsUnitOfItem As New DataSet
        Dim UnitOfItemObj As New UnitOfItem
        Dim Idx As Short

        UnitOfItemObj.Select_UnitOfItem(dsUnitOfItem, iItemCode)

        For Each Row In dsUnitOfItem.Tables(0).Rows
            With UnitGrid
                Idx = .Rows.Count
                ' Inserting at Rows.Count appends after the last row, keeping the header in row 0.
                .Rows.Insert(Idx)
                .Item(Idx, "Barcode") = CV.String(Row("Barcode"))
                .Item(Idx, "ItemCode") = Row("ItemCode")
                .Item(Idx, "UnitCode") = Row("UnitCode")
                .Item(Idx, "UnitName") = Row("UnitName")
                .Item(Idx, "UnitFactor") = Row("UnitFactor")
                .Item(Idx, "UnitPrice") = Row("UnitPrice")
                .Item(Idx, "OBPrice") = Row("UnitCost")
                .Item(Idx, "ColCurrentUnitFactor") = Row("UnitFactor")
                Dim i As String = CV.String(Row("UnitStatus")).ToUpper
                Select Case i
                    Case "1"
                        .Item(Idx, "ColDefault") = 0
                        .Item(Idx, "ColOrder") = 1
                        .Item(Idx, "ColCurrentDefault") = 0
                    Case "2"
                        .Item(Idx, "ColDefault") = 1
                        .Item(Idx, "ColOrder") = 1
                        .Item(Idx, "ColCurrentDefault") = 1
                    Case Else
                        .Item(Idx, "ColDefault") = 0
                        .Item(Idx, "ColOrder") = 0
                        .Item(Idx, "ColCurrentDefault") = 0
                End Select
            End With
        Next
    End Function

    ''' <summary>
    ''' Validates the unit inputs, rejects clashes on factor, unit and barcode with rows other than
    ''' the one being edited, then appends a row or overwrites _EditRow and resets the edit state.
    ''' The code box is locked first because every row stores txtCode.Text, and a later code change
    ''' would leave rows carrying the old code.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim Idx As Short, R As DataRow, Dup As Boolean, msg As String = ""
        txtCode.Enabled = False
        ' A factor of "" or "0" is refused; for non-free items a price that is blank or converts
        ' to zero is refused too.
        If txtUnitFactor.Text = "" Or txtUnitFactor.Text = "0" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtUnitFactor.Focus()
            Exit Sub
        Else
            If Not chkIsFree.Checked Then
                If txtUnitPrice.Text = "" OrElse CV.Double(txtUnitPrice.Text.Trim) = 0 Then
                    msg = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtUnitPrice.Focus()
                    Exit Sub
                End If
            End If
        End If
        If ComboUnit.SelectedIndex = -1 Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            ComboUnit.Focus()
            Exit Sub
        End If

        With UnitGrid
            ' Unless Use_UnitFactor_Duplicate is "1", a grid row with the same factor is a clash;
            ' when editing, a hit on _EditRow itself is the row being changed and is allowed. Idx
            ' above 0 means a data row matched, as row 0 is the header.
            If Not Use_UnitFactor_Duplicate.Equals("1") Then
                Idx = .FindRow(txtUnitFactor.Text.Trim, 0, 4, False, True, False)
                If Idx > 0 Then
                    If _EditUnit Then
                        If Idx <> _EditRow Then
                            msg = "This unit factor has been used."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "UnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    Else
                        msg = "This unit factor has been used."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "UnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
            End If
            ''Unit Factor must = 1 it is rquired 
            If .Rows.Count <= 1 AndAlso CV.Integer(txtUnitFactor.Text.Trim) <> 1 Then
                ' Reached when the grid holds only its header and the factor is not 1: a first row
                ' with factor 12 is refused, a first row with factor 1 is accepted, and later rows
                ' may then use 12.
                msg = "The unit whose factor = 1 is required for every item."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The same clash rule applies to the selected unit code, so a unit can appear only
            ' once per item.
            Idx = .FindRow(ComboUnit.SelectedValue, 0, 2, False, True, False)  'เช็ครหัส Unit
            If Idx > 0 Then
                If _EditUnit Then
                    If Idx <> _EditRow Then
                        msg = "This unit name has been used."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Else
                    msg = "This unit name has been used."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
            ' The same clash rule applies to the barcode typed for this unit row.
            Idx = .FindRow(txtBarcodeUnitOfIItem.Text.Trim, 0, 1, False, True, False)
            If Idx > 0 Then
                If _EditUnit Then
                    If Idx <> _EditRow Then
                        msg = "This barcode has been used."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Barcode", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Else
                    msg = "This barcode has been used."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Barcode", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
            ' When the new row is marked default, ColDefault is cleared on every existing row
            ' first, so at most one default remains; an edited row gets its flag back below.
            Set_Unit_Default(chbUnitDefault.Checked, chbUnitOrder.Checked)
            ' The selected index is read as a row of the unit table, which relies on the combo
            ' listing units in the table's order.
            R = dsUnit.Tables(0).Rows(ComboUnit.SelectedIndex)
            Idx = .FindRow(R("UnitCode"), 1, 2, False, True, False)
            ' Appends when no edit is pending; otherwise the values overwrite the row btnEdit
            ' loaded.
            If _EditRow = -1 And _EditUnit = False Then
                Idx = .Rows.Count
                .Rows.Insert(Idx)
                .Item(Idx, "Barcode") = txtBarcodeUnitOfIItem.Text
                .Item(Idx, "ItemCode") = txtCode.Text
                .Item(Idx, "UnitCode") = R("UnitCode")
                .Item(Idx, "UnitName") = R("UnitName")
                .Item(Idx, "UnitFactor") = Convert.ToSingle(IIf(txtUnitFactor.Text = "", 1, txtUnitFactor.Text))
                If txtUnitPrice.Text = "" Then
                    .Item(Idx, "UnitPrice") = 0
                Else : .Item(Idx, "UnitPrice") = Math.Round(Convert.ToDouble(txtUnitPrice.Text), Use_Round_Digit)
                End If
                If txtPurchasePrice.Text = "" Then  'Cost Price
                    .Item(Idx, "OBPrice") = 0
                Else : .Item(Idx, "OBPrice") = Math.Round(Convert.ToDouble(txtPurchasePrice.Text), Use_Round_Digit)
                End If
            Else
                Idx = _EditRow
                .Item(Idx, "Barcode") = txtBarcodeUnitOfIItem.Text
                .Item(Idx, "ItemCode") = txtCode.Text
                .Item(Idx, "UnitCode") = R("UnitCode")
                .Item(Idx, "UnitName") = R("UnitName")
                .Item(Idx, "UnitFactor") = Convert.ToSingle(IIf(txtUnitFactor.Text = "", 1, txtUnitFactor.Text))
                If txtUnitPrice.Text = "" Then
                    .Item(Idx, "UnitPrice") = 0
                Else : .Item(Idx, "UnitPrice") = Math.Round(Convert.ToDouble(txtUnitPrice.Text), Use_Round_Digit)
                End If
                If txtPurchasePrice.Text = "" Then  'Cost Price
                    .Item(Idx, "OBPrice") = 0
                Else : .Item(Idx, "OBPrice") = Math.Round(Convert.ToDouble(txtPurchasePrice.Text), Use_Round_Digit)
                End If
            End If

            ' For non-free items, a default unit is also the order unit and the flags are stored
            ' as 1 or 0; for free items, the two checkbox states are stored as they are.
            If chkIsFree.Checked = False Then
                If chbUnitDefault.Checked Then
                    .Item(Idx, "ColDefault") = 1
                    .Item(Idx, "ColOrder") = 1
                ElseIf chbUnitOrder.Checked Then
                    .Item(Idx, "ColDefault") = 0
                    .Item(Idx, "ColOrder") = 1
                Else
                    .Item(Idx, "ColDefault") = 0
                    .Item(Idx, "ColOrder") = 0
                End If
            Else
                .Item(Idx, "ColDefault") = chbUnitDefault.Checked
                .Item(Idx, "ColOrder") = chbUnitOrder.Checked
            End If
        End With
        ' Clears the inputs and the edit state, so the next add appends unless btnEdit is used
        ' again.
        ClearUnitInput()
        ComboUnit.Focus()
        IsModified = True
        _EditUnit = False
        _EditRow = -1
    End Sub

    ''' <summary>
    ''' Removes the selected row unless only the header remains, and drops any pending edit because
    ''' later row indexes shift after a removal.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim Idx As Short
        Idx = UnitGrid.Row
        If UnitGrid.Rows.Count <> 1 Then
            UnitGrid.RemoveItem(Idx)
            IsModified = True
            _EditUnit = False
            _EditRow = -1
        End If
    End Sub

    Private Sub txtUnitFactor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnitFactor.KeyPress
        If Asc(e.KeyChar) <> 13 Then FilterNumeric(txtUnitFactor, e, False)
    End Sub


    Private Sub txtUnitPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnitPrice.KeyPress

        If Asc(e.KeyChar) <> 13 Then FilterNumeric(txtUnitPrice, e, True)
    End Sub

    ''' <summary>
    ''' Copies the selected row into the unit inputs and remembers its index, so the next btnAdd
    ''' writes the changes back into that row instead of appending one.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim Idx As Short
        Idx = UnitGrid.Row
        If UnitGrid.Rows.Count <> 1 Then
            With UnitGrid
                txtBarcodeUnitOfIItem.Text = .Item(Idx, "Barcode")
                ' Selects the combo entry by UnitCode, which is the ValueMember bound in Load.
                ComboUnit.SelectedValue = .Item(Idx, "UnitCode")
                txtUnitFactor.Text = CStr(.Item(Idx, "UnitFactor"))
                txtUnitPrice.Text = CStr(.Item(Idx, "UnitPrice"))
                txtPurchasePrice.Text = CStr(.Item(Idx, "OBPrice"))
                ' Checking chbUnitDefault also checks chbUnitOrder through its handler; the
                ' explicit assignments that follow keep the final states in line with the row's
                ' flags.
                If .Item(Idx, "ColDefault") = True Then  'unit default
                    chbUnitDefault.Checked = True
                    chbUnitOrder.Checked = True
                ElseIf .Item(Idx, "ColOrder") = True Then    'unit order
                    chbUnitDefault.Checked = False
                    chbUnitOrder.Checked = True
                Else 'normal
                    chbUnitDefault.Checked = False
                    chbUnitOrder.Checked = False
                End If
            End With
            _EditUnit = True
            _EditRow = UnitGrid.Row
        End If
    End Sub

    Private Sub UnitGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnitGrid.DoubleClick
        btnEdit_Click(Me, EventArgs.Empty)
    End Sub

#End Region

    ''' <summary>
    ''' Asks for confirmation and approves the record already stored under the code; no save happens
    ''' here, so grid or field changes made since the last save are not written by this handler. On
    ''' success, DialogResult OK closes the dialog.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        Dim msg As String
        If txtCode.Text.Trim = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If UnitGrid.Rows.Count = 0 Then
            msg = "Please create the unit of item."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Unit", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            msg = "Do you want to approve the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) & mFunction.CSQ(txtCode.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
            If ProductObj.Approved_Product(txtCode.Text) Then
                msg = "Tha data have been successfully approved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) & mFunction.CSQ(txtCode.Text), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK  'ถ้ามาจาก Detail
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtClass_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClass.TextChanged
    End Sub

    ''' <summary>
    ''' Mirrors the default box into the order box in both directions: checking default also checks
    ''' order, unchecking default unchecks order, and order can still be ticked on its own
    ''' afterwards.
    ''' </summary>
    Private Sub chbUnitDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbUnitDefault.CheckedChanged
        Try
            chbUnitOrder.Checked = chbUnitDefault.Checked
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the row being added is a default, ColDefault is cleared on every data row (from row 1),
    ''' keeping at most one default unit in the grid.
    ''' </summary>
    Private Sub Set_Unit_Default(ByVal CheckDefault As Boolean, ByVal CheckOrder As Boolean)
        Try
            With UnitGrid
                For i As Integer = 1 To .Rows.Count - 1
                    If CheckDefault Then
                        .Item(i, "ColDefault") = 0
                    Else

                    End If
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Unit_Default", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Volume is width × length × height rounded to Use_Round_Digit decimals; for example 2 × 3 ×
    ''' 4.5 gives 27. Any conversion error shows "0.0000" instead.
    ''' </summary>
    Private Sub Calculate_Volume()
        Dim W, L, H As Single

        Try
            W = CV.Single(txtWidth.Text.Trim)
            L = CV.Single(txtLength.Text.Trim)
            H = CV.Single(txtHeight.Text.Trim)

            txtVolume.Text = Math.Round(W * L * H, Use_Round_Digit)

        Catch ex As Exception
            txtVolume.Text = "0.0000"
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the volume whenever the box gains focus, so a value typed into it is replaced on
    ''' the next visit.
    ''' </summary>
    Private Sub txtVolume_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.GotFocus
        Try
            Calculate_Volume()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVolume_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged
    End Sub

#Region " WXH "

    ''' <summary>
    ''' Each dimension change recomputes the volume, including the assignments GetProductRecord and
    ''' Load make.
    ''' </summary>
    Private Sub txtWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.TextChanged
        Try
            Calculate_Volume()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtLength_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.TextChanged
        Try
            Calculate_Volume()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtHeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeight.TextChanged
        Try
            Calculate_Volume()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Also fires while Load binds ComboUnit and fills cboStatus; Load resets IsModified at its
    ''' end, so those changes do not count.
    ''' </summary>
    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectedIndexChanged, cboStatus.SelectedIndexChanged
        IsModified = True
    End Sub

    ''' <summary>
    ''' Any of these flag changes marks the form dirty for the closing prompt.
    ''' </summary>
    Private Sub chkVat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVat.CheckedChanged, chkIsFree.CheckedChanged, chkIsCase.CheckedChanged, chkNoDisc.CheckedChanged, chkMix.CheckedChanged, chkCancel.CheckedChanged
        IsModified = True
    End Sub

    Private Sub UnitGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnitGrid.Click

    End Sub

    Private Sub txtCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.Leave
        Try
            ' The code is upper-cased on leaving the box, so the duplicate check, the saved key
            ' and the picture file names all use the upper-case form.
            txtCode.Text = txtCode.Text.ToUpper
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnLookupSuperSKU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSuperSKU.Click
        Try
            Dim dlg As New frmLookupSuperSKU
            ' The dialog gets the current code and super SKU along with the SuperSKU_Only switch;
            ' a confirmed choice replaces the super SKU and refreshes its description.
            dlg.SuperSKU_Only = True
            dlg.ItemCode = txtCode.Text.Trim
            dlg.SuperSKU = txtSuperSKU.Text.Trim
            If dlg.ShowDialog() = DialogResult.OK Then
                txtSuperSKU.Text = dlg.Select_ItemCode
                lblSuperSKUDesc.Text = ProductObj.GetProductName(txtSuperSKU.Text.Trim)
                SendKeys.Send("{TAB}")
            Else
                txtSuperSKU.Focus()
            End If
            dlg.Dispose()
            dlg.Close()
            ' Focus returns to the super SKU box whether the lookup was confirmed or cancelled.
            txtSuperSKU.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSuperSKU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSuperSKU.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter refreshes the description for a code typed by hand.
                    lblSuperSKUDesc.Text = ProductObj.GetProductName(txtSuperSKU.Text.Trim)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSuperSKU_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSuperSKU.KeyPress
    End Sub

    Private Sub txtSuperSKU_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuperSKU.TextChanged
        ' Clearing the code also clears its description, so a stale name isn't left beside an
        ' empty box.
        If txtSuperSKU.Text.Trim = "" Then
            lblSuperSKUDesc.Text = ""
        End If
    End Sub

    Private Sub chbTaxPrice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbTaxPrice.CheckedChanged
    End Sub

    Private Sub chbTaxPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbTaxPrice.Click
        Try
            ' Because this runs on Click and not CheckedChanged, assigning Checked in
            ' GetProductRecord and Load does not clear the loaded tax price; a user click clears
            ' the amount in both directions.
            txtTaxPrice.Enabled = chbTaxPrice.Checked
            txtTaxPrice.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPurchasePrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPurchasePrice.KeyPress
        If Asc(e.KeyChar) <> 13 Then FilterNumeric(txtUnitFactor, e, True)
    End Sub

    ''' <summary>
    ''' Loads up to two pictures for the code. Each one tries the extensions jpg, jpeg and png,
    ''' first under PhotoPath_BackOffice and then, if no image is set yet, under the
    ''' LANRERO.ServerURL(0) path. A code A100 tries A100.jpg, A100.jpeg and A100.png for the first
    ''' picture and A100-1.jpg and so on for the second. A later extension that downloads replaces
    ''' an earlier one, so png wins when several exist.
    ''' </summary>
    Private Sub Show_Picture()
        If PhotoPath_BackOffice.Trim.Length = 0 Then Exit Sub
        If PhotoPath_BackOffice.StartsWith("http") = False Then Exit Sub
        If txtCode.Text.Trim = "" Then Exit Sub
        If txtDesc.Text.Trim = "" Then Exit Sub
        ' Shows the wait cursor for the downloads; the Finally block restores it even if an error
        ' is shown.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            Dim Arr_Ext As String() = {"jpg", "jpeg", "png"}
            Dim path As String = ""
            Dim Client As New System.Net.WebClient
            For Each ext As String In Arr_Ext
                Try
                    path = PhotoPath_BackOffice & "/product/" & txtCode.Text.Trim & "." & ext
                    ' A failed download is swallowed and the next attempt continues; Tag is set to
                    ' "" either way, which Upload_Image reads as unchanged.
                    Dim Img As Bitmap = Image.FromStream(New System.IO.MemoryStream(Client.DownloadData(path)))
                    picProduct1.Image = Img
                    picProduct1.Tag = ""
                Catch ex As Exception
                    picProduct1.Tag = ""
                Finally
                    ' The second address is tried only while no picture has loaded yet, so a hit
                    ' under PhotoPath_BackOffice is not overwritten by the second address in the
                    ' same pass.
                    If picProduct1.Image Is Nothing Then
                        Try
                            path = LANRERO.ServerURL(0) & "/smartsales/images/" & LANRERO.DB_DATABASE & "/product/" & txtCode.Text.Trim & "." & ext
                            Dim Img As Bitmap = Image.FromStream(New System.IO.MemoryStream(Client.DownloadData(path)))
                            picProduct1.Image = Img
                            picProduct1.Tag = ""
                        Catch ex As Exception
                            picProduct1.Tag = ""
                        End Try
                    End If
                End Try

                Try
                    ' The second picture uses the same scheme with "-1" added before the
                    ' extension.
                    path = PhotoPath_BackOffice & "/product/" & txtCode.Text.Trim & "-1." & ext
                    Dim Img As Bitmap = Image.FromStream(New System.IO.MemoryStream(Client.DownloadData(path)))
                    picProduct2.Image = Img
                    picProduct2.Tag = ""
                Catch ex As Exception
                    picProduct2.Tag = ""
                Finally
                    If picProduct2.Image Is Nothing Then
                        Try
                            path = LANRERO.ServerURL(0) & "/smartsales/images/" & LANRERO.DB_DATABASE & "/product/" & txtCode.Text.Trim & "-1." & ext
                            Dim Img As Bitmap = Image.FromStream(New System.IO.MemoryStream(Client.DownloadData(path)))
                            picProduct2.Image = Img
                            picProduct2.Tag = ""
                        Catch ex As Exception
                            picProduct2.Tag = ""
                        End Try
                    End If
                End Try
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Picture", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns True without posting when picture settings are off. For each picture, a Tag of
    ''' Nothing or "" means unchanged and nothing is sent; "deleted" posts the literal "deleted";
    ''' any other Tag posts the image as PNG base64 through CV.ImageToBase64. The server reply must
    ''' start with "true" to count as success.
    ''' </summary>
    Private Function Upload_Image() As Boolean
        If PhotoPath_BackOffice.Trim.Length = 0 Then
            Upload_Image = True
            Exit Function
        End If
        If PhotoPath_BackOffice.StartsWith("http") = False Then
            Upload_Image = True
            Exit Function
        End If

        Try
            ' Starts as True so that having nothing to upload reports success; each upload
            ' attempted then overwrites it, so the value ends with the outcome of the last one.
            Result = True
            If picProduct1.Tag IsNot Nothing AndAlso Not picProduct1.Tag.ToString.Equals("") Then
                Using client As New System.Net.WebClient()
                    Dim base As String = ""
                    If picProduct1.Tag.ToString.Equals("deleted") Then
                        base = "deleted"
                    Else
                        base = CV.ImageToBase64(picProduct1.Image, System.Drawing.Imaging.ImageFormat.Png)
                    End If
                    Dim data As New Specialized.NameValueCollection()
                    data.Add("Company", LANRERO.DB_DATABASE)
                    data.Add("Type", "product")
                    ' Saved under the code with a .png name whatever the format of the picked
                    ' file; the second picture uses "-1.png", matching the names Show_Picture
                    ' looks for.
                    data.Add("FName", txtCode.Text.Trim & ".png")
                    data.Add("Image", base)
                    Dim _byte As Byte() = client.UploadValues(PhotoPath_BackOffice & "/uploadimage.php", "POST", data)
                    If System.Text.Encoding.UTF8.GetString(_byte).StartsWith("true") Then
                        Result = True
                    Else
                        Result = False
                    End If
                End Using
            End If

            If picProduct2.Tag IsNot Nothing AndAlso Not picProduct2.Tag.ToString.Equals("") Then
                Using client As New System.Net.WebClient()
                    Dim base As String = ""
                    If picProduct2.Tag.ToString.Equals("deleted") Then
                        base = "deleted"
                    Else
                        base = CV.ImageToBase64(picProduct2.Image, System.Drawing.Imaging.ImageFormat.Png)
                    End If
                    Dim data As New Specialized.NameValueCollection()
                    data.Add("Company", LANRERO.DB_DATABASE)
                    data.Add("Type", "product")
                    data.Add("FName", txtCode.Text.Trim & "-1.png")
                    data.Add("Image", base)
                    Dim _byte As Byte() = client.UploadValues(PhotoPath_BackOffice & "/uploadimage.php", "POST", data)
                    If System.Text.Encoding.UTF8.GetString(_byte).StartsWith("true") Then
                        Result = True
                    Else
                        Result = False
                    End If
                End Using
            End If

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Upload_Image")
        End Try
        Upload_Image = Result
    End Function

#Region "PICTURE"
    ''' <summary>
    ''' Clicking a picture opens the file picker for that slot, the same as the link labels at the
    ''' end of the form.
    ''' </summary>
    Private Sub picProduct1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picProduct1.Click
        Picture_Product()
    End Sub
    Private Sub picProduct2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picProduct2.Click
        Picture_Product_2()
    End Sub

    Private Sub btnClear1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear1.Click
        ' Marking the Tag "deleted" makes the next save post a deletion for this picture instead
        ' of an image.
        Me.picProduct1.Image = Nothing
        Me.picProduct1.Tag = "deleted"
    End Sub

    Private Sub btnClear2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear2.Click
        Me.picProduct2.Image = Nothing
        Me.picProduct2.Tag = "deleted"
    End Sub

    ''' <summary>
    ''' Picks a PNG or JPEG file, disposes the current picture and shows the picked image through
    ''' CV.ResizeImage with a size of 200 × 200. The file path goes into Tag, which Upload_Image
    ''' reads as a changed picture. Cancelling or any error leaves the current picture as it was.
    ''' </summary>
    Private Sub Picture_Product()
        Try
            Dim objReader As New OpenFileDialog
            objReader.Filter = "PNG|*.png|JPEG|*.jpg"
            If objReader.ShowDialog = DialogResult.Cancel Then Exit Sub
            Dim btm As New Bitmap(objReader.FileName)
            If Not IsNothing(picProduct1.Image) Then picProduct1.Image.Dispose()
            Dim Pic As System.Drawing.Image = CV.ResizeImage(btm, New Size(200, 200), True)
            ' Disposing the source bitmap releases the lock that a GDI+ Bitmap built from a file
            ' path holds on that file.
            btm.Dispose()
            picProduct1.Image = Pic
            picProduct1.Tag = objReader.FileName
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as Picture_Product, for the second picture slot.
    ''' </summary>
    Private Sub Picture_Product_2()
        Try
            Dim objReader As New OpenFileDialog
            objReader.Filter = "PNG|*.png|JPEG|*.jpg"
            If objReader.ShowDialog = DialogResult.Cancel Then Exit Sub
            Dim btm As New Bitmap(objReader.FileName)
            If Not IsNothing(picProduct2.Image) Then picProduct2.Image.Dispose()
            Dim Pic As System.Drawing.Image = CV.ResizeImage(btm, New Size(200, 200), True)
            btm.Dispose()
            picProduct2.Image = Pic
            picProduct2.Tag = objReader.FileName
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Link labels open the same file pickers as clicking the pictures.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Picture_Product()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Picture_Product_2()
    End Sub

#End Region
End Class
