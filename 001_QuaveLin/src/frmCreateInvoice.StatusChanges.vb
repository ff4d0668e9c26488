' Handles the status changes of an invoice document: cancelling it, moving it from status N to P
' with its stock, number and balance updates, and cancelling a linked request. Cancel_Document and
' btnUpdateStk_Click follow the same pattern. Checks and confirmations come first, then one
' TransacObj transaction, then a chain of calls that each return a Boolean, with a single commit
' only when every step succeeded and a rollback otherwise. Both count processed detail rows in N
' and compare the count with the row total to tell a per-row failure from a later one.
' Check_Over_Stock runs before btnUpdateStk_Click opens its transaction and can stop it. IsLoading
' is shared with the rest of the form as a busy flag.
Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when the cancel transaction was committed. Every early exit and every
    ''' failure returns False, the Boolean default. The checks run in a fixed order: permission, a
    ''' saved record of type "3", a status starting with P or N, a zero export count, then a zero
    ''' end-period count. The first failing check shows its own warning and exits before the user is
    ''' asked to confirm.
    ''' </summary>
    Friend Function Cancel_Document() As Boolean
        ' IsLoading is set to True further down while the cancel runs, so a second call during
        ' that work returns False at once.
        If IsLoading Then Exit Function

        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Function
        End If

        Dim DocObj As New DocNumber
        Dim StockObj As New StockOnVan
        Dim Result As Boolean
        Dim Msg As String
        Dim ds As New DataSet

        ' A document that has never been saved under type "3" counts as new, and there is nothing
        ' to cancel.
        If TransacObj.DocumentExist(lblDocNo.Text, "3") = False Then
            Msg = "The new document cannot be canceled."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        ElseIf Strings.Left(lblDocStatus.Text, 1) <> "P" And Strings.Left(lblDocStatus.Text, 1) <> "N" Then
            Msg = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg) & vbCrLf & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function

        ElseIf TransacObj.Get_Export(lblDocNo.Text.Trim, "3") > 0 Then
            Msg = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg) & vbCrLf & CSQ(lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function

        ElseIf TransacObj.Get_EndPeriod(lblDocNo.Text.Trim, "3") > 0 Then
            Msg = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg) & vbCrLf & CSQ(lblDocNo.Text), "EndPeriod status", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        Msg = "Do you want to cancel the document ?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg) & vbCrLf & CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Function

        ' The busy flag is set before any transaction starts. It is cleared only after the
        ' one-second pause at the end.
        IsLoading = True
        Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim N As Integer = 0
        ' When NewDocument is True, no case runs and Result keeps its default False. The method
        ' then waits and returns False.
        If NewDocument = False Then
            Select Case Strings.Left(lblDocStatus.Text, 1)
                Case "N"
                    Try
                        TransacObj.BEGIN_TRANS()
                        ' A document in status N has no stock posted by btnUpdateStk_Click, so
                        ' only its own status and the reference document change. The reference
                        ' document is set back to "P".
                        Result = TransacObj.Cancel_Document(lblDocNo.Text, "3", "N")
                        ' AndAlso skips the reference update when the cancel itself failed, so
                        ' Result stays False and the transaction is rolled back.
                        If Result AndAlso txtRefDocNo.Text.Trim <> "" Then
                            Result = TransacObj.UpdateDocStatus_OB(txtRefDocNo.Text, "P", "")
                        End If
                        If Result Then
                            TransacObj.COMMIT_TRANS()
                            Cursor.Current = Windows.Forms.Cursors.Default
                            Msg = "This document has been successfully canceled."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ' Create_NewDoc runs only after the commit, so the form is reset only
                            ' when the cancel has been stored.
                            Create_NewDoc()
                        Else
                            TransacObj.ROLLBACK_TRANS()
                            Cursor.Current = Windows.Forms.Cursors.Default
                            Msg = "Cannot cancel the document."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    Catch ex As Exception
                        TransacObj.ROLLBACK_TRANS()
                        Cursor.Current = Windows.Forms.Cursors.Default
                        MessageBox.Show(ex.Message, "Cancel_Document-1", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Result = False
                    End Try
                Case "P"
                    ' BEGIN_TRANS runs before the Try, so an exception thrown while starting the
                    ' transaction is not handled by this Catch.
                    TransacObj.BEGIN_TRANS()
                    Dim ItemCode As String = "", SuggestQty As Integer = 0
                    Try
                        ds = TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "3")
                        ' Each stored detail row has its Qty put back into the van warehouse
                        ' stock. btnUpdateStk_Click makes the same Update_OnhandQty call for the
                        ' grid quantities but passes False as the fourth argument.
                        For Each dr As DataRow In ds.Tables("TransacDetail").Rows
                            ItemCode = CV.String(dr("ItemCode"))
                            SuggestQty = CV.Integer(dr("Qty"))
                            Result = StockObj.Update_OnhandQty(txtWarehouse.Text, ItemCode, SuggestQty, True, True)

                            ' On the first failed row, the transaction is rolled back right here
                            ' and the loop stops. N then stays below the row count, which later
                            ' tells the code not to roll back or warn a second time.
                            If Result = False Then
                                TransacObj.ROLLBACK_TRANS()
                                Cursor.Current = Windows.Forms.Cursors.Default
                                MessageBox.Show("Update canceled stock  Failed!" & vbCrLf & "ItemCode =" & ItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit For
                            End If
                            ' The reference document's transfer quantity is adjusted only when a
                            ' reference number is entered and the row's SuggestQty is nonzero. The
                            ' variable SuggestQty holds the row's Qty, so a row with Qty 5 and
                            ' SuggestQty 3 passes 3 and -5.
                            If txtRefDocNo.Text.Trim <> "" AndAlso CV.Integer(dr("SuggestQty")) <> 0 Then 'Process data for Incase new document but have referent to intransit stock
                                Result = TransacObj.UpdateOrder_Detail_OB_TransferQtyField(txtRefDocNo.Text, CV.Integer(dr("SuggestQty")), -SuggestQty)
                                If Result = False Then
                                    TransacObj.ROLLBACK_TRANS()
                                    Cursor.Current = Windows.Forms.Cursors.Default
                                    MessageBox.Show("Update canceled detail Failed!" & vbCrLf & "ItemCode =" & ItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                    Exit For
                                End If
                            End If
                            ' N counts rows that passed every step. With four rows and a failure
                            ' on the third, N ends at 2.
                            N += 1
                        Next
                        ' With an empty detail table the loop never runs and Result keeps its
                        ' default False. The Else branch then runs, and because N and the row
                        ' count are both 0, the rollback below runs too, so the cancel fails.
                        If Result And N = ds.Tables("TransacDetail").Rows.Count Then 'Update Document Status
                            Result = TransacObj.Cancel_Document(lblDocNo.Text, "3", "P")
                            If Result AndAlso txtRefDocNo.Text.Trim <> "" Then
                                Result = TransacObj.UpdateDocStatus_OB(txtRefDocNo.Text, "P", "")
                            End If
                            ' The customer's open balance for this invoice is removed inside the
                            ' same transaction as the cancel. A failed removal fails the cancel
                            ' unless the invoice has no balance row left to remove.
                            If Result AndAlso Not TransacObj.DeleteOutStanding(txtCustNo.Text, lblDocNo.Text) Then Result = Not New Outstanding().IsExistOutstanding(txtCustNo.Text, lblDocNo.Text)
                        Else
                            Result = False
                        End If
                        Cursor.Current = Windows.Forms.Cursors.Default
                        If Result Then
                            TransacObj.COMMIT_TRANS()
                            Msg = "This document has been successfully canceled."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Create_NewDoc()
                        ElseIf N = ds.Tables("TransacDetail").Rows.Count Then
                            TransacObj.ROLLBACK_TRANS()
                            Msg = "Cannot cancel the document."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If

                    Catch ex As Exception
                        ' An exception thrown by any step inside the Try rolls back the whole
                        ' cancel, including stock rows already restored.
                        TransacObj.ROLLBACK_TRANS()
                        Result = False
                        Cursor.Current = Windows.Forms.Cursors.Default
                        MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
            End Select
        End If
        ' The pause runs on every path past the confirmation, failures included. IsLoading stays
        ' True for that second.
        Threading.Thread.Sleep(1000)
        IsLoading = False
        Cursor.Current = Windows.Forms.Cursors.Default
        Cancel_Document = Result

    End Function
    ''' <summary>
    ''' Returns True only when the stock transaction was committed. Before the transaction starts,
    ''' the form must have no unsaved changes, the user must confirm, the record must not be
    ''' reported as saved elsewhere since its last-modified value was shown, and Check_Over_Stock
    ''' must find no shortage.
    ''' </summary>
    Private Function btnUpdateStk_Click(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean

        Dim ValidQuantity As Boolean
        Dim Msg As String

        Try
            ' Requiring a save first means the grid matches the stored detail rows that
            ' Check_Over_Stock reads.
            If IsModified Then
                Msg = "Please save the data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Function
            End If


            Msg = "Do you want to print the document, because after printing the document can not edit?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Print Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Function

            ' HasTransac_Modified receives the last-modified value shown on the form. When it
            ' returns True, nothing is changed.
            If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "3", lblLastModified.Text.Trim) Then
                Msg = "can not save data, because it was saved by another machine."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Function
            Else
                ' The over-stock check runs before BEGIN_TRANS, so stopping here leaves no
                ' transaction to roll back.
                If Me.Check_Over_Stock() Then Exit Function
                TransacObj.BEGIN_TRANS()

                Dim StockObj As New StockOnVan
                Dim DocObj As New DocNumber

                ' Only a status starting with N is processed. For any other status nothing below
                ' runs, and the method returns False.
                If lblDocStatus.Text.StartsWith("N") Then
                    ValidQuantity = True
                    Dim LANREROExist As Boolean = False
                    Dim LANRERONo As String = lblDocNo.Text.Trim
                    Dim LANREROType As Short = 1, NewDocNo As String = "", DocumentFormat As String = ""
                    ' A document still carrying its LANRERO number gets a final number here. Temporary
                    ' bills draw from the CreateTemporary series (checked against type "37") and
                    ' others from CreateInvoice (type "35"). The branch comes from the sales
                    ' number when one is entered, otherwise from the van warehouse.
                    LANREROExist = TransacObj.Exist_LANRERONo(lblDocNo.Text.Trim, "3")
                    If LANREROExist Then
                        If txtSalesNo.Text.Trim <> "" Then
                            DocumentFormat = TransacObj.Get_BranchCode(txtSalesNo.Text)
                        Else
                            DocumentFormat = VanObj.Get_BranchCode(txtWarehouse.Text)
                        End If
                        If chbTemporaryBill.Checked Then
                            NewDocNo = DocObj.GenDocNo(DocumentFormat, DocNumber.TransactionType.CreateTemporary, True, LANREROType)
                            ' If the generated number is already in use, ValidQuantity becomes
                            ' False. The stock, status and balance steps are then skipped and the
                            ' transaction is rolled back with the general error message.
                            If TransacObj.DocumentExist(NewDocNo, "37") Then ValidQuantity = False
                        Else
                            NewDocNo = DocObj.GenDocNo(DocumentFormat, DocNumber.TransactionType.CreateInvoice, True, LANREROType)
                            If TransacObj.DocumentExist(NewDocNo, "35") Then ValidQuantity = False
                        End If

                        ' An empty number means no document format is set up. This error is shown
                        ' first, and the general rollback message follows it.
                        If NewDocNo = "" Then
                            Msg = "You must to assign 'Back Office Document Format'."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            ValidQuantity = False
                        End If
                    End If
                    ' Without an LANRERO number, ValidQuantity is still True from the start of this
                    ' branch and the current number is kept.
                    If ValidQuantity Then
                        Dim ItemCode As String = "", Qty As Integer = 0, N As Integer = 0
                        With Me.dgvDetail
                            ' Stock is updated from the grid rows, not from the stored detail
                            ' table, passing each row's ColQty to Update_OnhandQty with False as
                            ' the fourth argument.
                            For Each DetailRow As DataGridViewRow In .Rows
                                ItemCode = CV.String(DetailRow.Cells("ColItemCode").Value)
                                Qty = CV.Integer(DetailRow.Cells("ColQty").Value)
                                ValidQuantity = StockObj.Update_OnhandQty(txtWarehouse.Text, ItemCode, Qty, False, True)
                                If ValidQuantity = False Then
                                    Cursor.Current = Windows.Forms.Cursors.Default
                                    MessageBox.Show("Update stock failed!" & vbCrLf & "ItemCode =" & ItemCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit For
                                Else
                                    N += 1
                                End If
                                ' DoEvents lets pending window messages run between rows while the
                                ' transaction is open.
                                Application.DoEvents()
                            Next
                        End With
                        ' N equal to the grid row count confirms that every row succeeded. With an
                        ' empty grid, N is 0, ValidQuantity stays True, and the remaining steps
                        ' still run.
                        If ValidQuantity And N = dgvDetail.Rows.Count Then
                            If txtRefDocNo.Text.Trim() <> "" Then
                                ' This uses the same reference-status call that Cancel_Document
                                ' makes to set the reference back to "P" when the invoice is
                                ' canceled.
                                ValidQuantity = TransacObj.UpdateDocStatus_OB(txtRefDocNo.Text, "F", "P")
                            End If
                        Else
                            ' This branch is reached when a stock row failed. That row's error was
                            ' already shown inside the loop.
                            ValidQuantity = False
                            Cursor.Current = Windows.Forms.Cursors.Default
                            Msg = "The system get problem while update the referent document, please try again later."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Referent Document", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    End If

                    If ValidQuantity Then
                        ' The number series is advanced and the saved rows move from the LANRERO
                        ' number to the new one. lblDocNo then shows it, so the status, balance
                        ' and stock steps below all use the final number.
                        If LANREROExist Then
                            If chbTemporaryBill.Checked Then
                                ' The series that is advanced is the same one the new number was
                                ' drawn from, chosen by the temporary-bill checkbox.
                                ValidQuantity = DocObj.UpdateDocNo(DocumentFormat, NewDocNo, DocNumber.TransactionType.CreateTemporary)
                            Else
                                ValidQuantity = DocObj.UpdateDocNo(DocumentFormat, NewDocNo, DocNumber.TransactionType.CreateInvoice)
                            End If
                            If ValidQuantity Then ValidQuantity = TransacObj.Update_LANRERONo_to_DocNo(LANRERONo, NewDocNo, "3")
                            lblDocNo.Text = NewDocNo
                        End If

                        ' UpdateDocStatus1 must report more than zero changed rows. A result of
                        ' zero is treated as failure, and the transaction is rolled back.
                        If ValidQuantity AndAlso TransacObj.UpdateDocStatus1(lblDocNo.Text, "3", "P", "N") > 0 Then
                            ' The detail update must also affect at least one row. Otherwise the
                            ' step fails with no message of its own, and only the general rollback
                            ' message appears.
                            If TransacObj.UpdateTransac_Detail_SelectedField(lblDocNo.Text, "3") > 0 Then
                                lblDocStatus.Text = DataModule.ShowDocStatusDesc("P"c)
                                ''Insert data to OutStanding
                                Dim otsd As Transac.OutStanding
                                ' The balance row opens at the full net total with nothing paid or
                                ' transferred. Cancel_Document removes it again using the same
                                ' customer number and invoice number.
                                otsd = New Transac.OutStanding
                                otsd.IsRecord = False
                                otsd.CustNo = txtCustNo.Text
                                otsd.InvNumber = lblDocNo.Text
                                otsd.InvDate = CV.StringDateEN(dtDocDate.Text)
                                ' The balance is parsed from the net total label text, so it holds
                                ' the amount shown on the form.
                                otsd.Balance = CV.Double(lblNetTotal.Text)
                                otsd.PayTotal = 0
                                otsd.Completely = 0
                                otsd.TransferAmt = 0
                                ' Company and branch come from rSales, not from the DocumentFormat
                                ' used to draw the number.
                                otsd.CompanyID = rSales.CompanyID
                                otsd.BranchCode = rSales.BranchCode
                                ' IsTemporary follows the same checkbox that chose the number
                                ' series, so a temporary bill's balance row is marked 1.
                                If chbTemporaryBill.Checked Then otsd.IsTemporary = 1 Else otsd.IsTemporary = 0
                                otsd.BillingNo = ""
                                otsd.BillingDate = ""
                                otsd.InvoiceNo = ""

                                ValidQuantity = TransacObj.SaveOutStanding(otsd)
                            Else
                                ValidQuantity = False
                            End If
                        Else
                            Cursor.Current = Windows.Forms.Cursors.Default
                            ValidQuantity = False
                            Msg = "The system get problem while update status of the document, please try again later."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Referent Document", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                    If ValidQuantity Then
                        ' The stock document update is the last step and runs only when every
                        ' earlier step succeeded.
                        ValidQuantity = TransacObj.UpdateStock_Document(lblDocNo.Text, "3")
                    End If
                    Cursor.Current = Windows.Forms.Cursors.Default
                    ' This is the only commit point. Any False from the steps above ends in the
                    ' rollback below.
                    If ValidQuantity Then
                        TransacObj.COMMIT_TRANS()
                        Msg = "The stock has been successfully updated."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        TransacObj.ROLLBACK_TRANS()
                        Msg = "Cannot update the stock data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End If
        Catch ex As Exception
            ' An exception at any point inside the Try rolls back every step done so far and
            ' returns False.
            TransacObj.ROLLBACK_TRANS()
            ValidQuantity = False
            Cursor.Current = Windows.Forms.Cursors.Default
            MessageBox.Show("Can not update stock!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally clears the busy flag and restores the cursor on every exit, including the
            ' early ones before the transaction.
            IsLoading = False
            Cursor.Current = Windows.Forms.Cursors.Default
        End Try

        btnUpdateStk_Click = ValidQuantity
    End Function
    Private Sub DetailGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

    End Sub

    Private Sub DetailGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

    End Sub
    ''' <summary>
    ''' Marks the referenced request as "C" and, if that works, removes this invoice's balance row.
    ''' The two updates run outside any transaction. The message shown depends only on the request
    ''' update.
    ''' </summary>
    Private Sub btnCancelRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsLoading Then
            If txtRefDocNo.Text.Trim = "" Then
                Dim Msg As String
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "RefDocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtRefDocNo.Focus()
                Exit Sub
            End If


            Try
                Dim Msg As String
                Msg = "Do you want to cancel the document ?"
                ' The confirmation shows the reference number, because it is the request that is
                ' being canceled here.
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg) & vbCrLf & mFunction.CSQ(txtRefDocNo.Text), "Cancel Request", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
                Dim ObjRequest As New Request
                Dim result As Boolean
                result = ObjRequest.Update_RequestStatus(txtRefDocNo.Text, "C")
                If result Then
                    TransacObj.DeleteOutStanding(txtCustNo.Text, lblDocNo.Text)
                End If
                If result = True Then
                    Msg = "This document has been successfully canceled."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    Msg = "Cannot cancel the document."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Result", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnCancelRequest", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns True to stop the stock update. Each stored detail row's Qty is compared with the
    ''' current on-hand quantity of the van warehouse. An exception also returns True, so a failed
    ''' check blocks the update.
    ''' </summary>
    Private Function Check_Over_Stock() As Boolean
        Dim result As Boolean = False
        Dim StockObj As New StockOnVan
        Dim Qty As Integer = 0
        Dim ds As New DataSet
        Dim WrongItem As String = ""
        Try
            ' The stored detail rows are read, not the grid. The caller has already required that
            ' there are no unsaved changes, so the two match.
            TransacObj.Select_Detail_Check_Stock(ds, lblDocNo.Text, "3")
            For Each dr As DataRow In ds.Tables("TransacDetail").Rows
                Dim OrderQty As Integer = CV.Integer(dr("Qty"))
                Qty = StockObj.GetOnhandQty(txtWarehouse.Text, CV.String(dr("ItemCode")))
                Dim OB_TransferQty As Integer = TransacObj.Get_OB_TransferQty(txtRefDocNo.Text, CV.String(dr("ItemCode")), CV.Integer(dr("OB_Seq")))
                ' Only a quantity strictly above on-hand is flagged. Qty 10 with 8 on hand is
                ' listed, while Qty 8 with 8 on hand passes.
                If OrderQty > Qty Then
                    result = True
                    ' Each short row adds its item code and a comma. An item that appears on two
                    ' short rows is listed twice.
                    WrongItem += CV.String(dr("ItemCode"))
                    WrongItem += ","
                End If
            Next
            If WrongItem <> "" Then
                ' The trailing comma is cut off, so "A01,B02," is shown as "A01,B02".
                WrongItem = WrongItem.Substring(0, WrongItem.Length - 1)
                Dim Msg As String
                Msg = "Transfer to Van Over Stock.!!!"
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg) & vbCrLf & WrongItem, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            result = True
            MessageBox.Show(ex.Message, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Check_Over_Stock = result
    End Function

End Class
