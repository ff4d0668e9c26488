Partial Public Class frmPromStep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when a step row is added. It returns False after a message when input is
    ''' rejected, and in that case no new row remains in the grid.
    ''' </summary>
    Private Function AddToStepGrid() As Boolean
        '-------------Get Data--------------'
        Dim _BreakQty As Integer
        ' _factor is only assigned in quantity mode, so in amount mode it keeps the Integer
        ' default of 0. There it only multiplies a break quantity that is also 0.
        Dim _factor As Integer
        Dim _BreakAmt As Double
        If lbBreakBy.Tag.StartsWith("Q") Then
            ' Convert.ToInt32 throws on blank text or text such as "2.5". The exception reaches
            ' the Catch in btnAddToStep_Click before any row has been inserted, so there is
            ' nothing to undo.
            _BreakQty = Convert.ToInt32(txtBreakQty.Text)
            _BreakAmt = 0
        Else
            _BreakQty = 0
            ' In amount mode the quantity is 0, so the duplicate search only compares BreakAmt.
            ' DuplicateStep makes the same mode test on lbBreakBy.Tag.
            _BreakAmt = Convert.ToDouble(txtBreakAmt.Text)
        End If

        ' Each of these holds a slot's quantity in the chosen unit, before it is multiplied by
        ' that slot's unit factor.
        Dim _FreeQty1, _FreeQty2, _FreeQty3, _FreeQty4 As Integer

        ' The factor has to be known before the duplicate check, because DuplicateStep compares
        ' against colBreakQty, which holds base units.
        If lbBreakBy.Tag.StartsWith("Q") Then
            ' Only the item-based codes look up a unit factor. Group codes and PPL count in plain
            ' units with factor 1.
            Select Case _promtype
                Case "DCI", "FRI", "DSI", "POI", "PUI"
                    ' An item break needs a unit, because the factor comes from the item and unit
                    ' pair. This check runs before any row is inserted, so nothing needs removing.
                    If ComboBreakQtyUnit.SelectedValue = Nothing Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Unit", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ComboBreakQtyUnit.Focus()
                        Return False
                    End If
                    ' This is the factor of the chosen unit for this item. With a unit of 12, an
                    ' entered 3 is checked as 36.
                    _factor = UnitItemObj.GetUnitFactor(lbItemCode.Text, CStr(ComboBreakQtyUnit.SelectedValue))
                Case "DCG", "FRG", "DSG", "POG", "PUG"
                    _factor = 1
                Case "PPL"
                    _factor = 1
            End Select
        End If
        '---Check Duplicate Data-------'
        If DuplicateStep(_BreakQty * _factor, _BreakAmt) Then
            ' Breaks are compared in base units, so 1 of a 12-piece unit and 12 of a 1-piece unit
            ' count as the same step. The binary search in DuplicateStep only works because every
            ' successful add ends by sorting the step rows.
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Duplicate step."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' Focus returns to whichever break box the current mode uses, so the value can be
            ' entered again.
            If lbBreakBy.Tag.StartsWith("Q") Then
                DataModule.SetSelection(txtBreakQty)
            Else
                DataModule.SetSelection(txtBreakAmt)
            End If
            ' The method returns before the insert, so the grid is unchanged.
            Return False
        End If

        '---Add Data To Grid-----------'
        With StepGrid
            ' Int16 caps row indexes at 32767, the same limit DuplicateStep has.
            Dim RowIndex As Int16
            RowIndex = .Rows.Count - 1
            ' New steps go just above the last row, which stays as a trailing row and is never
            ' sorted or removed. With a header, two steps and the trailing row, Count is 4, so the
            ' new row lands at index 3.
            .Rows.Insert(RowIndex)

            ' This is a provisional number taken from the insert position. UpdateSeq runs only
            ' after the sort, when the final row order is known.
            .Item(RowIndex, "colStep") = RowIndex

            If lbBreakBy.Tag.StartsWith("Q") Then
                ' The display keeps the number as entered plus the unit name, while colBreakQty
                ' below holds the base amount.
                .Item(RowIndex, "colBreakQtyDisplay") = _BreakQty.ToString & " " & UnitObj.GetUnitName(CStr(ComboBreakQtyUnit.SelectedValue))
                Select Case _promtype
                    Case "DCI", "FRI", "DSI", "POI", "PUI"
                        ' This repeats the lookup made before the duplicate check with the same
                        ' inputs, so the stored factor equals the one the search used.
                        _factor = UnitItemObj.GetUnitFactor(lbItemCode.Text, CStr(ComboBreakQtyUnit.SelectedValue))
                    Case "DCG", "FRG", "DSG", "POG", "PUG"
                        _factor = 1
                    Case "PPL"
                        _factor = 1
                End Select
                ' The break is stored in base units. For example, 3 entered with factor 12 stores
                ' 36, while the display column keeps "3" and the unit name.
                .Item(RowIndex, "colBreakQty") = _BreakQty * _factor
                ' The unit code and factor stay with the row so that StepGrid_DoubleClick can
                ' divide the base quantity back into the entered unit.
                .Item(RowIndex, "colBreakUnit") = ComboBreakQtyUnit.SelectedValue
                .Item(RowIndex, "colBreakFactor") = _factor
            Else
                ' A quantity and factor of zero mark an amount step, and colBreakUnit is left
                ' unwritten.
                .Item(RowIndex, "colBreakQty") = 0
                .Item(RowIndex, "colBreakFactor") = 0
                ' In amount mode the quantity and factor are 0 and the amount is held as a number
                ' rounded to four decimals, so the sort below orders steps by value.
                .Item(RowIndex, "colBreakAmt") = Math.Round(CV.Double(txtBreakAmt.Text), 4)
            End If
            ' Each discount level is stored as a number read from its box.
            ' txtDiscPerLevel_TextChanged empties disabled levels 2 and 3, so they hold no
            ' leftover text.
            .Item(RowIndex, "colDiscPerLevel1") = CV.Double(txtDiscPerLevel1.Text)
            .Item(RowIndex, "colDiscPerLevel2") = CV.Double(txtDiscPerLevel2.Text)
            .Item(RowIndex, "colDiscPerLevel3") = CV.Double(txtDiscPerLevel3.Text)
            ' Unlike the percent levels, the baht discount is stored as text in a fixed
            ' four-decimal form, so 5 is stored as "5.0000".
            .Item(RowIndex, "colDiscBaht") = Format(CV.Double(txtDiscBaht.Text), "###0.0000")

            ' The free-group entry and the four item slots are exclusive.
            ' chbFreeGroup_CheckedChanged enables one area and disables the other, and only one
            ' branch is written here.
            If chbFreeGroup.Checked Then
                ' A free-group step never carries the free-for-all-items flag.
                .Item(RowIndex, "colFree4Item") = False
                ' ToUpper makes this PPL test case-insensitive.
                If _promtype.ToUpper() = "PPL" Then
                    ' For PPL, slot 1 holds the price list number with quantity 0 and factor 1.
                    ' Nothing is written when the number is blank.
                    If txtPriceListNo.Text <> "" Then
                        _FreeQty1 = 0
                        _factor = 1
                        .Item(RowIndex, "colFreeItemCode1") = txtPriceListNo.Text
                        ' With a quantity of 0, the display reads as the price list number
                        ' followed by " = 0".
                        .Item(RowIndex, "colFreeQtyDisplay1") = txtPriceListNo.Text & " = " & _FreeQty1.ToString("##0")
                        .Item(RowIndex, "colFreeQty1") = _FreeQty1 * _factor
                        .Item(RowIndex, "colFreeUnit1") = ""
                        .Item(RowIndex, "colFreeFactor1") = _factor
                        .Item(RowIndex, "colGLAccount1") = txtPriceListGLAccount.Text
                        ' Flagging the row as a free group makes StepGrid_DoubleClick and
                        ' ShowPromotionStep read only slot 1 for it.
                        .Item(RowIndex, "colFreeGroup") = True
                    End If
                Else
                    If txtFreeGroupCode.Text <> "" Then
                        ' A free group code needs a non-zero quantity. A blank code adds no free
                        ' entry and raises no error.
                        If CV.Integer(txtFreeGroupQty.Text) = 0 Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Group Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            txtFreeGroupCode.Focus()
                            ' Every validation failure after the insert removes the new row before
                            ' returning, so a rejected step leaves no partial row behind.
                            StepGrid.RemoveItem(RowIndex)
                            Return False
                        End If
                        ' Groups use factor 1, so the stored quantity equals the entered one. For
                        ' example, 5 is stored as 5.
                        _FreeQty1 = CInt(txtFreeGroupQty.Text)
                        _factor = 1
                        .Item(RowIndex, "colFreeItemCode1") = txtFreeGroupCode.Text
                        .Item(RowIndex, "colFreeQtyDisplay1") = txtFreeGroupCode.Text & " = " & _FreeQty1.ToString("##0")
                        .Item(RowIndex, "colFreeQty1") = _FreeQty1 * _factor
                        .Item(RowIndex, "colFreeUnit1") = ""
                        .Item(RowIndex, "colFreeFactor1") = _factor
                        .Item(RowIndex, "colGLAccount1") = txtFreeGroupGLAccount.Text
                        .Item(RowIndex, "colFreeGroup") = True
                    End If
                End If
            Else
                ' The free-for-all-items flag comes from its checkbox only on item-slot steps.
                .Item(RowIndex, "colFree4Item") = chbFreeAllItem.Checked
                ' Each of the four free slots is independent, and a blank item code skips its
                ' slot. A filled slot needs a non-zero quantity and a unit.
                If txtFreeItem1.Text <> "" Then
                    ' The quantity is checked before the unit, so a slot missing both reports the
                    ' quantity first.
                    If CV.Integer(txtFreeQty1.Text) = 0 Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Qty1", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtFreeQty1.Focus()
                        ' A failing slot removes the whole row, including slots already written.
                        ' Because ClearPromStep only runs on success, the entry fields keep their
                        ' text and only the bad slot needs correcting.
                        StepGrid.RemoveItem(RowIndex)
                        Return False
                    End If
                    If ComboFreeUnit1.SelectedValue = Nothing Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Unit1", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ComboFreeUnit1.Focus()
                        StepGrid.RemoveItem(RowIndex)
                        Return False
                    End If
                    _FreeQty1 = CInt(txtFreeQty1.Text)
                    ' _factor is reused for each slot. The break factor was already written to
                    ' colBreakFactor above, so overwriting it here does not change the row.
                    _factor = UnitItemObj.GetUnitFactor(txtFreeItem1.Text, CStr(ComboFreeUnit1.SelectedValue))
                    .Item(RowIndex, "colFreeItemCode1") = txtFreeItem1.Text
                    .Item(RowIndex, "colFreeQtyDisplay1") = txtFreeItem1.Text & " = " & _FreeQty1.ToString() & " " & UnitObj.GetUnitName(CStr(ComboFreeUnit1.SelectedValue))
                    ' The free quantity is stored in base units. For example, 2 entered with
                    ' factor 24 stores 48.
                    .Item(RowIndex, "colFreeQty1") = _FreeQty1 * _factor
                    .Item(RowIndex, "colFreeUnit1") = ComboFreeUnit1.SelectedValue
                    .Item(RowIndex, "colFreeFactor1") = _factor
                    .Item(RowIndex, "colGLAccount1") = txtGLAccount1.Text
                    ' Each filled slot sets colFreeGroup to False. When all four codes are blank,
                    ' this cell is never written.
                    .Item(RowIndex, "colFreeGroup") = False
                End If


                ' Slots 2 to 4 follow slot 1 exactly, each with its own boxes, combo and columns.
                If txtFreeItem2.Text <> "" Then
                    If CV.Integer(txtFreeQty2.Text) = 0 Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Qty2", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtFreeQty2.Focus()
                        StepGrid.RemoveItem(RowIndex)
                        Return False
                    End If
                    If ComboFreeUnit2.SelectedValue = Nothing Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Unit2", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ComboFreeUnit2.Focus()
                        StepGrid.RemoveItem(RowIndex)
                        Return False
                    End If
                    _FreeQty2 = CInt(txtFreeQty2.Text)
                    _factor = UnitItemObj.GetUnitFactor(txtFreeItem2.Text, CStr(ComboFreeUnit2.SelectedValue))
                    .Item(RowIndex, "colFreeItemCode2") = txtFreeItem2.Text
                    .Item(RowIndex, "colFreeQtyDisplay2") = txtFreeItem2.Text & " = " & _FreeQty2.ToString() & " " & UnitObj.GetUnitName(CStr(ComboFreeUnit2.SelectedValue))
                    .Item(RowIndex, "colFreeQty2") = _FreeQty2 * _factor
                    .Item(RowIndex, "colFreeUnit2") = ComboFreeUnit2.SelectedValue
                    .Item(RowIndex, "colFreeFactor2") = _factor
                    .Item(RowIndex, "colGLAccount2") = txtGLAccount2.Text
                    .Item(RowIndex, "colFreeGroup") = False
                End If

                If txtFreeItem3.Text <> "" Then
                    If CV.Integer(txtFreeQty3.Text) = 0 Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Qty3", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtFreeQty3.Focus()
                        StepGrid.RemoveItem(RowIndex)
                        Return False
                    End If
                    If ComboFreeUnit3.SelectedValue = Nothing Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Unit3", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ComboFreeUnit3.Focus()
                        StepGrid.RemoveItem(RowIndex)
                        Return False
                    End If
                    _FreeQty3 = CInt(txtFreeQty3.Text)
                    _factor = UnitItemObj.GetUnitFactor(txtFreeItem3.Text, CStr(ComboFreeUnit3.SelectedValue))
                    .Item(RowIndex, "colFreeItemCode3") = txtFreeItem3.Text
                    .Item(RowIndex, "colFreeQtyDisplay3") = txtFreeItem3.Text & " = " & _FreeQty3.ToString() & " " & UnitObj.GetUnitName(CStr(ComboFreeUnit3.SelectedValue))
                    .Item(RowIndex, "colFreeQty3") = _FreeQty3 * _factor
                    .Item(RowIndex, "colFreeUnit3") = ComboFreeUnit3.SelectedValue
                    .Item(RowIndex, "colFreeFactor3") = _factor
                    .Item(RowIndex, "colGLAccount3") = txtGLAccount3.Text
                    .Item(RowIndex, "colFreeGroup") = False
                End If

                If txtFreeItem4.Text <> "" Then
                    If CV.Integer(txtFreeQty4.Text) = 0 Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Qty4", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtFreeQty4.Focus()
                        StepGrid.RemoveItem(RowIndex)
                        Return False
                    End If
                    If ComboFreeUnit4.SelectedValue = Nothing Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Unit4", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ComboFreeUnit4.Focus()
                        StepGrid.RemoveItem(RowIndex)
                        Return False
                    End If
                    _FreeQty4 = CInt(txtFreeQty4.Text)
                    _factor = UnitItemObj.GetUnitFactor(txtFreeItem4.Text, CStr(ComboFreeUnit4.SelectedValue))
                    .Item(RowIndex, "colFreeItemCode4") = txtFreeItem4.Text
                    .Item(RowIndex, "colFreeQtyDisplay4") = txtFreeItem4.Text & " = " & _FreeQty4.ToString() & " " & UnitObj.GetUnitName(CStr(ComboFreeUnit4.SelectedValue))
                    .Item(RowIndex, "colFreeQty4") = _FreeQty4 * _factor
                    .Item(RowIndex, "colFreeUnit4") = ComboFreeUnit4.SelectedValue
                    .Item(RowIndex, "colFreeFactor4") = _factor
                    .Item(RowIndex, "colGLAccount4") = txtGLAccount4.Text
                    .Item(RowIndex, "colFreeGroup") = False
                End If
            End If


            ' Points are written only for these four types. Other types leave colPoint empty.
            If _promtype = "POI" Or _promtype = "POG" Or _promtype = "DSI" Or _promtype = "DSG" Then
                ' Load shows GroupPoint for exactly these four types, so txtPoint only takes input
                ' for the types whose point is stored.
                .Item(RowIndex, "colPoint") = CV.Double(txtPoint.Text)
            End If

            'Sort By Break Qty

            If lbBreakBy.Tag.StartsWith("Q") Then
                ' The range spans only the key column over the step rows, so the rows are ordered
                ' by that column alone.
                Dim RangeCount As C1.Win.C1FlexGrid.CellRange
                ' The sort covers rows 1 to Count-2 only, leaving the header and the trailing row
                ' in place.
                RangeCount = StepGrid.GetCellRange(1, StepGrid.Cols("colBreakQty").Index, (StepGrid.Rows.Count - 2), StepGrid.Cols("colBreakQty").Index)
                .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, RangeCount)
            Else
                ' Amount steps sort on colBreakAmt. It holds rounded numbers rather than text, so
                ' ascending order follows their value.
                Dim RangeCount As C1.Win.C1FlexGrid.CellRange
                RangeCount = StepGrid.GetCellRange(1, StepGrid.Cols("colBreakAmt").Index, (StepGrid.Rows.Count - 2), StepGrid.Cols("colBreakAmt").Index)
                .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, RangeCount)
            End If

            ' Renumbering replaces the provisional step numbers. For example, breaks added as 24
            ' and then 12 end with 12 as step 1 and 24 as step 2.
            UpdateSeq()

            Return True
        End With
    End Function

    ''' <summary>
    ''' Removes the current step row and shifts the step numbers below it down by one, which relies
    ''' on the numbers being consecutive.
    ''' </summary>
    Private Sub RemoveStep()
        Dim RowIndex As Int16
        Dim I As Int16
        Dim NewStep As Int16
        With StepGrid
            ' The current grid row is the one removed. StepGrid_DoubleClick relies on this still
            ' being the row it has just copied into the fields.
            RowIndex = .Row
            ' Two rows means only the header and the trailing row remain, so there is no step to
            ' remove.
            If .Rows.Count = 2 Then
                Exit Sub
            End If

            ' The trailing row is not a step and is never removed.
            If RowIndex = .Rows.Count - 1 Then
                Exit Sub
            End If
            ' After the removal, the rows that were below RowIndex now start at RowIndex.
            .RemoveItem(RowIndex)

            ' Rows below the removed one each move up by one step number. The loop stops before
            ' the trailing row.
            For I = RowIndex To .Rows.Count - 2
                ' For example, with steps 1 to 4 and step 2 removed, the old steps 3 and 4 sit at
                ' rows 2 and 3 and are renumbered 2 and 3.
                NewStep = CShort(.Item(I, "colStep") - 1)
                .Item(I, "colStep") = NewStep
            Next
        End With
    End Sub



#Region "Events"
    ''' <summary>
    ''' The caller sets the labels (promotion, item, Break By and Disc For with their tags),
    ''' PromotionType, PerCS and rGroupPermission before showing. Break By "Q" takes a quantity in
    ''' a unit, "A" an amount; each type opens the parts of a step it uses, as frmViewStep shows
    ''' them: discounts (DC, PU), free goods (FR, PU), points (PO, DS), a price list (PPL).
    ''' </summary>
    Private Sub frmPromStep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The wait cursor covers the unit and step queries and is reset after ShowPromotionStep.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ClearPromStep()
        ' Per-case discounting is shown from PerCS, which therefore has to be set before the form
        ' loads.
        chkDiscPerPC.Checked = _percs

        ' The tag of lbBreakBy, not its text, selects the mode, and only the matching break box is
        ' enabled.
        If lbBreakBy.Tag.StartsWith("Q") Then
            txtBreakQty.Enabled = True
            ComboBreakQtyUnit.Enabled = True
            txtBreakAmt.Enabled = False
            ' LoadUnitToCombo decides from the type whether the item's units or the group's units
            ' are loaded.
            LoadUnitToCombo(ComboBreakQtyUnit, lbItemCode.Text)
            ' Binding the data source can select a unit. Clearing the selection makes the user
            ' pick one, which AddToStepGrid requires for item types.
            ComboBreakQtyUnit.SelectedIndex = -1
        Else
            txtBreakQty.Enabled = False
            ComboBreakQtyUnit.Enabled = False
            txtBreakAmt.Enabled = True
        End If

        ' Load matches the type without regard to case, but LoadUnitToCombo, AddToStepGrid and
        ' Show_TotalUnit compare the exact uppercase codes.
        Select Case _promtype.ToUpper
            Case "DCI", "DCG", "PUI", "PUG"
                GroupDiscount.Enabled = True
                ' Disc For "P" takes percent levels, "B" a baht amount.
                txtDiscPerLevel1.Enabled = lbDiscFor.Tag.StartsWith("P")
                ' Levels 2 and 3 start disabled, and txtDiscPerLevel_TextChanged opens each one as
                ' the level before it is filled.
                txtDiscPerLevel2.Enabled = False
                txtDiscPerLevel3.Enabled = False
                txtDiscBaht.Enabled = Not lbDiscFor.Tag.StartsWith("P")
                ' Only PUI and PUG open the free-goods panel next to the discount. The free-group
                ' checkbox stays locked for them.
                pnl_FreeGroup.Enabled = _promtype.ToUpper.StartsWith("PU")
                chbFreeGroup.Enabled = False
            Case "FRI", "FRG"
                GroupDiscount.Enabled = False
                pnl_FreeGroup.Enabled = True
                ' Free-goods types can switch between a free group and the item slots.
                chbFreeGroup.Enabled = True
            Case "POI", "POG", "DSI", "DSG"
                GroupDiscount.Enabled = False
                pnl_FreeGroup.Enabled = False
                chbFreeGroup.Enabled = False
                ' These are the four types for which AddToStepGrid writes colPoint.
                GroupPoint.Visible = True
                If lbDiscFor.Tag.StartsWith("P") Then lbPoint.Text = "Point (%)"
            Case "PPL"
                GroupDiscount.Enabled = False
                GroupBoxFreeItem.Visible = False
                GroupBoxFreeGroup.Visible = False
                GroupBoxPriceList.Visible = True
                ' A price list step is stored as its free group slot.
                chbFreeGroup.Checked = True
                chbFreeGroup.Enabled = False
        End Select
        ' The handler is called directly because setting Checked only raises CheckedChanged when
        ' the value changes. This makes the group boxes match the checkbox for every type.
        chbFreeGroup_CheckedChanged(chbFreeGroup, EventArgs.Empty)

        ' These login groups keep the buttons as they are. Every other group gets Save, Add and
        ' Remove from its permission record, so rGroupPermission must be set before Load.
        Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
            Case "melvero", "admin", "administrator", "administrators"
            Case Else
                ' Either create or modify rights are enough to edit steps. With neither right, all
                ' three editing buttons are disabled.
                btnSave.Enabled = (_rGroupPermission.Created = RecordPermission.Allow OrElse _rGroupPermission.Modified = RecordPermission.Allow)
                btnAddToStep.Enabled = btnSave.Enabled
                btnRemoveStep.Enabled = btnSave.Enabled
        End Select

        ' Existing steps load last, after the mode and type settings above, because
        ' ShowPromotionStep reads lbBreakBy.Tag.
        ShowPromotionStep()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A step needs its break: a quantity above zero with a unit, or an amount above zero. The
    ''' rest (free quantities and units, duplicates) is checked by AddToStepGrid.
    ''' </summary>
    Friend Function Check_Break() As Boolean
        ' This only checks that the break is above zero. AddToStepGrid parses the same text again
        ' itself.
        If lbBreakBy.Tag.StartsWith("Q") Then
            If CV.Integer(txtBreakQty.Text) <= 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Break Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtBreakQty.Focus()
                Return False
            End If
        Else
            If CV.Double(txtBreakAmt.Text) <= 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Break Amt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtBreakAmt.Focus()
                Return False
            End If
        End If
        Return True
    End Function
    Private Sub btnAddToStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToStep.Click
        ' Check_Break runs outside the Try. AddToStepGrid runs inside it, so a conversion or
        ' lookup failure shows its message instead of leaving the click handler.
        If Not Check_Break() Then Exit Sub
        Try
            If AddToStepGrid() Then
                ' The fields are cleared only on success, so a rejected step keeps its input for
                ' correction.
                ClearPromStep()
                If lbBreakBy.Tag.StartsWith("Q") Then txtBreakQty.Focus() Else txtBreakAmt.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddToStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnRemoveStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveStep.Click
        RemoveStep()
    End Sub
    ''' <summary>
    ''' OK hands the steps in the grid to frmSetupProm, which saves them.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub StepGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StepGrid.Click
        ' Only a step row can be removed: not the heading nor the trailing row.
        btnRemoveStep.Enabled = (StepGrid.Row > 0 AndAlso StepGrid.Row < StepGrid.Rows.Count - 1)
    End Sub
    ''' <summary>
    ''' Moves the double-clicked step back into the entry fields and out of the grid until it is
    ''' added again.
    ''' </summary>
    Private Sub StepGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles StepGrid.DoubleClick
        ' The same row bounds as in StepGrid_Click apply, so the header and the trailing row are
        ' ignored.
        Dim RowIndex As Integer = StepGrid.Row
        If RowIndex <= 0 OrElse RowIndex >= StepGrid.Rows.Count - 1 Then Exit Sub
        Try
            ClearPromStep()
            With StepGrid
                If lbBreakBy.Tag.StartsWith("Q") Then
                    ' The base quantity is divided back by its factor, so 36 with factor 12
                    ' refills the box with 3. A zero factor refills the raw stored value.
                    Dim factor As Double = CV.Double(.Item(RowIndex, "colBreakFactor"))
                    txtBreakQty.Text = CStr(IIf(factor > 0, CV.Double(.Item(RowIndex, "colBreakQty")) / factor, .Item(RowIndex, "colBreakQty")))
                    ' Setting the unit can raise the combo's change events, and these refresh the
                    ' base total through Show_TotalUnit.
                    ComboBreakQtyUnit.SelectedValue = CV.String(.Item(RowIndex, "colBreakUnit"))
                Else
                    txtBreakAmt.Text = CV.String(.Item(RowIndex, "colBreakAmt"))
                End If
                txtDiscPerLevel1.Text = CV.String(.Item(RowIndex, "colDiscPerLevel1"))
                txtDiscPerLevel2.Text = CV.String(.Item(RowIndex, "colDiscPerLevel2"))
                txtDiscPerLevel3.Text = CV.String(.Item(RowIndex, "colDiscPerLevel3"))
                txtDiscBaht.Text = CV.String(.Item(RowIndex, "colDiscBaht"))
                ' The point value is refilled for every type, even where GroupPoint is hidden.
                txtPoint.Text = CV.String(.Item(RowIndex, "colPoint"))
                ' colFreeGroup decides which entry area the row's free goods go back into.
                If CV.Boolean(.Item(RowIndex, "colFreeGroup")) Then
                    If _promtype.ToUpper = "PPL" Then
                        txtPriceListNo.Text = CV.String(.Item(RowIndex, "colFreeItemCode1"))
                        lblPriceListDesc.Text = PriceListObj.GetPriceListDesc(txtPriceListNo.Text)
                        txtPriceListGLAccount.Text = CV.String(.Item(RowIndex, "colGLAccount1"))
                    Else
                        ' Checking the box first enables the free-group box through
                        ' chbFreeGroup_CheckedChanged.
                        chbFreeGroup.Checked = True
                        txtFreeGroupCode.Text = CV.String(.Item(RowIndex, "colFreeItemCode1"))
                        lblFreeGroupDesc.Text = PromObj.GetPromGroupDesc(txtFreeGroupCode.Text)
                        ' Group quantities were stored with factor 1, so the stored value is the
                        ' one that was entered.
                        txtFreeGroupQty.Text = CV.String(.Item(RowIndex, "colFreeQty1"))
                        txtFreeGroupGLAccount.Text = CV.String(.Item(RowIndex, "colGLAccount1"))
                    End If
                Else
                    ' When the checkbox is disabled, its state is left as Load set it.
                    If chbFreeGroup.Enabled Then chbFreeGroup.Checked = False
                    chbFreeAllItem.Checked = CV.Boolean(.Item(RowIndex, "colFree4Item"))
                    ' Each slot's controls are found by building their names from the slot number.
                    ' They must be direct children of GroupBoxFreeItem, the collection searched by
                    ' name.
                    For i As Integer = 1 To 4
                        Dim xCode As String = CV.String(.Item(RowIndex, "colFreeItemCode" & i))
                        If xCode = "" Then Continue For
                        Dim txtItem As TextBox = CType(GroupBoxFreeItem.Controls("txtFreeItem" & i), TextBox)
                        Dim cboUnit As ComboBox = CType(GroupBoxFreeItem.Controls("ComboFreeUnit" & i), ComboBox)
                        Dim factor As Double = CV.Double(.Item(RowIndex, "colFreeFactor" & i))
                        txtItem.Text = xCode
                        CType(GroupBoxFreeItem.Controls("lbFreeItemDesc" & i), Label).Text = ProdObj.GetProductName(xCode)
                        ' The units are bound before the stored unit is selected, because a value
                        ' can only be selected once it is in the list.
                        LoadUnitToCombo(cboUnit, xCode)
                        cboUnit.SelectedValue = CV.String(.Item(RowIndex, "colFreeUnit" & i))
                        ' This works like the break: 48 with factor 24 refills the box with 2.
                        CType(GroupBoxFreeItem.Controls("txtFreeQty" & i), TextBox).Text = CStr(IIf(factor > 0, CV.Double(.Item(RowIndex, "colFreeQty" & i)) / factor, .Item(RowIndex, "colFreeQty" & i)))
                        CType(GroupBoxFreeItem.Controls("txtGLAccount" & i), TextBox).Text = CV.String(.Item(RowIndex, "colGLAccount" & i))
                    Next
                End If
            End With
            ' The row leaves the grid only after every field has been filled, so an exception
            ' above keeps it. RemoveStep removes StepGrid.Row, which is still the double-clicked
            ' row.
            RemoveStep()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StepGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the break in base units: the quantity times the chosen unit's factor.
    ''' </summary>
    Private Sub Show_TotalUnit()
        ' LoadUnitToCombo sets LoadedFinish once binding is complete. Until then, or while no unit
        ' is chosen, both labels stay blank.
        If Not LoadedFinish OrElse ComboBreakQtyUnit.SelectedValue Is Nothing Then
            lbFactor.Text = ""
            LbTotalUnit.Text = ""
            Exit Sub
        End If
        ' Group types and PPL keep factor 1, as AddToStepGrid does.
        Dim factor As Integer = 1
        Select Case _promtype
            Case "DCI", "FRI", "DSI", "POI", "PUI"
                factor = UnitItemObj.GetUnitFactor(lbItemCode.Text, CStr(ComboBreakQtyUnit.SelectedValue))
        End Select
        lbFactor.Text = CStr(factor)
        ' For example, 3 with factor 12 shows 36, the value AddToStepGrid would store in
        ' colBreakQty.
        LbTotalUnit.Text = CStr(CV.Integer(txtBreakQty.Text) * factor)
    End Sub
    ''' <summary>
    ''' Both selection events and the quantity text lead to the same refresh.
    ''' </summary>
    Private Sub ComboBreakQtyUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBreakQtyUnit.SelectedIndexChanged
        Show_TotalUnit()
    End Sub
    Private Sub ComboBreakQtyUnit_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBreakQtyUnit.SelectedValueChanged
        Show_TotalUnit()
    End Sub
    Private Sub txtBreakQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBreakQty.TextChanged
        Show_TotalUnit()
    End Sub
    ''' <summary>
    ''' The discount levels cascade: a level opens only when the one before it holds a percent.
    ''' </summary>
    Private Sub txtDiscPerLevel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscPerLevel1.TextChanged, txtDiscPerLevel2.TextChanged, txtDiscPerLevel3.TextChanged
        ' While level 1 is disabled, levels 2 and 3 keep the state Load gave them.
        If Not txtDiscPerLevel1.Enabled Then Exit Sub
        ' Clearing a level's text raises this handler again, so the cascade runs downward.
        ' Emptying level 1 disables and clears level 2, and that in turn disables and clears level
        ' 3.
        txtDiscPerLevel2.Enabled = CV.Double(txtDiscPerLevel1.Text) > 0
        If Not txtDiscPerLevel2.Enabled Then txtDiscPerLevel2.Text = ""
        txtDiscPerLevel3.Enabled = CV.Double(txtDiscPerLevel2.Text) > 0
        If Not txtDiscPerLevel3.Enabled Then txtDiscPerLevel3.Text = ""
    End Sub

    ''' <summary>
    ''' Enter moves on; the quantities take whole numbers, amounts, percents and points decimals.
    ''' </summary>
    Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBreakQty.KeyPress, txtBreakAmt.KeyPress, txtDiscBaht.KeyPress, _
            txtDiscPerLevel1.KeyPress, txtDiscPerLevel2.KeyPress, txtDiscPerLevel3.KeyPress, txtFreeQty1.KeyPress, txtFreeQty2.KeyPress, txtFreeQty3.KeyPress, txtFreeQty4.KeyPress, _
            txtPoint.KeyPress, txtRewardQty.KeyPress
        ' Enter (13) is swallowed and focus moves forward through tab stops, into nested
        ' containers, wrapping at the end.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
            Exit Sub
        End If
        ' The box name chooses the filter: the quantity boxes pass False and all the others pass
        ' True.
        Select Case CType(sender, Control).Name
            Case "txtBreakQty", "txtFreeQty1", "txtFreeQty2", "txtFreeQty3", "txtFreeQty4", "txtRewardQty"
                FilterNumeric(sender, e, False)
            Case Else
                FilterNumeric(sender, e, True)
        End Select
    End Sub
    Private Sub Combo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBreakQtyUnit.KeyPress, ComboFreeUnit1.KeyPress, _
            ComboFreeUnit2.KeyPress, ComboFreeUnit3.KeyPress, ComboFreeUnit4.KeyPress, ComboRewardUnit.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' _promtype may still be Nothing when this first runs, and then the non-PPL branch applies.
    ''' </summary>
    Private Sub chbFreeGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbFreeGroup.CheckedChanged
        If _promtype IsNot Nothing AndAlso _promtype.ToUpper = "PPL" Then
            ' Load hides the item and group boxes for PPL, so only the price list box follows the
            ' checkbox.
            GroupBoxPriceList.Enabled = chbFreeGroup.Checked
        Else
            ' For every other type the free group and the item slots are exclusive, matching the
            ' branch AddToStepGrid writes.
            GroupBoxFreeGroup.Enabled = chbFreeGroup.Checked
            GroupBoxFreeItem.Enabled = Not chbFreeGroup.Checked
        End If
    End Sub

    ''' <summary>
    ''' The slot number i, from 1 to 4, picks the matching controls by name.
    ''' </summary>
    Private Sub FreeItem_Lookup(ByVal i As Integer)
        Dim txtItem As TextBox = CType(GroupBoxFreeItem.Controls("txtFreeItem" & i), TextBox)
        Try
            Dim frm As New frmLookupProduct
            With frm
                ' The Tag "Product" and the current text are passed to the lookup before it opens.
                .Tag = "Product"
                .LookupFor = txtItem.Text
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtItem.Text = .LookupSelected
                    ' A chosen item also loads its name and units, and then focus moves to its
                    ' quantity.
                    FreeItem_Show(i)
                    CType(GroupBoxFreeItem.Controls("txtFreeQty" & i), TextBox).Focus()
                Else
                    txtItem.Focus()
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupFreeItem" & i, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the free item's name and loads its units; an unknown code clears both.
    ''' </summary>
    Private Sub FreeItem_Show(ByVal i As Integer)
        Dim txtItem As TextBox = CType(GroupBoxFreeItem.Controls("txtFreeItem" & i), TextBox)
        Dim cboUnit As ComboBox = CType(GroupBoxFreeItem.Controls("ComboFreeUnit" & i), ComboBox)
        CType(GroupBoxFreeItem.Controls("lbFreeItemDesc" & i), Label).Text = ProdObj.GetProductName(txtItem.Text)
        LoadUnitToCombo(cboUnit, txtItem.Text)
        ' No unit is preselected, so the user must pick one before AddToStepGrid accepts the slot.
        cboUnit.SelectedIndex = -1
    End Sub
    Private Sub btnLookupFreeItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreeItem1.Click, btnLookupFreeItem2.Click, btnLookupFreeItem3.Click, btnLookupFreeItem4.Click
        ' The slot number comes from the button name's suffix, so btnLookupFreeItem3 gives 3.
        FreeItem_Lookup(CInt(CType(sender, Control).Name.Substring("btnLookupFreeItem".Length)))
    End Sub
    Private Sub txtFreeItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFreeItem1.KeyDown, txtFreeItem2.KeyDown, txtFreeItem3.KeyDown, txtFreeItem4.KeyDown
        ' F2 opens the lookup for the slot number taken from the text box name.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            FreeItem_Lookup(CInt(CType(sender, Control).Name.Substring("txtFreeItem".Length)))
        End If
    End Sub
    Private Sub txtFreeItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreeItem1.KeyPress, txtFreeItem2.KeyPress, txtFreeItem3.KeyPress, txtFreeItem4.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Dim i As Integer = CInt(CType(sender, Control).Name.Substring("txtFreeItem".Length))
            ' Enter loads the item only when there is text, but focus always moves to the
            ' quantity.
            If CType(sender, TextBox).TextLength > 0 Then FreeItem_Show(i)
            CType(GroupBoxFreeItem.Controls("txtFreeQty" & i), TextBox).Focus()
        End If
    End Sub

    Private Sub btnFreeGroupLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreeGroupLookup.Click
        Try
            Dim fLookup As New frmLookupGroup()
            ' A cancelled lookup leaves the code unchanged and returns focus to it.
            If fLookup.ShowDialog() = DialogResult.OK Then
                txtFreeGroupCode.Text = fLookup.GroupCode
                lblFreeGroupDesc.Text = PromObj.GetPromGroupDesc(txtFreeGroupCode.Text)
                txtFreeGroupQty.Focus()
            Else
                txtFreeGroupCode.Focus()
            End If
            fLookup.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnFreeGroupLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFreeGroupCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFreeGroupCode.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            ' F2 reuses the lookup button's handler, while Enter only refreshes the description.
            btnFreeGroupLookup_Click(Me, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Enter Then
            lblFreeGroupDesc.Text = PromObj.GetPromGroupDesc(txtFreeGroupCode.Text)
        End If
    End Sub
    Private Sub btnNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewGroup.Click
        Try
            Dim frm As New frmEntryGroup
            ' NewRow set to True with an empty code opens the group form for a new group. On OK,
            ' the code it returns fills the field.
            frm.NewRow = True
            frm.GroupCode = ""
            If frm.ShowDialog() = DialogResult.OK Then
                txtFreeGroupCode.Text = frm.GroupCode
                lblFreeGroupDesc.Text = PromObj.GetPromGroupDesc(txtFreeGroupCode.Text)
            End If
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnNewGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEditGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditGroup.Click
        ' Editing needs a code, and this is checked before the group form opens.
        If txtFreeGroupCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Group", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtFreeGroupCode.Focus()
            Exit Sub
        End If
        Try
            Dim frm As New frmEntryGroup
            frm.NewRow = False
            frm.GroupCode = txtFreeGroupCode.Text
            If frm.ShowDialog() = DialogResult.OK Then
                ' On OK, the code the group form holds is written back and its description is
                ' reloaded.
                txtFreeGroupCode.Text = frm.GroupCode
                lblFreeGroupDesc.Text = PromObj.GetPromGroupDesc(txtFreeGroupCode.Text)
            End If
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnLookupPriceList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupPriceList.Click
        Try
            Dim xFrmLookup As New frmLookupDiscount
            xFrmLookup.LookupName = "Group Price List"
            If xFrmLookup.ShowDialog() = DialogResult.OK Then
                txtPriceListNo.Text = xFrmLookup.LookupSelected
                lblPriceListDesc.Text = PriceListObj.GetPriceListDesc(txtPriceListNo.Text)
                txtPriceListGLAccount.Focus()
            End If
            xFrmLookup.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The reward comes from the reward promotions (frmLookupReward, the only reward lookup).
    ''' </summary>
    Private Sub btnLookupReward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupReward.Click
        Try
            Dim frm As New frmLookupReward
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The chosen reward promotion number becomes the reward code, and its name is
                ' shown.
                txtRewardCode.Text = frm.PromotionNo
                Show_RewardName()
                txtRewardQty.Focus()
            End If
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupReward", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_RewardName()
        Dim rHeader As New Reward.HEADER
        ' Get_Header is given the new header and the code, and the label then shows the header's
        ' RewardName.
        RewardObj.Get_Header(rHeader, txtRewardCode.Text)
        lbRewardName.Text = rHeader.RewardName
    End Sub
    Private Sub txtRewardCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRewardCode.KeyDown
        ' F2 opens the reward lookup, while Enter (handled in KeyPress) refreshes the name for a
        ' typed code.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupReward_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub txtRewardCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRewardCode.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Show_RewardName()
            txtRewardQty.Focus()
        End If
    End Sub
#End Region
End Class
