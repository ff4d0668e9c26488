' Prints the saved invoice through a Crystal Reports preview and handles two detail-editing
' buttons on the invoice form. View_Report refuses to print until the document exists, has no
' unsaved edits and is approved. If stock has not yet been updated it runs the stock-update
' handler first. It then picks a header title and a .rpt file from the configured print format,
' fills the report's parameters and formula fields, connects and previews. btnChangeStatus_Click
' confirms with the user and moves the document status from D to N. btnEditItem_Click loads an
' ordinary grid row back into the entry controls, or sends a free-gift row to
' frmInvoiceEditItemFree and writes the result back. The IsLoading flag blocks re-entry across
' these handlers, and Current_Row_Edit and _Edit_ItemCode hold the row being edited.
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

    ' NEW

    Friend Sub View_Report()
        ' Printing is ignored before the form has finished loading and while another operation
        ' holds IsLoading.
        If LoadedForm = False Then Exit Sub
        If IsLoading = True Then Exit Sub

        Dim BillHeaderTitle As String = ""
        ' The same transaction type "3" is passed to every TransacObj check in this method, so all
        ' of them look at this document number under one type.
        If TransacObj.DocumentExist(lblDocNo.Text, _
         "3") = False Then
            Dim msg As String = "Please save the data before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The report reads its data through the database connection set below, so unsaved changes
        ' on screen would not appear in the printout. This check stops that mismatch.
        If Me.IsModified = True Then
            Dim msg As String = "Please save the data before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'เช็คว่าเป็นเอกสารที่ Approved หรือยัง
        If TransacObj.Get_Approved(lblDocNo.Text, "3") = False Then
            Dim msg As String = "Please approve the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Approve", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ' From here on every exit must reset IsLoading. The stock-failure exit, the dialog-cancel
        ' exit and the Finally block all do so.
        Me.IsLoading = True

        ' A document whose stock flag is not yet set gets its stock updated by this first print.
        ' If the update fails, printing stops. If it succeeds, the printout is titled as the
        ' original, and later prints fall to the copy title.
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "3") = False Then

            ' The button handler is called directly with no event args and returns a Boolean,
            ' which here means whether the stock update went through.
            If btnUpdateStk_Click(Me, Nothing) = False Then
                Me.IsLoading = False
                Exit Sub
            Else
                'add 27/09/2012
                BillHeaderTitle = Bill_Header_Original
                '------------------------
            End If
        Else
            BillHeaderTitle = Bill_Header_Copy
        End If

        ' A nonzero UseRePrint overrides the original/copy choice above, so reprints also carry
        ' the original title.
        If rSales.UseRePrint <> 0 Then
            BillHeaderTitle = Bill_Header_Original
        End If
        ' This is the fallback title when the configured header strings are empty.
        If BillHeaderTitle.Length = 0 Then
            BillHeaderTitle = "ใบกำกับภาษี / ใบส่งสินค้า"
        End If

        Dim bPrintForm As Boolean = False
        ' In the "yh" format the user first picks a print form, and cancelling that dialog aborts
        ' the print. If the answer is not the alternate form, a Yes/No box asks for original or
        ' copy. That answer replaces whatever title was chosen above, so a reprint can still be
        ' titled original.
        If Use_35Invoice_Print_Format.Equals("yh") Then
            Dim frmSelect As New frmSelectPrintForm
            If frmSelect.ShowDialog = Windows.Forms.DialogResult.OK Then
                bPrintForm = frmSelect.Select_PrintForm
                frmSelect.Dispose()
                frmSelect.Close()
            Else
                frmSelect.Dispose()
                frmSelect.Close()
                Me.IsLoading = False
                Exit Sub
            End If
            If bPrintForm = False Then
                If MessageBox.Show("Yes = พิมพ์ต้นฉบับ" & vbCrLf & " No = พิมพ์สำเนา", "พิมพ์", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    BillHeaderTitle = Bill_Header_Original
                Else
                    BillHeaderTitle = Bill_Header_Copy
                End If
            End If

        End If


        Try
            ' The previous report is closed before loading a new file, so the shared ReportObj can
            ' be reused on every print.
            ReportObj.Report.Close()
            'ADD 2012-12-17
            If Use_35Invoice_Print_Format.Equals("yh") Then
                If bPrintForm Then
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\Document_BackOffice_yh_printform.rpt")
                Else
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\Document_BackOffice_yh.rpt")
                End If

            ElseIf Use_35Invoice_Print_Format.Equals("golden") Then
                ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\Document_BackOffice_golden.rpt")
            ElseIf Use_35Invoice_Print_Format.Equals("2") Then
                ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\Document_BackOffice_2.rpt")
            Else
                ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\Document_BackOffice.rpt")
            End If
            'END ADD

            ReportObj.Report.SetParameterValue("Sys_Print_CompanyAddress", Use_Print_CompanyAddress)
            ' Formula field texts are formula expressions, not plain values, which is why literal
            ' strings such as 'C' below are written with quotes around them.
            ReportObj.Report.DataDefinition.FormulaFields("UserID").Text = CSQ(FormMDIMain.UserID)

            'NEW
            ReportObj.Report.SetParameterValue("Pnt_Mid", Pnt01)
            ReportObj.Report.SetParameterValue("Pnt_Full", Pnt02)

            ' These formula fields and the Chk_CN parameter are set to fixed values on every
            ' print, whatever the document contents are.
            ReportObj.Report.DataDefinition.FormulaFields("CustomerType").Text = CSQ("CA,CQ,CR")
            ReportObj.Report.DataDefinition.FormulaFields("StatusC").Text = "'C'"
            ReportObj.Report.DataDefinition.FormulaFields("StatusP").Text = "'P'"
            ReportObj.Report.SetParameterValue("Chk_CN", "N")

            ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)
            ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(txtSalesNo.Text)

            Dim GetDate As String = ConvertDateFormat(dtDocDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(GetDate)
            GetDate = ConvertDateFormat(dtDocDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(GetDate)
            ReportObj.Report.DataDefinition.FormulaFields("BranchCode").Text = CSQ(rSales.BranchCode)
            ReportObj.Report.DataDefinition.FormulaFields("FromDocNo").Text = CSQ(lblDocNo.Text)
            ReportObj.Report.DataDefinition.FormulaFields("ToDocNo").Text = CSQ(lblDocNo.Text)
            ' The amount in words comes from the net total label, converted by DataModule.ThaiBaht
            ' and wrapped in parentheses before being set as the formula text.
            ReportObj.Report.DataDefinition.FormulaFields("StringMoney").Text = CSQ("(" + _
                DataModule.ThaiBaht(CV.Double(lblNetTotal.Text)) + ")")

            'NEW
            ReportObj.Report.DataDefinition.FormulaFields("Bill_Header_Title").Text = CSQ(BillHeaderTitle)

            ' The connection is set after all parameters and formulas are filled and just before
            ' the preview, using server, database and credentials from LANRERO.
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, _
                    LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            ' Any load or parameter error is shown to the user. The Finally block still restores
            ' the cursor and releases IsLoading, so the form is not left locked.
            MessageBox.Show(ex.Message, "View_Report", MessageBoxButtons.OK, _
    MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            Me.IsLoading = False
        End Try
    End Sub

    Private Sub btnChangeStatus_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                                Handles btnChangeStatus.Click
        ' Status changes are ignored while an operation holds IsLoading.
        If IsLoading = True Then Exit Sub

        ' A new, unsaved document has no stored status to change.
        If NewDocument = True Then Exit Sub

        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to change the stock quantity ?"), "Confirm", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            ' The label and button change only when ChangeStatus_D_to_N returns True. Disabling
            ' the button prevents a second change. On False nothing on screen changes and no
            ' message is shown.
            If TransacObj.ChangeStatus_D_to_N(lblDocNo.Text.Trim, varTransacType) = True Then
                lblDocStatus.Text = DataModule.ShowDocStatusDesc("N"c)
                btnChangeStatus.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnChangeStatus")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        If IsLoading = True Then Exit Sub
        ' Editing needs a selected row and an enabled button. The Enabled check also covers calls
        ' that do not come from a user click.
        If dgvDetail.SelectedRows.Count = 0 Then Exit Sub
        If btnEditItem.Enabled = False Then Exit Sub

        ' Current_Row_Edit is shared with the free-item dialog below, which receives the same row
        ' object.
        Current_Row_Edit = dgvDetail.CurrentRow

        If Current_Row_Edit.Index < 0 Then Exit Sub

        Try
            With Current_Row_Edit

                If CV.String(.Cells("ColFreeByPromType").Value).Equals("") Then  'ตรวจสอบว่าเป็น ITEM ที่ไม่ได้รับจากของแถม
                    ' Ordinary rows are copied back into the entry controls. The sequence shown is
                    ' 1-based, so the row at index 2 shows "3".
                    lblSeq.Text = (.Index + 1).ToString("##0")
                    txtItemCode.Text = .Cells("ColItemCode").Value.ToString
                    lbItemDesc.Text = .Cells("ColDesc").Value.ToString
                    chbIsFree.Checked = CV.Bit(.Cells("ColIsFree").Value)

                    ' The item's units must be in the combo before SelectedValue is set, or the
                    ' stored unit code would not match any entry. The combo's Tag keeps that
                    ' unit's factor.
                    UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, txtItemCode.Text)
                    ComboUnit.SelectedValue = .Cells("ColUnitCode").Value.ToString
                    ComboUnit.Tag = .Cells("ColUnitFactor").Value

                    txtQtyCS.Text = .Cells("ColQtyCS").Value

                    txtPrice.Text = .Cells("ColPrice").Value

                    'Discount
                    txtDiscPer1.Text = .Cells("ColItemDiscPer1").Value
                    txtDiscPer2.Text = .Cells("ColItemDiscPer2").Value
                    txtDiscPer3.Text = .Cells("ColItemDiscPer3").Value
                    txtDiscBaht.Text = .Cells("ColItemDiscBaht").Value
                    lblItemDisc.Text = .Cells("ColItemDisc").Value
                    txtOtherDisc.Text = .Cells("ColOtherDisc").Value


                    ' The total discount shown is the item discount plus the other discount, so
                    ' 10.5 and 2 give 12.5 formatted to two decimals.
                    lblTotalDiscountD.Text = CV.StringMoney(CV.Double(.Cells("ColItemDisc").Value) + _
                                    CV.Double(.Cells("ColOtherDisc").Value), 2)
                    'ADD 2012-12-18
                    If Use_35Invoice_Promotion.Equals("1") Then
                        If CV.String(.Cells("ColFreeBy").Value).Equals("") Then
                            pnlDiscountDetail.Enabled = False   'หากเกิดจากส่วนลดจะไม่เพิ่มส่วนลดอื่น
                        Else
                            pnlDiscountDetail.Enabled = Not chbIsFree.Checked
                        End If
                    Else
                        pnlDiscountDetail.Enabled = Not chbIsFree.Checked

                    End If

                    ' Stock on hand is read again for the row's item in the current warehouse.
                    lblStockOnVan.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, _
         txtItemCode.Text, 1)

                    lblSeq.Tag = .Cells("ColDesc").Value.ToString
                    txtQtyCS.Focus()
                    txtQtyCS.SelectAll()

                    ' _Edit_ItemCode records which item is being edited. The free-item branch
                    ' below clears it, and this branch leaves it set.
                    _Edit_ItemCode = txtItemCode.Text.Trim

                Else 'กรณี ITEM ที่รับมาจาก เมนูของแถม
                    'ADD 2011-10-17
                    Dim frmEdit As New frmInvoiceEditItemFree

                    ' A ColFlagFree of "FG" marks a group gift. Item mode shrinks the dialog by
                    ' the height of the group box it does not use.
                    If CV.String(.Cells("ColFlagFree").Value).Equals("FG") Then  'ตรวจสอบว่าเป็น ITEM แบบกลุ่ม หรือ รายการ
                        frmEdit.Mode_Free = "group"
                    Else
                        frmEdit.Mode_Free = "item"
                        frmEdit.Height -= frmEdit.gbFreeGroup.Height
                    End If

                    ' The dialog gets the same row object. Item mode later reads the edited values
                    ' from frmEdit.Current_Row_Edit.
                    frmEdit.Current_Row_Edit = Me.Current_Row_Edit
                    If frmEdit.ShowDialog = Windows.Forms.DialogResult.OK Then
                        'ถ้าแถมเป็ยกลุ่ม ให้ลบออกทั้งหมดจากนั้น ลบรายการทั้งหมดแล้ว เรียกเมนูของแถมมาแทรกใหม่ 
                        If CV.String(.Cells("ColFlagFree").Value).Equals("FG") Then
                            ' The five promotion keys are captured first, because the loop below
                            ' renames matching rows, possibly including this one.
                            Dim _Key_ColFlagFree As String = Current_Row_Edit.Cells("ColFlagFree").Value.ToString
                            Dim _Key_ColFreeByPromType As String = Current_Row_Edit.Cells("ColFreeByPromType").Value.ToString
                            Dim _Key_ColFreeByPromNo As String = Current_Row_Edit.Cells("ColFreeByPromNo").Value.ToString
                            Dim _Key_ColFreeByPromCode As String = Current_Row_Edit.Cells("ColFreeByPromCode").Value.ToString
                            Dim _Key_ColFreeByStepNo As String = Current_Row_Edit.Cells("ColFreeByStepNo").Value.ToString

                            ' Every row with all five keys equal to the edited row's, the edited
                            ' row included, is only marked "deleted" here. Removing rows while
                            ' enumerating Rows with For Each would break the loop.
                            For Each _row As DataGridViewRow In dgvDetail.Rows
                                If _row.Cells("ColFlagFree").Value.ToString.Equals(_Key_ColFlagFree) AndAlso _
                                    _row.Cells("ColFreeByPromType").Value.ToString.Equals(_Key_ColFreeByPromType) AndAlso _
                                    _row.Cells("ColFreeByPromNo").Value.ToString.Equals(_Key_ColFreeByPromNo) AndAlso _
                                    _row.Cells("ColFreeByPromCode").Value.ToString.Equals(_Key_ColFreeByPromCode) AndAlso _
                                    _row.Cells("ColFreeByStepNo").Value.ToString.Equals(_Key_ColFreeByStepNo) Then

                                    _row.Cells("ColItemCode").Value() = "deleted"
                                End If
                                Application.DoEvents()
                            Next

                            ' Each group line with quantity above zero is appended at the end of
                            ' the grid. Marked rows are not removed yet, so Current_Row_Edit.Index
                            ' is still a valid source for InsertCopy.
                            Dim _Index_Insert As Int16 = 0
                            For Each _row As DataGridViewRow In frmEdit.DataGridView_FreeGroup.Rows
                                If CV.Integer(_row.Cells("ColQty").Value) > 0 Then
                                    With dgvDetail
                                        _Index_Insert = .Rows.Count
                                        .Rows.InsertCopy(Current_Row_Edit.Index, _Index_Insert)
                                        Dim _UnitItemType As New UnitOfItem.UnitOfItemType

                                        ' The unit is looked up at factor 1 for the gift item, and
                                        ' its name, price, code and factor fill the new row.
                                        UnitItemObj.Get_UnitOfItem_byFactor(_UnitItemType, _row.Cells("ColItemCode").Value, 1)

                                        .Rows(_Index_Insert).Cells("ColItemCode").Value = _row.Cells("ColItemCode").Value
                                        .Rows(_Index_Insert).Cells("ColDesc").Value = _row.Cells("ColItemDesc").Value
                                        .Rows(_Index_Insert).Cells("ColQtyCS").Value = _row.Cells("ColQty").Value

                                        .Rows(_Index_Insert).Cells("ColUnit").Value = _UnitItemType.UnitName
                                        .Rows(_Index_Insert).Cells("ColPrice").Value = _UnitItemType.UnitPrice
                                        ' Amounts, discounts and VAT are zeroed and ColIsFree is
                                        ' set True, so gift lines carry no value.
                                        .Rows(_Index_Insert).Cells("ColAmount").Value = CV.StringMoney(0D, 2)
                                        .Rows(_Index_Insert).Cells("ColItemDisc").Value = CV.StringMoney(0D, 2)
                                        .Rows(_Index_Insert).Cells("ColItemDiscPer1").Value = 0
                                        .Rows(_Index_Insert).Cells("ColItemDiscPer2").Value = 0
                                        .Rows(_Index_Insert).Cells("ColItemDiscPer3").Value = 0
                                        .Rows(_Index_Insert).Cells("ColItemDiscBaht").Value = CV.StringMoney(0D, 2)
                                        .Rows(_Index_Insert).Cells("ColOtherDisc").Value = CV.StringMoney(0D, 2)
                                        .Rows(_Index_Insert).Cells("ColNetAmount").Value = CV.StringMoney(0D, 2)
                                        .Rows(_Index_Insert).Cells("ColVatAmount").Value = CV.StringMoney(0D, 4)
                                        .Rows(_Index_Insert).Cells("ColIsFree").Value = True
                                        .Rows(_Index_Insert).Cells("ColQty").Value = _row.Cells("ColQty").Value
                                        .Rows(_Index_Insert).Cells("ColUnitCode").Value = _UnitItemType.UnitCode
                                        .Rows(_Index_Insert).Cells("ColUnitFactor").Value = _UnitItemType.UnitFactor

                                        .Rows(_Index_Insert).Cells("ColVatAmount").Tag = 0
                                        .Rows(_Index_Insert).Cells("ColAvgBillDisc").Value = 0
                                        .Rows(_Index_Insert).Cells("ColAvgDiscPer").Value = 0
                                        .Rows(_Index_Insert).Cells("ColAvgDiscBaht").Value = 0


                                        .Rows(_Index_Insert).Cells("ColStockOnVan").Value = _
                                                StkBO.GetOnhandTotalUnit(txtWarehouse.Text, _row.Cells("ColItemCode").Value, 1)


                                        'Flag ถูกต้อง Hide  ใน Grid
                                        .Rows(_Index_Insert).Cells("ColFreeBy").Value = Current_Row_Edit.Cells("ColFreeBy").Value
                                        ' The promotion keys are copied from the edited row, so
                                        ' the new lines form the same group and match again on the
                                        ' next edit.
                                        .Rows(_Index_Insert).Cells("ColFlagFree").Value = Current_Row_Edit.Cells("ColFlagFree").Value
                                        .Rows(_Index_Insert).Cells("ColFreeByPromType").Value = Current_Row_Edit.Cells("ColFreeByPromType").Value
                                        .Rows(_Index_Insert).Cells("ColFreeByPromNo").Value = Current_Row_Edit.Cells("ColFreeByPromNo").Value
                                        .Rows(_Index_Insert).Cells("ColFreeByPromCode").Value = Current_Row_Edit.Cells("ColFreeByPromCode").Value
                                        .Rows(_Index_Insert).Cells("ColFreeByStepNo").Value = Current_Row_Edit.Cells("ColFreeByStepNo").Value
                                        .Rows(_Index_Insert).Cells("ColFreeGroupQty").Value = Current_Row_Edit.Cells("ColFreeGroupQty").Value
                                    End With
                                End If
                                Application.DoEvents()
                            Next

                            ' Loop Remove Used Items
                            For i As Int32 = dgvDetail.Rows.Count - 1 To 0 Step -1
                                Dim _row As DataGridViewRow = dgvDetail.Rows(i)
                                If _row.Cells("ColItemCode").Value.ToString.Equals("deleted") Then
                                    dgvDetail.Rows.RemoveAt(_row.Index)
                                End If
                                Application.DoEvents()
                            Next


                            ' After removal, ColSeq is renumbered from 1, so five remaining rows
                            ' become 1 to 5 with no gaps.
                            Dim _SeqNo As Int16 = 1 'Running Seq Start 1
                            For Each _row As DataGridViewRow In dgvDetail.Rows
                                _row.Cells("ColSeq").Value = _SeqNo
                                _SeqNo += 1
                                Application.DoEvents()
                            Next


                        Else 'ถ้าเป็น Item แถม แบบ 'รายการ'

                            ' For a single gift item, only item, description, quantities, unit,
                            ' price and stock are written back into the same row. Discounts and
                            ' the promotion keys stay unchanged.
                            With dgvDetail
                                .Rows(Current_Row_Edit.Index).Cells("ColItemCode").Value = frmEdit.Current_Row_Edit.Cells("ColItemCode").Value
                                .Rows(Current_Row_Edit.Index).Cells("ColDesc").Value = frmEdit.Current_Row_Edit.Cells("ColDesc").Value
                                .Rows(Current_Row_Edit.Index).Cells("ColQtyCS").Value = frmEdit.Current_Row_Edit.Cells("ColQtyCS").Value
                                .Rows(Current_Row_Edit.Index).Cells("ColUnit").Value = frmEdit.Current_Row_Edit.Cells("ColUnit").Value
                                .Rows(Current_Row_Edit.Index).Cells("ColPrice").Value = frmEdit.Current_Row_Edit.Cells("ColPrice").Value
                                .Rows(Current_Row_Edit.Index).Cells("ColQty").Value = frmEdit.Current_Row_Edit.Cells("ColQty").Value
                                .Rows(Current_Row_Edit.Index).Cells("ColUnitCode").Value = frmEdit.Current_Row_Edit.Cells("ColUnitCode").Value
                                .Rows(Current_Row_Edit.Index).Cells("ColUnitFactor").Value = frmEdit.Current_Row_Edit.Cells("ColUnitFactor").Value
                                .Rows(Current_Row_Edit.Index).Cells("ColStockOnVan").Value = _
                                        StkBO.GetOnhandTotalUnit(txtWarehouse.Text, frmEdit.Current_Row_Edit.Cells("ColItemCode").Value, 1)

                            End With
                        End If

                    End If
                    ' The dialog is released whether it returned OK or not. The lines after this,
                    ' including IsModified = True, also run after a cancel.
                    frmEdit.Dispose()
                    frmEdit.Close()
                    'END ADD 2011-10-17

                    Me.IsModified = True


                    'Clear
                    Current_Row_Edit = Nothing
                    ' Clearing the edit state returns the entry controls to adding a new line.
                    Me._Edit_ItemCode = ""

                    ' The next sequence number is the row count plus one, so with four rows the
                    ' label shows "5".
                    lblSeq.Text = Convert.ToString(dgvDetail.Rows.Count + 1)
                    txtItemCode.Focus()

                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "EditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' NewRecord is cleared on every path through the Try, including errors and both edit
            ' branches.
            NewRecord = False
        End Try
    End Sub


End Class
