Partial Public Class frmPromStep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when a step row is added. It returns False after a message when input is
    ''' rejected, and in that case no new row remains in the grid.
    ''' </summary>
    Private Function AddToStepGrid() As Boolean
        '-------------Get Data--------------'
        Dim _BreakQty As Integer
        Dim _factor As Integer
        Dim _BreakAmt As Double
        If lbBreakBy.Tag.StartsWith("Q") Then
            _BreakQty = Convert.ToInt32(txtBreakQty.Text)
            _BreakAmt = 0
        Else
            _BreakQty = 0
            _BreakAmt = Convert.ToDouble(txtBreakAmt.Text)
        End If

        Dim _FreeQty1, _FreeQty2, _FreeQty3, _FreeQty4 As Integer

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
                    _factor = UnitItemObj.GetUnitFactor(lbItemCode.Text, CStr(ComboBreakQtyUnit.SelectedValue))
                Case "DCG", "FRG", "DSG", "POG", "PUG"
                    _factor = 1
                Case "PPL"
                    _factor = 1
            End Select
        End If
        '---Check Duplicate Data-------'
        If DuplicateStep(_BreakQty * _factor, _BreakAmt) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Duplicate step."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If lbBreakBy.Tag.StartsWith("Q") Then
                DataModule.SetSelection(txtBreakQty)
            Else
                DataModule.SetSelection(txtBreakAmt)
            End If
            Return False
        End If

        '---Add Data To Grid-----------'
        With StepGrid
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
                .Item(RowIndex, "colBreakQtyDisplay") = _BreakQty.ToString & " " & UnitObj.GetUnitName(CStr(ComboBreakQtyUnit.SelectedValue))
                Select Case _promtype
                    Case "DCI", "FRI", "DSI", "POI", "PUI"
                        _factor = UnitItemObj.GetUnitFactor(lbItemCode.Text, CStr(ComboBreakQtyUnit.SelectedValue))
                    Case "DCG", "FRG", "DSG", "POG", "PUG"
                        _factor = 1
                    Case "PPL"
                        _factor = 1
                End Select
                ' The break is stored in base units. For example, 3 entered with factor 12 stores
                ' 36, while the display column keeps "3" and the unit name.
                .Item(RowIndex, "colBreakQty") = _BreakQty * _factor
                .Item(RowIndex, "colBreakUnit") = ComboBreakQtyUnit.SelectedValue
                .Item(RowIndex, "colBreakFactor") = _factor
            Else
                .Item(RowIndex, "colBreakQty") = 0
                .Item(RowIndex, "colBreakFactor") = 0
                ' In amount mode the quantity and factor are 0 and the amount is held as text with
                ' four decimals, for example 1500 becomes "1500.0000".
                .Item(RowIndex, "colBreakAmt") = Format(CV.Double(txtBreakAmt.Text), "###0.0000")
            End If
            .Item(RowIndex, "colDiscPerLevel1") = CV.Double(txtDiscPerLevel1.Text)
            .Item(RowIndex, "colDiscPerLevel2") = CV.Double(txtDiscPerLevel2.Text)
            .Item(RowIndex, "colDiscPerLevel3") = CV.Double(txtDiscPerLevel3.Text)
            .Item(RowIndex, "colDiscBaht") = Format(CV.Double(txtDiscBaht.Text), "###0.0000")

            If chbFreeGroup.Checked Then
                ' A free-group step never carries the free-for-all-items flag.
                .Item(RowIndex, "colFree4Item") = False
                If _promtype.ToUpper() = "PPL" Then
                    ' For PPL, slot 1 holds the price list number with quantity 0 and factor 1.
                    ' Nothing is written when the number is blank.
                    If txtPriceListNo.Text <> "" Then
                        _FreeQty1 = 0
                        _factor = 1
                        .Item(RowIndex, "colFreeItemCode1") = txtPriceListNo.Text
                        .Item(RowIndex, "colFreeQtyDisplay1") = txtPriceListNo.Text & " = " & _FreeQty1.ToString("##0")
                        .Item(RowIndex, "colFreeQty1") = _FreeQty1 * _factor
                        .Item(RowIndex, "colFreeUnit1") = ""
                        .Item(RowIndex, "colFreeFactor1") = _factor
                        .Item(RowIndex, "colGLAccount1") = txtPriceListGLAccount.Text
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
                .Item(RowIndex, "colFree4Item") = chbFreeAllItem.Checked
                ' Each of the four free slots is independent, and a blank item code skips its
                ' slot. A filled slot needs a non-zero quantity and a unit.
                If txtFreeItem1.Text <> "" Then
                    If CV.Integer(txtFreeQty1.Text) = 0 Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Free Qty1", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtFreeQty1.Focus()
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
                    _factor = UnitItemObj.GetUnitFactor(txtFreeItem1.Text, CStr(ComboFreeUnit1.SelectedValue))
                    .Item(RowIndex, "colFreeItemCode1") = txtFreeItem1.Text
                    .Item(RowIndex, "colFreeQtyDisplay1") = txtFreeItem1.Text & " = " & _FreeQty1.ToString() & " " & UnitObj.GetUnitName(CStr(ComboFreeUnit1.SelectedValue))
                    ' The free quantity is stored in base units. For example, 2 entered with
                    ' factor 24 stores 48.
                    .Item(RowIndex, "colFreeQty1") = _FreeQty1 * _factor
                    .Item(RowIndex, "colFreeUnit1") = ComboFreeUnit1.SelectedValue
                    .Item(RowIndex, "colFreeFactor1") = _factor
                    .Item(RowIndex, "colGLAccount1") = txtGLAccount1.Text
                    .Item(RowIndex, "colFreeGroup") = False
                End If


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
                .Item(RowIndex, "colPoint") = CDbl(txtPoint.Text)
            End If

            'Sort By Break Qty

            If lbBreakBy.Tag.StartsWith("Q") Then
                Dim RangeCount As C1.Win.C1FlexGrid.CellRange
                ' The sort covers rows 1 to Count-2 only, leaving the header and the trailing row
                ' in place.
                RangeCount = StepGrid.GetCellRange(1, StepGrid.Cols("colBreakQty").Index, (StepGrid.Rows.Count - 2), StepGrid.Cols("colBreakQty").Index)
                .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, RangeCount)
            Else
                Dim RangeCount As C1.Win.C1FlexGrid.CellRange
                RangeCount = StepGrid.GetCellRange(1, StepGrid.Cols("colBreakAmt").Index, (StepGrid.Rows.Count - 2), StepGrid.Cols("colBreakAmt").Index)
                .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, RangeCount)
            End If

            UpdateSeq()

            Return True
        End With
    End Function

    Private Sub RemoveStep()
        Dim RowIndex As Int16
        Dim I As Int16
        Dim NewStep As Int16
        With StepGrid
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
            .RemoveItem(RowIndex)

            ' Rows below the removed one each move up by one step number. The loop stops before
            ' the trailing row.
            For I = RowIndex To .Rows.Count - 2
                NewStep = CShort(.Item(I, "colStep") - 1)
                .Item(I, "colStep") = NewStep
            Next
        End With
    End Sub


End Class
