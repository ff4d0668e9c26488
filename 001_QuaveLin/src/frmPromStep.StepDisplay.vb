' Holds the promotion type, per-case flag and group permission record set on this form, and drives
' the promotion step grid and the step entry controls. ShowPromotionStep fetches the steps for the
' current type, promotion number and item code, and writes each one into StepGrid. DuplicateStep
' and UpdateSeq then work on the grid's data rows, which sit between a first row at index 0 and a
' last row at index Count-1. _promtype decides which unit source LoadUnitToCombo uses for the
' break unit. Whether lbBreakBy.Tag starts with "Q" decides, in both the fill and the duplicate
' check, whether steps break by quantity or by amount.
Partial Public Class frmPromStep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backs _promtype, which LoadUnitToCombo and ShowPromotionStep read, so set it before either
    ''' runs.
    ''' </summary>
    Public Property PromotionType() As String
        Get
            Return _promtype
        End Get
        Set(ByVal Value As String)
            _promtype = Value
        End Set
    End Property

    Public Property PerCS() As Boolean
        Get
            Return _percs
        End Get
        Set(ByVal Value As Boolean)
            _percs = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so code outside the form can assign the permission record but only the form can
    ''' read _rGroupPermission.
    ''' </summary>
    Friend WriteOnly Property rGroupPermission() As GroupPermission.GroupPermissionRecord
        Set(ByVal Value As GroupPermission.GroupPermissionRecord)
            _rGroupPermission = Value
        End Set
    End Property

    ''' <summary>
    ''' Blanks every step entry box and description label and sets the break unit combo to no
    ''' selection. StepGrid is left untouched.
    ''' </summary>
    Private Sub ClearPromStep()
        txtBreakQty.Text = ""
        ComboBreakQtyUnit.SelectedIndex = -1
        txtBreakAmt.Text = ""
        txtDiscBaht.Text = ""
        txtDiscPerLevel1.Text = ""
        txtDiscPerLevel2.Text = ""
        txtDiscPerLevel3.Text = ""
        txtFreeItem1.Text = ""
        lbFreeItemDesc1.Text = ""
        txtFreeQty1.Text = ""
        txtFreeItem2.Text = ""
        lbFreeItemDesc2.Text = ""
        txtFreeQty2.Text = ""
        txtFreeItem3.Text = ""
        lbFreeItemDesc3.Text = ""
        txtFreeQty3.Text = ""
        txtFreeItem4.Text = ""
        lbFreeItemDesc4.Text = ""
        txtFreeQty4.Text = ""
        txtRewardCode.Text = ""
        lbRewardName.Text = ""
        txtRewardQty.Text = ""
        txtGLAccount.Text = ""
        txtGLAccount1.Text = ""
        txtGLAccount2.Text = ""
        txtGLAccount3.Text = ""
        txtGLAccount4.Text = ""
        txtFreeGroupCode.Text = ""
        lblFreeGroupDesc.Text = ""
        txtFreeGroupQty.Text = ""
        txtFreeGroupGLAccount.Text = ""
        txtPriceListNo.Text = ""
        lblPriceListDesc.Text = ""
        txtPriceListGLAccount.Text = ""
    End Sub
    Private Sub ClearStepGrid()
        ' Removes rows 1 through Count-2, keeping the first and last rows. On a grid holding only
        ' those two rows, the count passed is 0.
        StepGrid.Rows.RemoveRange(1, StepGrid.Rows.Count - 2)
    End Sub
    Private Sub FormatStepGrid()
        With StepGrid
            .Cols.Fixed = 0
            ' Sets eight columns but gives captions and widths only to the first six. Only column
            ' 0 gets a name here.
            .Cols.Count = 8
            With .Cols(0)
                .Caption = "Break Qty"
                .Name = "colBreakQty" : .Width = 60
            End With
            With .Cols(1) : .Caption = "Break Amt" : .Width = 60 : End With
            With .Cols(2) : .Caption = "Discount By Baht" : .Width = 60 : End With
            With .Cols(3) : .Caption = "Disc %" : .Width = 60 : End With
            With .Cols(4) : .Caption = "Free ItemCode" : .Width = 120 : End With
            With .Cols(5) : .Caption = "Free Qty" : .Width = 60 : End With
        End With
    End Sub
    Private Sub LoadUnitToCombo(ByRef ComboObj As ComboBox, ByVal iItemCode As String)
        Dim ds As New DataSet
        ' Only the break-unit combo depends on the promotion type. Item types (DCI, FRI, DSI, POI,
        ' PUI) load the item's units, and group types (DCG, FRG, DSG, POG, PUG) and PPL, which is
        ' set on a group, load the group's units. Every other combo always loads item units.
        If ComboObj.Name = "ComboBreakQtyUnit" Then
            Select Case _promtype
                Case "DCI", "FRI", "DSI", "POI", "PUI"
                    ds = UnitItemObj.GetUnit(iItemCode)
                Case "DCG", "FRG", "DSG", "POG", "PUG", "PPL"
                    ds = UnitGroupObj.GetUnit(iItemCode)
            End Select
        Else
            ds = UnitItemObj.GetUnit(iItemCode)
        End If
        ' Binds the first table, showing UnitName and storing UnitCode as the value. For a break
        ' unit combo with a type not listed above, ds is still the empty DataSet created at the
        ' top.
        ComboObj.DataSource = ds.Tables(0)
        ComboObj.DisplayMember = "UnitName"
        ComboObj.ValueMember = "UnitCode"
        ' Set only after the data source and both members are assigned, so it marks the binding as
        ' done.
        LoadedFinish = True
    End Sub
    Private Sub ShowPromotionStep()
        Dim dr As DataRow
        Dim i As Integer
        Dim ds As New DataSet

        Try
            ' The promotion number and item code come from the form's labels, so those labels must
            ' be filled before this call.
            ds = PromObj.GetPromStepByTypeByPromNoByPromCode(_promtype, lbPromNo.Text, lbItemCode.Text)

            ' Clears old data rows first, so a reload does not append to an earlier fill.
            ClearStepGrid()
            With StepGrid
                ' Data rows start at index 1 because row 0 is kept. Each step is inserted at the
                ' next index, in the order the data set returns them.
                i = 1
                For Each dr In ds.Tables(0).Rows
                    .Rows.Insert(i)
                    .Item(i, "colStep") = dr.Item("Step")
                    ' A quantity break shows BreakQty in the break unit. For example, BreakQty 48
                    ' with factor 12 displays as "4" plus the unit name. With factor 0 the raw
                    ' quantity shows without a unit. The raw quantity, unit and factor are kept in
                    ' their own columns.
                    If lbBreakBy.Tag.StartsWith("Q") Then
                        If dr.Item("BreakUnitFactor") = 0 Then
                            .Item(i, "colBreakQtyDisplay") = Convert.ToString(dr.Item("BreakQty"))
                        Else
                            .Item(i, "colBreakQtyDisplay") = System.Convert.ToString(dr.Item("BreakQty") / dr.Item("BreakUnitFactor")) + " " + UnitObj.GetUnitName(dr.Item("BreakUnitCode"))
                        End If
                        .Item(i, "colBreakQty") = dr.Item("BreakQty")
                        .Item(i, "colBreakUnit") = dr.Item("BreakUnitCode")
                        .Item(i, "colBreakFactor") = dr.Item("BreakUnitFactor")
                    Else
                        ' An amount break stores only BreakAmt, and the quantity columns stay
                        ' empty.
                        .Item(i, "colBreakAmt") = dr.Item("BreakAmt")
                    End If
                    .Item(i, "colDiscPerLevel1") = dr.Item("DiscPerLevel1")
                    .Item(i, "colDiscPerLevel2") = dr.Item("DiscPerLevel2")
                    .Item(i, "colDiscPerLevel3") = dr.Item("DiscPerLevel3")
                    .Item(i, "colDiscBaht") = dr.Item("DiscBaht")
                    ' colFree4Item is True only when the Free4Item value reads as 1 through
                    ' CV.Bit; any other value gives False.
                    If CV.Bit(dr.Item("Free4Item")) = 1 Then
                        .Item(i, "colFree4Item") = True
                    Else
                        .Item(i, "colFree4Item") = False
                    End If

                    ' A free-group step fills only slot 1 and marks colFreeGroup True. Slots 2 to
                    ' 4 and colPoint are not written for it.
                    If CV.Bit(dr.Item("FreeGroup")) = 1 Then
                        If Not IsDBNull(dr.Item("FreeItemCode1")) Then
                            If dr.Item("FreeItemCode1") <> "" Then
                                .Item(i, "colFreeItemCode1") = dr.Item("FreeItemCode1")
                                ' With a positive factor the display is code, quantity divided by
                                ' factor, and unit name. For example, FreeQty1 24 with factor 12
                                ' for code A gives "A = 2" plus the unit name. A zero or negative
                                ' factor shows "0" plus the unit name.
                                If CV.Double(dr.Item("FreeUnitFactor1")) > 0 Then
                                    .Item(i, "colFreeQtyDisplay1") = dr.Item("FreeItemCode1") + " = " + System.Convert.ToString(dr.Item("FreeQty1") / dr.Item("FreeUnitFactor1")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode1"))
                                Else
                                    .Item(i, "colFreeQtyDisplay1") = "0 " + UnitObj.GetUnitName(dr.Item("FreeUnitCode1"))
                                End If
                                .Item(i, "colFreeQty1") = dr.Item("FreeQty1")
                                .Item(i, "colFreeUnit1") = dr.Item("FreeUnitCode1")
                                .Item(i, "colFreeFactor1") = dr.Item("FreeUnitFactor1")
                                .Item(i, "colGLAccount1") = dr.Item("GLAccount1")
                                .Item(i, "colFreeGroup") = True 'Indicate this step belong to a free group
                            End If
                        End If
                    Else
                        ' A non-group step fills each of its four free item slots only when that
                        ' slot's code is neither DBNull nor empty. colFreeGroup is set False by
                        ' whichever slot is filled.
                        If Not IsDBNull(dr.Item("FreeItemCode1")) Then
                            If dr.Item("FreeItemCode1") <> "" Then
                                .Item(i, "colFreeItemCode1") = dr.Item("FreeItemCode1")
                                If CV.Double(dr.Item("FreeUnitFactor1")) > 0 Then
                                    .Item(i, "colFreeQtyDisplay1") = dr.Item("FreeItemCode1") + " = " + System.Convert.ToString(dr.Item("FreeQty1") / dr.Item("FreeUnitFactor1")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode1"))
                                Else
                                    .Item(i, "colFreeQtyDisplay1") = "0 " + UnitObj.GetUnitName(dr.Item("FreeUnitCode1"))
                                End If
                                .Item(i, "colFreeQty1") = dr.Item("FreeQty1")
                                .Item(i, "colFreeUnit1") = dr.Item("FreeUnitCode1")
                                .Item(i, "colFreeFactor1") = dr.Item("FreeUnitFactor1")
                                .Item(i, "colGLAccount1") = dr.Item("GLAccount1")
                                .Item(i, "colFreeGroup") = False
                            End If
                        End If
                        If Not IsDBNull(dr.Item("FreeItemCode2")) Then
                            If dr.Item("FreeItemCode2") <> "" Then
                                .Item(i, "colFreeItemCode2") = dr.Item("FreeItemCode2")
                                If CV.Double(dr.Item("FreeUnitFactor2")) > 0 Then
                                    .Item(i, "colFreeQtyDisplay2") = dr.Item("FreeItemCode2") + " = " + System.Convert.ToString(dr.Item("FreeQty2") / dr.Item("FreeUnitFactor2")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode2"))
                                Else
                                    .Item(i, "colFreeQtyDisplay2") = "0 " + UnitObj.GetUnitName(dr.Item("FreeUnitCode2"))
                                End If
                                .Item(i, "colFreeQty2") = dr.Item("FreeQty2")
                                .Item(i, "colFreeUnit2") = dr.Item("FreeUnitCode2")
                                .Item(i, "colFreeFactor2") = dr.Item("FreeUnitFactor2")
                                .Item(i, "colGLAccount2") = dr.Item("GLAccount2")
                                .Item(i, "colFreeGroup") = False
                            End If
                        End If
                        If Not IsDBNull(dr.Item("FreeItemCode3")) Then
                            If dr.Item("FreeItemCode3") <> "" Then
                                .Item(i, "colFreeItemCode3") = dr.Item("FreeItemCode3")
                                If CV.Double(dr.Item("FreeUnitFactor3")) > 0 Then
                                    .Item(i, "colFreeQtyDisplay3") = dr.Item("FreeItemCode3") + " = " + System.Convert.ToString(dr.Item("FreeQty3") / dr.Item("FreeUnitFactor3")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode3"))
                                Else
                                    .Item(i, "colFreeQtyDisplay3") = "0 " + UnitObj.GetUnitName(dr.Item("FreeUnitCode3"))
                                End If
                                .Item(i, "colFreeQty3") = dr.Item("FreeQty3")
                                .Item(i, "colFreeUnit3") = dr.Item("FreeUnitCode3")
                                .Item(i, "colFreeFactor3") = dr.Item("FreeUnitFactor3")
                                .Item(i, "colGLAccount3") = dr.Item("GLAccount3")
                                .Item(i, "colFreeGroup") = False
                            End If
                        End If
                        If Not IsDBNull(dr.Item("FreeItemCode4")) Then
                            If dr.Item("FreeItemCode4") <> "" Then
                                .Item(i, "colFreeItemCode4") = dr.Item("FreeItemCode4")
                                If CV.Double(dr.Item("FreeUnitFactor4")) > 0 Then
                                    .Item(i, "colFreeQtyDisplay4") = dr.Item("FreeItemCode4") + " = " + System.Convert.ToString(dr.Item("FreeQty4") / dr.Item("FreeUnitFactor4")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode4"))
                                Else
                                    .Item(i, "colFreeQtyDisplay4") = "0 " + UnitObj.GetUnitName(dr.Item("FreeUnitCode4"))
                                End If
                                .Item(i, "colFreeQty4") = dr.Item("FreeQty4")
                                .Item(i, "colFreeUnit4") = dr.Item("FreeUnitCode4")
                                .Item(i, "colFreeFactor4") = dr.Item("FreeUnitFactor4")
                                .Item(i, "colGLAccount4") = dr.Item("GLAccount4")
                                .Item(i, "colFreeGroup") = False
                            End If
                        End If
                        ' A DBNull point value is shown as 0.
                        .Item(i, "colPoint") = IIf(IsDBNull(dr.Item("Point")), 0, dr.Item("Point"))
                    End If
                    i += 1
                Next
            End With
        Catch ex As Exception
            ' Any failure while reading or filling ends the loop with a message. Rows inserted
            ' before the failure stay in the grid.
            MessageBox.Show("Could not read promotion data!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Binary search over data rows 1 to Count-2. It only finds matches if those rows are in
    ''' ascending order of colBreakQty, or of colBreakAmt when breaking by amount. For example, with
    ''' rows 10, 20 and 30 and a search for 25: middle row 2 holds 20, so StartPos becomes 3. Row 3
    ''' holds 30, so EndPos becomes 2, the loop ends, and the result is False.
    ''' </summary>
    Private Function DuplicateStep(Optional ByVal BreakQty As Integer = 0, Optional ByVal BreakAmt As Double = 0) As Boolean
        Dim StartPos As Int16 = 1, EndPos As Int16, MiddlePos As Int16
        With StepGrid
            ' A count of 2 means only the first and last rows exist, so there are no steps to
            ' compare.
            If .Rows.Count = 2 Then Return False 'Empty
            EndPos = .Rows.Count - 2
            While StartPos <= EndPos
                ' Integer division picks the lower middle. With StartPos 1 and EndPos 4, MiddlePos
                ' is 2.
                MiddlePos = (StartPos + EndPos) \ 2
                If lbBreakBy.Tag.StartsWith("Q") Then
                    ' The cell is converted to Int32 before comparing, so an empty or non-numeric
                    ' cell makes the conversion throw.
                    If BreakQty = Convert.ToInt32(.Item(MiddlePos, "colBreakQty")) Then
                        Return True
                    ElseIf BreakQty < Convert.ToInt32(.Item(MiddlePos, "colBreakQty")) Then
                        EndPos = MiddlePos - 1
                    Else
                        StartPos = MiddlePos + 1
                    End If
                Else
                    ' The amount comparison uses exact Double equality against the converted cell
                    ' value.
                    If BreakAmt = Convert.ToDouble(.Item(MiddlePos, "colBreakAmt")) Then
                        Return True
                    ElseIf BreakAmt < Convert.ToDouble(.Item(MiddlePos, "colBreakAmt")) Then
                        EndPos = MiddlePos - 1
                    Else
                        StartPos = MiddlePos + 1
                    End If
                End If
            End While
        End With
        Return False
    End Function
    Private Sub UpdateSeq()
        Dim i As Int16
        With StepGrid
            ' Renumbers colStep as 1, 2, 3 and so on down the data rows, so step numbers follow
            ' the current row order.
            For i = 1 To .Rows.Count - 2
                .Item(i, "colStep") = i
            Next
        End With
    End Sub

    ''' <summary>
    ''' Turns a case count and a piece count into total pieces. For example, PackSize 12 with "2"
    ''' cases and "15" pieces carries to 3 cases and 3 pieces, which returns 39.
    ''' </summary>
    Private Function StrUnitToIntUOM(ByVal PackSize As Int16, ByVal strQtyCS As String, ByVal strQtyPC As String) As Integer
        Dim QtyCS As Integer = 0, QtyPC As Integer = 0
        ' A zero pack size returns 0 whatever quantities are given, which also avoids dividing by
        ' zero below.
        If PackSize = 0 Then Return 0
        ' An empty string counts as 0. Non-numeric text makes Convert.ToInt32 throw.
        If strQtyCS.Length = 0 Then
            QtyCS = 0
        Else
            QtyCS = Convert.ToInt32(strQtyCS)
        End If
        If strQtyPC.Length = 0 Then
            QtyPC = 0
        Else
            QtyPC = Convert.ToInt32(strQtyPC)
        End If
        ' Pieces of at least one full pack are carried into cases, leaving the remainder below
        ' PackSize.
        If QtyPC >= PackSize Then
            QtyCS = QtyCS + (QtyPC \ PackSize)
            QtyPC = QtyPC Mod PackSize
        End If
        Return QtyCS * PackSize + QtyPC
    End Function

End Class
