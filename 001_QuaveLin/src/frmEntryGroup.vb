' Edits one promotion group: its header fields (code, description, minimum SKU count and flag
' columns) and the list of member items with a minimum order for each. ShowData reads the group
' named by GroupCode into the dataset ds and loads the stored members into its "PromGroupItem"
' table, which MemberGrid shows. Every add, edit and delete before saving changes only that
' in-memory table. btnSave_Click checks the input and calls SaveData, which writes the header and
' replaces the stored member rows inside one transaction on GroupObj, and then calls
' Exits_Duplicate_Item to look for items shared with other groups of the same promotions. Callers
' set NewRow and GroupCode before the form loads, and a successful save sets DialogResult to OK.
Imports BraviVanControl
Imports System.Data.SqlClient

Public Class frmEntryGroup
    Inherits frmEntryMaster

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Called only at load, through Create_PromGroup_Default.
    ''' </summary>
    Private PromGroupBO_Obj As New PromGroupBO

    ''' <summary>
    ''' Reads, adds and edits the group header, and owns the transaction that SaveData opens,
    ''' commits or rolls back around both header and member writes.
    ''' </summary>
    Private GroupObj As New PromGroup
    ''' <summary>
    ''' Deletes and inserts the stored member rows of a group, and supplies the member table that
    ''' LoadGroupMemberData binds to the grid.
    ''' </summary>
    Private GroupMemberObj As New PromGroupItem

    Private UnitGroupObj As New UnitOfGroup

    Private UnitObj As New Unit
    ''' <summary>
    ''' Source of each item's unit list, of unit factors for a unit code, and of the biggest unit,
    ''' used when minimum orders are converted.
    ''' </summary>
    Private UnitItemObj As New UnitOfItem

    Private ProdObj As New Product
    Private ClassObj As New ProductClass
    Private CategoryObj As New Category
    ''' <summary>
    ''' Holds the "PromGroup" header table added by ShowData and the "PromGroupItem" member table
    ''' that is the grid's data source and the only input Save_PromGroupItem writes from.
    ''' </summary>
    Private ds As New DataSet
    Private dsUnit As New DataSet
    ''' <summary>
    ''' True when the form creates a group: it picks AddPromGroup over EditPromGroup, keeps the code
    ''' box editable and turns on the duplicate-code check at save.
    ''' </summary>
    Private _newrecord As Boolean
    Private _groupcode As String
    ''' <summary>
    ''' Set only once, to the biggest unit factor of the first single item added while Equal Pack
    ''' Size is checked, and kept for the life of the form; each later single item must have the
    ''' same factor.
    ''' </summary>
    Private _PackSize As Single
    Private messageDuplicate As String = ""
    Private _promtype As String
    Private _promno As String

    ''' <summary>
    ''' Must be set before the form loads, because ShowData and the load handler read it to decide
    ''' how the code box and the save path behave.
    ''' </summary>
    Public Property NewRow() As Boolean
        Get
            Return _newrecord
        End Get
        Set(ByVal Value As Boolean)
            _newrecord = Value
        End Set
    End Property

    ''' <summary>
    ''' Code of the group to load; ShowData and LoadGroupMemberData read it, and a successful save
    ''' replaces it with the code in the text box.
    ''' </summary>
    Public Property GroupCode() As String
        Get
            Return _groupcode
        End Get
        Set(ByVal Value As String)
            _groupcode = Value
        End Set
    End Property

    Public Property PromType() As String
        Get
            Return _promtype
        End Get
        Set(ByVal Value As String)
            _promtype = Value
        End Set
    End Property

    Public Property PromNo() As String
        Get
            Return _promno
        End Get
        Set(ByVal Value As String)
            _promno = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the unit combo with the units of the item code in the text box. ValueMember is
    ''' UnitCode, so ComboItemUnit.SelectedValue is a unit code, which is what GetUnitFactor takes
    ''' when a minimum order is converted.
    ''' </summary>
    Private Sub LoadUnitToCombo()
        Dim iUnitGroupDataset As New DataSet

        iUnitGroupDataset = UnitItemObj.GetUnit(txtItemCode.Text)
        ComboItemUnit.DataSource = iUnitGroupDataset.Tables(0)
        ComboItemUnit.DisplayMember = "UnitName"
        ComboItemUnit.ValueMember = "UnitCode"
    End Sub

    ''' <summary>
    ''' Writes the header first and then the members, all inside one transaction, so that a failure
    ''' at either step leaves neither stored. The transaction commits only when flag is still True;
    ''' if AddPromGroup or EditPromGroup reports 0 rows, flag turns False and the rollback runs
    ''' before any member row is touched. Any exception rolls back, shows its message and returns
    ''' False.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim flag As Boolean = True

        GroupObj.BEGIN_TRANS()

        Try
            With GroupObj
                Dim ObjectInfo As New PromGroup.PromGroupType

                With ObjectInfo

                    .GroupCode = txtGroupCode.Text
                    .GroupDesc = txtGroupDesc.Text

                    ' An empty box stores 0; other text goes through CInt, which throws on text
                    ' that isn't a number, and the Catch then rolls back.
                    If txtMinimumSKU.Text = "" Then
                        .MinimumSKU = 0
                    Else
                        .MinimumSKU = CInt(txtMinimumSKU.Text)
                    End If
                    .BigUnit = IIf(chkBigUnit.Checked, 1, 0)
                    ' The EqualPackSize column is filled from the Super SKU check box here, not
                    ' from chkEqualPackSize: the promotion logic reads EqualPackSize 1 as a group
                    ' of super SKUs.
                    .EqualPackSize = IIf(chbSuperSKU.Checked, 1, 0)
                    .AllItem = IIf(chbAllItem.Checked, 1, 0)

                    ' Success is taken to mean more than zero rows reported by the call.
                    If _newrecord Then
                        flag = GroupObj.AddPromGroup(ObjectInfo) > 0
                    Else
                        flag = GroupObj.EditPromGroup(ObjectInfo) > 0
                    End If

                    If flag Then

                        ' With Affect All Items on, the stored members of the group are deleted
                        ' and the rows in the grid are not written; flag stays True because the
                        ' result of that delete isn't checked.
                        If chbAllItem.Checked Then
                            GroupMemberObj.DeletePromGroupItem(txtGroupCode.Text.Trim)
                        Else
                            flag = Save_PromGroupItem()
                        End If

                    End If

                End With
            End With
            If flag Then
                GroupObj.COMMIT_TRANS()
            Else
                GroupObj.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            GroupObj.ROLLBACK_TRANS()
            flag = False
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return flag

    End Function

    ''' <summary>
    ''' Same header and member writes as SaveData, but without a transaction. Equal Pack Size is
    ''' read from chkEqualPackSize here, and the member result is not assigned to flag, so the
    ''' return value reflects only the header write. An exception shows its message and returns flag
    ''' as it stood at that moment.
    ''' </summary>
    Private Function SaveDataNoTransaction() As Boolean
        Dim flag As Boolean = True
        Try
            With GroupObj
                Dim ObjectInfo As New PromGroup.PromGroupType

                With ObjectInfo

                    .GroupCode = txtGroupCode.Text
                    .GroupDesc = txtGroupDesc.Text

                    If txtMinimumSKU.Text = "" Then
                        .MinimumSKU = 0
                    Else
                        .MinimumSKU = CInt(txtMinimumSKU.Text)
                    End If

                    .BigUnit = IIf(chkBigUnit.Checked, 1, 0)
                    .EqualPackSize = IIf(chkEqualPackSize.Checked, 1, 0)
                    .AllItem = IIf(chbAllItem.Checked, 1, 0)

                    If _newrecord Then
                        flag = GroupObj.AddPromGroup(ObjectInfo) > 0
                    Else
                        flag = GroupObj.EditPromGroup(ObjectInfo) > 0
                    End If

                    If flag Then

                        If chbAllItem.Checked Then
                            GroupMemberObj.DeletePromGroupItem(txtGroupCode.Text.Trim)
                        Else
                            Call Save_PromGroupItem()
                        End If

                    End If

                End With
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return flag
    End Function

    ''' <summary>
    ''' Deletes every stored member of the group and then inserts one row per row of the in-memory
    ''' table, so the table becomes the full new member list. Each row is saved with the trimmed
    ''' code from the text box rather than its own GroupCode column. _Result holds only the last
    ''' insert's result, and with zero rows it stays False, which makes SaveData roll back.
    ''' </summary>
    Private Function Save_PromGroupItem() As Boolean
        Dim _Result As Boolean
        Dim BoInfo As New PromGroupItem.PromGroupItemType
        Try
            GroupMemberObj.DeletePromGroupItem(txtGroupCode.Text.Trim) 'ลบตัวเก่าออกก่อน

            For Each dr As DataRow In ds.Tables("PromGroupItem").Rows
                With BoInfo
                    .GroupCode = txtGroupCode.Text.Trim
                    .ItemCode = CV.String(dr("ItemCode"))
                    .MinimumOrder = CV.Integer(dr("MinimumOrder"))

                End With
                _Result = GroupMemberObj.Save_PromGroupItem(BoInfo)
                ' Lets the window repaint between inserts while a long list is written.
                Application.DoEvents()
            Next
        Catch ex As Exception
            _Result = False
            MessageBox.Show(ex.Message, "Save_PromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Drops any existing member table, ignoring the error when none exists yet, then adds the
    ''' freshly read one. Lookups elsewhere use the name "PromGroupItem", so the table returned by
    ''' GetPromGroupItem must carry that name. The grid is rebound after the table is replaced.
    ''' </summary>
    Private Function LoadGroupMemberData(ByVal iGroupCode As String) As Boolean
        Try
            ds.Tables("PromGroupItem").Clear()
            ds.Tables.Remove("PromGroupItem")
        Catch ex As Exception
        End Try
        ds.Tables.Add(GroupMemberObj.GetPromGroupItem(iGroupCode))
        MemberGrid.DataSource = ds.Tables("PromGroupItem")
    End Function

    Private Sub ShowData()
        ' The header table is looked up as "PromGroup" and then read as Tables(0); both refer to
        ' it because it is the first table this dataset receives, and ShowData runs only once, at
        ' load.
        ds.Tables.Add(GroupObj.GetPromGroup(_groupcode))

        If ds.Tables("PromGroup").Rows.Count > 0 Then
            With ds.Tables(0)
                Dim dr As DataRow = .Rows(0)
                txtGroupCode.Text = CStr(dr("GroupCode"))
                txtGroupDesc.Text = CStr(dr("GroupDesc"))

                ' A null MinimumSKU shows as "0"; a null flag column leaves its check box at its
                ' designer state.
                txtMinimumSKU.Text = CStr(IIf(IsDBNull(dr("MinimumSKU")), "0", dr("MinimumSKU")))
                If Not IsDBNull(dr("BigUnit")) Then
                    chkBigUnit.Checked = IIf(CBool(dr("BigUnit")) = True, True, False)
                End If

                If Not IsDBNull(dr("EqualPackSize")) Then
                    chkEqualPackSize.Checked = IIf(CBool(dr("EqualPackSize")) = True, True, False)
                End If

                If Not IsDBNull(dr("AllItem")) Then
                    chbAllItem.Checked = IIf(CBool(dr("AllItem")) = True, True, False)

                End If

            End With
        Else
            ' No stored row means a new group, and Big Unit starts checked.
            chkBigUnit.Checked = True

        End If
        ' The code is the key of an existing group, so it can be typed only when creating one.
        txtGroupCode.Enabled = _newrecord


        Call LoadGroupMemberData(_groupcode)

        lblRowsCount.Text = "Rows :" & MemberGrid.RowCount
    End Sub

    ''' <summary>
    ''' Clears the single-item input boxes after a row is added or updated so the next item starts
    ''' blank.
    ''' </summary>
    Private Sub ClearMemberInput()
        txtItemCode.Text = ""
        lbItemDesc.Text = ""

        txtMinimumOrder.Text = ""
        ComboItemUnit.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Returns the UnitFactor of the first row GetBiggestUnit gives for the item, or 0 when it
    ''' gives none. With Equal Pack Size on, a first item whose biggest unit has factor 12 sets
    ''' _PackSize to 12, and a later item with factor 24 is then refused.
    ''' </summary>
    Private Function GetBiggestUnit(ByVal iItemCode As String) As Short

        Dim iUnitFactor As Short = 0
        Dim _dt As New DataTable

        _dt = UnitItemObj.GetBiggestUnit(iItemCode)

        If _dt.Rows.Count > 0 Then
            iUnitFactor = _dt.Rows(0)("UnitFactor")
        End If

        Return iUnitFactor
    End Function

    ''' <summary>
    ''' The checks run in order and each stops the save: code, description, Minimum SKU against the
    ''' member count, then the Affect All Items confirmation or a non-empty list, then the duplicate
    ''' code for a new group. With Minimum SKU 3 and 2 rows in the list, the save stops and focus
    ''' goes to the Minimum SKU box.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim FlagSave As Boolean
        Dim strMsg As String
        If txtGroupCode.Text.Length = 0 Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtGroupCode.Focus()
            Exit Sub
        End If

        If CV.String(txtGroupDesc.Text.Trim) = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Description", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtGroupDesc.Focus()
            Exit Sub
        End If

        If CV.Integer(txtMinimumSKU.Text.Trim) > 0 Then
            If (ds.Tables("PromGroupItem").Rows.Count < CV.Integer(txtMinimumSKU.Text.Trim)) Then

                strMsg = "The number of the selected items is less than the 'Minimum SKU'. Please select more items or decrease the value of 'Minimum SKU'."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "MinimumSKU", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtMinimumSKU.Focus()
                Exit Sub
            End If
        End If

        ' Answering No keeps the form open and unsaved, with the list unchanged.
        If chbAllItem.Checked Then
            strMsg = "If the 'Affect All Items' is selected, the items previously selected will be ignored. Do you want to continue?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            If MemberGrid.Rows.Count = 0 Then
                strMsg = "The data can not be saved because the item is not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' This check is skipped when Affect All Items is checked, because the listed items are
        ' ignored then.
        If Not chbAllItem.Checked AndAlso ds.Tables("PromGroupItem").Rows.Count = 0 Then
            strMsg = "Please select at least one item."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Item list", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Only new groups are checked, since an existing group saves under its own code.
        If _newrecord Then
            If GroupObj.Exist_PromGroup(txtGroupCode.Text.Trim) Then
                strMsg = "Duplicate record."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "GroupCode", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        Dim DupplicateGroupCode As String
        Dim DupplicateItemCode As String


        ' The button is disabled while saving so that a second click or an F10 press can't start
        ' another save; Finally turns it back on.
        If btnSave.Enabled Then
            btnSave.Enabled = False
            FlagSave = False
            Try
                FlagSave = SaveData()
                ' Runs after SaveData has already committed or rolled back, so any duplicate it
                ' finds is reported by its own message and doesn't change FlagSave.
                Exits_Duplicate_Item(txtGroupCode.Text, DupplicateGroupCode, DupplicateItemCode)

            Catch ex As Exception

            Finally
                btnSave.Enabled = True
                Cursor.Current = Cursors.Default
                ' Only a successful save stores the code, clears IsModified and sets DialogResult
                ' to OK, which closes the form when it is shown as a modal dialog.
                If FlagSave Then
                    _groupcode = txtGroupCode.Text
                    strMsg = "The data have been successfully saved."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.IsModified = False
                    Me.DialogResult = DialogResult.OK
                End If
            End Try
        End If

    End Sub

    Private Sub frmEntryGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Labels whose names match "lb*" are passed to be cleared before the language is applied
        ' and the data is shown.
        Call DataModule.ClearDataInForm(Me, "lb*")
        LanguageRM.Set_Language(Me)

        Call ShowData()

        ' Runs after ShowData, so any stored EqualPackSize value shown in the box is replaced by
        ' unchecked. The next lines repeat what chkBigUnit_Click does, because a Checked value set
        ' in code doesn't raise Click.
        chkEqualPackSize.Checked = False
        chkEqualPackSize.Enabled = Not chkBigUnit.Checked

        ComboItemUnit.Visible = Not chkBigUnit.Checked
        ComboItemUnit.Enabled = Not chkBigUnit.Checked
        PromGroupBO_Obj.Create_PromGroup_Default()
        ' A group whose code starts with "ALL", in any letter case, is locked: its item controls,
        ' lookups, description and Big Unit can't be changed, and the all-items labels are shown.
        If txtGroupCode.Text.ToUpper.StartsWith("ALL") Then
            btnAddItem.Enabled = False
            btnEdit.Enabled = False
            btnDeleteItem.Enabled = False
            txtGroupDesc.Enabled = False
            btnLookupClass.Enabled = False
            btnLookupCategory.Enabled = False
            btnItemLookup.Enabled = False
            chkBigUnit.Enabled = False
            labelEffectWithAllItem2.Visible = True
            labelEffectWithAllItem1.Visible = True
        Else
            labelEffectWithAllItem2.Visible = False
            labelEffectWithAllItem1.Visible = False
        End If

        ' Loading sets check boxes whose CheckedChanged handlers mark the form modified, so the
        ' flag is cleared last.
        Me.IsModified = False
    End Sub

    Private Sub frmEntryGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F10 runs the same checks and save as the Save button.
        If e.KeyCode = Keys.F10 Then
            e.Handled = False
            Call btnSave_Click(Me, System.EventArgs.Empty)
        End If

    End Sub

    ''' <summary>
    ''' Opens the product lookup filtered by Super SKU and by class and category, where an empty
    ''' code means no filter. A single selection fills the input boxes so the user can enter a
    ''' minimum order and add it; a multiple selection goes straight to Add_Multiple_ItemCode with
    ''' minimum order 0. Edit mode is cleared so the next Add counts as a new row.
    ''' </summary>
    Private Sub btnItemLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnItemLookup.Click

        If CheckValidHeader() Then
            Try
                Dim frmLk As New frmLookupProduct2
                With frmLk
                    .SuperSKU = chbSuperSKU.Checked
                    If Not chkAllClass.Checked Then
                        .ClassCode = txtClassCode.Text
                    Else
                        .ClassCode = ""
                    End If

                    If Not chkAllCategory.Checked Then
                        .CategoryCode = txtCategoryCode.Text

                    Else
                        .CategoryCode = ""
                    End If
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        If .Count_Itemcode = 1 Then
                            txtItemCode.Text = .ItemCode
                            If txtItemCode.TextLength > 0 Then
                                lbItemDesc.Text = ProdObj.GetProductName(txtItemCode.Text)
                                LoadUnitToCombo()
                                txtMinimumOrder.Focus()
                            Else
                                txtItemCode.Focus()
                            End If
                        Else

                            Call Add_Multiple_ItemCode(.Selected_ItemCode)
                        End If
                        Me.IsModified = True
                    Else
                        txtItemCode.Focus()
                    End If

                    ' The lookup is disposed only after its selection has been read.
                    frmLk.Dispose()
                    frmLk.Close()
                End With
                _Edit_Mode = False

            Catch ex As Exception

                MessageBox.Show(ex.Message, "btnItemLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub txtItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyDown
        ' F2 in the item box opens the same lookup as the button.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnItemLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        ' Enter looks up the item's name and loads its units without adding the item.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            If txtItemCode.TextLength > 0 Then
                lbItemDesc.Text = ProdObj.GetProductName(txtItemCode.Text)
                LoadUnitToCombo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends every product of the class not yet in the list, with minimum order 0. Each duplicate
    ''' raises its own warning and the loop goes on, so a class with three listed items shows three
    ''' warnings. Rows are matched on the code in the text box, through a filter string whose values
    ''' are quoted by CSQ.
    ''' </summary>
    Private Sub AddAllClass(ByVal iClassCode As String)
        Dim _ds As New DataSet

        _ds = ProdObj.GetProductByClass(iClassCode, "")

        For Each dr As DataRow In _ds.Tables(0).Rows
            If ds.Tables("PromGroupItem").Select("GroupCode = " & mFunction.CSQ(txtGroupCode.Text) & " AND ItemCode = " & mFunction.CSQ(dr("ItemCode"))).Length = 0 Then
                Dim newRow As DataRow = ds.Tables("PromGroupItem").NewRow

                newRow("GroupCode") = txtGroupCode.Text
                newRow("ItemCode") = dr("ItemCode")
                newRow("ItemDesc") = dr("ItemDesc")
                newRow("MinimumOrder") = 0

                ds.Tables("PromGroupItem").Rows.Add(newRow)
            Else
                Dim strMsg As String = "Duplicate item code!"
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as AddAllClass for the products of one category: missing items are added with minimum
    ''' order 0, and each duplicate warns and is skipped.
    ''' </summary>
    Private Sub AddAllCategory(ByVal iCategoryCode As String)
        Dim _ds As New DataSet

        _ds = ProdObj.GetProductByCategory(iCategoryCode, "")

        For Each dr As DataRow In _ds.Tables(0).Rows
            If ds.Tables("PromGroupItem").Select("GroupCode = " & mFunction.CSQ(txtGroupCode.Text) & " AND ItemCode = " & mFunction.CSQ(dr("ItemCode"))).Length = 0 Then

                Dim newRow As DataRow = ds.Tables("PromGroupItem").NewRow

                newRow("GroupCode") = txtGroupCode.Text

                newRow("ItemCode") = dr("ItemCode")
                newRow("ItemDesc") = dr("ItemDesc")
                newRow("MinimumOrder") = 0

                ds.Tables("PromGroupItem").Rows.Add(newRow)
            Else
                Dim strMsg As String = "Duplicate item code!"
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds to the in-memory list in one of three ways: the whole class when All Class is checked,
    ''' the whole category when All Category is checked, or else the single item in the input boxes.
    ''' A single item that is already listed is updated in place when edit mode is on, and refused
    ''' with a warning when it is not.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        If CheckValidHeader() Then
            Dim strMsg As String
            If chkAllClass.Checked Then
                If txtClassCode.Text = "" Then
                    strMsg = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtClassCode.Focus()
                    Exit Sub
                End If

                Call AddAllClass(txtClassCode.Text)
            ElseIf chkAllCategory.Checked Then
                If txtCategoryCode.Text = "" Then
                    strMsg = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtCategoryCode.Focus()
                    Exit Sub
                End If

                AddAllCategory(txtCategoryCode.Text)

            Else
                If txtItemCode.Text = "" Then
                    strMsg = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtItemCode.Focus()
                    Exit Sub
                End If

                ' The first item sets _PackSize, and each later item must have the same biggest
                ' unit factor, or it is refused and selected for retyping.
                If chkEqualPackSize.Checked Then
                    If _PackSize = 0 Then
                        _PackSize = GetBiggestUnit(txtItemCode.Text)
                    Else
                        If _PackSize <> GetBiggestUnit(txtItemCode.Text) Then
                            strMsg = "The unit factor is not correct."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            txtItemCode.Focus()
                            txtItemCode.SelectAll()
                            Exit Sub
                        End If
                    End If
                End If
                Try
                    Dim i As Integer
                    If ds.Tables("PromGroupItem").Select("GroupCode = " & mFunction.CSQ(txtGroupCode.Text) & " AND ItemCode = " & mFunction.CSQ(txtItemCode.Text)).Length = 0 Then
                        Dim newRow As DataRow = ds.Tables("PromGroupItem").NewRow
                        newRow("GroupCode") = txtGroupCode.Text
                        newRow("ItemCode") = txtItemCode.Text
                        newRow("ItemDesc") = lbItemDesc.Text
                        If txtMinimumOrder.Text = "" Then
                            newRow("MinimumOrder") = 0
                        Else
                            ' With Big Unit checked, the number is stored as typed. Otherwise it
                            ' is multiplied by the chosen unit's factor, so 2 of a unit with
                            ' factor 12 stores 24.
                            If chkBigUnit.Checked Then
                                i = CInt(txtMinimumOrder.Text)
                            Else
                                i = CInt(txtMinimumOrder.Text) * UnitItemObj.GetUnitFactor(txtItemCode.Text, ComboItemUnit.SelectedValue)
                            End If
                            newRow("MinimumOrder") = i
                        End If

                        ds.Tables("PromGroupItem").Rows.Add(newRow)

                        ClearMemberInput()

                    ElseIf _Edit_Mode Then
                        With ds.Tables("PromGroupItem")
                            ' The edited table row is the one holding the item code shown in the
                            ' input.
                            Dim editRow As DataRow = .Select("GroupCode = " & mFunction.CSQ(txtGroupCode.Text) & " AND ItemCode = " & mFunction.CSQ(txtItemCode.Text))(0)
                            editRow.BeginEdit()
                            If txtMinimumOrder.Text = "" Then

                                editRow("MinimumOrder") = 0
                            Else
                                If chkBigUnit.Checked Then
                                    i = CInt(txtMinimumOrder.Text)
                                Else
                                    i = CInt(txtMinimumOrder.Text) * UnitItemObj.GetUnitFactor(txtItemCode.Text, ComboItemUnit.SelectedValue)
                                End If

                                editRow("MinimumOrder") = i
                            End If

                            editRow.EndEdit()
                            ' This marks every row of the table unchanged; saving doesn't depend
                            ' on row state, because Save_PromGroupItem rewrites all rows.
                            .AcceptChanges()
                        End With
                        ClearMemberInput()

                    Else
                        strMsg = "Duplicate item code!"
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    ' Whatever the outcome, focus returns to the item box and edit mode ends.
                    txtItemCode.Focus()
                    txtItemCode.SelectAll()
                    _Edit_Mode = False

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            lblRowsCount.Text = "Rows :" & MemberGrid.RowCount
        End If
    End Sub

    Private Sub btnDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        Dim strMsg As String
        ' Nothing is removed when the list is empty, and edit mode is cleared either way.
        If ds.Tables("PromGroupItem").Rows.Count > 0 Then

            Try
                With ds.Tables("PromGroupItem")
                    ' This removes the table row bound to the selected grid row. With no row selected,
                    ' SelectedRows(0) fails and the Catch asks for a selection.
                    .Rows.Remove(CType(MemberGrid.SelectedRows(0).DataBoundItem, DataRowView).Row)
                End With
            Catch
                strMsg = "Please select an item from the list first."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try
        End If

        _Edit_Mode = False
    End Sub

    Private Sub txtMinimum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinimumSKU.KeyPress
        ' Enter passes through unfiltered; other keys go to the numeric filter.
        If Asc(e.KeyChar) <> Keys.Enter Then
            mFunction.FilterNumeric(txtMinimumSKU, e, False)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same code and description checks as the save, and returns False, the default
    ''' value of the function, when either fails. Lookups and adds call it first, so no member row
    ''' is built before the group has a code to carry.
    ''' </summary>
    Public Function CheckValidHeader() As Boolean
        Dim strMsg As String

        If txtGroupCode.Text.Length = 0 Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), LanguageRM.Get_Language_ExactData("Code"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtGroupCode.Focus()
            Exit Function
        End If

        If CV.String(txtGroupDesc.Text.Trim) = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), LanguageRM.Get_Language_ExactData("Description"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtGroupDesc.Focus()
            Exit Function
        End If

        Return True
    End Function

    ''' <summary>
    ''' Choosing a class clears the category, since the category lookup is filtered by the class
    ''' code.
    ''' </summary>
    Private Sub btnLookupClass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupClass.Click

        If CheckValidHeader() Then
            Dim dlg As New frmLookupClass_New

            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtClassCode.Text = dlg.ClassCode
                If txtClassCode.Text <> "" Then
                    lbClassDesc.Text = ClassObj.GetClassName(txtClassCode.Text)
                    txtCategoryCode.Text = ""
                    lbCategoryDesc.Text = ""
                    txtCategoryCode.Focus()
                End If
                Me.IsModified = True
            Else
                txtClassCode.Focus()
            End If
        End If
    End Sub

    Private Sub txtClassCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClassCode.KeyDown
        ' F2 in the class box opens the class lookup.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            Call btnLookupClass_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub txtClassCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClassCode.KeyPress
        ' Enter shows the class name and clears the category, like a lookup selection.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            If txtClassCode.Text <> "" Then
                lbClassDesc.Text = ClassObj.GetClassName(txtClassCode.Text)
                txtCategoryCode.Text = ""
                lbCategoryDesc.Text = ""
                txtCategoryCode.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The category lookup receives the current class code as its filter; choosing a category
    ''' clears the single-item inputs.
    ''' </summary>
    Private Sub btnLookupCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupCategory.Click
        If CheckValidHeader() Then
            Dim dlg As New frmLookupCategory_New

            dlg.ClassCode = txtClassCode.Text
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtCategoryCode.Text = dlg.CategoryCode
                If txtCategoryCode.Text <> "" Then
                    lbCategoryDesc.Text = CategoryObj.GetCategoryNameByCategory(txtCategoryCode.Text)
                    txtItemCode.Text = ""
                    lbItemDesc.Text = ""
                    txtMinimumOrder.Text = ""
                    txtItemCode.Focus()

                End If
                Me.IsModified = True
            Else
                txtCategoryCode.Focus()
            End If

        End If
    End Sub

    Private Sub txtCategoryCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCategoryCode.KeyDown
        ' F2 in the category box opens the category lookup.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupCategory_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub txtCategoryCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCategoryCode.KeyPress
        ' Enter shows the category name and clears the item inputs, like a lookup selection.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            If txtCategoryCode.Text <> "" Then
                lbCategoryDesc.Text = CategoryObj.GetCategoryNameByCategory(txtCategoryCode.Text)
                txtItemCode.Text = ""
                lbItemDesc.Text = ""
                txtMinimumOrder.Text = ""
                txtItemCode.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' All Class drives All Category: checking it checks All Category and locks that box, and
    ''' unchecking it unchecks and unlocks it, so All Class on always means both are on.
    ''' </summary>
    Private Sub chkAllClass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllClass.CheckedChanged
        Try
            pnlClass.Enabled = Not chkAllClass.Checked
            chkAllCategory.Checked = chkAllClass.Checked
            chkAllCategory.Enabled = Not chkAllClass.Checked
            Me.IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chkAllClass", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkAllCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllCategory.CheckedChanged
        Try
            pnlCategory.Enabled = Not chkAllCategory.Checked
            Me.IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chkAllCategory", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter opens the unit list unless Big Unit is checked, because only then does a unit choice
    ''' matter; other keys are filtered to numbers.
    ''' </summary>
    Private Sub txtMinimumOrder_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinimumOrder.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If Not chkBigUnit.Checked Then
                ComboItemUnit.DroppedDown = True
            End If
        Else
            mFunction.FilterNumeric(txtMinimumOrder, e, False)
        End If
    End Sub

    ''' <summary>
    ''' Equal Pack Size turns off and locks the class and category controls, so only single-item
    ''' adds are possible, and those are where the pack size check runs.
    ''' </summary>
    Private Sub chkEqualPackSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEqualPackSize.CheckedChanged
        If chkEqualPackSize.Checked Then
            chkAllClass.Checked = False
            chkAllCategory.Checked = False
        End If
        txtClassCode.Enabled = Not chkEqualPackSize.Checked
        btnLookupClass.Enabled = Not chkEqualPackSize.Checked
        chkAllClass.Enabled = Not chkEqualPackSize.Checked

        txtCategoryCode.Enabled = Not chkEqualPackSize.Checked
        btnLookupCategory.Enabled = Not chkEqualPackSize.Checked
        chkAllCategory.Enabled = Not chkEqualPackSize.Checked

    End Sub

#Region "Check Dupplicate"
    ''' <summary>
    ''' Looks for an item of the current group that also belongs to another group in any promotion
    ''' using this group. It reads the stored members of the group, then, for each promotion row in
    ''' "PromItem", all of that promotion's group codes, and tests each member against each other
    ''' group. The first hit fills both ByRef codes, warns and returns True. If groups G1 and G2
    ''' share promotion P and both hold item X, saving G1 reports X.
    ''' </summary>
    Private Function Exits_Duplicate_Item(ByVal currentGroupCode As String, ByRef Duplicate_GroupCode As String, ByRef Duplicate_ItemCode As String) As Boolean
        Dim Promotion_Obj As New Promotion
        Dim ds_Prom As New DataSet
        Dim strPromType As String, _
        strPromNo As String
        Dim _dsPromItem As New DataSet
        Dim _Group_Ds As New DataSet

        ' Cleared on each call so a message from an earlier check doesn't carry over.
        messageDuplicate = ""

        'หา PromType,PromNo ของ Group นี้ ก่อน

        Try
            _Group_Ds = Promotion_Obj.GetPromGroupItem(currentGroupCode)

            '------for Sub Promotion-------
            Promotion_Obj.Select_PromItem_Group(ds_Prom, currentGroupCode)
            For Each dr As DataRow In ds_Prom.Tables("PromItem").Rows
                strPromType = CV.String(dr("PromType"))
                strPromNo = CV.String(dr("PromNo"))

                _dsPromItem = Promotion_Obj.GetPromItemByTypeByPromNo(strPromType, strPromNo)

                For Each dr_prom As DataRow In _dsPromItem.Tables(0).Rows
                    ' The group's own code is skipped, since its items would always match
                    ' themselves.
                    If currentGroupCode <> dr_prom("PromCode") Then
                        For Each drr As DataRow In _Group_Ds.Tables(0).Rows

                            If Promotion_Obj.IsExistPromGroupItem(dr_prom("PromCode"), drr("ItemCode")) Then
                                Duplicate_GroupCode = CV.String(dr_prom("PromCode"))
                                Duplicate_ItemCode = CV.String(drr("ItemCode"))
                                Dim strMessage As String = "Duplicate item code!"
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage) & vbNewLine & mFunction.CSQ(drr("ItemCode")), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return True
                            End If
                            Application.DoEvents()
                        Next
                    End If
                    Application.DoEvents()
                Next

                Application.DoEvents()
            Next
            '-----------------------------


        Catch ex As Exception
            ' An error is shown and the function falls through to return False.
            MessageBox.Show(ex.Message, "Exits_Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Loads the products for the lookup's selection string and appends each one not yet listed,
    ''' with minimum order 0. It stops at the first duplicate, so items before it stay added and
    ''' items after it are skipped. It returns True unless an exception occurs.
    ''' </summary>
    Private Function Add_Multiple_ItemCode(ByVal strItemCode As String) As Boolean
        Dim _ds As New DataSet

        Dim strMsg As String
        Try
            ProdObj.Select_Product_ByItemCode(_ds, strItemCode)

            For Each dr As DataRow In _ds.Tables("Item").Rows
                If ds.Tables("PromGroupItem").Select("GroupCode = " & mFunction.CSQ(txtGroupCode.Text) & " AND ItemCode = " & mFunction.CSQ(dr("ItemCode"))).Length = 0 Then

                    Dim newRow As DataRow = ds.Tables("PromGroupItem").NewRow

                    newRow("GroupCode") = txtGroupCode.Text
                    newRow("ItemCode") = dr("ItemCode")
                    newRow("ItemDesc") = dr("ItemDesc")
                    newRow("MinimumOrder") = 0

                    ds.Tables("PromGroupItem").Rows.Add(newRow)
                Else
                    strMsg = "Duplicate item code!"
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg) & vbNewLine & mFunction.CSQ(dr("ItemCode")), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit For
                End If
            Next
            _Edit_Mode = False
            Return True
        Catch ex As Exception
            Add_Multiple_ItemCode = False
            MessageBox.Show(ex.Message, "Add_Multiple_ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Picks the product query from the check boxes: all products for All Class, otherwise a class
    ''' and category filter when All Category or Affect All Items is checked, narrowed by whichever
    ''' codes are filled. When none of these boxes is checked, it reloads the stored members and
    ''' returns. Any other path first empties the list and then refills it, so a duplicate arises
    ''' only when the query returns an item twice.
    ''' </summary>
    Private Function Add_Multiple_ItemCode_() As Boolean

        Dim _ds As New DataSet


        Try
            If chkAllClass.Checked Then

                ProdObj.Select_Product_GroupPromotion(_ds)

            ElseIf chkAllCategory.Checked OrElse chbAllItem.Checked Then
                If txtClassCode.Text <> "" AndAlso txtCategoryCode.Text <> "" Then
                    ProdObj.Select_Product_GroupPromotion(_ds, txtClassCode.Text, txtCategoryCode.Text)
                ElseIf txtClassCode.Text <> "" Then
                    ProdObj.Select_Product_GroupPromotion_Class(_ds, txtClassCode.Text)
                ElseIf txtCategoryCode.Text <> "" Then
                    ProdObj.Select_Product_GroupPromotion_Category(_ds, txtCategoryCode.Text)
                Else
                    ProdObj.Select_Product_GroupPromotion(_ds)
                End If
            Else
                LoadGroupMemberData(_groupcode)
                Exit Function
            End If
            Try
                ds.Tables("PromGroupItem").Clear()
            Catch ex As Exception
            End Try


            For Each dr As DataRow In _ds.Tables("Item").Rows
                If ds.Tables("PromGroupItem").Select("GroupCode = " & mFunction.CSQ(txtGroupCode.Text) & " AND ItemCode = " & mFunction.CSQ(dr("ItemCode"))).Length = 0 Then
                    Dim newRow As DataRow = ds.Tables("PromGroupItem").NewRow
                    newRow("GroupCode") = txtGroupCode.Text

                    newRow("ItemCode") = dr("ItemCode")
                    newRow("ItemDesc") = dr("ItemDesc")
                    newRow("MinimumOrder") = 0

                    ds.Tables("PromGroupItem").Rows.Add(newRow)
                Else
                    Dim strMsg As String = "Duplicate item code!"
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg) & vbNewLine & mFunction.CSQ(dr("ItemCode")), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit For
                End If
            Next
            Return True
        Catch ex As Exception

            Add_Multiple_ItemCode_ = False
            MessageBox.Show(ex.Message, "Add_Multiple_ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function


#End Region

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click


    End Sub


#Region "MemberGrid_EDIT"

    ''' <summary>
    ''' Grid row index from the last click, -1 when nothing is selected; btnEdit_Click refuses to
    ''' run at -1.
    ''' </summary>
    Private _Selected_Index As Integer = -1
    Private _Selected_ItemCode As String = ""
    ''' <summary>
    ''' True after btnEdit_Click loads a row, telling btnAddItem_Click to update that row; adds,
    ''' deletes and lookups reset it.
    ''' </summary>
    Private _Edit_Mode As Boolean = False


    Private Sub MemberGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MemberGrid.CellContentClick

    End Sub

    ''' <summary>
    ''' Records the clicked row and its item code, and resets both when the grid is empty or reading
    ''' the row throws.
    ''' </summary>
    Private Sub MemberGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MemberGrid.Click
        Try
            If MemberGrid.RowCount > 0 Then
                _Selected_Index = MemberGrid.CurrentRow.Index
                _Selected_ItemCode = CV.String(MemberGrid.Item("ColItemCode", _Selected_Index).Value)
            Else
                _Selected_Index = -1
                _Selected_ItemCode = ""
            End If

        Catch ex As Exception
            _Selected_Index = -1
            _Selected_ItemCode = ""
        End Try
    End Sub

    ''' <summary>
    ''' A double-click runs the same path as the Edit button.
    ''' </summary>
    Private Sub MemberGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MemberGrid.DoubleClick
        Try
            btnEdit.PerformClick()
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected row into the input boxes and turns the stored minimum back into the unit
    ''' the user would enter. Get_UnitCode picks a unit for the stored amount, and the amount is
    ''' integer-divided by that unit's factor: 24 with factor 12 shows 2 and selects that unit, and
    ''' 25 also shows 2.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If _Selected_Index = -1 OrElse _Selected_ItemCode = "" Then
            Dim strMsg As String = "Data not found."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), LanguageRM.Get_Language_ExactData("Item Code"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            Dim iMinimum As Integer
            ' The table row is the one bound to the clicked grid row. Once the grid is sorted, the
            ' grid index differs from the table index.
            With CType(MemberGrid.Rows(_Selected_Index).DataBoundItem, DataRowView).Row
                txtItemCode.Text = CV.String(.Item("ItemCode"))
                lbItemDesc.Text = CV.String(.Item("ItemDesc"))
                iMinimum = CV.Integer(.Item("MinimumOrder"))
                txtMinimumOrder.Text = iMinimum.ToString("##0")

            End With
            ' The unit list must be loaded before SelectedValue is set, or the combo has no unit
            ' to select.
            LoadUnitToCombo()
            If iMinimum > 0 Then

                Dim iUnitCode As String = UnitItemObj.Get_UnitCode(txtItemCode.Text, iMinimum)
                Dim iUnitFactor As Single = UnitItemObj.GetUnitFactor(txtItemCode.Text, iUnitCode)

                If chkBigUnit.Checked Then
                    txtMinimumOrder.Text = iMinimum.ToString("##0")
                Else
                    txtMinimumOrder.Text = (iMinimum \ iUnitFactor).ToString("##0")
                End If
                ComboItemUnit.SelectedValue = iUnitCode
            End If
            _Edit_Mode = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
    Private Sub chbAllItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllItem.CheckedChanged
        Try
            ' Affect All Items disables the whole item-entry tab, since a listed item isn't saved
            ' then.
            TabControlGroup.Enabled = Not chbAllItem.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbAllItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub chkBigUnit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBigUnit.CheckedChanged
        Me.IsModified = True
    End Sub

    ''' <summary>
    ''' Click fires only on user clicks and not when Checked is set in code, which is why the load
    ''' handler repeats these lines. Big Unit and Equal Pack Size exclude each other, and the unit
    ''' combo is shown only without Big Unit.
    ''' </summary>
    Private Sub chkBigUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBigUnit.Click
        Try
            chkEqualPackSize.Checked = False
            chkEqualPackSize.Enabled = Not chkBigUnit.Checked
            ComboItemUnit.Visible = Not chkBigUnit.Checked
            ComboItemUnit.Enabled = Not chkBigUnit.Checked

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Turning Equal Pack Size on clears Big Unit and locks it until Equal Pack Size is turned off.
    ''' </summary>
    Private Sub chkEqualPackSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEqualPackSize.Click
        Try
            chkBigUnit.Checked = False
            chkBigUnit.Enabled = Not chkEqualPackSize.Checked
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged

    End Sub

    Private Sub txtMinimumOrder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinimumOrder.TextChanged

    End Sub

    Private Sub ComboItemUnit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboItemUnit.SelectedIndexChanged
        Me.IsModified = True
    End Sub
End Class
