' Manages the line items of a purchase-order form and saves the whole document. Entry controls are
' validated and written into rows of dgvPO, existing rows are loaded back for editing, rows are
' deleted and renumbered, and the grid is totalled with a header discount and VAT into summary
' labels. Update_Transaction then writes the header from those labels and the detail from the grid
' inside a database transaction. The methods share form state (NewDocument, EditItem,
' _Edit_ItemCode, _UnitCode, IsModified and lblSeq). btnEditItem_Click must run before an edit so
' AddItemToDetailGrid overwrites the right row, and SummaryTotal must refresh the labels before
' saving.
Imports System.Data.SqlClient
Imports QuaveLin.PurchaseOrder
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region "ItemTransaction"
    ''' <summary>
    ''' Returns True once the entry controls are written into a grid row. Returns False after a
    ''' failed check, with focus moved to the offending control, or after a caught exception. The
    ''' target row is lblSeq minus 1, or a newly inserted row.
    ''' </summary>
    Private Function AddItemToDetailGrid() As Boolean

        ' An index of -1 means no unit is selected in the combo.
        If ComboUnit.SelectedIndex = -1 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ComboUnit.Focus()
            Return False
        End If
        Try
            Dim _UnitCode As String = ComboUnit.SelectedValue
            Dim TmpUnitName As String = ComboUnit.Text
            Dim _Price As Double
            Dim _Factor As Integer
            Dim _Net_Price As Double
            UnitBO_Obj.GetItemUnitInfo(_UnitCode, txtItemCode.Text, _Factor, _Price, _Net_Price)
            UnitBO_Obj.GetItemUnitInfo(_UnitCode, txtItemCode.Text, TmpUnitName, _Factor, _Price, _Net_Price)
            ' A zero factor from the unit lookup is treated as no usable unit for this item. It
            ' would also make the saved base quantity (Qty × factor in Update_Transaction) zero.
            If _Factor = 0 Then
                Beep()
                txtItemCode.Focus()
                Return False
            End If
            '----------------------------------------------------------------
            'Check Amount
            Dim xPrice As Double = If(chbIsFree.Checked, 0, CV.Double(lbAmount.Text))
            ' Only the empty case is caught here; non-numeric text fails the implicit conversion
            ' below and ends in the Catch.
            If txtQty.Text = "" Then
                Beep()
                txtQty.Focus()
                Return False
            End If
            Dim xSellQty As Integer = txtQty.Text

            ' Line amount less the total line discount, e.g. 1,000.00 - 100.00 = 900.00. VAT is
            ' computed from this figure.
            Dim _AmtAfterDisc As Double = xPrice - CV.Double(txtTotalAmtDisc.Text)
            Dim _VatStatus As String = ProdObj.Get_VatStatus(txtItemCode.Text)
            Dim _Vat As Double
            ' VAT depends on the form's vatType and vatRate and on the product's own VAT status.
            _Vat = mFunction.Calculate_Vat(vatType, vatRate, _VatStatus, _AmtAfterDisc)
            Dim _Net As Double
            If vatType.ToUpper = "IV" Then
                _Net = _AmtAfterDisc
            End If
            ' IV (VAT included) keeps the net equal to the discounted amount; EV adds VAT on top,
            ' e.g. 900.00 + 63.00 = 963.00 if Calculate_Vat returns 63.00. Any other vatType
            ' leaves _Net at 0.
            If vatType.ToUpper = "IV" Then
                _Net = _AmtAfterDisc
            ElseIf vatType.ToUpper = "EV" Then
                _Net = _AmtAfterDisc + _Vat
            End If

            '------------------------------------------------------
            'Check Duplicate Item
            Dim nSeq As Short = CV.Integer(lblSeq.Text)

            Dim nRow As DataGridViewRow
            ' A duplicate needs the same item code, the same unit and the same free flag, so one
            ' item may appear on separate lines per unit or as a paid and a free line. During an
            ' edit, a match on the row being edited (same colSeq) is allowed.
            For Each nRow In Me.dgvPO.Rows
                If txtItemCode.Text.Equals(nRow.Cells("colItemCode").Value.ToString) AndAlso _
               _UnitCode.Equals(nRow.Cells("colUnitCode").Value.ToString) AndAlso _
               chbIsFree.Checked = CV.Boolean(nRow.Cells("ColIsFree").Value) Then
                    If EditItem Then
                        If nSeq <> nRow.Cells("colSeq").Value Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtQty.Text = ""
                            txtQty.Focus()
                            txtQty.SelectAll()
                            Return False
                        End If
                    Else
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtQty.Text = ""
                        txtQty.Focus()
                        txtQty.SelectAll()
                        Return False
                    End If
                End If
                ' Keeps the form responsive while scanning large grids.
                Application.DoEvents()
            Next
            '-------------------------------------------------------------

            '------------------------------------------------------
            'Add DataGridView
            nSeq -= 1
            With Me.dgvPO
                ' For a new document, a code that differs from the one loaded by btnEditItem_Click
                ' is appended as a new last row. Otherwise row nSeq is overwritten.
                If NewDocument Then
                    If Not (_Edit_ItemCode = txtItemCode.Text.Trim) Then
                        nSeq = Convert.ToString(dgvPO.Rows.Count)
                        .Rows.Insert(nSeq)
                        .Rows(nSeq).Cells(8).Value = 0
                        .Rows(nSeq).Cells(0).Value = lblSeq.Text
                    End If
                Else
                    ' For a saved document, a sequence past the last row inserts a row, otherwise
                    ' that row is overwritten. With 3 rows, lblSeq 4 inserts at index 3 and lblSeq
                    ' 2 overwrites index 1.
                    If CV.Integer(lblSeq.Text) > dgvPO.RowCount Then
                        .Rows.Insert(nSeq)
                        .Rows(nSeq).Cells(0).Value = lblSeq.Text
                    Else
                        .Rows(nSeq).Cells(0).Value = lblSeq.Text     'Seq 
                    End If
                End If
                ' Columns are addressed by index; btnEditItem_Click and Update_Transaction read
                ' the same positions, so all three must change together.
                .Rows(nSeq).Cells(1).Value = txtItemCode.Text     'ItemCode
                .Rows(nSeq).Cells(2).Value = lbItemDesc.Text      'ItemDesc
                .Rows(nSeq).Cells(3).Value = chbIsFree.Checked    'IsFree
                .Rows(nSeq).Cells(4).Value = CV.Integer(txtQty.Text)      'Qty
                .Rows(nSeq).Cells(5).Value = 0                    'ReceiveQty
                .Rows(nSeq).Cells(6).Value = 0
                .Rows(nSeq).Cells(7).Value = _UnitCode      'UnitCode
                .Rows(nSeq).Cells(8).Value = CV.Double(_Factor)   'UnitFactor
                .Rows(nSeq).Cells(9).Value = TmpUnitName
                .Rows(nSeq).Cells(10).Value = CV.StringMoney(txtPrice.Text, 2)    'Price 
                .Rows(nSeq).Cells(12).Value = CV.Double(txtPer1.Text)             'Per1
                .Rows(nSeq).Cells(13).Value = CV.Double(txtPer2.Text)             'Per2
                .Rows(nSeq).Cells(14).Value = CV.Double(txtPer3.Text)             'Per3
                .Rows(nSeq).Cells(15).Value = Math.Round(Me.xPrice, 2)            'Discount Per
                .Rows(nSeq).Cells(16).Value = CV.StringMoney(CV.Double(txtDiscBaht.Text), 2)                    'Discount Baht
                .Rows(nSeq).Cells(17).Value = CV.StringMoney(CV.Double(lbAmount.Text), 2)                 'Amount Before Disc
                .Rows(nSeq).Cells(18).Value = CV.StringMoney(CV.Double(txtTotalAmtDisc.Text), 2)                'AmountDisc
                ' Columns 19 and 20 both hold the discounted amount. Update_Transaction saves 19
                ' as AmtAfterDisc and 20 as NetAmount.
                .Rows(nSeq).Cells(19).Value = CV.StringMoney(_AmtAfterDisc, 2)
                .Rows(nSeq).Cells(20).Value = CV.StringMoney(_AmtAfterDisc, 2)    'AmountAfterDisc
                .Rows(nSeq).Cells(21).Value = CV.StringMoney(_Vat, 2)             'Vat
                .Rows(nSeq).Cells(22).Value = CV.StringMoney(_Net, 2)             'Net
                ' The Tag keeps VAT rounded to 5 places, while the cell text shows 2.
                ' Update_Transaction and SummaryTotal read the Tag.
                .Rows(nSeq).Cells(21).Tag = LANRERO.CRound(_Vat, 5)
                ' Update_Transaction saves these two columns as AvgDiscPer and AvgDiscBaht.
                .Rows(nSeq).Cells("ColAvgDiscPer").Value = 0
                .Rows(nSeq).Cells("ColAvgDiscBaht").Value = 0
            End With


            Return True
        Catch ex As Exception
            ' Any failure while building the row is reported and the row is reported as not added.
            MessageBox.Show(ex.Message, "AddItemToDetailGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies the current grid row back into the entry controls so AddItemToDetailGrid can
    ''' overwrite it. EditItem = True lets the duplicate check skip this row's own sequence.
    ''' </summary>
    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        Try
            If dgvPO.SelectedRows.Count = 0 Then Exit Sub
            If btnEditItem.Enabled = False Then Exit Sub

            Dim xRowIndex As Short = dgvPO.CurrentCell.RowIndex

            EditItem = True
            With Me.dgvPO              'Show Item Detail
                ' Row index + 1 gives the 1-based sequence that AddItemToDetailGrid turns back
                ' into this index.
                lblSeq.Text = (xRowIndex + 1).ToString("##0")
                txtItemCode.Text = .Rows(xRowIndex).Cells(1).Value.ToString
                lbItemDesc.Text = .Rows(xRowIndex).Cells(2).Value.ToString
                If xRowIndex = -1 Then
                    MessageBox.Show("Item Data Not Found.!!!", "Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' Focus goes to quantity when the product record loads, otherwise back to the item
                ' code.
                If GetProductRecord(Me.txtItemCode.Text) Then
                    txtQty.Focus()
                    txtQty.SelectAll()
                Else
                    txtItemCode.Focus()
                End If

                ' A free line disables price and discount entry.
                chbIsFree.Checked = CBool(.Rows(xRowIndex).Cells(3).Value)

                txtPrice.Enabled = Not chbIsFree.Checked
                gbDiscountDetail.Enabled = Not chbIsFree.Checked

                txtQty.Text = .Rows(xRowIndex).Cells(4).Value.ToString
                ' The unit combo is refilled for this item before the stored unit code (column 7)
                ' is selected.
                UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, txtItemCode.Text)
                With Me.dgvPO
                    _UnitCode = .Rows(Me.dgvPO.CurrentRow.Index).Cells(7).Value.ToString
                End With
                ComboUnit.SelectedValue = _UnitCode

                ' A free line shows zero prices. Otherwise the list price for the unit is shown
                ' beside the price stored on the row.
                If chbIsFree.Checked Then
                    lbPrice.Text = "0.00"
                    txtPrice.Text = "0.00"
                Else
                    lbPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(ComboUnit.SelectedValue, txtItemCode.Text), 2)
                    txtPrice.Text = CV.StringMoney(.Rows(xRowIndex).Cells(10).Value.ToString, 2)        'Price 
                End If

                txtPer1.Text = CV.StringMoney(CV.Double(.Rows(xRowIndex).Cells(12).Value.ToString), 2)         'Per1
                txtPer2.Text = CV.StringMoney(CV.Double(.Rows(xRowIndex).Cells(13).Value.ToString), 2)         'Per2
                txtPer3.Text = CV.StringMoney(CV.Double(.Rows(xRowIndex).Cells(14).Value.ToString), 2)            'Per3

                txtDiscBaht.Text = CV.StringMoney(CV.Double(.Rows(xRowIndex).Cells(16).Value.ToString), 2)
                lbAmount.Text = CV.StringMoney(.Rows(xRowIndex).Cells(17).Value.ToString, 2)         'Amount Before Disc
                txtTotalAmtDisc.Text = CV.StringMoney(CV.Double(.Rows(xRowIndex).Cells(18).Value.ToString), 2)          'AmountDisc 
            End With
            ' AddItemToDetailGrid compares against this code to choose between appending and
            ' overwriting. Clearing NewDocument sends it down the saved-document branch, though
            ' Update_Transaction sets NewDocument again from the "New Document" placeholder.
            _Edit_ItemCode = Me.txtItemCode.Text
            NewDocument = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the current row after a Yes/No prompt that defaults to No. It then renumbers, clears
    ''' the entry fields and recalculates the totals.
    ''' </summary>
    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        If dgvPO.SelectedRows.Count = 0 Then Exit Sub
        If dgvPO.CurrentCell.RowIndex < -1 Then Exit Sub
        Dim xRowIndex As Short = dgvPO.CurrentCell.RowIndex
        If MessageBox.Show("ต้องการลบรายการนี้ ? ", "กรุณายืนยัน...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub

        With Me.dgvPO
            Dim i As Short
            Dim xSeqNo As Short
            If .RowCount = -1 Then Exit Sub
            .Rows.RemoveAt(xRowIndex)
            ' Renumbering keeps column 0 contiguous from 1; deleting row 2 of 4 leaves sequences
            ' 1, 2, 3.
            For i = 0 To .Rows.Count - 1
                xSeqNo = i + 1
                .Rows(i).Cells(0).Value = xSeqNo
            Next
            If CV.Integer(xRowIndex) = CV.Integer(lblSeq.Text) Then
                NewRecord = True
                _Edit_ItemCode = ""
            End If
        End With
        lbItemDesc.Text = ""
        txtQty.Text = ""
        ComboUnit.Text = ""
        lblSeq.Text = Convert.ToString(dgvPO.Rows.Count - 1)
        ' Recalculates the summary labels from the remaining rows; this also marks the form as
        ' modified.
        SummaryTotal()

    End Sub
    Private Sub dgvPO_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvPO.CellMouseUp
        Try
            ' Clicks on the column header report row -1 and are ignored.
            If e.RowIndex = -1 Then Exit Sub
            With dgvPO
                _UnitCode = .Rows(e.RowIndex).Cells(4).Value.ToString
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ผิดพลาด...")
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row reuses the edit handler, but only when editing is enabled.
    ''' </summary>
    Private Sub dgvPO_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPO.DoubleClick
        If btnEditItem.Enabled Then
            btnEditItem.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Saves the header and all detail rows. Returns True only when the transaction commits; a
    ''' permission or validation exit leaves the Boolean default False.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        Dim _Update As Boolean = False

        ' A new document needs Created permission, an existing one Modified permission.
        If NewDocument Then
            If rGroupPermission.Created <> RecordPermission.Allow Then
                LANRERO.Show_MSG_Permission()
                Exit Function
            End If
        Else
            If rGroupPermission.Modified <> RecordPermission.Allow Then
                LANRERO.Show_MSG_Permission()
                Exit Function
            End If
        End If


        ' Checks run in this order, and only the first failure is reported.
        If FOC_Amount_OVER() Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("InvalidOverFOCAmount"), "FOC Amount", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        ElseIf Discount_OVER() Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid discount."), "Discount OVER", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        ElseIf dgvPO.Rows.Count = 0 Then
            MessageBox.Show("Item must have at least one record.", "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        ElseIf Not lblDocStatus.Text.StartsWith("A") AndAlso Not lblDocStatus.Text.StartsWith("N") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot save the data.") & vbNewLine & mFunction.CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        '----------------------------------------------------------------
        'Update Transaction OK
        Dim rRequest As New Request
        Dim rDocNumber As New DocNumber
        Dim dsDocNumberList As New DataSet
        Dim LastDocRunning As New DataSet
        Dim rPO_Header As New PurchaseOrder.PO_Header
        Dim rPO_Detail As New PurchaseOrder.PO_Detail
        Dim xDocNo As String
        ' The placeholder document number forces the new-document path whatever the flag says.
        If lblDocNo.Text = "New Document" Then NewDocument = True

        If NewDocument Then
            Dim Seq As Short = 0
            Dim BranchCode As String = ""
            BranchCode = VanObj.Get_BranchCode(txtWarehouse.Text)
            ' Candidate numbers are generated with an increasing Seq until one is not already
            ' stored; if Seq 1 exists, Seq 2 is tried, and so on.
            Do
                Seq += 1
                xDocNo = rDocNumber.GenDocNo(BranchCode, DocNumber.TransactionType.CreatePO, True, Seq)
            Loop Until PoObj.Exist_Document(xDocNo) = False
            lblDocNo.Text = xDocNo
        End If

        TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "A")
        ' Header and detail writes below happen inside this transaction, which is committed only
        ' after the last detail row.
        PoObj.BEGIN_TRANS()

        Try
            '---------------------------------------------------------------
            rPO_Header.PONo = lblDocNo.Text
            rPO_Header.PODate = CV.StringDateEN(DTPDocDate.Value)
            rPO_Header.POTime = LANRERO.CurrentTime
            rPO_Header.RefDocNo = ""
            rPO_Header.RefDocDate = ""
            rPO_Header.VanNo = txtWarehouse.Text
            rPO_Header.SuppCode = txtSupplier.Text
            rPO_Header.DocStatus = "Normal"
            rPO_Header.NetTotal = CV.Double(lblNetTotal.Text)
            rPO_Header.VatTotal = CV.Double(lblVatTotal.Text)
            rPO_Header.AmountTotal = CV.Double(lblBeforeVatTotal.Text)
            rPO_Header.TotalBeforeDisc = CV.Double(lblSubTotal.Text)
            rPO_Header.DiscPer = CV.Double(txtDiscPerH.Text)
            ' Percent part of the header discount: lblManualDiscount (percent + baht) minus baht,
            ' e.g. 150.00 - 50.00 = 100.00.
            rPO_Header.DiscPerAmt = CV.Double(lblManualDiscount.Text) - CV.Double(txtDiscBahtH.Text)
            rPO_Header.DiscBaht = CV.Double(txtDiscBahtH.Text)
            rPO_Header.Note = txtNote.Text
            rPO_Header.CompanyID = VanObj.Get_CompanyID(rPO_Header.VanNo)
            rPO_Header.BranchCode = VanObj.Get_BranchCode(rPO_Header.VanNo)
            rPO_Header.Approved = 0
            rPO_Header.Completed = 0

            'AuditLog Fixed Location
            rPO_Header.UniversalDateTime = LANRERO.UniversalDateTime
            rPO_Header.TimeZone = LANRERO.TimeZone

            If NewDocument Then
                PoObj.AddPO_Header(rPO_Header)
            Else
                PoObj.EditPO_Header(rPO_Header)
            End If


            '---------------------------------------------------------------
            'Delete Transactions Detail for Re-Insert
            If NewDocument = False Then PoObj.DeletePO_Detail_All(lblDocNo.Text)

            Dim xTotalAmount As Double = 0
            Dim _VatType As String = SysConfObj.GetVatType()

            Dim _VatRate As Double = SysConfObj.GetVatRate()
            Dim xNetAmt As Double
            Dim xVat As Double
            Dim xDisc As Double
            Dim _Qty As Integer
            With Me.dgvPO
                For i As Integer = 0 To .Rows.Count - 1
                    _Qty = CV.Integer(.Rows(i).Cells(4).Value)
                    rPO_Detail.PONo = lblDocNo.Text
                    ' SeqNo follows grid position, not the value in column 0.
                    rPO_Detail.SeqNo = i + 1
                    rPO_Detail.ItemCode = .Rows(i).Cells(1).Value
                    rPO_Detail.IsFree = 0
                    If CV.Boolean(.Rows(i).Cells(3).Value) Then rPO_Detail.IsFree = 1
                    ' Quantity is stored in base units: grid quantity × unit factor, e.g. 5 boxes
                    ' × 12 = 60.
                    rPO_Detail.Qty = _Qty * CV.Integer(.Rows(i).Cells(8).Value)
                    rPO_Detail.UnitCode = CV.String(.Rows(i).Cells(7).Value)
                    rPO_Detail.UnitFactor = CV.Single(.Rows(i).Cells(8).Value)
                    rPO_Detail.Cost = 0
                    rPO_Detail.Price = CV.Single(.Rows(i).Cells(10).Value)
                    rPO_Detail.DiscountPer1 = CV.Double(.Rows(i).Cells(12).Value)
                    rPO_Detail.DiscountPer2 = CV.Double(.Rows(i).Cells(13).Value)
                    rPO_Detail.DiscountPer3 = CV.Double(.Rows(i).Cells(14).Value)
                    rPO_Detail.DiscountPerAmt = CV.Double(.Rows(i).Cells(15).Value)
                    rPO_Detail.DiscountBaht = CV.Double(.Rows(i).Cells(16).Value)
                    rPO_Detail.Amount = CV.Double(.Rows(i).Cells(17).Value)
                    rPO_Detail.AmtAfterDisc = CV.Double(.Rows(i).Cells(19).Value)
                    rPO_Detail.AvgDiscPer = CV.Double(.Rows(i).Cells("ColAvgDiscPer").Value)
                    rPO_Detail.AvgDiscBaht = CV.Double(.Rows(i).Cells("ColAvgDiscBaht").Value)
                    rPO_Detail.ReceiveQty = 0
                    ' Line discount = percent discount amount (column 15) + baht discount (column
                    ' 16).
                    xDisc = rPO_Detail.DiscountPerAmt + rPO_Detail.DiscountBaht
                    xNetAmt = CV.Double(.Rows(i).Cells(20).Value)
                    ' VAT comes from the 5-place Tag set in AddItemToDetailGrid, not from the
                    ' 2-place display text.
                    xVat = CV.Double(.Rows(i).Cells(21).Tag)
                    xVat = LANRERO.CRound(xVat, 5)
                    rPO_Detail.Discount = xDisc
                    rPO_Detail.NetAmount = xNetAmt
                    rPO_Detail.VatAmount = xVat
                    rPO_Detail.VatRate = _VatRate
                    xTotalAmount += rPO_Detail.Amount
                    PoObj.AddPO_Detail(rPO_Detail)
                    Application.DoEvents()
                Next
            End With
            PoObj.COMMIT_TRANS()
            '----------------------------------------------------------
            'Update Document Number
            If NewDocument Then rDocNumber.UpdateDocNo(rPO_Header.BranchCode, lblDocNo.Text, DocNumber.TransactionType.CreatePO)

            IsModified = False
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            NewDocument = False

            txtItemCode.Focus()
            ' After saving, approval is offered, copying is hidden, and row deletion follows the
            ' Deleted permission.
            With rGroupPermission
                btnApproved.Enabled = True
                btnApproved.Visible = True
                btnCopyForm.Visible = False
                If .Deleted = RecordPermission.Allow Then
                    btnDeleteItem.Enabled = True
                Else
                    btnDeleteItem.Enabled = False
                End If
            End With
            _Update = True

        Catch ex As Exception
            ' Any failure after the transaction began is shown, and the save reports False.
            _Update = False
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _Update
    End Function

    Private Sub SummaryPO_old()
        Try
            Dim xAfterDiscount As Double
            Dim xVatTotal As Double
            Dim xBeforeVat As Double
            Dim xNetTotal As Double

            With Me.dgvPO
                Dim i As Integer
                For i = 0 To .Rows.Count - 1
                    xAfterDiscount += .Rows(i).Cells(19).Value                        ' Before Vat
                    xVatTotal += CV.Single(.Rows(i).Cells(20).Tag)   ' Vat
                    xNetTotal += .Rows(i).Cells(21).Value                       ' Net
                Next
            End With
            xAfterDiscount = LANRERO.CRound(xAfterDiscount, 2)
            xVatTotal = LANRERO.CRound(xVatTotal, 2)
            xNetTotal = LANRERO.CRound(xNetTotal, 2)
            If vatType.ToUpper = "IV" Then
                xBeforeVat = xAfterDiscount

                xAfterDiscount = xBeforeVat - xVatTotal
            ElseIf vatType.ToUpper = "EV" Then
                xBeforeVat = xAfterDiscount + xVatTotal
            End If
            lblBeforeVatTotal.Text = CV.StringMoney(xAfterDiscount, 2)     ' Before Vat
            lblVatTotal.Text = CV.StringMoney(xVatTotal, 2)                ' Vat
            lblNetTotal.Text = CV.StringMoney(xBeforeVat, 2)              ' Net
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Totals the grid into the summary labels. It sums each row's discounted amount, applies the
    ''' header discount, then computes VAT on the discounted total. The Finally block writes the
    ''' labels and sets IsModified even if an exception interrupts the calculation.
    ''' </summary>
    Private Sub SummaryTotal()

        Dim xSubTotal As Double
        Dim xTotalBillDisc As Double
        Dim xSummary_Vat As Double
        Dim xNetAmount As Double
        Dim xVat As Double
        Try
            With Me.dgvPO
                For Each mRows As DataGridViewRow In .Rows
                    xSubTotal += CV.Double(mRows.Cells("colAmtAfterDisc").Value)
                    Application.DoEvents()
                Next
            End With

            ' Fills xTotalBillDisc by reference with the header discount for the subtotal rounded
            ' to 2 places.
            Calculate_Discount_Header(xTotalBillDisc, LANRERO.CRound(xSubTotal, 2))
            ' Calculate Vat
            With Me.dgvPO
                For Each mRows As DataGridViewRow In .Rows
                    xVat += CV.Double(mRows.Cells("colVatAmount").Tag)
                    Application.DoEvents()
                Next
            End With


            ' Example: subtotal 1,000.00 less bill discount 100.00 gives 900.00. Under IV, VAT is
            ' taken out of the before-VAT figure and the net stays 900.00. Under EV, the
            ' before-VAT figure stays 900.00 and VAT is added to the net.
            xSummary_Vat = LANRERO.CRound(xSubTotal, 2) - LANRERO.CRound(xTotalBillDisc, 2)
            xNetAmount = LANRERO.CRound(xSummary_Vat, 2)
            ' VAT on the total is computed with status "1" regardless of each item's own VAT
            ' status.
            xVat = mFunction.Calculate_Vat(vatType, vatRate, "1", xNetAmount)
            xVat = LANRERO.CRound(xVat, 2)

            If vatType.ToUpper = "IV" Then
                xSummary_Vat = xSummary_Vat - xVat
            ElseIf vatType.ToUpper = "EV" Then
                xNetAmount = xNetAmount + xVat
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SummaryTotal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            ' These assignments run after an exception too, so the labels may show partly computed
            ' values.
            IsModified = True
            lblSubTotal.Text = xSubTotal.ToString("#,##0.00")             'รวมเป็นเงิน
            lblTotalBillDiscount.Text = xTotalBillDisc.ToString("#,##0.00")        'ส่วนลดบิลรวม
            lblBeforeVatTotal.Text = xSummary_Vat.ToString("#,##0.00")
            lblVatTotal.Text = xVat.ToString("#,##0.00")
            lblNetTotal.Text = xNetAmount.ToString("#,##0.00")

        End Try

    End Sub

    ''' <summary>
    ''' Header discount = amount × percent / 100, rounded to 2 places, plus the baht discount. It is
    ''' passed out ByRef and also returned. For example, 2,000.00 at 5% gives 100.00, plus 50.00
    ''' gives 150.00. The average helpers then get the percent part against the full amount, and the
    ''' baht part against the remaining 1,900.00.
    ''' </summary>
    Private Function Calculate_Discount_Header(ByRef Manual_Discount As Double, ByVal xAmount As Double) As Double
        Manual_Discount = 0
        Try
            Dim xPer As Double = CV.Double(txtDiscPerH.Text)
            Dim xBaht As Double = CV.Double(txtDiscBahtH.Text)
            Dim xDiscount As Double = 0

            xDiscount = xAmount * (xPer / 100)
            xDiscount = LANRERO.CRound(xDiscount, 2)
            Manual_Discount = xDiscount + xBaht

            Call Calculate_AvgDiscPer(xAmount, xDiscount)      'Calculate AvgDiscount
            Call Calculate_AvgDiscBaht(xAmount - xDiscount, xBaht)

        Catch ex As Exception
            ' Any failure resets the discount to 0, so totals are computed as if no header
            ' discount applied.
            Manual_Discount = 0
        Finally
            ' Both labels show the same value; Update_Transaction reads lblManualDiscount to split
            ' out the percent part.
            lblManualDiscount.Text = CV.StringMoney(Manual_Discount, 2)
            lblTotalBillDiscount.Text = CV.StringMoney(Manual_Discount, 2)
        End Try
        Return Manual_Discount
    End Function
#End Region

End Class
