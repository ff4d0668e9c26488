' Edits one stock-transfer document of transaction type "7", which moves goods between two
' salesmen's vans or between two warehouses, as chosen by rdoVan or rdoWH. Update_Transaction
' checks permissions, edit state and input, then writes the header, the grid lines and the totals
' in one database transaction. btnUpdateStk_Click later moves the saved quantities between stock
' balances in a transaction of its own, and Cancel_Document moves them back. NewDocument,
' IsModified, IsLoading, lblDocNo, lblDocStatus, lblUpdateStk and lblLastModified carry state
' between these steps. Grid row 0 is the header and the last row is the entry row.
Partial Public Class frmTransferBetweenVan
    Inherits System.Windows.Forms.Form

#Region "Function & Method"
    ''' <summary>
    ''' Returns True only after the document is committed. Each refusal shows its own message and
    ''' returns False. A failed header write offers a retry that runs this method again from the
    ''' start.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        Dim Success As Boolean = False
        ' Get the privileges
        With rGroupPermission
            ' NewDocument decides which permission is needed. Further down it also decides whether
            ' a number is generated and whether the header is inserted rather than updated.
            If NewDocument Then
                ' New Document
                If .Created <> RecordPermission.Allow Then
                    ' Display error (Update)
                    LANRERO.Show_MSG_Permission()
                    Return False
                End If
            Else
                ' Old Document
                If .Modified <> RecordPermission.Allow Then
                    ' Display error (Update)
                    LANRERO.Show_MSG_Permission()
                    Return False
                End If
            End If
        End With

        ' Saving goes on only when lblUpdateStk holds something other than "Yes" or empty and the
        ' stored stock flag is still unset. Once stock has been moved, which sets the label to
        ' "Yes" in btnUpdateStk_Click, the document can no longer be saved.
        If Not (lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "") Then
            If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "7") Then
                Return False
            End If
        Else
            Return False
        End If

        Dim strMessage As String

        ' Concurrency check: lblLastModified holds the stamp read when the document was loaded or
        ' last saved, so a later change by another machine makes this call refuse the save. The
        ' handlers that write the document re-read the label afterwards, so their own changes do
        ' not trip it.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim(), "7", lblLastModified.Text.Trim()) Then
            strMessage = "Can not update the data because they have been updated by the other machine."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Check Over Volumn
        If CV.Double(lblVolume.Text) < CV.Double(lbTotalVolume.Text) Then
            strMessage = "Can not save, because the volumn is over.!!!"
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "OverVolume")
            Return False
        End If

        ' Two rows are only the header and the entry row, so a document without lines is refused.
        If DetailGrid.Rows.Count = 2 Then
            strMessage = "Cannot save the data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage) & vbCrLf & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Only documents whose status starts with "N" may be saved; Cancel_Document applies the
        ' same rule.
        If Strings.Left(lblDocStatus.Text, 1) <> "N" Then
            strMessage = "Cannot save the data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage) & vbCrLf & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Check Invalid Data
        If rdoVan.Checked Then
            If txtFromSales.Text = "" OrElse lblFromSales.Text = "" OrElse lblFromVanNo.Text = "" OrElse lblFromVanDesc.Text = "" Then
                strMessage = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtFromSales.Focus()
                Return False
            ElseIf txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" OrElse lblVanNo.Text = "" OrElse lblVanDesc.Text = "" Then
                strMessage = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtSalesNo.Focus()
                Return False
            End If
        ElseIf rdoWH.Checked Then
            If txtFromWarehouse.Text = "" OrElse lblFromWarehouse.Text = "" Then
                strMessage = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtFromWarehouse.Focus()
                Return False
            End If
            If txtToWarehouse.Text = "" OrElse lblToWarehouse.Text = "" Then
                strMessage = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtToWarehouse.Focus()
                Return False
            End If
        End If
        ' Declare
        Dim cls As New DocNumber
        Dim ds As New DataSet
        Dim rowH As New Transac.TransacHeaderType
        Dim rowD As New Transac.TransacDetailType

        Dim NewDocNo As String

        ' A new document gets its number only here, inside the save, so an unsaved document never
        ' takes one.
        If NewDocument Then
            Dim Running As Short = 0
            Dim BranchCode As String = ""
            If rdoVan.Checked Then BranchCode = VanObj.Get_BranchCode(lblFromVanNo.Text) Else BranchCode = VanObj.Get_BranchCode(txtFromWarehouse.Text)

            ' Running starts at 1 and grows on each pass, asking GenDocNo for a further candidate
            ' until it returns one not yet stored as a type 7 document. BranchCode comes from the
            ' source van or the source warehouse.
            Do
                Running += 1
                'Get DocNo
                NewDocNo = cls.GenDocNo(BranchCode, DocNumber.TransactionType.TransferType, True, Running)

                ' Check for Dupplicate DocNo
            Loop While TransacObj.DocumentExist(NewDocNo, CStr(7))

            lblDocNo.Text = NewDocNo
            ' An empty number means no document format is set up for the branch. Exit Function
            ' then returns False, nothing is written and lblDocNo is left empty.
            If NewDocNo = "" Then
                strMessage = "You must to assign 'Back Office Document Format'."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
        End If

        ' Get TransacDetail for Stock
        ds = TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "7")

        ' Begin Transaction
        TransacObj.BEGIN_TRANS()
        ' The header, the lines, the totals and the document-number counter share one transaction.
        ' A False result or an exception ends in ROLLBACK_TRANS, so no part is kept on its own.
        Try
            ' Update TransacHeader
            rowH.DocNo = lblDocNo.Text
            rowH.TransacType = "7"
            rowH.DocDate = CV.StringDateEN(DTPDocDate.Value)
            rowH.DocTime = LANRERO.CurrentTime

            If rdoVan.Checked Then
                rowH.SalesNo = txtSalesNo.Text
                rowH.FromVanNo = lblFromVanNo.Text
                rowH.VanNo = lblVanNo.Text
                rowH.CompanyID = TransacObj.Get_CompanyID(rowH.SalesNo)
                rowH.BranchCode = TransacObj.Get_BranchCode(rowH.SalesNo)
            ElseIf rdoWH.Checked Then
                ' In warehouse mode the salesman field holds the fixed marker "WH" and the
                ' warehouse codes go into the van number fields. Company and branch are looked up
                ' from the destination warehouse rather than from a salesman.
                rowH.SalesNo = "WH"
                rowH.FromVanNo = txtFromWarehouse.Text
                rowH.VanNo = txtToWarehouse.Text
                rowH.CompanyID = VanObj.Get_CompanyID(rowH.VanNo)
                rowH.BranchCode = VanObj.Get_BranchCode(rowH.VanNo)
            End If

            rowH.CustNo = ""
            ' Every save writes status "N", both for a new document and for an update.
            rowH.DocStatus = "N"
            rowH.RefNo = txtRefDocNo.Text
            rowH.RefDate = CV.StringDateEN(dtRefDocDate.Value)
            rowH.Date1 = ""
            rowH.Date2 = ""
            rowH.OneDay = 0
            rowH.TotalCurrentStockVolume = Convert.ToDouble(lbTotalCurrentVolume.Text)
            rowH.TotalRequisVolume = Convert.ToDouble(lbTotalRequisVolume.Text)
            rowH.TotalVolume = Convert.ToDouble(lbTotalVolume.Text)
            rowH.TotalCurrentStockWeight = Convert.ToDouble(lbTotalCurrentWeight.Text)
            rowH.TotalRequisWeight = Convert.ToDouble(lbTotalRequisWeight.Text)
            rowH.GrandTotalWeight = Convert.ToDouble(lbTotalWeight.Text)
            ' Stored as 0 when the label reads "No", otherwise as 1.
            rowH.UpdateStk = CShort(IIf(lblUpdateStk.Text = "No", 0, 1))
            rowH.Note = txtNote.Text
            rowH.TotalCoupon = 0
            rowH.Export = 0
            rowH.EndPeriod = 0
            rowH.Approved = 0

            ' An all-goods transfer is marked by storing "TransAll" in Date1 instead of a date.
            If chbAllProduct.Checked Then
                rowH.Date1 = "TransAll"
                rowH.Date2 = ""
            End If

            ' Universal Time
            rowH.UniversalDateTime = LANRERO.UniversalDateTime
            rowH.TimeZone = LANRERO.TimeZone

            If NewDocument Then
                Success = TransacObj.Insert_TransacHeader(rowH)
            Else
                Success = TransacObj.Update_TransacHeader(rowH)
            End If

            ' After the rollback, answering Yes runs the whole method again. All checks repeat,
            ' and for a new document a fresh number is generated because NewDocument is still
            ' True.
            If Not Success Then
                ' Rollback Transaction
                TransacObj.ROLLBACK_TRANS()

                strMessage = "Try to save again. Please press 'Yes' button"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Success = Update_Transaction()
                    Return Success
                Else
                    Return False
                End If
            End If

            ' Clear Before Save
            If Not NewDocument Then TransacObj.Delete_TransacDetail(lblDocNo.Text, "7")

            ' The stored lines were deleted just above, so every line is written again from the
            ' grid. TotalBeforeDisc sums their amounts for the header totals.
            Dim TotalBeforeDisc As Double = 0

            ' Update TransacDetail
            With DetailGrid
                ' Rows 1 to Count - 2 are the lines; row 0 is the header and the last row is the
                ' entry row.
                For i As Integer = 1 To .Rows.Count - 2
                    rowD.DocNo = lblDocNo.Text
                    rowD.TransacType = "7"
                    rowD.Seq = CShort(.Item(i, "ColSeq"))
                    rowD.ItemCode = CStr(.Item(i, "ColItemCode"))
                    rowD.IsFree = 0
                    rowD.CurrentStock = CStr(.Item(i, "ColCurrentStock"))
                    rowD.SuggestQty = CSng(.Item(i, "ColSuggestQty"))
                    ' KeyInQty is the quantity in the chosen unit, and Qty is the same amount in
                    ' stock units (ColStockQty). Qty is what btnUpdateStk_Click moves.
                    rowD.KeyInQty = CInt(.Item(i, "ColQty"))
                    rowD.Qty = CInt(.Item(i, "ColStockQty"))
                    rowD.UnitCode = CStr(.Item(i, "ColUnitCode"))
                    rowD.UnitFactor = CSng(.Item(i, "ColUnitFactor"))
                    rowD.Cost = CDbl(.Item(i, "ColCost"))
                    rowD.Price = CDbl(.Item(i, "ColPrice"))
                    rowD.Amount = CDbl(.Item(i, "ColAmount"))
                    rowD.CurrentStock = CStr(.Item(i, "ColCurrentStock"))
                    rowD.CurrentStockVolume = CDbl(.Item(i, "ColCurrentStockVolume"))
                    rowD.RequisVolume = CDbl(.Item(i, "ColRequisVolume"))
                    rowD.TotalVolume = CDbl(.Item(i, "ColTotalVolume"))
                    rowD.CurrentStockWeight = CDbl(.Item(i, "ColCurrentStockWeight"))
                    rowD.RequisWeight = CDbl(.Item(i, "ColRequisWeight"))
                    rowD.TotalWeight = CDbl(.Item(i, "ColTotalWeight"))

                    ' The transfer type sets the code on every line: "G" for a normal transfer,
                    ' "B" for damaged goods.
                    If rdoTransferNormal.Checked Then
                        rowD.RTypeCode = "G"
                    ElseIf rdoTransferDamage.Checked Then
                        rowD.RTypeCode = "B"
                    End If

                    TotalBeforeDisc = TotalBeforeDisc + rowD.Amount
                    TransacObj.AddTransacDetail(rowD)
                Next
            End With


            ''Discount Vat Total Grand Total

            rowH.TotalBeforeDisc = TotalBeforeDisc
            ' No discount is applied, so the total after discount starts equal to the total before
            ' it.
            rowH.TotalAfterDisc = TotalBeforeDisc
            rowH.VatTotal = 0
            rowH.NetTotal = 0

            Dim VATType As String = SysConfObj.GetVatType()
            Dim VATRate As Double = SysConfObj.GetVatRate()

            ' With VAT type "IV", the line total already contains VAT, which is taken out: at 7%,
            ' 107.00 gives VatTotal 107 x 7 / 107 = 7.00, NetTotal 107.00 and TotalAfterDisc
            ' 100.00. Any other type adds VAT on top: at 7%, 100.00 gives VatTotal 7.00 and
            ' NetTotal 107.00.
            If VATType.ToUpper = "IV" Then

                ' Vat Total
                rowH.VatTotal = TotalBeforeDisc * (VATRate / (100 + VATRate))
                ' VAT is rounded to two decimals before it is subtracted, so the net total and the
                ' after-discount total differ by exactly the stored VAT.
                rowH.VatTotal = LANRERO.CRound(rowH.VatTotal, 2)

                ' Net Total
                rowH.NetTotal = rowH.TotalAfterDisc
                rowH.TotalAfterDisc -= rowH.VatTotal
            Else
                ' Vat Total
                rowH.VatTotal = TotalBeforeDisc * (VATRate / 100)
                rowH.VatTotal = LANRERO.CRound(rowH.VatTotal, 2)

                ' Net Total
                rowH.NetTotal = (rowH.TotalAfterDisc + rowH.VatTotal)
            End If
            ''-------

            TransacObj.Update_Summary(rowH)

            ' Update Next DocNo (If New)
            If NewDocument Then
                ' The number counter advances inside the same transaction, so a rollback leaves it
                ' unchanged and the same number can be issued again.
                cls.UpdateDocNo(rowH.BranchCode, lblDocNo.Text, DocNumber.TransactionType.TransferType)
            End If

            TransacObj.COMMIT_TRANS()

            ' Set LastModified
            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "7")

            ' The stamp re-read just above makes the next save's concurrency check compare against
            ' this save. Setting IsModified to False lets btnUpdateStk_Click accept the saved
            ' lines.
            IsModified = False

            ' Display message
            strMessage = "The data have been successfully saved."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' From here on the form treats the document as stored, so a later save updates the
            ' header and replaces the lines.
            NewDocument = False
            btnUpdateStk.Enabled = True
            txtItemCode.Focus()

            ' The stock update button ends disabled; btnApproved_Click is what enables it again.
            btnUpdateStk.Enabled = False
            ' Set Permission
            With rGroupPermission
                ' Button states are rebuilt from the group permissions, since this save may have
                ' been the first one for a new document.
                If .Approved = RecordPermission.Allow Then
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                End If

                ' Add & Edit
                If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                    btnAddItem.Enabled = True
                    btnEditItem.Enabled = True
                    gbStockStatus.Enabled = True
                Else
                    btnAddItem.Enabled = False
                    btnEditItem.Enabled = False
                    gbStockStatus.Enabled = True
                End If

                ' Delete
                If .Deleted = RecordPermission.Allow Then
                    btnDeleteItem.Enabled = True
                Else
                    btnDeleteItem.Enabled = False
                End If
            End With
            Return True
        Catch Ex As Exception
            ' Any exception between BEGIN_TRANS and COMMIT_TRANS lands here, including a failed
            ' number conversion. The method then returns False.
            Success = False

            ' rollback
            TransacObj.ROLLBACK_TRANS()

            MessageBox.Show(Ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Success


    End Function
    ''' <summary>
    ''' Cancels a stored document that is open, not exported and not in a closed period. If its
    ''' stock was already moved, each line's quantity is moved back first, all in one transaction,
    ''' and the form then starts a new document. Returns True only when the cancel is committed.
    ''' </summary>
    Friend Function Cancel_Document() As Boolean
        ' While IsLoading is set, the call returns False without doing anything.
        If IsLoading Then Exit Function

        With rGroupPermission
            If .Deleted <> RecordPermission.Allow Then
                LANRERO.Show_MSG_Permission()
                Exit Function
            End If
        End With

        Dim cls As New DocNumber
        Dim cls2 As New StockOnVan
        Dim ds As New DataSet

        Dim i As Integer
        Dim strMessage As String

        ' The checks run in order, and the first failure ends the call with False: not stored yet,
        ' status not "N", already exported, already in a closed period, or the user answers No.
        If Not TransacObj.DocumentExist(lblDocNo.Text, "7") Then
            strMessage = "The new document cannot be canceled.."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        ElseIf Strings.Left(lblDocStatus.Text, 1) <> "N" Then
            strMessage = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage) & vbCrLf & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        ElseIf TransacObj.Get_Export(lblDocNo.Text.Trim(), "7") > 0 Then
            strMessage = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage) & vbCrLf & CSQ(lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        ElseIf TransacObj.Get_EndPeriod(lblDocNo.Text.Trim(), "7") > 0 Then
            strMessage = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage) & vbCrLf & CSQ(lblDocNo.Text), "EndPeriod status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        Else
            strMessage = "Do you want to cancel the document ?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage) & vbCrLf & CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Function
            End If
        End If

        Dim Success As Boolean

        ' IsLoading stays True until the end, so the handlers guarded by it ignore input during
        ' the stock reversal.
        IsLoading = True
        Cursor.Current = Cursors.WaitCursor
        i = 0

        ' Stock Process
        If Not NewDocument AndAlso Strings.Left(lblDocStatus.Text, 1) = "N" Then
            ' Begin Transaction
            TransacObj.BEGIN_TRANS()
            Dim ItemCode As String = ""
            Dim Qty As Integer = 0

            Try
                ' Get TransacDetail
                ds = TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "7")

                ' Stock is reversed only if it was moved. The source is called with True and the
                ' destination with False, the reverse of btnUpdateStk_Click, which takes stock out
                ' of the source and puts it into the destination.
                If lblUpdateStk.Text = "Yes" Then
                    ' Cancel Stock
                    For Each rowD As DataRow In ds.Tables("TransacDetail").Rows
                        ItemCode = CV.[String](rowD("ItemCode"))
                        Qty = CV.Integer(rowD("Qty"))

                        Success = cls2.Update_OnhandQty(lblFromVanNo.Text, ItemCode, Qty, True, True)
                        ' On a failed balance the loop stops early, so i stays below the row count
                        ' and the document itself is not marked cancelled.
                        If Not Success Then
                            TransacObj.ROLLBACK_TRANS()

                            Cursor.Current = Cursors.Default
                            MessageBox.Show("Update canceled stock  Failed!" & vbCrLf & "ItemCode " & ItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                            Exit For
                        End If

                        Success = cls2.Update_OnhandQty(lblVanNo.Text, ItemCode, Qty, False, True)
                        If Not Success Then
                            TransacObj.ROLLBACK_TRANS()

                            Cursor.Current = Cursors.Default
                            MessageBox.Show("Update canceled stock  Failed!" & vbCrLf & "ItemCode =" & ItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit For
                        End If
                        ' i counts the lines reversed, and it must reach the row count before the
                        ' document is marked cancelled.
                        i = i + 1
                    Next

                Else
                    ' With no stock moved there is nothing to reverse, so the count is set to pass
                    ' the check below.
                    Success = True
                    i = ds.Tables("TransacDetail").Rows.Count
                End If

                ' The document is marked cancelled only after every line has been reversed.
                If (Success) And (i = ds.Tables("TransacDetail").Rows.Count) Then
                    Success = TransacObj.Cancel_Document(lblDocNo.Text, "7")
                End If

                Cursor.Current = Cursors.Default
                ' do rollback, if fail to cancel
                If Success Then
                    ' commit transaction
                    TransacObj.COMMIT_TRANS()
                    strMessage = "This document has been successfully canceled.."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' After a committed cancel, the form is reset to a blank new document.
                    Create_NewDoc()
                Else
                    ' rollback transaction
                    TransacObj.ROLLBACK_TRANS()

                    strMessage = "Cannot cancel the document."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Catch Ex As Exception
                Success = False

                ' rollback
                TransacObj.ROLLBACK_TRANS()

                Cursor.Current = Cursors.Default
                MessageBox.Show(Ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' Wait to fill data success before (1s)
        Threading.Thread.Sleep(1000)

        ' IsLoading is released only after the one-second pause above, so the guarded handlers
        ' stay inert for that second as well.
        IsLoading = False
        Cursor.Current = Cursors.Default

        ' When NewDocument is True the stock block is skipped and False is returned.
        Return Success
    End Function
    ''' <summary>
    ''' Prints the stored document, not the form: the report gets only the type and number and reads
    ''' the rest through its database connection, so the document must be saved first.
    ''' </summary>
    Friend Sub View_Report()
        If Not TransacObj.DocumentExist(lblDocNo.Text, "7") Then
            Dim strMessage As String = "Please save the data before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Closing first releases any report the shared ReportObj still has open before the new one
        ' is loaded.
        ReportObj.Report.Close()

        Try
            ' The report file is found relative to the program folder. A missing file raises an
            ' exception, which the Catch below shows.
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Van\DocTransac.rpt")

            ' Set Parameters
            ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = CSQ(XpCaption1.Text)
            ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = CSQ("7")
            ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = CSQ(lblDocNo.Text)
            ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(txtSalesNo.Text)

            ' Set Database Connection
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)

            ' Display Dialog
            ReportObj.PreviewReport()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


#End Region

#Region "Control & Event"
    ''' <summary>
    ''' Opens the product lookup for the source van or warehouse and loads the chosen item into the
    ''' entry controls. The destination must be chosen first.
    ''' </summary>
    Private Sub btnLookupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        Dim strMessage As String
        If rdoVan.Checked Then
            If txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" OrElse lblVanNo.Text = "" OrElse lblVanDesc.Text = "" Then
                strMessage = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSalesNo.Focus()
                Exit Sub
            End If
        ElseIf rdoWH.Checked Then
            If txtToWarehouse.Text = "" OrElse lblToWarehouse.Text = "" Then
                strMessage = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtToWarehouse.Focus()
                Exit Sub
            End If
        End If


        Try
            Dim frmL As New frmLookupProduct
            ' Passes whether this is a damaged-goods transfer, together with the source code
            ' below.
            frmL.StockDamage = rdoTransferDamage.Checked
            If rdoVan.Checked Then frmL.VanNo = lblFromVanNo.Text Else frmL.VanNo = txtFromWarehouse.Text

            frmL.SalesNo = txtSalesNo.Text
            frmL.Tag = "Product"
            frmL.LookupFor = txtItemCode.Text
            If frmL.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtItemCode.Text = frmL.LookupSelected
                If txtItemCode.TextLength > 0 Then
                    ' A different item starts a new line, whose sequence is the next free one,
                    ' Rows.Count - 1. For example, a grid with the header, three lines and the
                    ' entry row gives 4. Picking the item already under edit keeps the edited
                    ' line's sequence.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim() Then
                        lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
                    End If

                    ' Focus moves to the quantity only when the item record loads.
                    If GetProductRecord(txtItemCode.Text) = True Then
                        txtQty.Focus()  ' Ok
                    Else
                        txtItemCode.Focus()
                    End If
                Else
                    txtItemCode.Focus()
                End If

                ' The form is marked changed whenever the dialog is confirmed, even if it returned
                ' no item.
                IsModified = True


            End If

            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            frmL.Dispose()
            frmL.Close()
            frmL = Nothing
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region " Source, Items and Approval "

    ''' <summary>
    ''' Source of the goods: the source salesman's van, or the source warehouse.
    ''' </summary>
    Private Function Source_VanNo() As String
        ' Warehouse codes are typed into text boxes, while van numbers sit in labels filled from
        ' the chosen salesman.
        If rdoWH.Checked Then Return txtFromWarehouse.Text Else Return lblFromVanNo.Text
    End Function

    ''' <summary>
    ''' Destination of the goods: the destination salesman's van, or the destination warehouse.
    ''' </summary>
    Private Function Destination_VanNo() As String
        If rdoWH.Checked Then Return txtToWarehouse.Text Else Return lblVanNo.Text
    End Function

    ''' <summary>
    ''' Fills the source warehouse code and its name from the lookup. Cancelling the dialog keeps
    ''' the current choice and returns focus to the field.
    ''' </summary>
    Private Sub btnLookupFromWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFromWarehouse.Click
        If IsLoading Then Exit Sub
        Try
            Dim Dlg As New frmLookupVan
            Dlg.Select_Warehouse = True
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFromWarehouse.Text = Dlg.VanNo
                lblFromWarehouse.Text = VanObj.Get_WarehouseName(txtFromWarehouse.Text)
                IsModified = True
            Else
                txtFromWarehouse.Focus()
            End If
            Dlg.Dispose()
            Dlg.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupFromWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupToWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupToWarehouse.Click
        If IsLoading Then Exit Sub
        Try
            Dim Dlg As New frmLookupVan
            Dlg.Select_Warehouse = True
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Goods cannot be transferred to the warehouse they come from.
                If Dlg.VanNo = txtFromWarehouse.Text Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Clearing both fields makes Update_Transaction and btnLookupItem_Click refuse
                    ' until a different destination is chosen.
                    txtToWarehouse.Text = ""
                    lblToWarehouse.Text = ""
                Else
                    txtToWarehouse.Text = Dlg.VanNo
                    lblToWarehouse.Text = VanObj.Get_WarehouseName(txtToWarehouse.Text)
                    IsModified = True
                End If
            Else
                txtToWarehouse.Focus()
            End If
            Dlg.Dispose()
            Dlg.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupToWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdoVan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoVan.CheckedChanged, rdoWH.CheckedChanged
        ' The warehouse panels cover the salesman fields of both sides, as Display_Document shows
        ' them.
        pnlFromWarehouse.Visible = rdoWH.Checked
        pnlToWarehouse.Visible = rdoWH.Checked
    End Sub

    ''' <summary>
    ''' Only a click marks the form changed. CheckedChanged also fires when Checked is set in code,
    ''' for example while a document is displayed.
    ''' </summary>
    Private Sub rdoVan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoVan.Click, rdoWH.Click
        IsModified = True
    End Sub

    Private Sub rdoTransferNormal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTransferNormal.CheckedChanged, rdoTransferDamage.CheckedChanged
        ' The All Goods box is offered only while a transfer type is selected.
        chbAllProduct.Enabled = rdoTransferNormal.Checked OrElse rdoTransferDamage.Checked
    End Sub

    ''' <summary>
    ''' As with the source radios, only a click counts as a change.
    ''' </summary>
    Private Sub rdoTransferNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTransferNormal.Click, rdoTransferDamage.Click
        IsModified = True
    End Sub

    Private Sub chbAllProduct_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllProduct.CheckedChanged
        ' An all-goods transfer takes no item entry, as Display_Document shows it.
        gbProduct.Enabled = Not chbAllProduct.Checked
        btnEditItem.Enabled = Not chbAllProduct.Checked
        btnDeleteItem.Enabled = Not chbAllProduct.Checked
    End Sub

    Private Sub chbAllProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllProduct.Click
        ' As on the return from van screen: checking or unchecking drops the lines, and a check
        ' takes every item the source holds.
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The grid is cleared before any rows are inserted, so Transfer_AllProduct can number
            ' its lines from 1.
            ClearDetailGrid()
            If chbAllProduct.Checked Then Transfer_AllProduct()
            SumVolume()
            ' The next sequence for a manually added line follows the generated ones.
            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbAllProduct")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' One line per item and unit for the whole on-hand (or damaged) stock of the source, the units
    ''' taken largest first as Select_UnitOfItem returns them: 30 with factors 12 and 1 gives 2 x 12
    ''' and 6 x 1.
    ''' </summary>
    Private Sub Transfer_AllProduct()
        Dim IVDS, UnitDS As DataSet
        ' Seq is both the line's sequence and the grid row it is inserted at. This works because
        ' only the header and the entry row remain when this runs.
        Dim Seq As Integer = 1
        Dim StockQty, Qty As Integer
        Dim UnitFactor, Price As Double
        Try
            IVDS = New DataSet
            ProdObj.Select_Product_by_Stock(IVDS, Source_VanNo())
            For Each row As DataRow In IVDS.Tables("ProductStock").Rows
                ' Damaged transfers draw on DamageQty, normal transfers on OnhandQty.
                If rdoTransferDamage.Checked Then StockQty = CV.Integer(row("DamageQty")) Else StockQty = CV.Integer(row("OnhandQty"))
                UnitDS = New DataSet
                UnitItemObj.Select_UnitOfItem(UnitDS, CV.String(row("ItemCode")))
                For Each dr As DataRow In UnitDS.Tables("UnitOfItem").Rows
                    UnitFactor = CV.Double(dr("UnitFactor"))
                    ' A unit is skipped when its factor is zero or larger than what remains, and
                    ' stock that no unit covers is left out. For example, 30 with factors 12 and 5
                    ' gives 2 x 12 and 1 x 5, and the last 1 is not transferred.
                    If UnitFactor > 0 AndAlso StockQty >= UnitFactor Then
                        ' StockQty is reduced by what this unit takes, so the next unit sees only
                        ' the remainder.
                        Qty = CInt(StockQty \ UnitFactor)
                        StockQty = StockQty - CInt(Qty * UnitFactor)
                        Price = CV.Double(dr("UnitPrice"))
                        With DetailGrid
                            .Rows.Insert(Seq)
                            .Item(Seq, "ColSeq") = Seq
                            .Item(Seq, "ColItemCode") = CV.String(row("ItemCode"))
                            .Item(Seq, "ColDescription") = CV.String(row("ItemDesc"))
                            .Item(Seq, "ColCurrentStock") = ""
                            .Item(Seq, "ColSuggestQty") = 0
                            .Item(Seq, "ColQty") = Qty
                            .Item(Seq, "ColStockQty") = CInt(Qty * UnitFactor)
                            .Item(Seq, "ColUnitCode") = CV.String(dr("UnitCode"))
                            .Item(Seq, "ColUnitFactor") = UnitFactor
                            .Item(Seq, "ColUnitName") = CV.String(dr("UnitName"))
                            .Item(Seq, "ColCost") = CV.Double(dr("UnitCost"))
                            .Item(Seq, "ColPrice") = Price
                            .Item(Seq, "ColAmount") = Price * Qty
                            ' Generated lines carry zero volume and weight in every volume and
                            ' weight column.
                            .Item(Seq, "ColCurrentStockVolume") = 0
                            .Item(Seq, "ColRequisVolume") = 0
                            .Item(Seq, "ColTotalVolume") = 0
                            .Item(Seq, "ColCurrentStockWeight") = 0
                            .Item(Seq, "ColRequisWeight") = 0
                            .Item(Seq, "ColTotalWeight") = 0
                        End With
                        Seq += 1
                    End If
                Next
            Next
        Catch ex As Exception
            ' An error stops the fill part way, and the lines already inserted stay in the grid.
            MessageBox.Show(ex.Message, "Transfer_AllProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' F2 in the item code box opens the same lookup as the button.
    ''' </summary>
    Private Sub txtItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                btnLookupItem.PerformClick()
        End Select
    End Sub

    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        ' Enter (character 13) loads the typed item, and an empty box just clears the description.
        If Asc(e.KeyChar) = 13 Then
            If txtItemCode.TextLength > 0 Then
                ' Same sequence rule as in btnLookupItem_Click: a new item takes the next free
                ' sequence.
                If _Edit_ItemCode <> txtItemCode.Text.Trim Then lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
                If GetProductRecord(txtItemCode.Text) = False Then
                    txtItemCode.Focus()
                    txtItemCode.SelectAll()
                End If
            Else
                lbItemDesc.Text = ""
                txtItemCode.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the entry controls, lets AddItemToDetailGrid place the line, then resets the entry
    ''' controls for the next item.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        If IsLoading = True Then Exit Sub

        If txtItemCode.Text.Trim = "" OrElse lbItemDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Item Code"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtItemCode.Focus()
            Exit Sub
        End If
        If txtQty.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtQty.Focus()
            Exit Sub
        End If
        ' Negative quantities are refused; zero passes this check.
        If CV.Integer(txtQty.Text.Trim) < 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Nagative Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtQty.Focus()
            Exit Sub
        End If
        ' The code is upper-cased before the line is added.
        txtItemCode.Text = txtItemCode.Text.ToUpper

        If AddItemToDetailGrid() Then
            SumVolume()
            txtQty.Text = ""
            lbItemDesc.Text = ""
            lbPrice.Text = ""
            txtItemCode.Text = ""
            ComboUnit.DataSource = Nothing
            lbCurrentStock.Text = ""
            lbCurrentVolume.Text = ""
            lbItemVolume.Text = ""
            lbCurrentWeight.Text = ""
            lbItemWeight.Text = ""
            IsModified = True
            ' Clearing the edit marker makes the next picked item a new line.
            _Edit_ItemCode = ""
            ' Lines changed: the stock update waits for the next save.
            gbStockStatus.Enabled = False
            ' Next free sequence after the grid changed.
            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
            txtItemCode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected grid line back into the entry controls and marks the form as editing that
    ''' line.
    ''' </summary>
    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        If IsLoading Or btnEditItem.Enabled = False Then Exit Sub
        ' Row 0 and the trailing entry row are not lines and are rejected below.
        Dim i As Short = DetailGrid.Row
        ' Two rows are the header and the entry row: there is no line to edit.
        If DetailGrid.Rows.Count = 2 OrElse i = DetailGrid.Rows.Count - 1 OrElse i < 1 Then Exit Sub

        With DetailGrid
            lblSeq.Text = CStr(.Item(i, "ColSeq"))
            txtItemCode.Text = CStr(.Item(i, "ColItemCode"))
            _Edit_ItemCode = txtItemCode.Text.Trim
            ' GetProductRecord reloads the item panel and the current stock of the source.
            If GetProductRecord(txtItemCode.Text) Then
                ' Unit and quantity are restored only when the item can be loaded; otherwise the
                ' entry controls keep what GetProductRecord left there.
                ComboUnit.SelectedValue = .Item(i, "ColUnitCode")
                txtQty.Text = CStr(.Item(i, "ColQty"))
            End If
        End With
        txtQty.Focus()
        txtQty.SelectAll()
        IsModified = True
        ' The stock update stays off while a line is being changed, until the next save.
        gbStockStatus.Enabled = False
        ' The entry controls now stand for the line in lblSeq.
        NewRecord = False
    End Sub

    ''' <summary>
    ''' Removes the selected line and renumbers the lines below it, so ColSeq stays 1, 2, 3 and so
    ''' on without gaps.
    ''' </summary>
    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        If IsLoading Then Exit Sub
        Dim i As Short = DetailGrid.Row
        If DetailGrid.Rows.Count = 2 OrElse i = DetailGrid.Rows.Count - 1 OrElse i < 1 Then Exit Sub

        With DetailGrid
            .RemoveItem(i)
            ' Lines below move up one place, and their sequence with them.
            For j As Short = i To .Rows.Count - 2
                .Item(j, "ColSeq") = .Item(j, "ColSeq") - 1
            Next
        End With
        ' If the removed line was the one loaded for editing, the entry controls go back to adding
        ' new lines. Row index and sequence agree here because sequences are kept without gaps.
        If CV.Integer(i) = CV.Integer(lblSeq.Text) Then
            NewRecord = True
            _Edit_ItemCode = ""
        End If
        IsModified = True
        gbStockStatus.Enabled = False
        lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
        SumVolume()
    End Sub

    Private Sub DetailGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.Click
    End Sub

    ''' <summary>
    ''' A double-click edits the line only when editing is currently allowed.
    ''' </summary>
    Private Sub DetailGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.DoubleClick
        If btnEditItem.Enabled Then btnEditItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Approves a saved document, which makes the stock update available.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If IsLoading Then Exit Sub
        ' "New Document" stands for a document not saved yet, which cannot be approved.
        If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to approve the data?") + vbCrLf + mFunction.CSQ(lblDocNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If
            ' On success the approve button is hidden and the stock update button is enabled.
            If TransacObj.Approved_Document(lblDocNo.Text, varTransacType) Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Tha data have been successfully approved."), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                gbStockStatus.Enabled = True
                btnUpdateStk.Enabled = True
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
            ' Last-modified is re-read even when approval fails, so the approval's own change does
            ' not make the next save look like another machine's.
            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves each saved line's stock-unit quantity from the source to the destination and marks the
    ''' document as stock-updated, all in one transaction.
    ''' </summary>
    Private Sub btnUpdateStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStk.Click
        If IsLoading Then Exit Sub

        ' The label rule of Update_Transaction applies here too: stock can be moved only while the
        ' document could still be saved.
        If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock can not be updated becasue they have been updated already."), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Another machine may have updated the stock since this document was read.
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, varTransacType) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock can not be updated becasue they have been updated already."), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The stock moves by the grid lines, which must be the saved ones.
        If IsModified Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please save the data."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to update stock?") + vbNewLine + CSQ(lblDocNo.Text), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub

        Dim StkObj As New StockOnVan
        Dim FromVanNo As String = Source_VanNo()
        Dim ToVanNo As String = Destination_VanNo()
        Dim Qty As Integer
        Dim ItemCode As String = ""
        Dim Success As Boolean = True

        IsLoading = True
        Cursor.Current = Cursors.WaitCursor
        ' IsLoading blocks the guarded handlers until the Finally block releases it, on success or
        ' failure.
        TransacObj.BEGIN_TRANS()
        Try
            With DetailGrid
                For j As Integer = 1 To .Rows.Count - 2
                    ' ColStockQty is in stock units (quantity times unit factor).
                    Qty = CV.Integer(.Item(j, "ColStockQty"))
                    ItemCode = CV.String(.Item(j, "ColItemCode"))
                    ' Damaged goods move between the damaged balances, normal goods between the
                    ' on-hand ones: out of the source, into the destination.
                    If rdoTransferDamage.Checked Then
                        ' AndAlso skips the destination when the source update fails. Exit For
                        ' then stops at the first failing line, so ItemCode names that line in the
                        ' message.
                        Success = StkObj.Update_DamageQty(FromVanNo, ItemCode, Qty, False, True) AndAlso
                                  StkObj.Update_DamageQty(ToVanNo, ItemCode, Qty, True, True)
                    Else
                        Success = StkObj.Update_OnhandQty(FromVanNo, ItemCode, Qty, False, True) AndAlso
                                  StkObj.Update_OnhandQty(ToVanNo, ItemCode, Qty, True, True)
                    End If
                    If Not Success Then Exit For
                Next
            End With

            ' The document's stock flag is set only after every line has moved, and
            ' GetUpdateStockFlag reports it to other machines from then on.
            If Success Then Success = TransacObj.UpdateStock_Document(lblDocNo.Text, varTransacType)

            If Success Then
                TransacObj.COMMIT_TRANS()
                ' With the label at "Yes", this button and Update_Transaction both refuse from now
                ' on, and item entry is closed.
                lblUpdateStk.Text = "Yes"
                gbStockStatus.Enabled = False
                btnUpdateStk.Enabled = False
                gbProduct.Enabled = False
                btnEditItem.Enabled = False
                btnDeleteItem.Enabled = False
                ' Re-read for the same reason as after approval, so the next concurrency check
                ' starts from this change.
                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock has been successfully updated."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                TransacObj.ROLLBACK_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot update the stock data.") & vbCrLf & ItemCode, "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            TransacObj.ROLLBACK_TRANS()
            MessageBox.Show("Can not update stock!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region
End Class
