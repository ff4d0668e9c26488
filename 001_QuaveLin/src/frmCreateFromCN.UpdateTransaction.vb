' Saves the return document on the form as one header row and its detail lines under transaction
' type "4": it inserts when NewDocument is True and updates otherwise. Update_Transaction first
' runs checks that write nothing: re-entry, permissions, reference status, document status,
' concurrent edits, warehouse, and at least one grid line. It then generates a document number for
' a new document and opens a transaction through TransacObj. One of three paths builds the header
' and lines: a full return copied from the referenced invoice's stored header and detail, a full
' return built from the grid and on-screen totals, or a line-by-line return from the grid. It
' commits only when every line was written and the count matches the grid; a header failure or a
' duplicate number rolls back and offers to retry by calling the method again. The form fields
' IsLoading, NewDocument, lblDocNo and lblLastModified carry state between these steps and into
' later saves.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports C1.Win.C1FlexGrid

Partial Public Class frmCreateFromCN
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after a commit; every early Exit Function returns the implicit return
    ''' value, which is never assigned, so callers get False for each rejected or aborted save.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        ' Guards against re-entry: IsLoading is set True while the save runs, and
        ' Application.DoEvents in the line loops lets queued clicks fire, so a second save request
        ' during a save returns False at once.
        If IsLoading = True Then Exit Function

        ' A new document needs the Created permission and an existing one needs Modified; without
        ' Allow the user sees the permission message and nothing is written.
        With rGroupPermission
            If NewDocument Then
                If .Created <> RecordPermission.Allow Then
                    Show_MSG_Permission()
                    Exit Function
                End If
            Else
                If .Modified <> RecordPermission.Allow Then
                    Show_MSG_Permission()
                    Exit Function
                End If
            End If
        End With

        ' Flag becomes the return value and stays False unless a header and its lines are written;
        ' paths that skip both, such as an empty referenced header, reach the final check with
        ' False and roll back.
        Dim Flag As Boolean = False

        'ต้องเป็นเครดิตบิลที่ตรวจสอบแล้ว แต่ยังไม่ได้ใช้ และต้องไม่ตรงกับในระบบ***********************
        If CBool(txtRefDocNo.Tag) = False _
        AndAlso TransacObj.Get_PreCN_Status(txtRefDocNo.Text.Trim()).Trim().ToUpper.Equals("F") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The return document has been used."), "Return Confirmed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        'ที่ pending ไว้ ถ้าเป็น doc fail ให้ save
        If Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) <> "N" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot save the data.") & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' When the stock-update flag check returns True for this document number and type "4", the
        ' save ends without any message.
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "4") Then
            Exit Function
        End If

        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "4", lblLastModified.Text.Trim()) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("can not save data, because it was saved by another machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            Exit Function
        End If


        ' The warehouse code and its label text must both be filled.
        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Function
        End If

        ' The grid always keeps two rows that are not detail lines (see the loops starting at row
        ' 1 and ending at Rows.Count - 2), so a count of 2 means no lines were entered.
        If DetailGrid.Rows.Count = 2 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        Dim objRequest1 As New Request


        Dim objRunDocNo As New DocNumber
        Dim strNewDocNo As String
        Dim TransacHeader As Transac.TransacHeaderType
        Dim TransacDetail As Transac.TransacDetailType
        Dim nTotalBeforeDisc As Double
        Dim nTotalAfterDisc As Double
        Dim nVatTotal As Double
        Dim nNetTotal As Double


        Dim RefCNInvoiceHead As New DataSet()


        ' A document number is generated only for new documents; existing documents keep the
        ' number already in lblDocNo.
        If NewDocument Then
            Dim Branchcode As String = ""
            ' The branch used for numbering comes from the salesperson when one is entered,
            ' otherwise from the warehouse.
            If txtSalesNo.Text.Trim <> "" Then
                Branchcode = TransacObj.Get_BranchCode(txtSalesNo.Text)
            Else
                Branchcode = VanObj.Get_BranchCode(txtWarehouse.Text)
            End If
            strNewDocNo = objRunDocNo.Generate_LANRERO_No(Branchcode)

            ' A generated number that already exists for this transaction type would clash with a
            ' stored document. The method clears IsLoading before asking, because the recursive
            ' call below would exit at once while IsLoading is True, and each retry generates a
            ' fresh number.
            If TransacObj.DocumentExist(strNewDocNo, TransactionType.CreateCN) Then
                TransacObj.ROLLBACK_TRANS()
                IsLoading = False
                Cursor.Current = Cursors.Default

                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Flag = Me.Update_Transaction()

                    Return Flag
                Else
                    Return False
                End If
            Else
                ' The number is written to lblDocNo before the empty check, so an empty result
                ' leaves the label blank and the save stops with the document-format message.
                lblDocNo.Text = strNewDocNo
                If strNewDocNo = "" Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("You must to assign 'Back Office Document Format'."), "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            End If


        End If
        RefCNInvoiceHead = TransacObj.GetOrderHeader_For_Create_Invoice(txtRefDocNo.Text, RefCNInvoiceHead)

        Try
            'เช็ค สถานะ SFVPreCNHeader
            If NewDocument AndAlso txtRefDocNo.Text.Trim <> "" AndAlso CBool(txtRefDocNo.Tag) = False _
            AndAlso TransacObj.Get_PreCN_Status(txtRefDocNo.Text) <> "P" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The Referent DocNo has a problem."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            'When you already run doc no

            TransacObj.BEGIN_TRANS()
            ' IsLoading is set only after BEGIN_TRANS, and the Finally block resets it on every
            ' exit from the Try.
            IsLoading = True

            Cursor.Current = Cursors.WaitCursor
            Dim CountData As Integer = 0

            ' Picks one of three ways to build the document: a full return whose reference Tag is
            ' True copies the referenced header and detail, a full return with Tag False uses the
            ' grid, and any other choice takes the line-by-line path from the grid.
            If rdoReturnAll.Checked = True Then
                If CBool(txtRefDocNo.Tag) Then
                    'Begin Store refer data
                    Dim DiscComboSet As Double = 0
                    Dim CustDisc As Double = 0
                    Dim ShopTypeDisc As Double = 0
                    Dim DiscPer As Double = 0
                    Dim DiscPerAmt As Double = 0
                    Dim DiscBaht As Double = 0


                    Dim dsOrderData As New DataSet()
                    ' Reads the referenced invoice's header; its totals and discounts are written
                    ' unchanged instead of the on-screen summary.
                    dsOrderData = TransacObj.Get_PreCN_Invoice_Header(txtRefDocNo.Text.Trim())

                    ' When the referenced header has no row, nothing is inserted and Flag stays
                    ' False, so the final check rolls back and reports failure.
                    If dsOrderData.Tables("Header").Rows.Count > 0 Then
                        Dim drOrderRow As DataRow = dsOrderData.Tables("Header").Rows(0)

                        nTotalBeforeDisc = CV.Double(drOrderRow("TotalBeforeDisc"))
                        ' Either branch copies the same five discount fields from the referenced
                        ' header row.
                        If CV.Double(lblTotalBillDiscount.Text) > 0 Then
                            CustDisc = CV.Double(drOrderRow("CustDisc"))
                            ShopTypeDisc = CV.Double(drOrderRow("ShopTypeDisc"))
                            DiscPer = CV.Double(drOrderRow("DiscPer"))
                            DiscPerAmt = CV.Double(drOrderRow("DiscPerAmt"))     '01-09-2009 chnage maunal discount % to diff field
                            DiscBaht = CV.Double(drOrderRow("DiscBaht")) 'maunal discount baht
                        Else
                            CustDisc = CV.Double(drOrderRow("CustDisc"))
                            ShopTypeDisc = CV.Double(drOrderRow("ShopTypeDisc"))
                            DiscPer = CV.Double(drOrderRow("DiscPer"))
                            DiscPerAmt = CV.Double(drOrderRow("DiscPerAmt"))
                            DiscBaht = CV.Double(drOrderRow("DiscBaht"))
                        End If
                        DiscComboSet = CV.Double(drOrderRow("DiscComboSet"))
                        nTotalAfterDisc = CV.Double(drOrderRow("TotalAfterDisc"))
                        nVatTotal = CV.Double(drOrderRow("VatTotal"))
                        nNetTotal = CV.Double(drOrderRow("NetTotal"))


                        ' TransacNo and DocNo both take lblDocNo, which holds either the number
                        ' generated above or the existing document's number.
                        TransacHeader.TransacNo = lblDocNo.Text
                        TransacHeader.DocNo = lblDocNo.Text
                        TransacHeader.TransacType = "4"
                        TransacHeader.DocDate = CV.StringDateEN(dtDocDate.Value)
                        TransacHeader.DocTime = LANRERO.CurrentTime
                        TransacHeader.SalesNo = txtSalesNo.Text
                        TransacHeader.VanNo = txtWarehouse.Text
                        TransacHeader.CustNo = txtCustNo.Text

                        TransacHeader.DocStatus = "N"
                        TransacHeader.RefNo = txtRefDocNo.Text
                        TransacHeader.RefDate = CV.StringDateEN(dtRefDocDate.Value)

                        TransacHeader.Date1 = ""
                        TransacHeader.Date2 = ""
                        TransacHeader.OneDay = 0
                        TransacHeader.Note = txtNote.Text

                        ' Both full-return paths take company and branch from CompanyID_OB and
                        ' BranchCode_OB, while the line-by-line path looks them up from the
                        ' salesperson or the warehouse.
                        TransacHeader.CompanyID = CompanyID_OB
                        TransacHeader.BranchCode = BranchCode_OB

                        ' VAT type and the temporary flag come from the referenced header, not
                        ' from the temporary-bill checkbox.
                        TransacHeader.VatType = CV.String(drOrderRow("VatType"))
                        TransacHeader.IsTemporary = CV.Short(drOrderRow("IsTemporary"))
                        TransacHeader.Export = 0
                        TransacHeader.EndPeriod = 0
                        TransacHeader.Approved = 0

                        TransacHeader.CustDisc = CustDisc
                        TransacHeader.ShopTypeDisc = ShopTypeDisc
                        ' DiscPer is narrowed to Single here, so very precise percentages may lose
                        ' digits.
                        TransacHeader.DiscPer = CSng(DiscPer)
                        TransacHeader.DiscPerAmt = DiscPerAmt
                        TransacHeader.DiscBaht = DiscBaht
                        TransacHeader.DiscComboSet = DiscComboSet

                        TransacHeader.TotalBeforeDisc = nTotalBeforeDisc
                        TransacHeader.TotalAfterDisc = nTotalAfterDisc
                        TransacHeader.VatTotal = nVatTotal

                        TransacHeader.NetTotal = nNetTotal
                        ' SumNetTotal is written with the same value as NetTotal.
                        TransacHeader.SumNetTotal = nNetTotal

                        TransacHeader.Flag1 = "PC"
                        TransacHeader.UniversalDateTime = LANRERO.UniversalDateTime
                        TransacHeader.TimeZone = LANRERO.TimeZone

                        ' Insert for a new document, update for an existing one; the numbering
                        ' branch above ran only for new documents.
                        If NewDocument Then
                            Flag = TransacObj.Insert_TransacHeader(TransacHeader)
                        Else
                            Flag = TransacObj.Update_TransacHeader(TransacHeader)
                        End If

                        ' A failed header write rolls back, restores the cursor and clears
                        ' IsLoading before offering the retry, because the recursive call would
                        ' exit at once while IsLoading is True. The result of that retry becomes
                        ' this call's result.
                        If Flag = False Then
                            TransacObj.ROLLBACK_TRANS()
                            Cursor.Current = Cursors.Default
                            IsLoading = False

                            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                Flag = Me.Update_Transaction()

                                Return Flag
                            Else
                                Return False
                            End If
                        End If

                        ' For an existing document every old detail line of type "4" is deleted
                        ' before the lines are written again, so an edit replaces the line set
                        ' instead of appending to it.
                        If NewDocument = False Then
                            TransacObj.Delete_TransacDetail(lblDocNo.Text, "4")
                        End If

                        Dim ReturnType As String = ""
                        ' Every line written in this path gets one return-type code, read with
                        ' argument 1, and "G" is used when that lookup returns an empty string.
                        ReturnType = TransacObj.Get_ReturnType_Code(1)

                        If ReturnType.Equals("") Then
                            ReturnType = "G"
                        End If

                        Dim ds As New DataSet()
                        ds = TransacObj.Get_PreCN_Invoice_Detail(txtRefDocNo.Text.Trim())
                        For Each dr As DataRow In ds.Tables("Detail").Rows
                            TransacDetail.DocNo = lblDocNo.Text
                            TransacDetail.TransacType = "4"
                            ' TransacDetail is one structure variable reused for every line, so
                            ' any field this loop does not set keeps its value from the previous
                            ' line or its default.
                            TransacDetail.Seq = CV.Integer(dr("Seq"))
                            TransacDetail.ItemCode = CV.String(dr("ItemCode"))
                            TransacDetail.IsFree = CV.Bit(dr("IsFree"))
                            TransacDetail.PackSize = CV.Double(dr("UnitFactor"))
                            TransacDetail.Qty = CV.Integer(dr("Qty"))
                            TransacDetail.UnitCode = CV.String(dr("UnitCode"))
                            TransacDetail.UnitFactor = CV.Double(dr("UnitFactor"))
                            TransacDetail.Cost = Sys_VatRate 'vat rate
                            TransacDetail.Price = CV.Double(dr("Price"))
                            TransacDetail.Amount = CV.Double(dr("Amount"))

                            ' ItemDisc merges four stored discount columns into one value; for
                            ' example ItemDisc 10, AvgGroupDisc 5, FreeItemDisc 0 and
                            ' FreeAvgGroupDisc 2 give 17.
                            TransacDetail.ItemDisc = CV.Double(dr("ItemDisc")) + CV.Double(dr("AvgGroupDisc")) + CV.Double(dr("FreeItemDisc")) + CV.Double(dr("FreeAvgGroupDisc"))

                            ' The reference quantity, unit and factor mirror the line's own
                            ' values, because the full referenced line is returned.
                            TransacDetail.RefQty = TransacDetail.Qty
                            TransacDetail.RefUnitCode = TransacDetail.UnitCode
                            TransacDetail.RefUnitFactor = TransacDetail.UnitFactor
                            TransacDetail.AvgShopTypeDisc = 0.00
                            TransacDetail.AvgCustDisc = 0.00
                            TransacDetail.AvgDiscPer = CV.Double(dr("AvgDiscPer"))
                            TransacDetail.AvgDiscBaht = CV.Double(dr("AvgDiscBaht"))
                            TransacDetail.AvgDiscComboSet = CV.Double(dr("AvgDiscComboSet"))

                            TransacDetail.NetAmount = CV.Double(dr("NetAmount"))
                            TransacDetail.VatAmount = CV.Double(dr("VatAmount"))

                            TransacDetail.Selected = 0 'chkSel

                            TransacDetail.InvNumber = txtRefDocNo.Text
                            TransacDetail.InvDate = CV.StringDateEN(dtRefDocDate.Value)

                            TransacDetail.RTypeCode = ReturnType

                            ' A result of zero or less counts as a failed insert: the transaction
                            ' is rolled back, Flag is cleared and the loop stops, so the final
                            ' check reports failure.
                            If TransacObj.AddTransacDetail_OB(TransacDetail) <= 0 Then
                                TransacObj.ROLLBACK_TRANS()
                                Flag = False
                                Exit For
                            End If

                            Flag = True
                            CountData += 1
                            ' DoEvents keeps the form responsive during long line loops; the
                            ' IsLoading guard at the top blocks a second save while this one runs.
                            Application.DoEvents()
                        Next
                    End If
                Else
                    TransacHeader.TransacNo = lblDocNo.Text
                    TransacHeader.DocNo = lblDocNo.Text
                    TransacHeader.TransacType = "4"
                    TransacHeader.DocDate = CV.StringDateEN(dtDocDate.Value)
                    TransacHeader.DocTime = LANRERO.CurrentTime
                    TransacHeader.SalesNo = txtSalesNo.Text
                    TransacHeader.VanNo = txtWarehouse.Text
                    TransacHeader.CustNo = txtCustNo.Text

                    TransacHeader.DocStatus = "N"
                    TransacHeader.RefNo = txtRefDocNo.Text
                    TransacHeader.RefDate = CV.StringDateEN(dtRefDocDate.Value)

                    TransacHeader.Date1 = ""
                    TransacHeader.Date2 = ""
                    TransacHeader.OneDay = 0
                    TransacHeader.Note = txtNote.Text

                    TransacHeader.CompanyID = CompanyID_OB
                    TransacHeader.BranchCode = BranchCode_OB

                    ' A temporary bill is written with VatType "NV" and IsTemporary 1; otherwise
                    ' the system VAT type is used and IsTemporary is 0.
                    If chbTemporaryBill.Checked = True Then
                        TransacHeader.VatType = "NV"
                        TransacHeader.IsTemporary = 1
                    Else
                        TransacHeader.VatType = Sys_VatType
                        TransacHeader.IsTemporary = 0
                    End If

                    TransacHeader.Export = 0
                    TransacHeader.EndPeriod = 0
                    TransacHeader.Approved = 0

                    ' With a bill discount on screen, the manual discount is split into a baht
                    ' part and a remainder. For example, a manual discount of 150 with 50 typed in
                    ' baht gives DiscPerAmt 100 and DiscBaht 50. With no bill discount, all
                    ' discount fields are zero.
                    If CV.Double(lblTotalBillDiscount.Text) > 0 Then
                        TransacHeader.CustDisc = 0
                        TransacHeader.ShopTypeDisc = 0
                        TransacHeader.DiscPer = 0
                        TransacHeader.DiscPerAmt = CV.Double(lblManualDiscount.Text) - CV.Double(txtDiscBahtH.Text)
                        TransacHeader.DiscBaht = CV.Double(txtDiscBahtH.Text)
                    Else
                        TransacHeader.CustDisc = 0
                        TransacHeader.ShopTypeDisc = 0
                        TransacHeader.DiscPer = 0
                        TransacHeader.DiscPerAmt = 0
                        TransacHeader.DiscBaht = 0
                    End If

                    ' The totals come from the on-screen summary, which is built from the grid lines.
                    TransacHeader.TotalBeforeDisc = CV.Double(lblSubTotal.Text)
                    ' The amount after discount is derived as net minus VAT; for example a net
                    ' total of 1070 with VAT 70 gives 1000.
                    TransacHeader.TotalAfterDisc = CV.Double(lblNetTotal.Text) - CV.Double(lblVatTotal.Text)
                    TransacHeader.VatTotal = CV.Double(lblVatTotal.Text)

                    TransacHeader.NetTotal = CV.Double(lblNetTotal.Text)
                    TransacHeader.SumNetTotal = CV.Double(lblNetTotal.Text)

                    TransacHeader.Flag1 = "PC"
                    TransacHeader.UniversalDateTime = LANRERO.UniversalDateTime
                    TransacHeader.TimeZone = LANRERO.TimeZone

                    If NewDocument Then
                        Flag = TransacObj.Insert_TransacHeader(TransacHeader)
                    Else
                        Flag = TransacObj.Update_TransacHeader(TransacHeader)
                    End If

                    If Flag = False Then
                        TransacObj.ROLLBACK_TRANS()
                        Cursor.Current = Cursors.Default
                        IsLoading = False

                        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                            Flag = Me.Update_Transaction()

                            Return Flag
                        Else
                            Return False
                        End If
                    End If

                    If NewDocument = False Then
                        TransacObj.Delete_TransacDetail(lblDocNo.Text, "4")
                    End If

                    ' Rows 0 and Rows.Count - 1 are skipped; with Rows.Count = 5 the loop writes
                    ' rows 1 to 3, and the commit check then expects CountData = 3.
                    For i As Integer = 1 To DetailGrid.Rows.Count - 2
                        ' A zero return quantity aborts the whole save: the item and quantity are
                        ' shown and everything is rolled back. Exit Function returns False even
                        ' though Flag may already be True, and the Finally block still resets
                        ' IsLoading and the cursor.
                        If CV.Double(DetailGrid(i, "ColStockQty")) = 0 Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data.") & vbCrLf & _
                 "ItemCode =" & CV.String(DetailGrid(i, "ColItemCode")) & vbCrLf & _
                 "Qty =" & CV.Double(DetailGrid(i, "ColStockQty")).ToString, "Return Qty", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                            TransacObj.ROLLBACK_TRANS()
                            Exit Function
                        End If

                        TransacDetail.DocNo = lblDocNo.Text
                        TransacDetail.TransacType = "4"
                        TransacDetail.Seq = CV.Integer(DetailGrid(i, "ColSeq"))
                        TransacDetail.ItemCode = CV.String(DetailGrid(i, "ColItemCode"))
                        TransacDetail.PackSize = CV.Double(DetailGrid(i, "ColUnitFactor"))
                        TransacDetail.Qty = CV.Double(DetailGrid(i, "ColStockQty"))
                        TransacDetail.UnitCode = CV.String(DetailGrid(i, "ColUnitCode"))
                        TransacDetail.UnitFactor = CV.Double(DetailGrid(i, "ColUnitFactor"))
                        TransacDetail.Cost = CV.Double(DetailGrid(i, "ColVatRate"))
                        TransacDetail.Price = CV.Double(DetailGrid(i, "ColPrice"))
                        TransacDetail.Amount = CV.Double(DetailGrid(i, "ColAmount"))

                        TransacDetail.ItemDisc = CV.Double(DetailGrid(i, "ColItemDisc"))
                        ' A line with a zero amount is stored as free (IsFree 1); any other amount
                        ' is stored as charged.
                        If TransacDetail.Amount = 0 Then TransacDetail.IsFree = 1 Else TransacDetail.IsFree = 0

                        TransacDetail.AvgDiscPer = CV.Double(DetailGrid(i, "ColAvgDiscPer"))
                        TransacDetail.AvgDiscBaht = CV.Double(DetailGrid(i, "ColAvgDiscBaht"))

                        TransacDetail.NetAmount = CV.Double(DetailGrid(i, "ColNetAmount"))
                        TransacDetail.VatAmount = CV.Double(DetailGrid(i, "ColVatAmount"))

                        TransacDetail.Selected = 0 'chkSel
                        ' SuggestQty takes the raw ColOB_Seq cell value, which relies on the
                        ' implicit conversion that Option Strict Off permits.
                        TransacDetail.SuggestQty = DetailGrid(i, "ColOB_Seq")

                        TransacDetail.InvNumber = CV.String(DetailGrid(i, "ColInvoiceNo"))
                        TransacDetail.InvDate = CV.String(DetailGrid(i, "ColInvDate"))

                        TransacDetail.RTypeCode = CV.String(DetailGrid(i, "ColRTypeCode"))

                        ' Uses the same _OB insert as the copied-invoice path; a result of zero or
                        ' less rolls back and stops the loop, and the final check then reports
                        ' failure.
                        If TransacObj.AddTransacDetail_OB(TransacDetail) <= 0 Then
                            TransacObj.ROLLBACK_TRANS()
                            Flag = False
                            Exit For
                        Else
                            Flag = True
                            CountData = CountData + 1
                        End If
                    Next

                End If

            Else ' return spec

                ' Line-by-line return: the header is built from the form and the on-screen totals,
                ' as in the grid-based full return, but with its own company and discount rules
                ' below.
                TransacHeader.TransacNo = lblDocNo.Text
                TransacHeader.DocNo = lblDocNo.Text
                TransacHeader.TransacType = "4"
                TransacHeader.DocDate = CV.StringDateEN(dtDocDate.Value)
                TransacHeader.DocTime = LANRERO.CurrentTime
                TransacHeader.SalesNo = txtSalesNo.Text
                TransacHeader.VanNo = txtWarehouse.Text
                TransacHeader.CustNo = txtCustNo.Text

                TransacHeader.DocStatus = "N"
                TransacHeader.RefNo = txtRefDocNo.Text
                TransacHeader.RefDate = CV.StringDateEN(dtRefDocDate.Value)

                TransacHeader.Date1 = ""
                TransacHeader.Date2 = ""
                TransacHeader.OneDay = 0
                TransacHeader.Note = txtNote.Text

                ' Company and branch are looked up from the salesperson when one is entered,
                ' otherwise from the warehouse.
                If TransacHeader.SalesNo.Trim <> "" Then
                    TransacHeader.CompanyID = TransacObj.Get_CompanyID(TransacHeader.SalesNo)
                    TransacHeader.BranchCode = TransacObj.Get_BranchCode(TransacHeader.SalesNo)
                Else
                    TransacHeader.CompanyID = VanObj.Get_CompanyID(TransacHeader.VanNo)
                    TransacHeader.BranchCode = VanObj.Get_BranchCode(TransacHeader.VanNo)
                End If

                If chbTemporaryBill.Checked = True Then
                    TransacHeader.VatType = "NV"
                    TransacHeader.IsTemporary = 1
                Else
                    TransacHeader.VatType = Sys_VatType
                    TransacHeader.IsTemporary = 0
                End If
                TransacHeader.Export = 0
                TransacHeader.EndPeriod = 0
                TransacHeader.Approved = 0

                TransacHeader.CustDisc = 0
                TransacHeader.ShopTypeDisc = 0
                ' Unlike the full-return paths, the header percentage comes from txtDiscPerH, and
                ' the manual discount is always split. For example, a manual discount 80 with 30
                ' in baht gives DiscPerAmt 50.
                TransacHeader.DiscPer = CV.Double(txtDiscPerH.Text)
                TransacHeader.DiscPerAmt = CV.Double(lblManualDiscount.Text) - CV.Double(txtDiscBahtH.Text)
                TransacHeader.DiscBaht = CV.Double(txtDiscBahtH.Text)

                TransacHeader.DiscComboSet = 0

                ' Totals follow the same rule as the grid-based full return: after-discount total
                ' = net - VAT.
                TransacHeader.TotalBeforeDisc = CV.Double(lblSubTotal.Text)
                TransacHeader.TotalAfterDisc = CV.Double(lblNetTotal.Text) - CV.Double(lblVatTotal.Text)
                TransacHeader.VatTotal = CV.Double(lblVatTotal.Text)

                TransacHeader.NetTotal = CV.Double(lblNetTotal.Text)
                TransacHeader.SumNetTotal = CV.Double(lblNetTotal.Text)

                TransacHeader.Flag1 = "PC"
                TransacHeader.UniversalDateTime = LANRERO.UniversalDateTime
                TransacHeader.TimeZone = LANRERO.TimeZone

                If NewDocument Then
                    Flag = TransacObj.Insert_TransacHeader(TransacHeader)
                Else
                    Flag = TransacObj.Update_TransacHeader(TransacHeader)
                End If

                If Flag = False Then
                    TransacObj.ROLLBACK_TRANS()
                    Cursor.Current = Cursors.Default
                    IsLoading = False

                    If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Flag = Me.Update_Transaction()

                        Return Flag
                    Else
                        Return False
                    End If
                End If

                ' Old lines of an existing document are removed so that this loop's lines replace
                ' them.
                If NewDocument = False Then
                    TransacObj.Delete_TransacDetail(lblDocNo.Text, "4")
                End If

                Dim ReturnType As String = ""
                ReturnType = TransacObj.Get_ReturnType_Code(1)

                If ReturnType.Equals("") Then
                    ReturnType = "G"
                End If

                With DetailGrid
                    For i As Integer = 1 To .Rows.Count - 2

                        TransacDetail.DocNo = lblDocNo.Text
                        TransacDetail.TransacType = "4"
                        ' This loop converts cells with CShort, CStr, CInt, CSng and CDbl
                        ' directly. A cell value they cannot convert raises an exception, which
                        ' the Catch below handles by rolling back the whole save.
                        TransacDetail.Seq = CShort(.Item(i, "ColSeq"))
                        TransacDetail.ItemCode = CStr(.Item(i, "ColItemCode"))
                        TransacDetail.IsFree = CV.Bit(.Item(i, "ColIsFree"))
                        ' Only this path fills KeyInQty, from ColReturnQty, while Qty comes from
                        ' ColStockQty as in the other grid path.
                        TransacDetail.KeyInQty = CInt(.Item(i, "ColReturnQty"))
                        TransacDetail.Qty = CInt(.Item(i, "ColStockQty"))
                        TransacDetail.UnitCode = CStr(.Item(i, "ColUnitCode"))
                        TransacDetail.UnitFactor = CSng(.Item(i, "ColUnitFactor"))
                        TransacDetail.Cost = Sys_VatRate 'vat rate
                        TransacDetail.Price = CDbl(.Item(i, "ColPrice"))
                        TransacDetail.Amount = CDbl(.Item(i, "ColAmount"))

                        TransacDetail.ItemDisc = CDbl(.Item(i, "ColItemDisc"))

                        TransacDetail.AvgShopTypeDisc = 0.00
                        TransacDetail.AvgCustDisc = 0.00
                        TransacDetail.AvgDiscPer = CDbl(.Item(i, "ColAvgDiscPer"))
                        TransacDetail.AvgDiscBaht = CDbl(.Item(i, "ColAvgDiscBaht"))
                        TransacDetail.AvgDiscComboSet = 0.00

                        TransacDetail.NetAmount = CDbl(.Item(i, "ColNetAmount"))
                        TransacDetail.VatAmount = CDbl(.Item(i, "ColVatAmount"))

                        TransacDetail.Selected = 0 'chkSel

                        TransacDetail.RTypeCode = CStr(.Item(i, "ColRTypeCode"))

                        TransacDetail.InvNumber = CStr(.Item(i, "ColInvoiceNo"))
                        TransacDetail.InvDate = CStr(.Item(i, "ColInvDate"))

                        ' This path writes lines with AddTransacDetail instead of the _OB variant
                        ' used by the other two paths; a result of zero or less rolls back and
                        ' stops the loop.
                        If TransacObj.AddTransacDetail(TransacDetail) <= 0 Then
                            TransacObj.ROLLBACK_TRANS()
                            Flag = False
                            Exit For
                        Else
                            Flag = True
                            CountData = CountData + 1
                            Application.DoEvents()
                        End If
                    Next
                End With
            End If


            Cursor.Current = Cursors.Default

            ' Commits only when the last insert succeeded and the number of lines written equals
            ' the grid's line count, Rows.Count - 2. A stopped loop or a count mismatch both lead
            ' to rollback and the failure message.
            If Flag = True And CountData = (DetailGrid.Rows.Count - 2) Then
                TransacObj.COMMIT_TRANS()
                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "4")
                IsModified = False


                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' After the first successful save the document counts as existing, so the next
                ' save updates the header and replaces the lines. The header panels are locked so
                ' those fields cannot be edited.
                NewDocument = False
                pnlCN.Enabled = False
                pnlRef.Enabled = False
                pnlWarehouse.Enabled = False
                pnlSales.Enabled = False

                ' The approve button appears only for users whose group has the Approved
                ' permission.
                If rGroupPermission.Approved = RecordPermission.Allow Then
                    Me.btnApproved.Enabled = (True)
                    Me.btnApproved.Visible = (True)
                Else
                    Me.btnApproved.Enabled = (False)
                    Me.btnApproved.Visible = (False)
                End If



                Flag = True
            Else
                TransacObj.ROLLBACK_TRANS()
                Flag = False
                MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            TransacObj.ROLLBACK_TRANS()
            Flag = False
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
            Cursor.Current = Cursors.Default
        End Try
        Return Flag
    End Function

End Class
