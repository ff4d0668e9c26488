' Lets a user set monthly sales targets for one sales number at four levels (the sales number
' itself, product class, product category and single item), counting each target as a quantity, an
' amount or points according to the type SysConf returns at load. The header's sales number, year
' and month pick a period. ShowTargetBySalesByType counts the stored targets per level and ticks a
' level radio, whose handler calls ShowTarget to fill TargetGrid and decide which inputs stay
' enabled. Rows are added from the detail inputs and taken back out by double-click or delete,
' while lbTotal keeps a running figure. SaveTarget rewrites the period inside one transaction and
' adds each lower-level row onto its class, category and sales records; TargetGrid keeps a header
' row and a trailing row, so data rows always run from 1 to Rows.Count - 2.
Imports Microsoft.VisualBasic.ControlChars

Public Class frmTarget
    ''' <summary>
    ''' Permission record for the current group and task, loaded in frmTarget_Load; it gates
    ''' NewTarget, SaveTarget, DeleteTarget and whether the add button starts enabled.
    ''' </summary>
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord
    Dim GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Read in frmTarget_Load, so GroupID must be assigned before the form is shown.
    ''' </summary>
    Private _GroupID As String
    ''' <summary>
    ''' Replaced in frmTarget_Load by the task ID taken from the form caption, so a value given
    ''' through TaskID does not survive loading.
    ''' </summary>
    Private _TaskID As String

    ''' <summary>
    ''' Per-level row counts for the current sales number and period, refreshed on each
    ''' ShowTargetBySalesByType call and read right after it to choose the level radio.
    ''' </summary>
    Dim SalesCount, ClassCount, CategoryCount, SKUCount As Int16
    Dim SelectedTargetType As String
    Dim ClassObj As New ProductClass
    Dim CategoryObj As New Category
    Dim ProdObj As New Product
    Dim SalesObj As New Sales
    Dim TargetObj As New Target
    Dim _TargetType As String '"P"=Point,"A"=Amount,"Q"=Qty
    Dim UnitBO_Obj As New UnitBO
    ''' <summary>
    ''' Only the default; frmTarget_Load replaces it with the VAT type from SysConf.
    ''' </summary>
    Dim _VatType As String = "IV" 'EV (Exclusive Vat)
    ''' <summary>
    ''' Dirty flag: set by typing, lookups, added or removed rows and any radio or combo change;
    ''' cleared after loading and after a committed save. The closing and sales-lookup prompts read
    ''' it.
    ''' </summary>
    Dim IsModified As Boolean


    ''' <summary>
    ''' Must be set before the form loads, because the permission lookup in frmTarget_Load uses the
    ''' stored value.
    ''' </summary>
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
    ''' Blanks the period and sales fields only; grid rows and detail inputs are cleared by the
    ''' other Clear routines.
    ''' </summary>
    Private Sub ClearHeader()
        Me.txtSalesNo.Text = ""
        Me.lbSalesName.Text = ""
        Me.lbVanNo.Text = ""
        Me.lbVanDesc.Text = ""
        Me.ComboMonth.Text = ""
        Me.txtYear.Text = ""
    End Sub
    ''' <summary>
    ''' Empties the code, description, pack size and value inputs so the next row starts fresh; the
    ''' level radios and unit list are left as they are.
    ''' </summary>
    Private Sub ClearDetail()
        Me.txtTargetCode.Text = ""
        Me.lbDescription.Text = ""
        Me.lbPackSize.Text = ""
        Me.txtTarget.Text = ""
    End Sub

    ''' <summary>
    ''' Keeps the header row and the trailing row: with Rows.Count = 5 it removes 3 rows starting at
    ''' index 1, and with Rows.Count = 2 the range is empty and nothing is removed.
    ''' </summary>
    Private Sub ClearTargetGrid()
        With TargetGrid
            .Rows.RemoveRange(1, .Rows.Count - 2)
        End With
    End Sub

    ''' <summary>
    ''' Locks year and month while the grid holds data rows, so every row stays tied to one period;
    ''' when the grid is empty the two fields follow the add button's enabled state.
    ''' </summary>
    Private Sub SetStatusOfYearMonth()
        With TargetGrid
            If .Rows.Count > 2 Then
                Me.txtYear.Enabled = False
                Me.ComboMonth.Enabled = False
            Else
                Me.txtYear.Enabled = Me.btnAddTarget.Enabled
                Me.ComboMonth.Enabled = Me.btnAddTarget.Enabled
            End If
        End With
    End Sub
    ''' <summary>
    ''' Resets the screen for a fresh entry, but only when the group may create records; otherwise
    ''' it shows the permission message and changes nothing.
    ''' </summary>
    Public Sub NewTarget()
        If rGroupPermission.Created <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
        Else
            Call ClearHeader()
            Call ClearDetail()
            Call ClearTargetGrid()
            Me.lbTotal.Text = "0.00"
            frmLookupProduct.ProdCategory = ""
            ' Ticking the item level fires the radio handlers, which reload the grid for the item
            ' level and set IsModified.
            Me.RadioSKU.Checked = True
            SetVisibleSKUInput()
            SetStatusOfYearMonth()
            Me.txtSalesNo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same reset as NewTarget without the permission check, so frmTarget_Load can call it before
    ''' the permission record is read.
    ''' </summary>
    Private Sub Clear_Screen()
        Call ClearHeader()
        Call ClearDetail()
        Call ClearTargetGrid()
        Me.lbTotal.Text = "0.00"
        frmLookupProduct.ProdCategory = ""
        Me.RadioSKU.Checked = True
        SetVisibleSKUInput()
        SetStatusOfYearMonth()

        Me.txtSalesNo.Focus()
    End Sub

    ''' <summary>
    ''' Opens the target lookup and loads what the user picks. The returned YearMonth is split by
    ''' position: its first four characters fill the year box and its last two fill the month box.
    ''' </summary>
    Public Sub LookupTarget()
        Dim oLookup As New frmLookupTarget
        oLookup.CallBy = "Target"
        If oLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtSalesNo.Text = oLookup.SalesNo
            Me.txtYear.Text = Microsoft.VisualBasic.Left(oLookup.YearMonth, 4)
            Me.ComboMonth.Text = Microsoft.VisualBasic.Right(oLookup.YearMonth, 2)
            Call GetSalesInfo(Me.txtSalesNo.Text)
            ' Uses the lookup's own YearMonth rather than rebuilding it from the boxes, so the
            ' stored key is matched exactly.
            Call ShowTargetBySalesByType(Me.txtSalesNo.Text, oLookup.YearMonth)
        End If
        oLookup.Dispose()
    End Sub

    Private Sub frmTarget_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' If exit prompting is on and there are unsaved changes, Cancel keeps the form open and No
    ''' closes it without saving. Yes saves first, and closing still stops if the save did not clear
    ''' IsModified, for example when the user declines the save confirmation or the save rolls back.
    ''' </summary>
    Private Sub frmTarget_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As DialogResult
        If Use_Exit_Message_Approved = True And Me.IsModified = True Then
            result = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            If result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf result = Windows.Forms.DialogResult.Yes Then
                Call SaveTarget()
                If Me.IsModified Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Any character key other than Enter (13) or Escape (27) marks the form as changed; errors are
    ''' swallowed so a key press never raises.
    ''' </summary>
    Private Sub frmTarget_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case 13  'enter
                Case 27 'escape
                Case Else
                    Me.IsModified = True

            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the configured target type and VAT type first, because Clear_Screen and the radio
    ''' handlers it fires use _TargetType to choose columns and inputs.
    ''' </summary>
    Private Sub frmTarget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Set_Language(Me)
        Dim oSysConf As New SysConf
        _TargetType = oSysConf.GetTargetType
        _VatType = oSysConf.GetVatType

        Call Clear_Screen()
        ' With point targets only the item level can be chosen, since the other three radios are
        ' disabled.
        If _TargetType = "P" Then
            RadioCategory.Enabled = False
            RadioClass.Enabled = False
            RadioSales.Enabled = False
        End If

        TargetGrid.Styles.Highlight.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.GeneralCenter
        ' The caption's text before the first dot becomes the task ID, and its first character
        ' becomes the main menu; a caption such as "B12.Target" yields task "B12" and menu "B".
        Dim result() As String = Me.Text.Split(".")
        With LANRERO.CurrentTask
            .MainMenu = result(0).Substring(0, 1)
            .TaskID = result(0)
            _TaskID = LANRERO.CurrentTask.TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        ' Must come after _TaskID is set from the caption, since the permission lookup is keyed on
        ' group and task.
        Me.rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' Adding rows needs either create or modify rights; delete rights are checked
            ' separately in DeleteTarget.
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                Me.btnAddTarget.Enabled = True
            Else
                Me.btnAddTarget.Enabled = False
            End If
        End With
        ' Cleared last because Clear_Screen ticks a radio, and the Radio handler sets the flag
        ' during loading.
        IsModified = False
    End Sub
    ''' <summary>
    ''' Finds the description for the typed code through the business object for the checked level:
    ''' sales name, class name, category name, or for items the ItemDesc of the first product row.
    ''' </summary>
    Private Sub GetTargetDesc()

        If Me.RadioSales.Checked = True Then
            Me.lbDescription.Text = SalesObj.GetSalesName(Me.txtTargetCode.Text)
        ElseIf Me.RadioClass.Checked = True Then
            Me.lbDescription.Text = ClassObj.GetClassName(Me.txtTargetCode.Text)

        ElseIf Me.RadioCategory.Checked = True Then
            Me.lbDescription.Text = CategoryObj.GetCategoryNameByCategory(Me.txtTargetCode.Text)
        Else
            Dim dsProduct As New DataSet
            dsProduct = ProdObj.GetProductByItemCode(Me.txtTargetCode.Text)
            If dsProduct.Tables(0).Rows.Count > 0 Then
                With dsProduct.Tables(0).Rows(0)
                    Me.lbDescription.Text = .Item("ItemDesc")
                End With

            Else
                Me.lbDescription.Text = ""
                lbPackSize.Text = ""
            End If
        End If
        ' An empty description means the code was not found; the code is reselected for
        ' correction, but only after a sales number has been entered.
        If Me.lbDescription.Text = "" Then
            If Me.txtSalesNo.Text <> "" Then
                Beep()
                Me.txtTargetCode.Focus()
                Me.txtTargetCode.SelectAll()
            End If
        Else

            ' In quantity mode the unit list is loaded for the typed code, so the user can pick
            ' the unit the quantity is given in.
            If _TargetType = "Q" Then
                UnitBO_Obj.LoadItemUnitToCombo(Me.ComboUnit, Me.txtTargetCode.Text)
            End If


            ' The value box is emptied and focused so the next step after a valid code is entering
            ' the target.
            Me.txtTarget.Text = ""
            Me.txtTarget.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Fills the sales name and van labels from the first matching sales row and blanks them when
    ''' none is found. It returns False only when the lookup throws, so an unknown sales number
    ''' still returns True.
    ''' </summary>
    Private Function GetSalesInfo(ByVal iSalesNo As String) As Boolean
        Dim ds As New DataSet
        Dim dr As DataRow
        GetSalesInfo = True
        Try
            ds = SalesObj.GetSalesBySales(iSalesNo)
            If ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)
                lbSalesName.Text = dr.Item("SalesNAme")
                lbVanNo.Text = dr.Item("VanNo")
                lbVanDesc.Text = dr.Item("VanDesc")
            Else
                lbSalesName.Text = ""
                lbVanNo.Text = ""
                lbVanDesc.Text = ""
            End If
        Catch ex As Exception
            GetSalesInfo = False
            MessageBox.Show("Could not get sales route!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on both paths; if the lookup threw, ds is still the empty DataSet created
            ' above.
            ds.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Asks to save pending changes before switching salesman; Cancel or a save that leaves
    ''' IsModified set stops the switch.
    ''' </summary>
    Private Sub btnSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesLookup.Click
        Dim result As DialogResult
        If Use_Exit_Message_Approved = True And Me.IsModified = True Then
            result = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf result = Windows.Forms.DialogResult.Yes Then
                Call SaveTarget()
                If Me.IsModified Then
                    Exit Sub
                End If
            End If
        End If

        Try
            Dim Lookup As New frmLookupSales
            Lookup.LookupFor = ""
            If Lookup.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtSalesNo.Text = Lookup.SalesNo
                If Me.txtSalesNo.TextLength > 0 Then
                    Call GetSalesInfo(Me.txtSalesNo.Text)
                    ' Reloads the period for the chosen salesman, with the key built from the year
                    ' text, a slash and the month text exactly as they are in the boxes.
                    Call ShowTargetBySalesByType(Me.txtSalesNo.Text, Me.txtYear.Text & "/" & Me.ComboMonth.Text)
                    Me.txtYear.Focus()
                Else
                    Me.txtSalesNo.Focus()
                End If
            Else
                Me.txtSalesNo.Focus()
            End If
            Lookup.Dispose()
            Lookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the lookup matching the checked level: the shared frmLookup with its Tag set to
    ''' "Class" or "Category", and frmLookupProduct otherwise. The typed code is passed in as the
    ''' starting search.
    ''' </summary>
    Private Sub btnCodeLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCodeLookup.Click
        Dim CodeLookup As frmLookup = Nothing

        Dim ProductLookup As frmLookupProduct = Nothing

        If Me.RadioClass.Checked = True Then
            CodeLookup = New frmLookup
            CodeLookup.Tag = "Class"
            CodeLookup.LookupFor = Me.txtTargetCode.Text
            If CodeLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtTargetCode.Text = CodeLookup.LookupSelected
                If Me.txtTargetCode.TextLength > 0 Then
                    Call GetTargetDesc()
                End If
                ' Only an OK result marks the form as changed; a cancelled lookup just returns
                ' focus to the code box.
                Me.IsModified = True
            Else
                Me.txtTargetCode.Focus()
            End If
        ElseIf Me.RadioCategory.Checked Then
            CodeLookup = New frmLookup
            CodeLookup.Tag = "Category"
            CodeLookup.LookupFor = Me.txtTargetCode.Text
            If CodeLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtTargetCode.Text = CodeLookup.LookupSelected
                If Me.txtTargetCode.TextLength > 0 Then
                    Call GetTargetDesc()
                End If
                Me.IsModified = True
            Else
                Me.txtTargetCode.Focus()
            End If
        Else
            ProductLookup = New frmLookupProduct
            ProductLookup.Tag = "Product"
            ProductLookup.LookupFor = Me.txtTargetCode.Text
            If ProductLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtTargetCode.Text = ProductLookup.LookupSelected
                If Me.txtTargetCode.TextLength > 0 Then
                    Call GetTargetDesc()
                End If
                Me.IsModified = True
            Else
                Me.txtTargetCode.Focus()
            End If
        End If

        ' Only one of the two lookups is created per click, so each is disposed only if it exists.
        If CodeLookup IsNot Nothing Then CodeLookup.Dispose()
        If ProductLookup IsNot Nothing Then ProductLookup.Dispose()
    End Sub

    ''' <summary>
    ''' Checks the period and the entered value, then appends one row for the typed code before the
    ''' trailing grid row and updates lbTotal. Quantity, amount and point figures each get their own
    ''' checks; the two that do not apply stay 0.
    ''' </summary>
    Private Sub btnAddTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTarget.Click
        Dim TargetType As String, TargetQty As Integer
        Dim TargetTotal As Double, TargetAmt As Double, TargetPoint As Double
        Dim Unit As String, Factor As Integer, UnitID As Double, UnitRate As Double
        ' Any four characters pass this year check; the year box filters keys to digits.
        If Len(txtYear.Text) <> 4 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please fill in four numeric digit for year."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtYear.Focus()
            txtYear.SelectAll()
            Exit Sub
        ElseIf ComboMonth.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please select the month."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            ComboMonth.Focus()
            Exit Sub
        ElseIf _TargetType = "Q" Then
            ' For items in quantity mode the chosen unit's factor converts the entered count to
            ' stock units; a factor of 0 after GetItemUnitInfo is treated as no usable unit.
            If Me.RadioSKU.Checked Then
                Unit = Me.ComboUnit.SelectedValue
                Dim PackSize As String = ComboUnit.Text
                UnitBO_Obj.GetItemUnitInfo(Unit, Me.txtTargetCode.Text, Factor, UnitID, UnitRate)
                If Factor = 0 Then
                    Beep()
                    txtTargetCode.Focus()
                    Exit Sub
                End If
                If txtTarget.Text = "" Then
                    TargetQty = 0
                Else
                    TargetQty = Convert.ToInt32(txtTarget.Text)
                End If
                ' A zero or empty quantity is rejected with a beep, leaving the value selected for
                ' retyping.
                If TargetQty = 0 Then
                    Beep()
                    txtTarget.Focus()
                    txtTarget.SelectAll()
                    Exit Sub
                End If
            Else
                If txtTarget.Text = "" Then
                    txtTarget.Focus()
                    Exit Sub
                End If

                ' Above item level there is no unit, so Factor 1 makes StockQty equal to the
                ' entered quantity.
                Unit = ""
                Factor = 1
                UnitID = 0
                UnitRate = 0
                TargetQty = CInt(txtTarget.Text)
                If TargetQty = 0 Then
                    Beep()
                    txtTarget.Focus()
                    txtTarget.SelectAll()
                    Exit Sub
                End If
            End If
        ElseIf _TargetType = "A" Then
            If txtTarget.Text = "" Then
                txtTarget.Focus()
                Exit Sub
            Else
                ' Val reads the leading number of the text, so "12.5" gives 12.5.
                TargetAmt = Val(txtTarget.Text)
            End If

        Else 'Point
            If txtTarget.Text = "" Then
                txtTarget.Focus()
                Exit Sub
            Else
                TargetPoint = Val(txtTarget.Text)
            End If
        End If

        ' AndAlso binds tighter than OrElse, so the sales level needs no code, while every other
        ' level needs both a code and a found description; otherwise the click does nothing.
        If Me.RadioSales.Checked OrElse Me.txtTargetCode.Text <> "" AndAlso Me.lbDescription.Text <> "" Then
            ' The level codes "00" sales, "01" class, "02" category and "03" item are the
            ' TargetType values stored with each record and passed to the Target queries.
            If Me.RadioSales.Checked = True Then
                TargetType = "00"
            ElseIf Me.RadioClass.Checked = True Then
                TargetType = "01"
            ElseIf Me.RadioCategory.Checked = True Then
                TargetType = "02"
            Else
                TargetType = "03"
            End If

            With TargetGrid
                ' Searches grid column 2 from the first data row for the typed code; the search is
                ' skipped when the grid has no data rows.
                If .Rows.Count > 2 AndAlso .FindRow(txtTargetCode.Text, 1, 2, False, True, False) > -1 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate target code!"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtTargetCode.Focus()
                    txtTargetCode.SelectAll()
                    Exit Sub
                End If
            End With
            Dim newIndex As Int32
            With TargetGrid
                ' Inserting at Rows.Count - 1 places the row just above the trailing row: with a
                ' header, one data row and the trailing row (Count 3), the new row goes in at
                ' index 2.
                newIndex = .Rows.Count - 1
                .Rows.Insert(newIndex)
                .Item(newIndex, "SalesNo") = txtSalesNo.Text
                .Item(newIndex, "TargetType") = TargetType
                If TargetType = "00" Then
                    ' A sales-level row uses the sales number itself as its code, so the code box
                    ' may be empty.
                    .Item(newIndex, "TargetCode") = txtSalesNo.Text
                    .Item(newIndex, "Description") = lbSalesName.Text
                Else
                    .Item(newIndex, "TargetCode") = txtTargetCode.Text
                    .Item(newIndex, "Description") = lbDescription.Text
                End If
                .Item(newIndex, "YearMonth") = txtYear.Text & "/" & ComboMonth.Text
                .Item(newIndex, "TargetQty") = TargetQty
                ' Stock units for the row: 4 entered at a unit factor of 12 gives 48, which
                ' SaveTarget stores as the target quantity.
                .Item(newIndex, "StockQty") = TargetQty * Factor
                .Item(newIndex, "TargetUnit") = Me.ComboUnit.Text
                .Item(newIndex, "TargetUnitFactor") = Factor
                .Item(newIndex, "TargetAmt") = TargetAmt
                .Item(newIndex, "TargetPoint") = TargetPoint

                If _TargetType = "Q" Then
                    ' In quantity mode the running total adds the entered quantity. Otherwise it
                    ' adds the entered amount or points (the other is 0) and is shown with two
                    ' decimals.
                    TargetTotal = CInt(Me.lbTotal.Text) + TargetQty
                    Me.lbTotal.Text = CStr(TargetTotal)
                Else
                    ' With lbTotal at "100.00" and an amount of 25.5 this shows "125.50".
                    TargetTotal = Val(Me.lbTotal.Text) + TargetAmt + TargetPoint
                    Me.lbTotal.Text = Format(TargetTotal, "0.00")
                End If

            End With
            Call ClearDetail()
            ' Only one sales-level row is allowed, so after adding it all entry controls are
            ' disabled and only delete is re-enabled.
            If TargetType = "00" Then
                Call EnabledControl(False)
                btnDelTarget.Enabled = True
            End If
            If _TargetType = "Q" Then
                ' Clears the unit list so the next code has to reload its own units through
                ' GetTargetDesc.
                ComboUnit.DataSource = Nothing 'Disable
            End If

            Call SetStatusOfYearMonth()
            txtTargetCode.Focus()
            Me.IsModified = True
        End If

    End Sub
    ''' <summary>
    ''' Adds the given target and actual figures onto the category record for this sales number and
    ''' period: it inserts the record when none exists, otherwise it adds to the stored values and
    ''' edits. It returns 0 on success and -1 after showing the error.
    ''' </summary>
    Private Function UpdateTargetByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iCategory As String, _
    ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer, _
    ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Int16
        UpdateTargetByCategory = 0
        Dim ls_Target As New DataSet
        Dim rTarget As Target.TargetType
        Try
            rTarget.SalesNo = iSalesNo
            rTarget.TargetType = "02"
            rTarget.TargetCode = iCategory
            rTarget.YearMonth = iYearMonth
            ' Keyed on sales number, period, level "02" and category code, so each category gets a
            ' single record per period.
            ls_Target = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "02", iCategory)


            If ls_Target.Tables(0).Rows.Count = 0 Then
                rTarget.TargetQty = iTargetQty
                rTarget.TargetAmt = iTargetAmt
                rTarget.TargetPoint = iTargetPoint
                rTarget.ActualQty = iActualQty
                rTarget.ActualAmt = iActualAmt
                rTarget.ActualPoint = iActualPoint


                TargetObj.AddTarget(rTarget)
            Else
                ' Accumulates rather than replaces: a stored TargetQty of 100 plus 30 from another
                ' item row becomes 130.
                rTarget.TargetQty = ls_Target.Tables(0).Rows(0).Item("TargetQty") + iTargetQty
                rTarget.TargetAmt = ls_Target.Tables(0).Rows(0).Item("TargetAmt") + iTargetAmt
                rTarget.TargetPoint = ls_Target.Tables(0).Rows(0).Item("TargetPoint") + iTargetPoint
                rTarget.ActualQty = ls_Target.Tables(0).Rows(0).Item("ActualQty") + iActualQty
                rTarget.ActualAmt = ls_Target.Tables(0).Rows(0).Item("ActualAmt") + iActualAmt
                rTarget.ActualPoint = ls_Target.Tables(0).Rows(0).Item("ActualPoint") + iActualPoint

                TargetObj.EditTarget(rTarget)
            End If

        Catch ex As Exception
            ' SaveTarget stops its loop on -1 and rolls the whole save back.
            UpdateTargetByCategory = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Function
    ''' <summary>
    ''' Same add-or-accumulate step as UpdateTargetByCategory, for the class record at level "01"
    ''' for this sales number and period.
    ''' </summary>
    Private Function UpdateTargetByClass(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iClass As String, _
    ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer, _
   ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Int16
        UpdateTargetByClass = 0
        Dim ls_Target As New DataSet
        Dim rTarget As Target.TargetType
        Try
            rTarget.SalesNo = iSalesNo
            rTarget.TargetType = "01"
            rTarget.TargetCode = iClass
            rTarget.YearMonth = iYearMonth
            ls_Target = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "01", iClass)


            If ls_Target.Tables(0).Rows.Count = 0 Then
                rTarget.TargetQty = iTargetQty
                rTarget.TargetAmt = iTargetAmt
                rTarget.TargetPoint = iTargetPoint
                rTarget.ActualQty = iActualQty
                rTarget.ActualAmt = iActualAmt
                rTarget.ActualPoint = iActualPoint

                TargetObj.AddTarget(rTarget)
            Else
                ' Each class row or item row saved in the same pass adds onto this record, so the
                ' class ends up holding the sum of its lower-level rows.
                rTarget.TargetQty = ls_Target.Tables(0).Rows(0).Item("TargetQty") + iTargetQty
                rTarget.TargetAmt = ls_Target.Tables(0).Rows(0).Item("TargetAmt") + iTargetAmt
                rTarget.TargetPoint = ls_Target.Tables(0).Rows(0).Item("TargetPoint") + iTargetPoint
                rTarget.ActualQty = ls_Target.Tables(0).Rows(0).Item("ActualQty") + iActualQty
                rTarget.ActualAmt = ls_Target.Tables(0).Rows(0).Item("ActualAmt") + iActualAmt
                rTarget.ActualPoint = ls_Target.Tables(0).Rows(0).Item("ActualPoint") + iActualPoint
                TargetObj.EditTarget(rTarget)
            End If

        Catch ex As Exception
            UpdateTargetByClass = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Function
    ''' <summary>
    ''' Same add-or-accumulate step for the sales-level record "00"; SaveTarget passes the sales
    ''' number as the target code, so every lower-level row adds into one record per period.
    ''' </summary>
    Private Function UpdateTargetBySales(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetCode As String, _
    ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer, _
    ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Int16
        UpdateTargetBySales = 0
        Dim ls_Target As New DataSet
        Dim rTarget As Target.TargetType
        Try
            rTarget.SalesNo = iSalesNo
            rTarget.TargetType = "00"
            rTarget.TargetCode = iTargetCode
            rTarget.YearMonth = iYearMonth
            ls_Target = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "00", iTargetCode)


            If ls_Target.Tables(0).Rows.Count = 0 Then
                rTarget.TargetQty = iTargetQty
                rTarget.TargetAmt = iTargetAmt
                rTarget.TargetPoint = iTargetPoint
                rTarget.ActualQty = iActualQty
                rTarget.ActualAmt = iActualAmt
                rTarget.ActualPoint = iActualPoint

                TargetObj.AddTarget(rTarget)
            Else
                ' With one class row of 300 and another of 200, the sales record reaches 500 once
                ' both are saved.
                rTarget.TargetQty = ls_Target.Tables(0).Rows(0).Item("TargetQty") + iTargetQty
                rTarget.TargetAmt = ls_Target.Tables(0).Rows(0).Item("TargetAmt") + iTargetAmt
                rTarget.TargetPoint = ls_Target.Tables(0).Rows(0).Item("TargetPoint") + iTargetPoint
                rTarget.ActualQty = ls_Target.Tables(0).Rows(0).Item("ActualQty") + iActualQty
                rTarget.ActualAmt = ls_Target.Tables(0).Rows(0).Item("ActualAmt") + iActualAmt
                rTarget.ActualPoint = ls_Target.Tables(0).Rows(0).Item("ActualPoint") + iActualPoint

                TargetObj.EditTarget(rTarget)
            End If

        Catch ex As Exception
            UpdateTargetBySales = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Function

    ''' <summary>
    ''' Returns the category's class through the ByRef argument; SaveTarget uses it to pick the
    ''' class record a category row rolls into.
    ''' </summary>
    Private Sub GetClass(ByVal iCategory As String, ByRef ClassCode As String)
        'get Class By Category
        ClassCode = CategoryObj.GetClassCodeByCategory(iCategory)
    End Sub
    ''' <summary>
    ''' Returns an item's class and category through the ByRef arguments, leaving both unchanged
    ''' when no product row is found.
    ''' </summary>
    Private Sub GetClassCate(ByVal iItemCode As String, ByRef ClassCode As String, ByRef CategoryCode As String)
        'get Class,Category By ItemCode
        Dim ls_product As New DataSet
        ls_product = ProdObj.GetProductByItemCode(iItemCode)
        If ls_product.Tables(0).Rows.Count > 0 Then
            With ls_product.Tables(0).Rows(0)
                CategoryCode = .Item("CategoryCode")
                ClassCode = .Item("ClassCode")
            End With
        End If
        ls_product.Dispose()
    End Sub


    ''' <summary>
    ''' Writes the grid as the complete target list for the sales number and period inside one
    ''' transaction. It returns 0 on success and a non-zero value when a check fails, the user
    ''' declines or a roll-up fails; only a commit clears IsModified.
    ''' </summary>
    Public Function SaveTarget() As Int16
        SaveTarget = 0
        ' Saving needs create or modify rights, the same rule that enables the add button.
        If rGroupPermission.Created = RecordPermission.Allow OrElse rGroupPermission.Modified = RecordPermission.Allow Then
        Else
            LANRERO.Show_MSG_Permission()
            Exit Function
        End If
        Dim rTarget As Target.TargetType
        Dim TargetType, ClassCode, CateGoryCode As String
        Dim loopindex As Int32
        ' Built before the checks below; the same key is used for the delete and for every record
        ' written.
        Dim YearMonth As String = txtYear.Text & "/" & ComboMonth.Text
        If Len(txtYear.Text) <> 4 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please fill in four numeric digit for year."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtYear.Focus()
            txtYear.SelectAll()
            Return -1
        End If
        If Me.ComboMonth.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please select the month."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            ComboMonth.Focus()
            Exit Function
        End If
        ' A grid with only its header and trailing row has nothing to save, so it returns -1
        ' without asking.
        If TargetGrid.Rows.Count = 2 Then Return -1
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), "Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Return -1
        End If
        ' The checked radio sets one level for every row written, which holds because the grid is
        ' loaded and filled one level at a time.
        If Me.RadioSales.Checked = True Then
            TargetType = "00"
        ElseIf Me.RadioClass.Checked = True Then
            TargetType = "01"
        ElseIf Me.RadioCategory.Checked = True Then
            TargetType = "02"
        Else
            TargetType = "03"
        End If

        ' Delete, inserts and roll-ups share this transaction, so a failure part way leaves the
        ' stored period as it was.
        TargetObj.BEGIN_TRANS()

        Try
            ' The period's stored rows are deleted first and then rebuilt from the grid, so rows
            ' removed on screen disappear from storage.
            TargetObj.DeleteTargetBySalesNoByYearMonth(Me.txtSalesNo.Text, YearMonth)
            With TargetGrid
                ' Runs over data rows only, skipping the header row and the trailing row.
                For loopindex = 1 To .Rows.Count - 2 Step 1
                    rTarget.SalesNo = Me.txtSalesNo.Text
                    rTarget.TargetType = TargetType
                    rTarget.TargetCode = .Item(loopindex, "TargetCode")
                    rTarget.YearMonth = YearMonth
                    ' The record's target quantity comes from StockQty, which is in stock units
                    ' for item rows in quantity mode (4 at factor 12 stores 48) and equals the
                    ' entered quantity at other levels.
                    rTarget.TargetQty = .Item(loopindex, "StockQty")
                    rTarget.TargetUnit = .Item(loopindex, "TargetUnit")
                    rTarget.TargetUnitFactor = .Item(loopindex, "TargetUnitFactor")
                    rTarget.TargetAmt = .Item(loopindex, "TargetAmt")
                    rTarget.TargetPoint = .Item(loopindex, "TargetPoint")
                    rTarget.ActualQty = CInt(.Item(loopindex, "ActualStockQty"))
                    rTarget.ActualUnit = CStr(.Item(loopindex, "ActualUnit"))
                    rTarget.ActualUnitFactor = CDbl(.Item(loopindex, "ActualUnitFactor"))
                    rTarget.ActualAmt = CDbl(.Item(loopindex, "ActualAmt"))
                    rTarget.ActualPoint = CInt(.Item(loopindex, "ActualPoint"))

                    TargetObj.AddTarget(rTarget)
                    ' A class row also adds its figures into the sales-level record, so the
                    ' salesman's total covers the classes.
                    If TargetType = "01" Then 'Update SaleTarget ->Class
                        SaveTarget = UpdateTargetBySales(Me.txtSalesNo.Text, YearMonth, Me.txtSalesNo.Text, .Item(loopindex, "TargetQty"), .Item(loopindex, "TargetAmt"), _
                                                         .Item(loopindex, "TargetPoint"), .Item(loopindex, "ActualQty"), .Item(loopindex, "ActualAmt"), .Item(loopindex, "ActualPoint"))
                        If SaveTarget <> 0 Then
                            Exit For
                        End If
                    ElseIf TargetType = "02" Then
                        'Update Sale target -> Category
                        'Update Class Target -> Category

                        GetClass(.Item(loopindex, "TargetCode"), ClassCode)
                        ' A category row adds into its class record and then into the sales
                        ' record; the loop stops at the first call that fails.
                        SaveTarget = UpdateTargetByClass(Me.txtSalesNo.Text, YearMonth, ClassCode, .Item(loopindex, "TargetQty"), .Item(loopindex, "TargetAmt"), _
                                                         .Item(loopindex, "TargetPoint"), .Item(loopindex, "ActualQty"), .Item(loopindex, "ActualAmt"), .Item(loopindex, "ActualPoint"))
                        If SaveTarget <> 0 Then
                            Exit For
                        Else
                            SaveTarget = UpdateTargetBySales(Me.txtSalesNo.Text, YearMonth, Me.txtSalesNo.Text, .Item(loopindex, "TargetQty"), .Item(loopindex, "TargetAmt"), _
                               .Item(loopindex, "TargetPoint"), .Item(loopindex, "ActualQty"), .Item(loopindex, "ActualAmt"), .Item(loopindex, "ActualPoint"))
                        End If
                        If SaveTarget <> 0 Then
                            Exit For

                        End If
                    ElseIf TargetType = "03" Then
                        'Update Sale target -> SKU
                        'Update Class Target -> SKU
                        'Update Category target -> SKU
                        GetClassCate(.Item(loopindex, "TargetCode"), ClassCode, CateGoryCode)

                        ' An item row adds into its category, then its class, then the sales
                        ' record, passing stock units. Two item rows of 48 and 24 in one category
                        ' add 72 to that category, its class and the sales record.
                        SaveTarget = UpdateTargetByCategory(Me.txtSalesNo.Text, YearMonth, CateGoryCode, .Item(loopindex, "StockQty"), .Item(loopindex, "TargetAmt"), _
                                                         .Item(loopindex, "TargetPoint"), .Item(loopindex, "ActualStockQty"), .Item(loopindex, "ActualAmt"), .Item(loopindex, "ActualPoint"))
                        If SaveTarget <> 0 Then
                            Exit For
                        Else
                            SaveTarget = UpdateTargetByClass(Me.txtSalesNo.Text, YearMonth, ClassCode, .Item(loopindex, "StockQty"), .Item(loopindex, "TargetAmt"), _
                               .Item(loopindex, "TargetPoint"), .Item(loopindex, "ActualStockQty"), .Item(loopindex, "ActualAmt"), .Item(loopindex, "ActualPoint"))
                        End If
                        If SaveTarget <> 0 Then
                            Exit For
                        Else
                            SaveTarget = UpdateTargetBySales(Me.txtSalesNo.Text, YearMonth, Me.txtSalesNo.Text, .Item(loopindex, "StockQty"), .Item(loopindex, "TargetAmt"), _
                               .Item(loopindex, "TargetPoint"), .Item(loopindex, "ActualStockQty"), .Item(loopindex, "ActualAmt"), .Item(loopindex, "ActualPoint"))
                        End If
                        If SaveTarget <> 0 Then
                            Exit For

                        End If
                    End If

                Next

            End With
            ' The commit happens only when every roll-up returned 0; anything else rolls back and
            ' keeps IsModified set.
            If SaveTarget = 0 Then
                TargetObj.COMMIT_TRANS()
                Call ClearDetail()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The sales target has been successfully updated."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.txtSalesNo.Focus()
                Me.IsModified = False
            Else
                TargetObj.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            ' An exception from any insert or roll-up also rolls back, and the function returns
            ' whatever status it held at that point.
            TargetObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return SaveTarget

    End Function


    ''' <summary>
    ''' Deletes every stored target for the sales number and period after a confirmation; it returns
    ''' 0 on success and -1 if the delete throws.
    ''' </summary>
    Public Function DeleteTarget() As Int16
        DeleteTarget = 0
        ' Deleting needs delete rights, which are checked apart from create and modify.
        If rGroupPermission.Deleted = RecordPermission.Allow Then
        Else
            LANRERO.Show_MSG_Permission()
            Exit Function
        End If
        ' Button2 makes No the default answer, so pressing Enter does not delete.
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to delete the data?") & vbNewLine & "year " & txtYear.Text & " month " & ComboMonth.Text, "Comfirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        TargetObj.BEGIN_TRANS()
        Try
            Dim YearMonth As String = txtYear.Text & "/" & ComboMonth.Text
            ' The key is built from the boxes as they stand, the same way SaveTarget builds it.
            TargetObj.DeleteTargetBySalesNoByYearMonth(Me.txtSalesNo.Text, YearMonth)
            TargetObj.COMMIT_TRANS()
            ' The screen is cleared only after a successful commit; on failure the grid keeps
            ' showing the old rows.
            Call ClearTargetGrid()
            Call ClearHeader()
            Call ClearDetail()
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully deleted."), "DELETE FROM Target", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Me.txtSalesNo.Focus()
        Catch ex As Exception
            TargetObj.ROLLBACK_TRANS()
            DeleteTarget = -1
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try



        Return DeleteTarget

    End Function

    ''' <summary>
    ''' Takes one grid row's quantity, amount or points, as the configured target type counts them,
    ''' off the total.
    ''' </summary>
    Private Sub Subtract_Row_From_Total(ByVal iRow As Integer)
        If _TargetType = "Q" Then
            ' Quantity totals are whole numbers: "15" less a row of 5 shows "10".
            Dim total As Integer = CInt(Me.lbTotal.Text) - TargetGrid.Item(iRow, "TargetQty")
            Me.lbTotal.Text = CStr(total)
        ElseIf _TargetType = "A" Then
            ' Amount totals keep two decimals: "125.50" less 25.5 shows "100.00".
            Me.lbTotal.Text = Format(Val(Me.lbTotal.Text) - CDbl(TargetGrid.Item(iRow, "TargetAmt")), "0.00")
        Else
            Me.lbTotal.Text = Format(Val(Me.lbTotal.Text) - CDbl(TargetGrid.Item(iRow, "TargetPoint")), "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected data row (never the trailing row) and subtracts its row's figure from
    ''' the total.
    ''' </summary>
    Private Sub btnDelTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelTarget.Click
        Dim SelectedRow As Int16 = TargetGrid.Row
        ' Runs only when the grid has data rows and the current row is not the trailing one.
        If TargetGrid.Rows.Count <> 2 AndAlso SelectedRow <> TargetGrid.Rows.Count - 1 Then

            Subtract_Row_From_Total(SelectedRow)
            Me.TargetGrid.RemoveItem(SelectedRow)

            If RadioSales.Checked = True Then

                ' Once the single sales-level row is gone, entry is reopened so a new salesman
                ' total can be typed, and delete is disabled until a row exists again.
                If TargetGrid.Rows.Count = 2 Then
                    Me.txtTarget.Enabled = True
                    btnAddTarget.Enabled = True
                    btnDelTarget.Enabled = False
                    txtTarget.Focus()
                End If
            End If
            SetStatusOfYearMonth()
            Me.IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True when every summary row for the period has the same SumOfTarget and there are
    ''' either no rows or at least 4; ShowTarget keeps item entry enabled only then.
    ''' </summary>
    Private Function ValidSKUTarget(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        ValidSKUTarget = True
        Dim ls_target As New DataSet
        ls_target = TargetObj.GetSummaryTargetBySalesNoByYearMonth(iSalesNo, iYearMonth)
        Dim OldSum As Double
        If ls_target.Tables(0).Rows.Count > 0 Then
            ' With no rows OldSum stays 0 and the loop below does not run.
            OldSum = ls_target.Tables(0).Rows(0).Item("SumOfTarget")
        End If
        ' The first row is compared with itself, then each row with the one before; one differing
        ' sum makes the result False.
        For Each dr As DataRow In ls_target.Tables(0).Rows
            If OldSum <> dr.Item("SumOfTarget") Then
                ValidSKUTarget = False
                Exit For
            Else
                OldSum = dr.Item("SumOfTarget")
            End If
        Next
        ' One to three summary rows mark the item level as not open for entry, even when their
        ' sums agree.
        If ls_target.Tables(0).Rows.Count > 0 And ls_target.Tables(0).Rows.Count < 4 Then
            ValidSKUTarget = False
        End If
        Return ValidSKUTarget
    End Function

    ''' <summary>
    ''' Same equal-sum test as ValidSKUTarget for the category level, but it rejects a count of 1, 2
    ''' or 4 summary rows; 0, 3 or more than 4 rows with equal sums pass. Two rows of 1000 and 900
    ''' fail on the sums alone.
    ''' </summary>
    Private Function ValidCategoryTarget(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        ValidCategoryTarget = True
        Dim ls_target As New DataSet, dr As DataRow
        ls_target = TargetObj.GetSummaryTargetBySalesNoByYearMonth(iSalesNo, iYearMonth)
        Dim OldSum As Double = 0

        If ls_target.Tables(0).Rows.Count > 0 Then
            OldSum = CV.Double(ls_target.Tables(0).Rows(0).Item("SumOfTarget"))
        End If

        For Each dr In ls_target.Tables(0).Rows
            If CV.Double(OldSum) <> CV.Double(dr.Item("SumOfTarget")) Then
                ValidCategoryTarget = False
                Exit For
            Else
                OldSum = CV.Double(dr.Item("SumOfTarget"))
            End If
        Next
        'category
        If ls_target.Tables(0).Rows.Count = 1 Or ls_target.Tables(0).Rows.Count = 2 Or ls_target.Tables(0).Rows.Count = 4 Then
            ValidCategoryTarget = False
        End If
    End Function

    ''' <summary>
    ''' Equal-sum test for the class level: a count of 1, 3 or 4 summary rows fails, so with equal
    ''' sums only 0, 2 or more than 4 rows pass.
    ''' </summary>
    Private Function ValidClassTarget(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        ValidClassTarget = True
        Dim ls_target As New DataSet, dr As DataRow
        ls_target = TargetObj.GetSummaryTargetBySalesNoByYearMonth(iSalesNo, iYearMonth)
        Dim OldSum As Double
        If ls_target.Tables(0).Rows.Count > 0 Then
            OldSum = ls_target.Tables(0).Rows(0).Item("SumOfTarget")
        End If
        For Each dr In ls_target.Tables(0).Rows
            If OldSum <> dr.Item("SumOfTarget") Then
                ValidClassTarget = False
                Exit For
            Else
                OldSum = dr.Item("SumOfTarget")
            End If
        Next
        If ls_target.Tables(0).Rows.Count = 1 Or ls_target.Tables(0).Rows.Count = 3 Or ls_target.Tables(0).Rows.Count = 4 Then
            ValidClassTarget = False
        End If
    End Function
    ''' <summary>
    ''' Loads the stored targets of one level into the grid, converting stored stock quantities back
    ''' to the units shown, recomputes lbTotal, and enables or disables entry depending on what
    ''' already exists for the period.
    ''' </summary>
    Private Sub ShowTarget(ByVal iSalesNo As String, ByVal iTargetType As String, ByVal iYearMonth As String)
        Dim nRow As Integer, ls_Target As New DataSet, dr As DataRow
        Dim TargetTotal As Double = 0
        Try
            ls_Target = TargetObj.GetTargetBySalesNoByYearMonthByType(iSalesNo, iYearMonth, iTargetType)

            ' Entry is decided before the grid is filled. The class, category and item levels use
            ' their Valid functions; an empty type leaves everything enabled.
            Select Case iTargetType
                Case "00"  'sales
                    Call EnabledControl(False)
                    ' The sales level can only be typed while there are no class targets; with no
                    ' sales target yet the total box opens, and with one already stored only
                    ' delete is enabled.
                    If TargetObj.GetCountBySalesNoByYearMonthByType(iSalesNo, iYearMonth, "01") = 0 Then
                        If TargetObj.GetCountBySalesNoByYearMonthByType(iSalesNo, iYearMonth, "00") = 0 Then
                            Me.txtTarget.Enabled = True 'Focus On Total Txt Box.
                            btnAddTarget.Enabled = True
                            Me.txtTarget.Focus()
                        Else
                            Me.btnDelTarget.Enabled = True
                        End If

                    End If
                Case "01"  'Class
                    If ValidClassTarget(iSalesNo, iYearMonth) = False Then
                        Call EnabledControl(False)
                    Else
                        Call EnabledControl(True)
                    End If
                Case "02" 'category
                    If ValidCategoryTarget(iSalesNo, iYearMonth) = False Then
                        Call EnabledControl(False)
                    Else
                        Call EnabledControl(True)
                    End If
                Case "03" 'SKU
                    If ValidSKUTarget(iSalesNo, iYearMonth) = False Then
                        Call EnabledControl(False)
                    Else
                        Call EnabledControl(True)
                    End If
                Case ""

                    Call EnabledControl(True)
            End Select

            ' The old rows and detail inputs are cleared after the enable decision and before the
            ' new rows are added.
            Call ClearDetail()
            Call ClearTargetGrid()
            With TargetGrid
                For Each dr In ls_Target.Tables(0).Rows
                    'Add empty row then update
                    nRow = .Rows.Count - 1
                    .Rows.Insert(nRow)
                    .Item(nRow, "SalesNo") = dr.Item("SaleSNo")
                    .Item(nRow, "TargetType") = dr.Item("TargetType")
                    .Item(nRow, "TargetCode") = dr.Item("TargetCode")
                    .Item(nRow, "YearMonth") = dr.Item("YearMonth")

                    Select Case iTargetType
                        Case "00" 'Sales
                            ' Each row's description is looked up again through the level's
                            ' business object rather than read from the target record.
                            .Item(nRow, "Description") = SalesObj.GetSalesName(CStr(dr.Item("TargetCode")))
                            .Item(nRow, "ActualQty") = dr.Item("ActualQty")
                            .Item(nRow, "ActualStockQty") = dr.Item("ActualQty")
                            .Item(nRow, "ActualUnit") = dr.Item("ActualUnit")
                            .Item(nRow, "ActualUnitFactor") = dr.Item("ActualUnitFactor")
                            .Item(nRow, "ActualAmt") = dr.Item("ActualAmt")
                            .Item(nRow, "ActualPoint") = dr.Item("ActualPoint")
                        Case "01" 'Class
                            .Item(nRow, "Description") = ClassObj.GetClassName(CStr(dr.Item("TargetCode")))
                            .Item(nRow, "ActualQty") = dr.Item("ActualQty")
                            .Item(nRow, "ActualStockQty") = dr.Item("ActualQty")
                            .Item(nRow, "ActualUnit") = dr.Item("ActualUnit")
                            .Item(nRow, "ActualUnitFactor") = dr.Item("ActualUnitFactor")
                            .Item(nRow, "ActualAmt") = dr.Item("ActualAmt")
                            .Item(nRow, "ActualPoint") = dr.Item("ActualPoint")
                        Case "02" 'Category
                            .Item(nRow, "Description") = CategoryObj.GetCategoryNameByCategory(CStr(dr.Item("TargetCode")))
                            .Item(nRow, "ActualQty") = dr.Item("ActualQty")
                            .Item(nRow, "ActualStockQty") = dr.Item("ActualQty")
                            .Item(nRow, "ActualUnit") = dr.Item("ActualUnit")
                            .Item(nRow, "ActualUnitFactor") = dr.Item("ActualUnitFactor")
                            .Item(nRow, "ActualAmt") = dr.Item("ActualAmt")
                            .Item(nRow, "ActualPoint") = dr.Item("ActualPoint")
                        Case "03" 'Item
                            Dim ls_prod As New DataSet
                            ' Item rows are filled only when the product still exists; otherwise
                            ' the row keeps just the key columns and the target figures set below.
                            ls_prod = ProdObj.GetProductByItemCode(CStr(dr.Item("TargetCode")))
                            If ls_prod.Tables(0).Rows.Count > 0 Then
                                Dim drProd As DataRow = ls_prod.Tables(0).Rows(0)
                                .Item(nRow, "Description") = drProd.Item("ItemDesc")

                                .Item(nRow, "TargetUnit") = dr.Item("TargetUnit")
                                .Item(nRow, "TargetUnitFactor") = dr.Item("TargetUnitFactor")
                                .Item(nRow, "StockQty") = dr.Item("TargetQty")
                                ' The actual quantity is shown in the stored unit: 50 stock units
                                ' at factor 12 gives 4 by integer division; a null or zero factor
                                ' leaves the raw figure.
                                If Not IsDBNull(dr.Item("ActualUnitFactor")) Then
                                    If dr.Item("ActualUnitFactor") > 0 Then
                                        .Item(nRow, "ActualQty") = dr.Item("ActualQty") \ dr.Item("ActualUnitFactor")
                                    Else
                                        .Item(nRow, "ActualQty") = dr.Item("ActualQty")
                                    End If
                                Else
                                    .Item(nRow, "ActualQty") = dr.Item("ActualQty")
                                End If

                                .Item(nRow, "ActualStockQty") = dr.Item("ActualQty")
                                .Item(nRow, "ActualUnit") = dr.Item("ActualUnit")
                                .Item(nRow, "ActualUnitFactor") = dr.Item("ActualUnitFactor")
                                .Item(nRow, "ActualAmt") = dr.Item("ActualAmt")
                                .Item(nRow, "ActualPoint") = dr.Item("ActualPoint")
                            End If
                    End Select
                    If _TargetType = "Q" Then
                        If iTargetType = "03" Then
                            ' Stored item targets are in stock units, so they are divided back by
                            ' the unit factor for display: 48 at factor 12 shows 4.
                            If dr.Item("TargetUnitFactor") > 0 Then
                                .Item(nRow, "TargetQty") = dr.Item("TargetQty") / dr.Item("TargetUnitFactor")
                            Else
                                .Item(nRow, "TargetQty") = dr.Item("TargetQty")
                            End If

                        Else
                            ' Above item level the stored quantity is both the shown and the stock
                            ' quantity, matching how btnAddTarget fills those columns with a
                            ' factor of 1.
                            .Item(nRow, "TargetQty") = dr.Item("TargetQty")
                            .Item(nRow, "StockQty") = dr.Item("TargetQty")
                            .Item(nRow, "ActualStockQty") = dr.Item("ActualQty")
                        End If
                    Else
                        .Item(nRow, "TargetQty") = dr.Item("TargetQty")
                    End If
                    .Item(nRow, "TargetAmt") = dr.Item("TargetAmt")
                    .Item(nRow, "TargetPoint") = dr.Item("TargetPoint")
                    'Calculate total
                    If _TargetType = "Q" Then
                        ' The total adds the figure that matches the configured target type,
                        ' with quantities taken as shown in the grid.
                        TargetTotal = TargetTotal + CDbl(.Item(nRow, "TargetQty"))
                    ElseIf _TargetType = "A" Then
                        ' Amount and point totals add the stored figure directly, while quantity
                        ' totals use the converted grid value.
                        TargetTotal = TargetTotal + dr.Item("TargetAmt")
                    Else
                        TargetTotal = TargetTotal + dr.Item("TargetPoint")
                    End If

                Next

            End With
            ' Quantity totals are written without formatting, amount and point totals with two
            ' decimals, matching the format btnAddTarget uses for each.
            If _TargetType = "Q" Then
                Me.lbTotal.Text = TargetTotal
            Else
                Me.lbTotal.Text = Format(TargetTotal, "0.00")
            End If

            ' Locks the period fields if any rows were loaded.
            Call SetStatusOfYearMonth()
        Finally
            ' Runs even if a lookup throws; the exception itself still reaches the caller.
            ls_Target.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Counts the stored targets per level for the period and ticks the radio of the level to show.
    ''' When sales and class exist together, the deepest consecutive level wins; with nothing stored
    ''' the item level is shown without changing the radio.
    ''' </summary>
    Private Sub ShowTargetBySalesByType(ByRef iSalesNo As String, ByVal iYearMonth As String)
        Try
            ' If any count query throws, the message is shown and the counts keep their values
            ' from the previous call.
            SalesCount = TargetObj.GetCountBySalesNoByYearMonthByType(iSalesNo, iYearMonth, "00")
            ClassCount = TargetObj.GetCountBySalesNoByYearMonthByType(iSalesNo, iYearMonth, "01")
            CategoryCount = TargetObj.GetCountBySalesNoByYearMonthByType(iSalesNo, iYearMonth, "02")
            SKUCount = TargetObj.GetCountBySalesNoByYearMonthByType(iSalesNo, iYearMonth, "03")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        If SalesCount > 0 And ClassCount > 0 And CategoryCount > 0 And SKUCount > 0 Then
            ' Unticking first makes CheckedChanged fire even if the radio was already ticked, so
            ' ShowTarget always reloads the grid; the toggle also sets IsModified through the
            ' Radio handler.
            Me.RadioSKU.Checked = False
            Me.RadioSKU.Checked = True
        ElseIf SalesCount > 0 And ClassCount > 0 And CategoryCount > 0 Then
            Me.RadioCategory.Checked = False
            Me.RadioCategory.Checked = True
        ElseIf SalesCount > 0 And ClassCount > 0 Then
            Me.RadioClass.Checked = False
            Me.RadioClass.Checked = True
        ElseIf SalesCount > 0 Then
            Me.RadioSales.Checked = False
            Me.RadioSales.Checked = True
        ElseIf SalesCount = 0 And ClassCount = 0 And CategoryCount = 0 And SKUCount = 0 Then
            ' With no targets at all the item level is loaded directly, whichever radio is ticked.
            Call ShowTarget(iSalesNo, "03", iYearMonth)

        ElseIf SKUCount > 0 Then
            Me.RadioSKU.Checked = False
            Me.RadioSKU.Checked = True
        ElseIf CategoryCount > 0 Then
            Me.RadioCategory.Checked = False
            Me.RadioCategory.Checked = True
        ElseIf ClassCount > 0 Then
            Me.RadioClass.Checked = False
            Me.RadioClass.Checked = True
        ElseIf SalesCount > 0 Then
            Me.RadioSales.Checked = False
            Me.RadioSales.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Enter confirms the sales number. GetSalesInfo returns False only when its lookup throws, so
    ''' an unknown number still enables the buttons and loads an empty period.
    ''' </summary>
    Private Sub txtSalesNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Try
                ' On failure the form is reset to a no-salesman state and the number is reselected
                ' for retyping.
                If Me.GetSalesInfo(Me.txtSalesNo.Text) = False Then
                    Beep()
                    lbSalesName.Text = ""
                    lbVanNo.Text = ""
                    lbVanDesc.Text = ""
                    ClearDetail()
                    ClearTargetGrid()

                    With Me
                        .btnCodeLookup.Enabled = False
                        .btnAddTarget.Enabled = False
                        .btnDelTarget.Enabled = False
                        .txtSalesNo.Focus()
                        .txtSalesNo.SelectAll()
                    End With
                Else
                    Me.btnCodeLookup.Enabled = True
                    Me.btnAddTarget.Enabled = True
                    Me.btnDelTarget.Enabled = True
                    ' Reloading runs after the buttons are enabled, since ShowTarget may disable
                    ' them again for the chosen level.
                    Call ShowTargetBySalesByType(Me.txtSalesNo.Text, Me.txtYear.Text & "/" & Me.ComboMonth.Text)
                    Me.txtYear.Focus()
                End If
            Catch ex As NullReferenceException

            End Try
        End If
    End Sub

    ''' <summary>
    ''' In quantity mode Enter moves to the unit list and opens it, because a quantity needs a unit;
    ''' otherwise Enter adds the row at once. Other keys go through FilterNumeric, with a different
    ''' setting for quantities than for amounts and points.
    ''' </summary>
    Private Sub txtTarget_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTarget.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If _TargetType = "Q" Then
                ComboUnit.Focus()
                ComboUnit.DroppedDown = True 'Show the list.
            Else
                btnAddTarget_Click(Me, System.EventArgs.Empty)
            End If
        Else
            If _TargetType = "Q" Then
                FilterNumeric(Me.txtTarget, e, False)
            Else
                FilterNumeric(Me.txtTarget, e, True)
            End If
        End If
    End Sub

    Private Sub TargetGrid_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Turns all row-entry controls on or off together; ShowTarget and btnAddTarget use it to lock
    ''' levels that must not be edited.
    ''' </summary>
    Private Sub EnabledControl(ByVal Status As Boolean)
        txtTargetCode.Enabled = Status
        btnCodeLookup.Enabled = Status
        txtTarget.Enabled = Status
        btnAddTarget.Enabled = Status
        btnDelTarget.Enabled = Status
        ComboUnit.Enabled = Status
    End Sub
    ''' <summary>
    ''' Shows the unit input in quantity mode only and picks grid columns by position for each
    ''' target type; column 12 is left as designed in every mode. Exceptions are swallowed, so a
    ''' grid with fewer columns shows no error.
    ''' </summary>
    Private Sub SetVisibleSKUInput()
        Try
            If _TargetType = "Q" Then
                LabelUnit.Visible = True
                ComboUnit.Visible = True
                txtTarget.Visible = True
                ' Columns are addressed by index, so adding or reordering grid columns in the
                ' designer changes which ones each mode shows.
                TargetGrid.Cols(5).Visible = True
                TargetGrid.Cols(6).Visible = True
                TargetGrid.Cols(7).Visible = False
                TargetGrid.Cols(8).Visible = False
                TargetGrid.Cols(9).Visible = False
                TargetGrid.Cols(10).Visible = True
                TargetGrid.Cols(11).Visible = True
                TargetGrid.Cols(13).Visible = False
                TargetGrid.Cols(14).Visible = False

            ElseIf _TargetType = "A" Then
                LabelUnit.Visible = False
                ComboUnit.Visible = False
                txtTarget.Visible = True
                TargetGrid.Cols(5).Visible = False
                TargetGrid.Cols(6).Visible = False
                TargetGrid.Cols(7).Visible = False
                TargetGrid.Cols(8).Visible = True
                TargetGrid.Cols(9).Visible = False
                TargetGrid.Cols(10).Visible = False
                TargetGrid.Cols(11).Visible = False
                TargetGrid.Cols(13).Visible = True
                TargetGrid.Cols(14).Visible = False

            Else
                LabelUnit.Visible = False
                ComboUnit.Visible = False
                txtTarget.Visible = True
                TargetGrid.Cols(5).Visible = False
                TargetGrid.Cols(6).Visible = False
                TargetGrid.Cols(7).Visible = False
                TargetGrid.Cols(8).Visible = False
                TargetGrid.Cols(9).Visible = True
                TargetGrid.Cols(10).Visible = False
                TargetGrid.Cols(11).Visible = False
                TargetGrid.Cols(13).Visible = False
                TargetGrid.Cols(14).Visible = True

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each level's handler reloads the grid for its level when that radio becomes ticked, using
    ''' the period currently in the boxes.
    ''' </summary>
    Private Sub RadioClass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioClass.CheckedChanged
        If Me.RadioClass.Checked = True Then
            SetVisibleSKUInput()
            ShowTarget(Me.txtSalesNo.Text, "01", Me.txtYear.Text & "/" & Me.ComboMonth.Text)

        End If
        ' Runs on untick as well, so focus moves to the code box whenever the checked level
        ' changes.
        Me.txtTargetCode.Focus()
    End Sub

    Private Sub RadioCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioCategory.CheckedChanged
        If Me.RadioCategory.Checked = True Then
            SetVisibleSKUInput()
            ShowTarget(Me.txtSalesNo.Text, "02", Me.txtYear.Text & "/" & Me.ComboMonth.Text)
        End If
        Me.txtTargetCode.Focus()
    End Sub

    Private Sub RadioSKU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSKU.CheckedChanged
        If Me.RadioSKU.Checked = True Then
            SetVisibleSKUInput()
            ShowTarget(Me.txtSalesNo.Text, "03", Me.txtYear.Text & "/" & Me.ComboMonth.Text)

        End If
        Me.txtTargetCode.Focus()
    End Sub

    Private Sub RadioSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSales.CheckedChanged
        If Me.RadioSales.Checked = True Then
            SetVisibleSKUInput()
            ShowTarget(Me.txtSalesNo.Text, "00", Me.txtYear.Text & "/" & Me.ComboMonth.Text)
        End If
        Me.txtTargetCode.Focus()
    End Sub
    ''' <summary>
    ''' Shares the four radios' CheckedChanged events with the level handlers, so any level change,
    ''' even one made by code, marks the form as changed.
    ''' </summary>
    Private Sub Radio(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSales.CheckedChanged, RadioSKU.CheckedChanged, RadioClass.CheckedChanged, RadioCategory.CheckedChanged
        Me.IsModified = True
    End Sub
    ''' <summary>
    ''' Enter with a four-character year reloads the period using the current month text and then
    ''' opens the month list for the next choice.
    ''' </summary>
    Private Sub txtYear_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYear.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If Len(txtYear.Text) = 4 Then
                Call ShowTargetBySalesByType(Me.txtSalesNo.Text, Me.txtYear.Text & "/" & Me.ComboMonth.Text)
                Me.ComboMonth.Focus()
                Me.ComboMonth.DroppedDown = True
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please fill in four numeric digit for year."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtYear.Focus()
                txtYear.SelectAll()
            End If
        Else
            ' Keys other than Enter are filtered by FilterNumeric.
            FilterNumeric(Me.txtYear, e, False)
        End If
    End Sub

    ''' <summary>
    ''' Enter on a non-empty code looks up its description; on an empty code it clears the detail
    ''' inputs and stays in the box.
    ''' </summary>
    Private Sub txtTargetCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTargetCode.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If Me.txtTargetCode.Text <> "" Then
                GetTargetDesc()
            Else
                ClearDetail()
                Me.txtTargetCode.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter reloads the period and moves on to the code box.
    ''' </summary>
    Private Sub ComboMonth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboMonth.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Call ShowTargetBySalesByType(Me.txtSalesNo.Text, Me.txtYear.Text & "/" & Me.ComboMonth.Text)
            Me.txtTargetCode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Moves a grid row back into the detail inputs for editing: the row's code, description and
    ''' value are loaded, its figure is taken off the total and the row is removed, so adding it
    ''' again restores both.
    ''' </summary>
    Private Sub TargetGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TargetGrid.DoubleClick
        ' Ignored while the code box is disabled, that is while EnabledControl has locked the
        ' level.
        If Me.txtTargetCode.Enabled = True Then
            Dim SelectedRow As Int16 = TargetGrid.Row
            If TargetGrid.Rows.Count <> 2 AndAlso SelectedRow <> TargetGrid.Rows.Count - 1 Then
                Try
                    With TargetGrid
                        Me.txtTargetCode.Text = .Item(SelectedRow, "TargetCode")
                        Me.lbDescription.Text = .Item(SelectedRow, "Description")
                        ' In quantity mode the shown quantity (not stock units) is loaded and the
                        ' item's units are reloaded so a unit can be picked again; other modes
                        ' load the row's TargetAmt.
                        If _TargetType = "Q" Then
                            If Me.RadioSKU.Checked = True Then
                                Me.txtTarget.Text = .Item(SelectedRow, "TargetQty")
                            Else
                                Me.txtTarget.Text = .Item(SelectedRow, "TargetQty")
                            End If
                            UnitBO_Obj.LoadItemUnitToCombo(Me.ComboUnit, Me.txtTargetCode.Text)

                        Else
                            Me.txtTarget.Text = .Item(SelectedRow, "TargetAmt")
                        End If

                        ' The removed row's figure leaves the total now; adding the row again
                        ' puts it back.
                        Subtract_Row_From_Total(SelectedRow)
                        .RemoveItem(SelectedRow)
                        ' When the last row of a sales-level grid is taken out, the code box is
                        ' refilled with the sales number and locked, leaving only the total to
                        ' retype.
                        If SelectedTargetType = "00" AndAlso TargetGrid.Rows.Count = 2 Then
                            Me.txtTargetCode.Text = Me.txtSalesNo.Text
                            Me.lbDescription.Text = SalesObj.GetSalesName(Me.txtTargetCode.Text)
                            Me.txtTargetCode.Enabled = False
                            Me.btnCodeLookup.Enabled = False
                            Me.txtTarget.Enabled = True
                            btnAddTarget.Enabled = True
                            Me.btnDelTarget.Enabled = False
                        End If
                    End With
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "TargetGrid")
                Finally
                    ' Runs even if loading the row fails, leaving the value box ready to edit.
                    txtTarget.Focus()
                    txtTarget.SelectAll()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every change of month reloads the period, so a new month replaces the grid contents.
    ''' </summary>
    Private Sub ComboMonth_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMonth.SelectedValueChanged
        Call ShowTargetBySalesByType(Me.txtSalesNo.Text, Me.txtYear.Text & "/" & Me.ComboMonth.Text)
    End Sub

    ''' <summary>
    ''' F2 opens the sales lookup, with the same save prompt as the button.
    ''' </summary>
    Private Sub txtSalesNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            Call btnSalesLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' F2 opens the code lookup for the checked level.
    ''' </summary>
    Private Sub txtTargetCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTargetCode.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            Call btnCodeLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Enter after picking a unit puts focus on the add button, so the next Enter adds the row.
    ''' </summary>
    Private Sub ComboUnit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboUnit.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            btnAddTarget.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Fills the actual columns of item rows from order totals for the salesman and period. Order
    ''' rows whose item is not in the grid are skipped; matches are found in grid column 2.
    ''' </summary>
    Private Function GenerateSalesOrdHistByItem(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim ls_ds As New DataSet
        Dim iTransac As New SalesTransac
        Dim dr As DataRow
        Dim RowIndex As Int32
        Dim dt As New DataTable
        Dim drUnit As DataRow
        Dim UO As New UnitOfItem
        ls_ds = iTransac.GetSumOrderBySalesByItem(iSalesNo, iYearMonth)

        With TargetGrid
            For Each dr In ls_ds.Tables(0).Rows
                RowIndex = .FindRow(dr.Item("ItemCode"), 1, 2, False)
                If RowIndex <> -1 Then
                    ' Actuals are expressed in the item's biggest unit; without one, only
                    ' ActualAmt is set.
                    dt = UO.GetBiggestUnit(dr.Item("ItemCode"))
                    If dt.Rows.Count > 0 Then
                        drUnit = dt.Rows(0)
                        ' SumQty of 50 with a biggest unit factor of 12 gives an ActualQty of 4 by
                        ' integer division, while ActualStockQty keeps all 50 stock units.
                        .Item(RowIndex, "ActualQty") = dr.Item("SumQty") \ drUnit.Item("UnitFactor")
                        .Item(RowIndex, "ActualStockQty") = dr.Item("SumQty")
                        .Item(RowIndex, "ActualUnit") = drUnit.Item("UnitName")
                        .Item(RowIndex, "ActualUnitFactor") = drUnit.Item("UnitFactor")
                    End If


                    If _VatType.ToUpper = "EV" Then
                        .Item(RowIndex, "ActualAmt") = dr.Item("SumNetAmount")
                    Else
                        .Item(RowIndex, "ActualAmt") = dr.Item("SumNetAmount")
                    End If

                    If dt.Rows.Count > 0 Then
                        ' Points count whole biggest units only: 4 units with a product "Factor5"
                        ' of 2 give 8 points.
                        .Item(RowIndex, "ActualPoint") = (dr.Item("SumQty") \ drUnit.Item("UnitFactor")) * ProdObj.GetProductFactor(dr.Item("ItemCode"), "Factor5")
                    End If

                End If
            Next
        End With
    End Function


    ''' <summary>
    ''' Fills actual quantity and amount of category rows from order totals grouped by category;
    ''' quantities are copied without unit conversion and points are left as they are.
    ''' </summary>
    Private Function GenerateSalesOrdHistByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim ls_ds As New DataSet
        Dim iTransac As New SalesTransac
        Dim dt As New DataTable
        Dim UO As New UnitOfItem
        ls_ds = iTransac.GetSumOrderBySalesByCategory(iSalesNo, iYearMonth)
        Dim dr As DataRow
        Dim RowIndex As Int32
        With TargetGrid
            For Each dr In ls_ds.Tables(0).Rows
                RowIndex = .FindRow(dr.Item("CategoryCode"), 1, 2, False)
                If RowIndex <> -1 Then

                    .Item(RowIndex, "ActualQty") = dr.Item("SumQty")
                    .Item(RowIndex, "ActualStockQty") = dr.Item("SumQty")


                    If _VatType.ToUpper = "EV" Then
                        .Item(RowIndex, "ActualAmt") = dr.Item("SumNetAmount")
                    Else
                        .Item(RowIndex, "ActualAmt") = dr.Item("SumNetAmount")
                    End If

                End If
            Next

        End With
    End Function
    ''' <summary>
    ''' Same fill as the category version for class rows, matched on ClassCode in grid column 2.
    ''' </summary>
    Private Function GenerateSalesOrdHistByClass(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim ls_ds As New DataSet
        Dim iTransac As New SalesTransac
        Dim dt As New DataTable
        Dim UO As New UnitOfItem
        ls_ds = iTransac.GetSumOrderBySalesByClass(iSalesNo, iYearMonth)
        Dim dr As DataRow
        Dim RowIndex As Int32
        With TargetGrid
            For Each dr In ls_ds.Tables(0).Rows
                RowIndex = .FindRow(dr.Item("ClassCode"), 1, 2, False)
                If RowIndex <> -1 Then

                    .Item(RowIndex, "ActualQty") = dr.Item("SumQty")
                    .Item(RowIndex, "ActualStockQty") = dr.Item("SumQty")


                    If _VatType.ToUpper = "EV" Then
                        .Item(RowIndex, "ActualAmt") = dr.Item("SumNetAmount")
                    Else
                        .Item(RowIndex, "ActualAmt") = dr.Item("SumNetAmount")
                    End If

                End If
            Next

        End With
    End Function
    ''' <summary>
    ''' Same fill for the sales-level row, matched on the sales number.
    ''' </summary>
    Private Function GenerateSalesOrdHistBySales(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim ls_ds As New DataSet
        Dim iTransac As New SalesTransac
        Dim dt As New DataTable
        Dim UO As New UnitOfItem
        ls_ds = iTransac.GetSumOrderBySales(iSalesNo, iYearMonth)
        Dim dr As DataRow
        Dim RowIndex As Int32
        With TargetGrid
            For Each dr In ls_ds.Tables(0).Rows
                RowIndex = .FindRow(dr.Item("SalesNo"), 1, 2, False)
                If RowIndex <> -1 Then

                    .Item(RowIndex, "ActualQty") = dr.Item("SumQty")
                    .Item(RowIndex, "ActualStockQty") = dr.Item("SumQty")


                    If _VatType.ToUpper = "EV" Then
                        .Item(RowIndex, "ActualAmt") = dr.Item("SumNetAmount")
                    Else
                        .Item(RowIndex, "ActualAmt") = dr.Item("SumNetAmount")
                    End If

                End If
                ' Lets the form repaint and handle input between rows.
                System.Windows.Forms.Application.DoEvents()
            Next

        End With
    End Function
    ''' <summary>
    ''' Fills the actual figures for the checked level from order totals and then saves, so
    ''' SaveTarget's permission check and confirmation decide whether they are stored.
    ''' </summary>
    Private Sub btnGenActualTarget_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGenActualTarget.Click
        If Len(txtYear.Text) <> 4 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please fill in four numeric digit for year."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtYear.Focus()
            txtYear.SelectAll()
            Exit Sub
        End If
        If Me.ComboMonth.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please select the month."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            ComboMonth.Focus()
            Exit Sub
        End If
        ' The same period key SaveTarget rebuilds, so the actuals belong to the period being
        ' saved.
        Dim YearMonth As String = txtYear.Text & "/" & ComboMonth.Text
        If Me.RadioSales.Checked = True Then
            GenerateSalesOrdHistBySales(Me.txtSalesNo.Text, YearMonth)
        ElseIf Me.RadioClass.Checked = True Then
            GenerateSalesOrdHistByClass(Me.txtSalesNo.Text, YearMonth)
        ElseIf Me.RadioCategory.Checked = True Then
            GenerateSalesOrdHistByCategory(Me.txtSalesNo.Text, YearMonth)
        Else
            GenerateSalesOrdHistByItem(Me.txtSalesNo.Text, YearMonth)
        End If
        SaveTarget()

    End Sub


    ''' <summary>
    ''' Any month selection, even one made by the lookup, marks the form as changed.
    ''' </summary>
    Private Sub ComboMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboMonth.SelectedIndexChanged
        Me.IsModified = True

    End Sub
    ''' <summary>
    ''' Picking a unit counts as a change, since the row's stock quantity depends on it.
    ''' </summary>
    Private Sub ComboUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectedIndexChanged
        Me.IsModified = True
    End Sub


    Private Sub XpCaption1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XpCaption1.Load

    End Sub
End Class
