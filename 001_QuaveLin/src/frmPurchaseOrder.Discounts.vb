' Handles the discount, VAT and status work of the purchase-order form. A header percent discount
' and then a baht discount are spread across the grid lines in proportion to each line's net. Each
' line's VAT is recomputed after its shares, and the entry panel applies up to three cascading
' percent discounts plus a fixed amount to one item. Calculate_AvgDiscPer must run before
' Calculate_AvgDiscBaht, because the baht split reads the ColAvgDiscPer cells the percent split
' writes, and both route VAT through Set_Line_Vat. The approve, finish, back-to-pending and cancel
' actions each check for a saved document number, ask for confirmation, then call PoObj and update
' lblDocStatus only on success.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region "Description"

#End Region

#Region "Initial"

    ''' <summary>
    ''' Spreads the header percent discount amount xDiscPerAmt over the rows by each row's
    ''' colNetAmount divided by xTotalAmount, rounding each share to 2 decimals, then puts the
    ''' rounding remainder on the row with the largest share. Example: total 300, discount 10, three
    ''' nets of 100 give 3.33 each, summing to 9.99, so the first row becomes 3.34.
    ''' </summary>
    Private Sub Calculate_AvgDiscPer(ByVal xTotalAmount As Double, ByVal xDiscPerAmt As Double)
        ' Any exception is reported; rows processed before the failure keep their new values
        ' and later rows keep their old ones.
        Try
            ' Accumulates the rounded shares actually written, so the gap against xDiscPerAmt can
            ' be measured after the loop.
            Dim DiscAmtApplyVat As Double
            Dim DiscAmt As Double

            Dim NetAmount As Double

            DiscAmtApplyVat = 0.0
            DiscAmt = 0.0

            NetAmount = 0.0
            ' Get Sum
            For Each Dr As DataGridViewRow In dgvPO.Rows
                ' The base is the line net before any header discount, so this pass must come
                ' first.
                NetAmount = CV.Double(Dr.Cells("colNetAmount").Value)

                ' Proportional share, e.g. discount 10 over total 300 for a net of 100 gives
                ' 3.333..., rounded on the next line to 3.33.
                DiscAmt = xDiscPerAmt / xTotalAmount * NetAmount
                DiscAmt = Math.Round(DiscAmt, 2)
                ' Stored as 2-decimal text; every later read goes back through CV.Double.
                Dr.Cells("ColAvgDiscPer").Value = CV.StringMoney(DiscAmt, 2)
                DiscAmtApplyVat = DiscAmtApplyVat + DiscAmt

                ' VAT is taken on the net minus only this row's percent share; the baht share is
                ' subtracted later by Calculate_AvgDiscBaht, which rewrites the VAT again.
                Set_Line_Vat(Dr, NetAmount - DiscAmt)

                ' Lets the window process messages during the loop, so other handlers can run
                ' between rows.
                Application.DoEvents()
            Next

            Dim PlusDisc As Double = 0.0
            ' Both sides come from rounded values; if the difference rounds to 0.00, the chosen
            ' row is rewritten with its same share and VAT.
            If xDiscPerAmt <> DiscAmtApplyVat Then
                ' The remainder can be negative, e.g. shares summing to 10.01 against a discount
                ' of 10.00 give -0.01.
                PlusDisc = xDiscPerAmt - DiscAmtApplyVat
                PlusDisc = Math.Round(PlusDisc, 2)

                ' xRow starts at row 0, so when no share is above zero the first row takes the
                ' remainder; with an empty grid, a nonzero discount reaches dgvPO.Rows(0), which
                ' throws and is reported by the Catch.
                Dim xRow As Integer = 0
                Dim xMaxDiscAmt As Double = 0.0
                Dim xAmount As Double = 0.0
                For Each Dr As DataGridViewRow In dgvPO.Rows
                    xAmount = CV.Double(Dr.Cells("ColAvgDiscPer").Value)
                    ' Strict greater-than keeps the earliest row when shares tie.
                    If xAmount > xMaxDiscAmt Then
                        xRow = Dr.Index
                        xMaxDiscAmt = xAmount
                    End If
                    Application.DoEvents()
                Next

                ' This cell gets the adjusted share as text from CV.StringMoney, as the loop
                ' writes, and its VAT is recalculated on the net after that share.
                Dim xDr As DataGridViewRow = dgvPO.Rows(xRow)
                ' e.g. a largest share of 3.33 plus a remainder of 0.01 becomes 3.34.
                xMaxDiscAmt = Math.Round(xMaxDiscAmt + PlusDisc, 2)
                xDr.Cells("ColAvgDiscPer").Value = CV.StringMoney(xMaxDiscAmt, 2)
                Set_Line_Vat(xDr, CV.Double(xDr.Cells("colNetAmount").Value) - xMaxDiscAmt)

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Calculate_AvgDiscPer")
        End Try

    End Sub

    ''' <summary>
    ''' Writes one line's VAT, by its item's VAT status, on the given amount after discounts.
    ''' </summary>
    Private Sub Set_Line_Vat(ByVal xDr As DataGridViewRow, ByVal xTaxable As Double)
        ' The VAT status is looked up per item code, and mFunction.Calculate_Vat uses the
        ' form-level vatType and vatRate on the taxable amount.
        Dim VatAmount As Double = mFunction.Calculate_Vat(vatType, vatRate, ProdObj.Get_VatStatus(CV.String(xDr.Cells("colItemCode").Value)), xTaxable)
        ' The cell shows 5-decimal text, while the Tag keeps the value as a number rounded to 5
        ' decimals.
        xDr.Cells("colVatAmount").Value = CV.StringMoney(VatAmount, 5)
        xDr.Cells("colVatAmount").Tag = LANRERO.CRound(VatAmount, 5)
    End Sub

    ''' <summary>
    ''' Same proportional split and remainder step as Calculate_AvgDiscPer for a fixed baht
    ''' discount, but each row's base is its net minus its percent share. The shares add up to
    ''' xDiscBaht only when xTotalAmount equals the sum of those bases. Example: bases 96.67 and
    ''' 193.33, total 290, discount 29 give 9.67 and 19.33, summing exactly to 29.00.
    ''' </summary>
    Private Sub Calculate_AvgDiscBaht(ByVal xTotalAmount As Double, ByVal xDiscBaht As Double)
        Try
            Dim DiscAmtApplyVat As Double
            Dim DiscAmt As Double

            Dim NetAmount As Double

            DiscAmtApplyVat = 0.0
            DiscAmt = 0.0

            NetAmount = 0.0
            ' Get Sum
            For Each Dr As DataGridViewRow In dgvPO.Rows
                NetAmount = CV.Double(Dr.Cells("colNetAmount").Value)
                ' Reads the ColAvgDiscPer share written by Calculate_AvgDiscPer, so this must run
                ' after it in the same pass.
                NetAmount = NetAmount - CV.Double(Dr.Cells("ColAvgDiscPer").Value)

                DiscAmt = xDiscBaht / xTotalAmount * NetAmount
                DiscAmt = Math.Round(DiscAmt, 2)
                Dr.Cells("ColAvgDiscBaht").Value = CV.StringMoney(DiscAmt, 2)
                DiscAmtApplyVat = DiscAmtApplyVat + DiscAmt

                ' The VAT base now subtracts both shares, replacing the VAT the percent pass wrote
                ' for this row.
                Set_Line_Vat(Dr, NetAmount - DiscAmt)

                Application.DoEvents()
            Next

            Dim PlusDisc As Double = 0.0
            ' Remainder handling mirrors the percent version: the rounded gap goes to the row with
            ' the largest baht share, or to row 0 if none is above zero.
            If xDiscBaht <> DiscAmtApplyVat Then
                PlusDisc = xDiscBaht - DiscAmtApplyVat
                PlusDisc = Math.Round(PlusDisc, 2)

                Dim xRow As Integer = 0
                Dim xMaxDiscAmt As Double = 0.0
                Dim xAmount As Double = 0.0
                For Each Dr As DataGridViewRow In dgvPO.Rows
                    xAmount = CV.Double(Dr.Cells("ColAvgDiscBaht").Value)
                    If xAmount > xMaxDiscAmt Then
                        xRow = Dr.Index
                        xMaxDiscAmt = xAmount
                    End If

                    Application.DoEvents()
                Next

                ' As in Calculate_AvgDiscPer, the adjusted share is written as text and that row's
                ' VAT is recalculated on the net after both of its shares.
                Dim xDr As DataGridViewRow = dgvPO.Rows(xRow)
                xMaxDiscAmt = Math.Round(xMaxDiscAmt + PlusDisc, 2)
                xDr.Cells("ColAvgDiscBaht").Value = CV.StringMoney(xMaxDiscAmt, 2)
                ' The corrected row's VAT base subtracts its percent share and its adjusted baht
                ' share.
                Set_Line_Vat(xDr, CV.Double(xDr.Cells("colNetAmount").Value) - CV.Double(xDr.Cells("ColAvgDiscPer").Value) - xMaxDiscAmt)
            End If

        Catch ex As Exception
            ' As in the percent version, rows processed before an exception keep their new shares
            ' and VAT.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Calculate_AvgDiscBaht")
        End Try

    End Sub

    ''' <summary>
    ''' Cascading item discounts: each percent applies to what is left after the earlier ones.
    ''' Example: amount 1000 with 10, 5 and 2 gives 100, then 900 × 5% = 45, then 855 × 2% = 17.10,
    ''' totalling 162.10; a baht discount of 20 makes txtTotalAmtDisc 182.10.
    ''' </summary>
    Private Sub CalDiscPercent()
        Try
            Dim xDisCount1 As Double = CV.Double(lbAmount.Text) * CV.Double(txtPer1.Text) / 100.0
            Dim xDisCount2 As Double = (CV.Double(lbAmount.Text) - xDisCount1) * CV.Double(txtPer2.Text) / 100.0
            Dim xDisCount3 As Double = (CV.Double(lbAmount.Text) - (xDisCount1 + xDisCount2)) * CV.Double(txtPer3.Text) / 100.0

            ' xPrice is a form-level field and keeps the unrounded percent total; only the
            ' displayed total is rounded.
            xPrice = xDisCount1 + xDisCount2 + xDisCount3
            ' Each part is rounded to 2 decimals before summing, so the display matches the two
            ' rounded inputs.
            Dim xTotalAmtDisc As Double = Math.Round(xPrice, 2) + Math.Round(CV.Double(txtDiscBaht.Text), 2)
            txtTotalAmtDisc.Text = CV.StringMoney(xTotalAmtDisc, 2)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "CalDiscPercent")
        End Try
    End Sub

    ''' <summary>
    ''' ASCII 48–57 (digits), 8 (backspace) and 46 (period) pass through, and 13 (Enter)
    ''' recalculates and moves focus to txtPer2. Any other key is swallowed, a warning is shown and
    ''' the box is reset to "0.0".
    ''' </summary>
    Private Sub txtPer1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPer1.KeyPress
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8, 46
            Case 13
                CalDiscPercent()
                txtPer2.Focus()
                txtPer2.SelectAll()
            Case Else
                e.Handled = True
                MessageBox.Show("The enter key is not correct.", "Warning...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Setting Text raises txtPer1_TextChanged, which recalculates with the reset
                ' value.
                txtPer1.Text = "0.0"
                txtPer1.SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' Same filter as txtPer1; Enter moves on to the third percent box.
    ''' </summary>
    Private Sub txtPer2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPer2.KeyPress
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8, 46
            Case 13
                CalDiscPercent()
                txtPer3.Focus()
                txtPer3.SelectAll()
            Case Else
                e.Handled = True
                MessageBox.Show("The enter key is not correct.", "Warning...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPer2.Text = "0.0"
                txtPer2.SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' Same filter; Enter moves on to the baht discount box.
    ''' </summary>
    Private Sub txtPer3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPer3.KeyPress
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8, 46
            Case 13
                CalDiscPercent()
                txtDiscBaht.Focus()
                txtDiscBaht.SelectAll()
            Case Else
                e.Handled = True
                MessageBox.Show("The enter key is not correct.", "Warning...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPer3.Text = "0.0"
                txtPer3.SelectAll()
        End Select
    End Sub

    Private Sub txtPer1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPer1.TextChanged
        ' CalDiscPercent reads all four discount boxes and lbAmount, so an edit in any one
        ' recomputes the whole cascade.
        If txtPer1.Text <> "" OrElse txtPer1.Text <> "0.0" Then
            CalDiscPercent()
        End If
    End Sub

    Private Sub txtPer2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPer2.TextChanged
        If txtPer2.Text <> "" OrElse txtPer2.Text <> "0.0" Then
            CalDiscPercent()
        End If
    End Sub

    Private Sub txtPer3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPer3.TextChanged
        If txtPer3.Text <> "" OrElse txtPer3.Text <> "0.0" Then
            CalDiscPercent()
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the percent boxes; Enter ends the chain by recalculating and focusing
    ''' btnAddItem.
    ''' </summary>
    Private Sub txtDiscBaht_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscBaht.KeyPress
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8, 46
            Case 13
                CalDiscPercent()
                btnAddItem.Focus()
            Case Else
                e.Handled = True
                MessageBox.Show("The enter key is not correct.", "Warning...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDiscBaht.Text = "0.0"
                txtDiscBaht.SelectAll()
        End Select
    End Sub

    Private Sub txtDiscBaht_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscBaht.TextChanged
        If txtDiscBaht.Text <> "" OrElse txtDiscBaht.Text <> "0.0" Then
            CalDiscPercent()
        End If
    End Sub

    ''' <summary>
    ''' Approves a saved, unmodified document through PoObj.Approved_Document; on success the
    ''' approve button is disabled and hidden and the status label reads Approved.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        Dim xMsg As String
        ' A blank number or the "New Document" label text means there is no stored document to act
        ' on.
        If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
            xMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Unsaved edits block approval until the document is saved.
        If IsModified Then
            xMsg = "Please save the data before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            xMsg = "Do you want to approve the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg) & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                                          , MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' A False result leaves the form unchanged and shows no message.
            Dim xStatus As Boolean = PoObj.Approved_Document(lblDocNo.Text)

            If xStatus Then
                xMsg = "Tha data have been successfully approved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                btnApproved.Enabled = False
                btnApproved.Visible = False
                ' This runs only when Approved_Document returned True.
                lblDocStatus.Text = "Approved"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the user holds delete permission, confirms, the status is Normal or
    ''' Approved on an existing document, and PoObj.Cancel_Document succeeds and commits. Pending,
    ''' Finished and Completed are refused with a warning; any other case returns False.
    ''' </summary>
    Friend Function Cancel_Document() As Boolean
        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Return False
        End If

        Dim dbDocNumber As New DocNumber
        Dim soVan As New StockOnVan
        Dim ds As New DataSet
        Dim xMsg As String

        If lblDocStatus.Text = "Pending" OrElse lblDocStatus.Text = "Finished" OrElse lblDocStatus.Text = "Completed" Then
            xMsg = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg) & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End If

        xMsg = "Do you want to cancel the document ?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg) & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = _
            Windows.Forms.DialogResult.No Then
            Return False
        End If

        Dim Status As Boolean
        ' A new document, or any status other than Normal or Approved, skips this block after
        ' confirmation, so Status stays False with no message.
        If NewDocument = False AndAlso (lblDocStatus.Text = "Normal" Or lblDocStatus.Text = "Approved") Then

            ' The transaction is opened before the Try, so both the commit path and every rollback
            ' path close it.
            PoObj.BEGIN_TRANS()
            Try
                Status = PoObj.Cancel_Document(lblDocNo.Text)

                If Status = True Then
                    PoObj.COMMIT_TRANS()
                    xMsg = "This document has been successfully canceled.."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ' After the commit, the form moves on to a fresh document.
                    Call Create_NewDoc()
                Else
                    PoObj.ROLLBACK_TRANS()
                    xMsg = "Cannot cancel the document."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If

            Catch ex As Exception
                ' An exception is rolled back without a message, and False is returned.
                PoObj.ROLLBACK_TRANS()
                Status = False
            End Try

        End If

        Return Status

    End Function

    ''' <summary>
    ''' The line amount is quantity times price, shown with 2 decimals in lbAmount, which
    ''' CalDiscPercent then reads as its base.
    ''' </summary>
    Private Sub CalItemAmt()
        Try
            Dim lb_ItemAmt As Double = CV.Double(txtQty.Text) * CV.Double(txtPrice.Text)

            lbAmount.Text = CV.StringMoney(lb_ItemAmt, 2)
        Catch ex As Exception
            MsgBox("เกิดการผิดพลาด  เนื่องจาก" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ผิดพลาด [CalItemAmt]")
        End Try
    End Sub

    ''' <summary>
    ''' A committed unit choice reloads the unit price for the item unless the line is free of
    ''' charge. Setting txtPrice.Text raises txtPrice_TextChanged, which also recalculates.
    ''' </summary>
    Private Sub ComboUnit_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectionChangeCommitted
        Try
            Dim sUnitCode As String = CStr(ComboUnit.SelectedValue)
            If chbIsFree.Checked Then
                lbPrice.Text = "0.00"
                txtPrice.Text = "0.00"
            Else
                lbPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(sUnitCode, txtItemCode.Text), 2)
                txtPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(sUnitCode, txtItemCode.Text), 2)
            End If
            CalItemAmt()
        Catch ex As Exception
            MsgBox("เกิดการผิดพลาด  เนื่องจาก" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ผิดพลาด")
        End Try
    End Sub

    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown

    End Sub

    ''' <summary>
    ''' Same character filter as the discount boxes, but Enter does nothing here.
    ''' </summary>
    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrice.KeyPress
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8, 46 '8 ลบ 46 จุดทศนิยม
            Case 13
            Case Else
                e.Handled = True
                MessageBox.Show("The enter key is not correct.", "Warning...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPrice.Text = "0.0"
                txtPrice.SelectAll()
        End Select

    End Sub

    ''' <summary>
    ''' Order matters: CalItemAmt refreshes lbAmount before CalDiscPercent reads it.
    ''' </summary>
    Private Sub txtQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.TextChanged
        CalItemAmt()
        CalDiscPercent()
    End Sub

    ''' <summary>
    ''' IsCopyForm is True only while LookUp_Document runs; the Finally clears it and hides the
    ''' approve button even if the lookup throws.
    ''' </summary>
    Private Sub btnCopyForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyForm.Click
        Try

            IsCopyForm = True
            Call LookUp_Document()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCopyForm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsCopyForm = False
            btnApproved.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Marks a saved document Finished through PoObj.Update_FinishDocumentStatus and swaps the
    ''' Finish button for Back to Pending; unlike approval, unsaved edits do not block it.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Dim xMsg As String
        If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
            xMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            xMsg = "Do you want to finish the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg) & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Confirm Finished", MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                                          , MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim xStatus As Boolean = PoObj.Update_FinishDocumentStatus(lblDocNo.Text)

            If xStatus Then
                xMsg = "The data have been finished."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Finished Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' This runs only when Update_FinishDocumentStatus returned True.
                lblDocStatus.Text = "Finished"

                btnFinish.Visible = False
                btnBackToPending.Visible = True
                btnBackToPending.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnFinished", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reverses btnFinish_Click: on success the status becomes Pending and the Finish button is
    ''' shown again.
    ''' </summary>
    Private Sub btnBackToPending_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackToPending.Click
        Dim xMsg As String
        If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
            xMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            xMsg = "Do you want to go back pending the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg) & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Confirm Finished", MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                                          , MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim xStatus As Boolean = PoObj.Update_PendingDocumentStatus(lblDocNo.Text)

            If xStatus Then
                xMsg = "The data have been pending."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Pending Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' This runs only when Update_PendingDocumentStatus returned True.
                lblDocStatus.Text = "Pending"

                btnBackToPending.Visible = False
                btnFinish.Visible = True
                btnBackToPending.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBackToPending", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, the supplier and warehouse must each have both a code and a looked-up name before
    ''' an item code is accepted. GetProductRecord then decides whether focus moves to quantity or
    ''' stays on the code.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Try
            Dim xMsg As String
            Select Case Asc(e.KeyChar)
                Case 13
                    If txtSupplier.Text = "" OrElse lblSupplier.Text = "" Then
                        xMsg = "Invalid supplier data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Supplier", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtItemCode.Text = ""
                        txtSupplier.Focus()
                        Exit Sub
                    End If


                    If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
                        xMsg = "Invalid warehouse data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(xMsg), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtItemCode.Text = ""
                        txtWarehouse.Focus()
                        Exit Sub
                    End If

                    If txtItemCode.TextLength > 0 Then

                        ' _Edit_ItemCode holds the code of a line being edited, which keeps its
                        ' sequence; a different code gets the next number, e.g. 3 grid rows give
                        ' 4.
                        If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                            lblSeq.Text = Convert.ToString(dgvPO.Rows.Count + 1)
                        End If

                        If GetProductRecord(txtItemCode.Text) Then ' Display Product Details
                            txtQty.Focus()
                            txtQty.SelectAll()
                        Else
                            txtItemCode.Focus()
                            txtItemCode.SelectAll()
                        End If
                    Else
                        lbItemDesc.Text = ""
                        txtItemCode.Focus()
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "txtItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        CalItemAmt()
        CalDiscPercent()
    End Sub

    ''' <summary>
    ''' SummaryTotal runs only once LoadedForm is True, so setting these boxes before that does not
    ''' recalculate.
    ''' </summary>
    Private Sub Discount_Header_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscBahtH.TextChanged, txtDiscPerH.TextChanged
        If LoadedForm Then
            SummaryTotal()
        End If
    End Sub

    ''' <summary>
    ''' Recalculates the totals on demand with the same LoadedForm guard as the header discount
    ''' boxes.
    ''' </summary>
    Private Sub btnApplyDisc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyDisc.Click
        If LoadedForm Then
            SummaryTotal()
        End If
    End Sub

    Private Sub chbIsFree_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbIsFree.CheckedChanged

    End Sub

    Private Sub ComboUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Handles Click rather than CheckedChanged, so only a user toggle runs it. Checking it zeroes
    ''' the price and locks the price box and discount group, and unchecking reloads the unit price.
    ''' </summary>
    Private Sub chbIsFree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbIsFree.Click
        Try
            If chbIsFree.Checked Then
                lbPrice.Text = "0.00"
                txtPrice.Text = "0.00"
            Else
                Dim sUnitCode As String = CStr(ComboUnit.SelectedValue)
                lbPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(sUnitCode, txtItemCode.Text), 2)
                txtPrice.Text = lbPrice.Text
            End If
            txtPrice.Enabled = Not chbIsFree.Checked
            gbDiscountDetail.Enabled = Not chbIsFree.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbIsFree", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True when the value of free lines exceeds that of paid lines, each valued as current
    ''' quantity times price. Example: free 2 × 50 = 100 against paid 1 × 80 gives True; any
    ''' exception gives False.
    ''' </summary>
    Private Function FOC_Amount_OVER() As Boolean
        Dim xOver As Boolean = False

        Try
            Dim FOC_Amt As Double = 0.0
            Dim NONFOC_Amt As Double = 0.0

            With dgvPO
                For Each Dr As DataGridViewRow In .Rows
                    ' An IsFree bit of 0 marks a paid line; any other value counts as free.
                    If CV.Bit(Dr.Cells("IsFree").Value) = 0 Then
                        NONFOC_Amt = NONFOC_Amt + CV.Double(Dr.Cells("colCurrentQty").Value) * CV.Double(Dr.Cells("colPrice").Value)
                    Else
                        FOC_Amt = FOC_Amt + CV.Double(Dr.Cells("colCurrentQty").Value) * CV.Double(Dr.Cells("colPrice").Value)
                    End If
                    Application.DoEvents()
                Next
            End With

            If FOC_Amt > NONFOC_Amt Then
                xOver = True
            End If

        Catch ex As Exception
            xOver = False
        End Try

        Return xOver
    End Function

    Private Sub txtItemCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged


    End Sub

    ''' <summary>
    ''' True when the net total label is zero or negative, e.g. "0.00" gives True and "15.00" gives
    ''' False; a conversion exception gives False.
    ''' </summary>
    Private Function Discount_OVER() As Boolean

        Dim xOver As Boolean = False
        Dim xAmount As Double = 0.0

        Try
            xAmount = CV.Double(lblNetTotal.Text.Trim)
            If Not xAmount > 0 Then
                xOver = True
            End If

        Catch ex As Exception
            xOver = False
        End Try

        Return xOver
    End Function

#End Region


End Class
