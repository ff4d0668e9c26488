''' <summary>
''' Maintains a reward promotion: a header with number, name, always-on flag or date range, note and
''' approval state, plus a grid of reward lines giving item, points and quantity. Load applies the
''' language and the group's permissions, then opens a blank document. The lookup button loads a
''' stored promotion into rRewardHeader and dsReward through Show_RewardHeader and
''' Show_RewardDetail. Item entry edits only the in-memory RewardDetail table, which keeps
''' quantities in base units and shows them in the chosen unit. Save_Reward and Delete_Reward write
''' the header and all lines in one transaction. _Modified and _New_Document are shared across the
''' handlers: they drive the close prompt and decide which permission applies.
''' </summary>
Public Class frmRewardPromotion

    ''' <summary>
    ''' Set by the caller through GroupID before Load; it is the group whose rights Set_Permission
    ''' reads.
    ''' </summary>
    Private _GroupID As String
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    ''' <summary>
    ''' Set_Permission overwrites _TaskID with the task taken from the form caption, so a value set
    ''' through TaskID does not survive Load.
    ''' </summary>
    Private _TaskID As String
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property


    Dim GroupPermissionObj As GroupPermission = New GroupPermission
    ''' <summary>
    ''' Filled by Set_Permission and read again by Show_RewardHeader, Save_Reward and Delete_Reward,
    ''' so Set_Permission has to run before them, as Load arranges.
    ''' </summary>
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing


    Dim RewardObj As New Reward
    Dim ProductObj As New Product
    Dim UnitBO_Obj As New UnitBO

    ''' <summary>
    ''' Holds the RewardDetail table bound to dgDetail; item entry changes it in memory and
    ''' Save_Reward writes every row of it.
    ''' </summary>
    Dim dsReward As New DataSet
    ''' <summary>
    ''' Filled by Show_RewardHeader and reused by Save_Reward, which overwrites its fields from the
    ''' controls before saving.
    ''' </summary>
    Dim rRewardHeader As Reward.HEADER = Nothing
    Dim PromBO As New RewardPromBO


    ''' <summary>
    ''' True until a stored header is loaded or a save succeeds; Save_Reward uses it to demand
    ''' Created rights for a new promotion and Modified rights for an existing one, and
    ''' Delete_Reward does nothing while it is True.
    ''' </summary>
    Dim _New_Document As Boolean = True

    ''' <summary>
    ''' Set by keystrokes and by grid, lookup and unit changes, and cleared after a successful save;
    ''' FormClosing offers to save only while it is True.
    ''' </summary>
    Dim _Modified As Boolean = False

    ''' <summary>
    ''' Choosing Yes saves first; Save_Reward clears _Modified only on success, so a save that is
    ''' refused or fails (no rights, missing number or name, empty grid, database error) keeps the
    ''' form open instead of dropping the changes.
    ''' </summary>
    Private Sub frmRewardPromotion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'ตรวจสอบว่ามีการแก้ไขข้อมูลหรือไม่?
        If (Use_Exit_Message_Approved = True) And (_Modified = True) Then
            Dim dResult As DialogResult
            dResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If dResult = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf dResult = Windows.Forms.DialogResult.Yes Then
                Save_Reward()
                If _Modified Then
                    e.Cancel = True
                End If
            Else
                'No
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter is swallowed and replaced by a Tab so that Enter moves to the next field; F2 is
    ''' swallowed with no further action.
    ''' </summary>
    Private Sub frmRewardPromotion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    e.Handled = True : SendKeys.Send("{TAB}")
                Case Keys.F2
                    e.Handled = True
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Any key other than Enter or Escape counts as an edit, even one that changes no value.
    ''' </summary>
    Private Sub frmRewardPromotion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'ตรวจสอบว่ามีการแก้ไขข้อมูลหรือไม่
        If (Asc(e.KeyChar) <> Windows.Forms.Keys.Enter) AndAlso (Asc(e.KeyChar) <> Windows.Forms.Keys.Escape) Then
            _Modified = True
        End If
    End Sub
    ''' <summary>
    ''' Set_Permission comes before New_RewardPromotion because Show_RewardHeader reads
    ''' rGroupPermission; _Modified is reset last so nothing done while loading triggers the save
    ''' prompt.
    ''' </summary>
    Private Sub frmRewardPromotion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)

        Call Set_Permission()

        Call New_RewardPromotion()

        _Modified = False
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


#Region "General Function"
    ''' <summary>
    ''' The caption is split on the dot, so a caption such as "AB3.Reward" gives TaskID "AB3" and
    ''' MainMenu "A". That task is logged as the opened form and used with _GroupID for the
    ''' permission lookup. An empty first part makes Substring throw, and the error is shown before
    ''' any button is changed.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            Dim Str() As String = Text.Split("."c)
            With CurrentTask
                .MainMenu = Str(0).Substring(0, 1)
                .TaskID = Str(0)
                _TaskID = .TaskID
                .ScreenName = Text : .ChangeData = ""
            End With
            Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            With rGroupPermission
                ' btnAdd and btnEdit act on grid lines; Save_Reward applies these same rights
                ' again after each successful save.
                If .Created = RecordPermission.Allow Then
                    btnAdd.Enabled = True
                Else
                    btnAdd.Enabled = False
                End If

                ' This block runs after the Created check, so the btnAdd setting made here is the
                ' one that stays. Add stays enabled when either Created or Modified is granted.
                If .Modified = RecordPermission.Allow Then
                    btnAdd.Enabled = True
                    btnEdit.Enabled = True
                Else
                    btnAdd.Enabled = (.Created = RecordPermission.Allow)
                    btnEdit.Enabled = False
                End If


                ' Here Deleted governs removing a grid line; Delete_Reward checks the same right
                ' again for the whole promotion.
                If .Deleted = RecordPermission.Allow Then
                    btnDelete.Enabled = True
                Else
                    btnDelete.Enabled = False
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the form to an empty document by clearing controls, loading an empty header and
    ''' detail table and unlocking the number field. _New_Document is set after Show_RewardHeader so
    ''' this reset always takes effect.
    ''' </summary>
    Sub New_RewardPromotion()
        Call ClearDataInForm(Me, "lb*")
        Call Show_RewardHeader("")
        Call Show_RewardDetail("")

        PromBO.NewDoc = True
        _New_Document = True

        txtRewardNo.Enabled = True
        txtRewardNo.Focus()
    End Sub

    ''' <summary>
    ''' Loads the header for xRewardNo into rRewardHeader and the controls; an empty number gives
    ''' the blank header of a new document. It only sets _New_Document to False, when a stored
    ''' record is found; callers set True themselves.
    ''' </summary>
    Private Sub Show_RewardHeader(ByVal xRewardNo As String)
        Try
            rRewardHeader = Nothing
            RewardObj.Get_Header(rRewardHeader, xRewardNo)
            With rRewardHeader
                If .IsRecord = True Then
                    _New_Document = False
                End If

                txtRewardNo.Text = .RewardNo
                txtRewardName.Text = .RewardName
                ' Both branches load the stored dates; only the check box differs.
                If .Alway = 1 Then
                    chbAlway.Checked = True
                    dtStartDate.Value = CV.DateStringEN(.StartDate)
                    dtEndDate.Value = CV.DateStringEN(.EndDate)
                Else
                    chbAlway.Checked = False
                    dtStartDate.Value = CV.DateStringEN(.StartDate)
                    dtEndDate.Value = CV.DateStringEN(.EndDate)
                End If
                txtNote.Text = .Note

                ' Approve is offered only for a promotion that has a number and is not yet
                ' approved, and only to a group with approve rights.
                If .Approved = 1 Then
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                Else
                    If .RewardNo <> "" AndAlso rGroupPermission.Approved = RecordPermission.Allow Then
                        btnApproved.Enabled = True
                        btnApproved.Visible = True
                    Else
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                    End If
                End If

                ' Refreshed on every load, including the blank one with an empty number.
                lblLastModified.Text = RewardObj.Get_last_modified(.RewardNo)
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_RewardHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces dsReward with the lines stored for xRewardNo, fills the display column of each row
    ''' and rebinds the grid. Errors are reported in a message box.
    ''' </summary>
    Private Sub Show_RewardDetail(ByVal xRewardNo As String)
        Try
            Dim intQty As Integer
            Dim sngUnitFactor As Single
            Dim strUnitName As String
            Dim iDisplayQty As Integer
            dsReward = New DataSet
            RewardObj.Select_Detail_View(dsReward, xRewardNo)
            Dim dr As DataRow
            For Each dr In dsReward.Tables("RewardDetail").Rows
                intQty = CV.Integer(dr.Item("Qty"))
                sngUnitFactor = CV.Single(dr.Item("UnitFactor"))
                strUnitName = CV.String(dr.Item("UnitName"))
                ' Qty is held in base units and is shown divided by UnitFactor: Qty 24 with factor
                ' 12 and unit name Box shows "2  Box". The \ operator works on whole numbers, so
                ' the factor is rounded first, any remainder is dropped, and a factor of zero
                ' throws into the catch.
                iDisplayQty = CInt(intQty \ sngUnitFactor)
                dr.Item("DisplayQty") = iDisplayQty.ToString("##0") & "  " & strUnitName
            Next

            ' ItemCode becomes the table key so btnAdd, btnEdit and btnDelete can find a line with
            ' Rows.Find, and each item can appear in only one line; Find throws when the table has
            ' no primary key.
            Dim keys(0) As DataColumn
            keys(0) = dsReward.Tables("RewardDetail").Columns("ItemCode")
            dsReward.Tables("RewardDetail").PrimaryKey = keys

            dgDetail.DataSource = dsReward.Tables("RewardDetail").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_RewardDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cboUnit with the item's units before reading the product, then shows the description
    ''' only for an item that exists and is not cancelled. The result says only whether the record
    ''' exists, so a cancelled item still returns True, but its empty description makes btnAdd_Click
    ''' reject it.
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim rproduct As Product.ProductType = Nothing
        Try
            UnitBO_Obj.LoadItemUnitToCombo(cboUnit, iItemCode)
            rproduct = ProductObj.GetProduct(iItemCode)
            If rproduct.IsRecord = True Then
                If CStr(rproduct.IsCancel) = "0" Then
                    'ถ้าไม่ถูกยกเลิกการใช้   
                    lblItemDesc.Text = rproduct.ItemDesc
                Else
                    lblItemDesc.Text = ""
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
                lblItemDesc.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rproduct.IsRecord
    End Function
#End Region

#Region "Database Interface"
    ''' <summary>
    ''' Returns True only after a committed save. It checks rights by document state, requires a
    ''' number and a name, and returns False with no message when the grid has no lines.
    ''' </summary>
    Friend Function Save_Reward() As Boolean
        Save_Reward = False

        If (_New_Document = True) AndAlso (rGroupPermission.Created <> RecordPermission.Allow) Then
            'ตรวจสอบสิทธิ์ในการแก้ไขข้อมูล
            Call LANRERO.Show_MSG_Permission()
            Exit Function
        End If
        If (_New_Document = False) AndAlso (rGroupPermission.Modified <> RecordPermission.Allow) Then
            'ตรวจสอบสิทธิ์ในการแก้ไขข้อมูล
            Call LANRERO.Show_MSG_Permission()
            Exit Function
        End If

        If (txtRewardNo.Text.Trim = "") OrElse (txtRewardName.Text.Trim = "") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "RewardNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtRewardNo.Focus()
            Exit Function
        End If

        If dgDetail.Rows.Count = 0 Then
            Exit Function
        End If

        ' Header and lines are written in one transaction; every failure path rolls back and
        ' leaves _Modified set.
        RewardObj.BEGIN_TRANS()
        Try
            Dim wResult As Boolean = False
            With rRewardHeader
                .RewardNo = txtRewardNo.Text
                .RewardName = txtRewardName.Text
                If chbAlway.Checked = True Then
                    .Alway = 1
                    .StartDate = ""
                    .EndDate = ""
                Else
                    .Alway = 0
                    .StartDate = CV.StringDateEN(dtStartDate.Value)
                    .EndDate = CV.StringDateEN(dtEndDate.Value)
                End If

                .Note = txtNote.Text
                ' Every save stores the promotion as unapproved, so a changed promotion has to be
                ' approved again.
                .Approved = 0

                wResult = RewardObj.Save_Header(rRewardHeader)
                If wResult = False Then
                    RewardObj.ROLLBACK_TRANS()
                    Exit Function
                End If


                ' All stored lines are removed and each row of dsReward is inserted again, so the
                ' grid is the complete set of lines and a row removed from it disappears from the
                ' store.
                wResult = RewardObj.Delete_Detail(rRewardHeader.RewardNo)

                Dim rDetail As Reward.DETAIL = Nothing
                Dim dr As DataRow = Nothing
                For Each dr In dsReward.Tables("RewardDetail").Rows
                    ' Qty and UnitFactor are copied as the table holds them, so Qty is saved in
                    ' base units.
                    With rDetail
                        .IsRecord = False
                        .RewardNo = rRewardHeader.RewardNo
                        .ItemCode = CV.String(dr.Item("ItemCode"))
                        .Point = CV.Single(dr.Item("Point"))
                        .Qty = CV.Integer(dr.Item("Qty"))
                        .UnitCode = CV.String(dr.Item("UnitCode"))
                        .UnitFactor = CV.Single(dr.Item("UnitFactor"))
                    End With

                    wResult = RewardObj.Save_Detail(rDetail)
                    If wResult = False Then
                        RewardObj.ROLLBACK_TRANS()
                        Exit Function
                    End If
                Next
            End With
            'Commit Transaction
            RewardObj.COMMIT_TRANS()
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The reward data have been successfully updated."), "Reward", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            _Modified = False
            _New_Document = False


            ' Approve is offered after any successful save to a group with approve rights, since
            ' the save has just cleared the approved flag.
            With rGroupPermission
                If .Approved = RecordPermission.Allow Then
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                End If

                If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                    btnAdd.Enabled = True
                    btnEdit.Enabled = True
                Else
                    btnAdd.Enabled = False
                    btnEdit.Enabled = False
                End If

                If .Deleted = RecordPermission.Allow Then
                    btnDelete.Enabled = True
                Else
                    btnDelete.Enabled = False
                End If
            End With
            _Modified = False
            Save_Reward = True
        Catch ex As Exception
            RewardObj.ROLLBACK_TRANS() : Save_Reward = False
            MessageBox.Show(ex.Message, "Save_Reward", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs on each Exit Function inside the Try; if a transaction is still
            ' open at this point, it is rolled back and the result is forced to False.
            If RewardObj.Exist_Transaction = True Then RewardObj.ROLLBACK_TRANS() : Save_Reward = False
        End Try

    End Function
    ''' <summary>
    ''' Acts only on a promotion that is already stored; for a new document it returns False with no
    ''' message. Lines are deleted before the header, both in one transaction, and on success the
    ''' form is reset to a new document.
    ''' </summary>
    Friend Function Delete_Reward() As Boolean
        Delete_Reward = False

        If (rGroupPermission.Deleted <> RecordPermission.Allow) Then
            'ตรวจสอบสิทธิ์ในการแก้ไขข้อมูล
            Call LANRERO.Show_MSG_Permission()
            Exit Function
        End If

        If Not _New_Document Then
            Dim wResult As Boolean = False
            'Confirm Delete
            If (MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to delete the data?") & vbNewLine & CSQ(txtRewardNo.Text), "DELETE FROM Reward", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No) Then
                Exit Function
            End If

            RewardObj.BEGIN_TRANS()
            Try
                'Start Delete Detail
                wResult = RewardObj.Delete_Detail(txtRewardNo.Text)
                If wResult = False Then
                    'Rollback Transaction
                    RewardObj.ROLLBACK_TRANS()
                    Exit Function
                End If

                'Start Delete Header
                wResult = RewardObj.Delete_Header(txtRewardNo.Text)
                If wResult = False Then
                    'Rollback Transaction
                    RewardObj.ROLLBACK_TRANS()
                    Exit Function
                End If

                'Commit Transaction
                RewardObj.COMMIT_TRANS()
                wResult = True

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The reward data have been successfully deleted."), "DELETE FROM Reward", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Call New_RewardPromotion()

                Delete_Reward = wResult
            Catch ex As Exception
                'Rollback Transaction
                RewardObj.ROLLBACK_TRANS() : Delete_Reward = False
                MessageBox.Show(ex.Message, "Delete_Reward", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If RewardObj.Exist_Transaction = True Then RewardObj.ROLLBACK_TRANS() : Delete_Reward = False
            End Try

        End If
    End Function

#End Region

#Region "INPUT ITEM CODE"

    ''' <summary>
    ''' Values of the grid line last clicked, set by dgDetail_Click and read by btnEdit_Click; _Qty
    ''' is kept in the chosen unit rather than base units, and _UnitFactor defaults to 1.
    ''' </summary>
    Dim _Edit_ItemCode As String = ""
    Dim _ItemCode As String = ""
    Dim _Point As Single = 0
    Dim _Qty As Integer = 0
    Dim _UnitCode As String = ""
    Dim _UnitFactor As Single = 1
    Dim _UnitName As String = ""
    ''' <summary>
    ''' Empties the item entry fields and detaches the unit list so no units of the previous item
    ''' remain.
    ''' </summary>
    Private Sub ClearRewardInput()
        Try
            txtItemCode.Text = ""
            lblItemDesc.Text = ""
            txtPoint.Text = ""
            txtQty.Text = ""
            cboUnit.DataSource = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ClearRewardInput", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enter jumps straight to the quantity field instead of relying on the form's Enter-to-Tab
    ''' handling.
    ''' </summary>
    Private Sub txtPoint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPoint.KeyPress
        If Asc(e.KeyChar) = Windows.Forms.Keys.Enter Then
            e.Handled = True
            txtQty.Focus()
        Else
            Call FilterNumeric(txtPoint, e, False)
        End If
    End Sub
    ''' <summary>
    ''' Adds a line or, when the item code already has one, overwrites it, which is also how an edit
    ''' started by btnEdit_Click is applied. A non-empty description is required because
    ''' GetProductRecord fills it only for an existing, active item.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If (txtRewardNo.Text.Trim = "") OrElse (txtRewardName.Text.Trim = "") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "RewardNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtRewardNo.Focus()
            Exit Sub
        End If

        If (txtItemCode.Text.Trim = "") OrElse (lblItemDesc.Text.Trim = "") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If

        If txtPoint.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Point", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPoint.Focus()
            Exit Sub
        End If

        If (txtQty.Text.Trim = "") OrElse (cboUnit.Text.Trim = "") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtQty.Focus()
            Exit Sub
        End If

        Try
            Dim intRow As Short = -1
            Dim dr As DataRow = Nothing

            Dim vQty As Integer = 0
            Dim vUnitCode As String = ""
            Dim vUnitName As String = ""
            Dim vUnitFactor As Single = 0
            Dim vCostWh As Single = 0
            Dim vCostAg As Single = 0

            ' GetItemUnitInfo fills in the name and factor of the selected unit for this item.
            vUnitCode = cboUnit.SelectedValue.ToString
            Call UnitBO_Obj.GetItemUnitInfo(vUnitCode, txtItemCode.Text, vUnitName, vUnitFactor, vCostWh, vCostAg)

            vQty = CV.Integer(txtQty.Text)


            With dsReward.Tables("RewardDetail")
                ' Find returns Nothing when the code is absent, and IndexOf then gives -1, which
                ' selects the new-row branch.
                intRow = CShort(.Rows.IndexOf(.Rows.Find(txtItemCode.Text.Trim)))
                If intRow = -1 Then

                    dr = .NewRow
                    dr.Item("ItemCode") = txtItemCode.Text.Trim
                    dr.Item("ItemDesc") = lblItemDesc.Text.Trim
                    dr.Item("Point") = CV.Single(txtPoint.Text.Trim)
                    dr.Item("DisplayQty") = vQty.ToString("##0") & " " & vUnitName
                    ' Qty is stored in base units, so entering 2 with a unit of factor 12 stores
                    ' 24, while DisplayQty keeps "2" and the unit name.
                    dr.Item("Qty") = vQty * vUnitFactor
                    dr.Item("UnitCode") = vUnitCode
                    dr.Item("UnitFactor") = vUnitFactor
                    dr.Item("UnitName") = vUnitName

                    .Rows.Add(dr)
                Else
                    .Rows(intRow).BeginEdit()
                    .Rows(intRow).Item("ItemCode") = txtItemCode.Text.Trim
                    .Rows(intRow).Item("ItemDesc") = lblItemDesc.Text.Trim
                    .Rows(intRow).Item("Point") = CV.Single(txtPoint.Text.Trim)
                    .Rows(intRow).Item("DisplayQty") = vQty.ToString("##0") & " " & vUnitName
                    .Rows(intRow).Item("Qty") = vQty * vUnitFactor
                    .Rows(intRow).Item("UnitCode") = vUnitCode
                    .Rows(intRow).Item("UnitFactor") = vUnitFactor
                    .Rows(intRow).Item("UnitName") = vUnitName
                    .Rows(intRow).EndEdit()
                End If
                ' Rows are accepted at once; Save_Reward rewrites every row regardless of its
                ' state, so change tracking is not used.
                .AcceptChanges()
            End With

            _Modified = True


            ' Clearing the code fires txtItemCode_TextChanged, which also empties description,
            ' points, quantity and unit for the next entry.
            txtItemCode.Text = ""
            txtItemCode.Focus()
            txtItemCode.SelectAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAdd", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the last clicked line from _ItemCode and the related fields into the entry fields; the
    ''' change is applied to the table only when btnAdd_Click runs.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            With dsReward.Tables("RewardDetail")
                Dim intRow As Short = CShort(.Rows.IndexOf(.Rows.Find(_ItemCode)))
                If intRow = -1 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item data are not found."), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If


                txtItemCode.Text = _ItemCode
                ' GetProductRecord refills cboUnit first, so the unit can be selected only after
                ' this call, at the SelectedValue assignment below.
                If GetProductRecord(txtItemCode.Text) Then
                    txtPoint.Focus()
                Else
                    txtItemCode.Focus()
                End If

                txtPoint.Text = CStr(_Point)
                txtQty.Text = CStr(_Qty)
                cboUnit.SelectedValue = _UnitCode

                _Edit_ItemCode = _ItemCode

            End With
            _Modified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the line whose code is in txtItemCode, not the selected grid row; the line leaves
    ''' the store only at the next Save_Reward.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim intRow As Integer
            With dsReward.Tables("RewardDetail")
                intRow = .Rows.IndexOf(.Rows.Find(txtItemCode.Text.Trim))
                If intRow = -1 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item data are not found."), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                .Rows.RemoveAt(intRow)
                .AcceptChanges()
            End With
            _Modified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnDeleteItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Lookup"
    ''' <summary>
    ''' A stored promotion loads header and lines and locks the number field, since that number
    ''' identifies what Save_Reward rewrites; Show_RewardHeader marks the document as existing when
    ''' the record is found.
    ''' </summary>
    Private Sub btnLookupRewardProm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupRewardProm.Click
        Try
            Dim frm As New frmLookupReward
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtRewardNo.Text = frm.PromotionNo

                Call Show_RewardHeader(txtRewardNo.Text)
                Call Show_RewardDetail(txtRewardNo.Text)

                txtRewardNo.Enabled = False
                txtRewardName.Focus()
            End If
            frm.Dispose() : frm.Close() : frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupRewardProm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Picks an item code; an empty pick sends focus back to the code field. Either way the
    ''' document is marked modified.
    ''' </summary>
    Private Sub btnLookupReward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupReward.Click
        Try
            Dim frm As New frmLookupProduct
            frm.Tag = "Product"
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtItemCode.Text = frm.LookupSelected
                If txtItemCode.TextLength > 0 Then
                    Call GetProductRecord(txtItemCode.Text)
                    txtPoint.Focus()
                Else
                    txtItemCode.Focus()
                End If
                _Modified = True
            End If
            frm.Dispose() : frm.Close() : frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupReward", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub chbAlway_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAlway.CheckedChanged

    End Sub

    ''' <summary>
    ''' Handled on Click, so setting Checked in code, as Show_RewardHeader does, does not change
    ''' whether the date pickers are enabled.
    ''' </summary>
    Private Sub chbAlway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAlway.Click
        Try
            dtStartDate.Enabled = Not chbAlway.Checked
            dtEndDate.Enabled = Not chbAlway.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPromNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRewardNo.TextChanged

    End Sub
    Private Sub txtItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyDown

    End Sub
    ''' <summary>
    ''' Emptying the code clears every dependent entry field, so description, points, quantity and
    ''' unit never belong to a previous item.
    ''' </summary>
    Private Sub txtItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged
        Try
            If (txtItemCode.Text.Trim = "") Then
                lblItemDesc.Text = ""
                txtPoint.Text = ""
                txtQty.Text = ""
                cboUnit.DataSource = Nothing
                cboUnit.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgDetail_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDetail.CellContentClick

    End Sub
    ''' <summary>
    ''' Copies the current grid row into the edit fields. An empty grid or any read error resets
    ''' them, with factor 1.
    ''' </summary>
    Private Sub dgDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.Click
        Try
            With dgDetail
                If .RowCount > 0 Then
                    _ItemCode = CStr(.Item("ColItemCode", .CurrentRow.Index).Value)
                    _Point = CSng(.Item("ColPoint", .CurrentRow.Index).Value)
                    _Qty = CInt(.Item("ColQty", .CurrentRow.Index).Value)
                    _UnitCode = CStr(.Item("ColUnitCode", .CurrentRow.Index).Value)
                    _UnitFactor = CSng(.Item("ColUnitFactor", .CurrentRow.Index).Value)
                    _UnitName = CStr(.Item("ColUnitName", .CurrentRow.Index).Value)

                    ' Converts the stored base quantity back to the chosen unit: 24 with factor 12
                    ' gives 2.
                    _Qty = CInt(_Qty \ _UnitFactor)
                Else
                    _ItemCode = ""
                    _Point = 0
                    _Qty = 0
                    _UnitCode = ""
                    _UnitFactor = 1
                    _UnitName = ""
                End If
            End With
        Catch ex As Exception
            _ItemCode = "" : _Point = 0 : _Qty = 0 : _UnitCode = "" : _UnitFactor = 1 : _UnitName = ""
        End Try
    End Sub
    ''' <summary>
    ''' A double click comes after the Click that stored the row, so this edits the row just
    ''' clicked.
    ''' </summary>
    Private Sub dgDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.DoubleClick
        Try
            btnEdit.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Approval is stored at once through Approved_Document, outside any save transaction. The
    ''' button is hidden only when that call reports success, and the last-modified label is
    ''' refreshed either way.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If (txtRewardNo.Text.Trim = "") OrElse (txtRewardName.Text = "") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Reward", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtRewardNo.Focus()
            Exit Sub
        End If

        Try
            If (MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to approve the data?") & vbNewLine & CSQ(txtRewardNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If

            If RewardObj.Approved_Document(txtRewardNo.Text) = True Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Tha data have been successfully approved."), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If

            lblLastModified.Text = RewardObj.Get_last_modified(txtRewardNo.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any change of the selected unit marks the document modified, including the one made in
    ''' btnEdit_Click.
    ''' </summary>
    Private Sub cboUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUnit.SelectedIndexChanged
        _Modified = True
    End Sub
End Class
