''' <summary>
''' Edits the free-goods line of an invoice row, either as a single free item or as a group of free
''' items. The caller sets Current_Row_Edit and Mode_Free before the form loads, and Load takes the
''' item path or a group path (promotion step or "BLL" discount sequence). In item mode, the
''' promotion step's free codes fill cboFreeItem, and picking an entry runs Show_FreeItem, which
''' sets the labels, the unit and the quantity limit. Save then writes them into the caller's row.
''' In group mode, the group's items fill dgFreeGroup, edits re-sum the quantities into
''' lblGroupQtyTotal, and Save checks that sum against the allowed total and exposes the grid
''' through DataGridView_FreeGroup.
''' </summary>
Public Class frmInvoiceEditItemFree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load reads this row's ColFreeBy* and ColItemCode cells, so it must be set before the form is
    ''' shown. Save in item mode writes straight into its cells.
    ''' </summary>
    Private _current_row_edit As DataGridViewRow = Nothing
    ''' <summary>
    ''' Only the exact value "item" selects the single-item path; any other value, including the
    ''' default empty string, selects a group path.
    ''' </summary>
    Dim _mode_free As String = ""

    Friend Property Current_Row_Edit() As DataGridViewRow
        Get
            Return Me._current_row_edit
        End Get
        Set(ByVal value As DataGridViewRow)
            Me._current_row_edit = value
        End Set
    End Property

    Friend WriteOnly Property Mode_Free() As String
        Set(ByVal value As String)
            Me._mode_free = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing unless a group-mode save succeeds; then it refers to dgFreeGroup itself, not a
    ''' copy.
    ''' </summary>
    Private _datagridview_freegroup As DataGridView
    Friend ReadOnly Property DataGridView_FreeGroup() As DataGridView
        Get
            Return Me._datagridview_freegroup
        End Get
    End Property

    Dim InvoiceObj As New Invoice
    Dim ProductObj As New Product
    Dim PromotionObj As New Promotion
    Dim UOIObj As New UnitOfItem
    ''' <summary>
    ''' Filled by Load_FreeItem or Load_FreeGroup; Show_FreeItem reads its slot codes, units and
    ''' quantities.
    ''' </summary>
    Dim rPromotionStep As Promotion.PromotionStep
    ' Slot index, 0 to 3, of each combo entry, in combo order.
    Private _free_slots As New System.Collections.Generic.List(Of Integer)
    ''' <summary>
    ''' Set by Show_FreeItem and read by Save for the unit name, price, code and factor written into
    ''' the row.
    ''' </summary>
    Dim rUnitOfitem As UnitOfItem.UnitOfItemType
    Dim rDiscSeqDetail As DiscSeqHeader.DETAIL_Row
    Dim dsFreeGroup As New DataSet
    Dim StkBO As New StockBO
    Dim UnitBO_Obj As New UnitBO

    ''' <summary>
    ''' Multiplier from the row's ColFreeBy cell; Show_FreeItem scales each slot quantity by it.
    ''' </summary>
    Private _free_round As Integer = 1
    ''' <summary>
    ''' Holds the per-slot limit in item mode and the group's allowed total in group mode; both Save
    ''' paths compare against it.
    ''' </summary>
    Private _free_qty_total As Integer = 1

    Dim Loaded As Boolean = False
    Private Sub frmInvoiceEditItemFree_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Clear_Screen()
        LanguageRM.Set_Language(Me)
        If _mode_free.Equals("item") Then
            gbFreeItem.Visible = True
            gbFreeGroup.Visible = False
            Load_FreeItem()
        Else
            gbFreeItem.Visible = False
            gbFreeGroup.Visible = True
            ' "BLL" rows are keyed by a discount sequence detail rather than a promotion step, so
            ' they load through a separate method.
            If _current_row_edit.Cells("ColFreeByPromType").Value.ToString.Equals("BLL") Then
                Load_FreeGroup_BLL()
            Else
                Load_FreeGroup()
            End If
        End If
        Loaded = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        DataModule.ClearDataInForm(Me, "lb*")
    End Sub

    Private Sub Load_FreeItem()
        Try
            ' Read before the combo is filled, because the selection below raises
            ' SelectedIndexChanged and Show_FreeItem already needs the round count.
            _free_round = CV.Integer(_current_row_edit.Cells("ColFreeBy").Value)
            rPromotionStep = New Promotion.PromotionStep
            With _current_row_edit
                PromotionObj.Get_PromotionStep(rPromotionStep, .Cells("ColFreeByPromType").Value.ToString, .Cells("ColFreeByPromNo").Value.ToString, .Cells("ColFreeByPromCode").Value.ToString, .Cells("ColFreeByStepNo").Value)
            End With
            cboFreeItem.Items.Clear()
            ' Cleared together with the combo so the two lists stay aligned by position.
            _free_slots.Clear()
            ' Empty codes are skipped. For example, codes "A", "", "B", "" give combo entries [A,
            ' B] and slots [0, 2].
            If Not rPromotionStep.FreeItemCode1.Equals("") Then cboFreeItem.Items.Add(rPromotionStep.FreeItemCode1) : _free_slots.Add(0)
            If Not rPromotionStep.FreeItemCode2.Equals("") Then cboFreeItem.Items.Add(rPromotionStep.FreeItemCode2) : _free_slots.Add(1)
            If Not rPromotionStep.FreeItemCode3.Equals("") Then cboFreeItem.Items.Add(rPromotionStep.FreeItemCode3) : _free_slots.Add(2)
            If Not rPromotionStep.FreeItemCode4.Equals("") Then cboFreeItem.Items.Add(rPromotionStep.FreeItemCode4) : _free_slots.Add(3)
            ' Starts unselected, so a row whose item matches no code leaves nothing chosen and
            ' Save rejects it until the user picks one.
            cboFreeItem.SelectedIndex = -1
            ' The index set here is the combo entry holding that slot. If one code fills several
            ' slots, the last matching slot wins.
            If rPromotionStep.FreeItemCode1.Equals(_current_row_edit.Cells("ColItemCode").Value.ToString) Then
                cboFreeItem.SelectedIndex = _free_slots.IndexOf(0)
            End If

            If rPromotionStep.FreeItemCode2.Equals(_current_row_edit.Cells("ColItemCode").Value.ToString) Then
                cboFreeItem.SelectedIndex = _free_slots.IndexOf(1)
            End If
            If rPromotionStep.FreeItemCode3.Equals(_current_row_edit.Cells("ColItemCode").Value.ToString) Then
                cboFreeItem.SelectedIndex = _free_slots.IndexOf(2)
            End If
            If rPromotionStep.FreeItemCode4.Equals(_current_row_edit.Cells("ColItemCode").Value.ToString) Then
                cboFreeItem.SelectedIndex = _free_slots.IndexOf(3)
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Load_FreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Load_FreeGroup()
        Try
            Dim col As Short
            rPromotionStep = New Promotion.PromotionStep
            With _current_row_edit
                PromotionObj.Get_PromotionStep(rPromotionStep, .Cells("ColFreeByPromType").Value.ToString, .Cells("ColFreeByPromNo").Value.ToString, .Cells("ColFreeByPromCode").Value.ToString, .Cells("ColFreeByStepNo").Value)
            End With

            ' The allowed group total comes from the invoice document number and the full step
            ' key.
            _free_qty_total = InvoiceObj.Get_FreeGroup_QtyTotal(Invoice.DocNo, rPromotionStep.PromType, rPromotionStep.PromNo, rPromotionStep.PromCode, rPromotionStep.Step)
            ' In group mode FreeItemCode1 holds a group code, not an item code; it names the group
            ' and selects its items.
            lblGroupDesc.Text = rPromotionStep.FreeItemCode1 & " : " & PromotionObj.GetPromGroupDesc(rPromotionStep.FreeItemCode1)
            lblGroupQty.Text = _free_qty_total
            dsFreeGroup = New DataSet
            PromotionObj.Select_PromGroupItem_byFree(dsFreeGroup, rPromotionStep.FreeItemCode1, Invoice.DocNo, rPromotionStep.PromType, rPromotionStep.PromNo)
            col = 0
            For Each irow As DataRow In dsFreeGroup.Tables("PromGroupItem").Rows
                With dgFreeGroup
                    ' The current row count is the index of the row appended at the end.
                    col = .Rows.Count
                    .Rows.Insert(col)
                    .Rows(col).Cells("ColItemCode").Value = CV.String(irow.Item("ItemCode"))
                    .Rows(col).Cells("ColItemDesc").Value = CV.String(irow.Item("ItemDesc"))
                    ' Setting this cell raises CellValueChanged, so lblGroupQtyTotal is re-summed
                    ' as each row loads and holds the loaded total afterwards.
                    .Rows(col).Cells("ColQty").Value = CV.Integer(irow.Item("Qty"))
                    .Rows(col).Cells("ColFreeQtyTotal").Value = _free_qty_total
                End With
                ' Lets the form repaint and handle events while the loop runs.
                Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Load_FreeGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Load_FreeGroup_BLL()
        Try
            Dim col As Short
            rDiscSeqDetail = New DiscSeqHeader.DETAIL_Row
            With _current_row_edit
                PromotionObj.Get_DiscSeqDetail(rDiscSeqDetail, .Cells("ColFreeByPromNo").Value.ToString, .Cells("ColFreeByStepNo").Value)
            End With

            ' The key differs from Load_FreeGroup: type "BLL", DiscSeq in place of the promotion
            ' number, and an empty promotion code.
            _free_qty_total = InvoiceObj.Get_FreeGroup_QtyTotal(Invoice.DocNo, "BLL", rDiscSeqDetail.DiscSeq, "", rDiscSeqDetail.Step)
            lblGroupDesc.Text = rDiscSeqDetail.FreeItemCode & " : " & PromotionObj.GetPromGroupDesc(rDiscSeqDetail.FreeItemCode)
            lblGroupQty.Text = _free_qty_total
            dsFreeGroup = New DataSet
            PromotionObj.Select_PromGroupItem_byFree(dsFreeGroup, rDiscSeqDetail.FreeItemCode, Invoice.DocNo, "BLL", rDiscSeqDetail.DiscSeq)
            col = 0
            For Each irow As DataRow In dsFreeGroup.Tables("PromGroupItem").Rows
                With dgFreeGroup
                    col = .Rows.Count
                    .Rows.Insert(col)
                    .Rows(col).Cells("ColItemCode").Value = CV.String(irow.Item("ItemCode"))
                    .Rows(col).Cells("ColItemDesc").Value = CV.String(irow.Item("ItemDesc"))
                    .Rows(col).Cells("ColQty").Value = CV.Integer(irow.Item("Qty"))
                    .Rows(col).Cells("ColFreeQtyTotal").Value = _free_qty_total
                End With
                Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Load_FreeGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' xFreeSeqNo is the slot index, 0 to 3, and maps to slots 1 to 4. The limit is the slot's
    ''' quantity times _free_round. For example, FreeQty2 = 2 and ColFreeBy = 3 give a limit of 6.
    ''' txtQty starts at that full limit. rUnitOfitem is kept for Save.
    ''' </summary>
    Private Sub Show_FreeItem(ByVal xFreeSeqNo As Integer)
        Try
            'LOAD FREE ITEM
            Select Case xFreeSeqNo
                Case 0
                    rUnitOfitem = UOIObj.GetUnitOfItemRecord(rPromotionStep.FreeItemCode1, rPromotionStep.FreeUnitCode1)
                    _free_qty_total = rPromotionStep.FreeQty1 * _free_round

                    lblItemDesc.Text = ProductObj.GetProductName(rPromotionStep.FreeItemCode1)
                    lblUnit.Text = rUnitOfitem.UnitName


                    lblQty.Text = _free_qty_total
                    txtQty.Text = _free_qty_total

                Case 1
                    rUnitOfitem = UOIObj.GetUnitOfItemRecord(rPromotionStep.FreeItemCode2, rPromotionStep.FreeUnitCode2)
                    _free_qty_total = rPromotionStep.FreeQty2 * _free_round

                    lblItemDesc.Text = ProductObj.GetProductName(rPromotionStep.FreeItemCode2)
                    lblUnit.Text = rUnitOfitem.UnitName
                    lblQty.Text = _free_qty_total


                    txtQty.Text = _free_qty_total

                Case 2
                    rUnitOfitem = UOIObj.GetUnitOfItemRecord(rPromotionStep.FreeItemCode3, rPromotionStep.FreeUnitCode3)
                    _free_qty_total = rPromotionStep.FreeQty3 * _free_round

                    lblItemDesc.Text = ProductObj.GetProductName(rPromotionStep.FreeItemCode3)
                    lblUnit.Text = rUnitOfitem.UnitName
                    lblQty.Text = _free_qty_total

                    txtQty.Text = _free_qty_total
                Case 3
                    rUnitOfitem = UOIObj.GetUnitOfItemRecord(rPromotionStep.FreeItemCode4, rPromotionStep.FreeUnitCode4)
                    _free_qty_total = rPromotionStep.FreeQty4 * _free_round

                    lblItemDesc.Text = ProductObj.GetProductName(rPromotionStep.FreeItemCode4)
                    lblUnit.Text = rUnitOfitem.UnitName
                    lblQty.Text = _free_qty_total

                    txtQty.Text = _free_qty_total

            End Select


        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Show_FreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboFreeItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFreeItem.SelectedIndexChanged
        Try
            ' A negative index maps to -1, which matches no Case in Show_FreeItem, so the labels
            ' keep their values. Otherwise the combo position maps to its slot; with slots [0, 2],
            ' index 1 calls Show_FreeItem(2). Exceptions are discarded here.
            Show_FreeItem(If(cboFreeItem.SelectedIndex < 0, -1, _free_slots(cboFreeItem.SelectedIndex)))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' All checks run before any cell is written, and each failure exits without setting
    ''' DialogResult, so the dialog stays open.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If _mode_free.Equals("item") Then
            ' An empty description means Show_FreeItem never filled a slot.
            If lblItemDesc.Text.Equals("") Then
                MessageBox.Show(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Product"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                cboFreeItem.Focus()
                Exit Sub
            End If
            ' The typed quantity must lie from 1 to the slot limit. With a limit of 6, both 7 and
            ' 0 are rejected.
            If CV.Integer(txtQty.Text) > _free_qty_total OrElse CV.Integer(txtQty.Text) <= 0 Then
                MessageBox.Show(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Over Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtQty.Focus()
                Exit Sub
            End If
        Else
            ' The group needs a description and a positive allowed total from load.
            If lblGroupDesc.Text.Equals("") OrElse CV.Integer(lblGroupQty.Text) <= 0 Then
                MessageBox.Show(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Group"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                cboFreeItem.Focus()
                Exit Sub
            End If
            ' The grid's summed quantity must lie from 1 to the allowed total. With a total of 10
            ' and grid quantities 4 and 7, the sum of 11 is rejected.
            If CV.Integer(lblGroupQtyTotal.Text) > _free_qty_total OrElse CV.Integer(lblGroupQtyTotal.Text) <= 0 Then
                MessageBox.Show(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Over Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtQty.Focus()
                Exit Sub
            End If
        End If

        Try
            If _mode_free.Equals("item") Then

                With _current_row_edit

                    ' ColQtyCS and ColQty both receive the same typed text.
                    .Cells("ColItemCode").Value = cboFreeItem.SelectedItem.ToString
                    .Cells("ColDesc").Value = lblItemDesc.Text
                    .Cells("ColQtyCS").Value = txtQty.Text
                    .Cells("ColUnit").Value = rUnitOfitem.UnitName
                    .Cells("ColPrice").Value = CV.StringMoney(rUnitOfitem.UnitPrice, 2)
                    .Cells("ColQty").Value = txtQty.Text
                    .Cells("ColUnitCode").Value = rUnitOfitem.UnitCode
                    .Cells("ColUnitFactor").Value = rUnitOfitem.UnitFactor
                End With

            Else

                ' The caller reads the edited quantities from this grid through
                ' DataGridView_FreeGroup.
                _datagridview_freegroup = dgFreeGroup
            End If
            ' On a form shown with ShowDialog, setting DialogResult closes it and returns OK to
            ' the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Returns Cancel, leaving Current_Row_Edit unchanged and DataGridView_FreeGroup unset.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dgFreeGroup_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFreeGroup.CellContentClick

    End Sub

    ''' <summary>
    ''' Re-sums ColQty over every row after any cell change in any column. Quantities 2, 3 and 1
    ''' give 6.
    ''' </summary>
    Private Sub dgFreeGroup_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFreeGroup.CellValueChanged
        Dim ii As Integer = 0
        Try
            For Each irow As DataGridViewRow In dgFreeGroup.Rows
                ii += CV.Integer(irow.Cells("ColQty").Value)
                Application.DoEvents()
            Next

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "dgFreeGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs in Finally, so if an exception stops the loop, the label shows the sum reached
            ' so far.
            lblGroupQtyTotal.Text = ii.ToString
        End Try
    End Sub
End Class
