Public Class frmAdjustStockWarehouse
    Private _GroupID As String
    Private _TaskID As String

#Region "Constuction"
    ''' <summary>
    ''' Permission checker and the rights record it returns. The record stays at its default until
    ''' Set_Permission loads it for _GroupID and the task ID taken from the caption, and every
    ''' Created, Modified, Deleted and Approved check below reads it.
    ''' </summary>
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    ''' <summary>
    ''' True until the first successful save or a lookup. It decides between inserting and updating
    ''' the header, whether a document number is generated, and whether Cancel_Document may go
    ''' ahead.
    ''' </summary>
    Dim _New_Document As Boolean = True

    ''' <summary>
    ''' Transaction type code passed with every Transac, report and lookup call, so this form reads
    ''' and writes only documents of this one type.
    ''' </summary>
    Const varTransacType As String = "9"
    ''' <summary>
    ''' Dirty flag. Key presses, date changes, lookups and line edits set it; a save, a new document
    ''' or a lookup clears it. It drives the save prompt on close and blocks stock posting until the
    ''' edits are saved.
    ''' </summary>
    Dim _Modified As Boolean = False

    Private ReportObj As New ReportUtility
    Dim TransacObj As New Transac
    Dim VanObj As New Van
    Dim SalesObj As New Sales
    Dim ProdObj As New Product
    Dim StockObj As New StockOnVan
    Dim UnitBO_Obj As New UnitBO
    Dim StkBO As New StockBO
    ''' <summary>
    ''' In-memory copy of the document lines (table "TransacDetail", keyed on Seq once
    ''' Show_Detail_Adjust has run). The grid is bound to it, and Update_Transaction and
    ''' btnUpdateStk_Click read their lines from here rather than from the database. Its Qty column
    ''' holds the entered quantity multiplied by the unit factor.
    ''' </summary>
    Dim dsDetail As New DataSet

    ''' <summary>
    ''' Item code of the line loaded for editing; empty means the next Add creates a new line. It
    ''' relaxes the duplicate check for the line's own Seq and is cleared after each add or delete.
    ''' </summary>
    Dim _Edit_ItemCode As String = ""
    ''' <summary>
    ''' Values of the grid row last clicked, cached by dgDetail_Click and dgDetail_DoubleClick for
    ''' the edit and delete buttons. _AdjustQty is kept in the row's own unit, not in the stored
    ''' smallest unit.
    ''' </summary>
    Dim _SeqNo As Int16 = 0
    Dim _ItemCode As String = ""
    Dim _AdjustQty As Integer = 0
    Dim _UnitCode As String = ""
    Dim _UnitFactor As Single = 1
    Dim _AdjustIncrease As Int16 = 1
    ''' <summary>
    ''' Re-entry guard: while a save, cancel, lookup or stock posting runs, the other entry points
    ''' return at once.
    ''' </summary>
    Dim IsLoading As Boolean = False
#End Region

#Region "Form_Level"
    ''' <summary>
    ''' Asks to save only when the global exit-message setting is on and there are unsaved edits.
    ''' Cancel keeps the form open. Yes saves, and a False result from Update_Transaction converts
    ''' to 0 in the Int16, so a refused or failed save also keeps the form open. No closes without
    ''' saving.
    ''' </summary>
    Private Sub frmAdjustStockWarehouse_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Use_Exit_Message_Approved = True And _Modified = True Then
            Dim _Result As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Select Case _Result
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    Dim _Value As Int16 = Update_Transaction()
                    If _Value = 0 Then
                        e.Cancel = True
                        Exit Sub
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Turns Enter into Tab so the user can move through the fields with Enter; the key is marked
    ''' handled before the Tab is sent.
    ''' </summary>
    Private Sub frmAdjustStockWarehouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Any character typed into the form marks the document as edited.
    ''' </summary>
    Private Sub frmAdjustStockWarehouse_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        _Modified = True
    End Sub

    ''' <summary>
    ''' Order matters here. Create_NewDocument(False) clears the form and skips the
    ''' Created-permission check, because the rights record has not been loaded yet; Set_Permission
    ''' loads it afterwards.
    ''' </summary>
    Private Sub frmAdjustStockWarehouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Me.Create_NewDocument(False)
        Me.Set_Permission()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Derives the task from the caption: the text before the first dot is the task ID, and its
    ''' first character is the main menu. For a caption "4203.Adjust" the task is "4203" and the
    ''' menu "4". The form opening is logged, then the group's rights are read. Both branches leave
    ''' the approve button hidden, so it only appears after a save or a lookup. An empty first part
    ''' makes Substring throw, which the handler reports.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            Dim ss As String() = Me.Text.Split(".")
            With CurrentTask
                .MainMenu = ss(0).Substring(0, 1)
                .TaskID = ss(0)
                _TaskID = .TaskID
                .ScreenName = Me.Text
                .ChangeData = ""
            End With
            LANRERO.Save_Log(CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            If rGroupPermission.Approved = RecordPermission.Allow Then
                Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"
                End Select
                btnApproved.Enabled = False
                btnApproved.Visible = False
            Else
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Must be set before the form loads, since Set_Permission reads _GroupID during Load.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    ''' <summary>
    ''' Set_Permission overwrites the value set here with the ID taken from the caption.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property
#End Region

#Region "Main_Functon"
    ''' <summary>
    ''' Resets the form to an unsaved document. When called with True (after a cancel) the user
    ''' needs the Created right; without it nothing is cleared. Controls whose names match "lb*" are
    ''' cleared by ClearDataInForm. Then labels, dates, buttons and the return type are reset, and
    ''' an empty line list is loaded by passing an empty document number to Show_Detail_Adjust.
    ''' </summary>
    Friend Function Create_NewDocument(ByVal iNewDocument As Boolean) As Boolean
        Try
            If iNewDocument = True Then
                If rGroupPermission.Created <> RecordPermission.Allow Then
                    Show_MSG_Permission()
                    Exit Function
                End If
            End If
            ClearDataInForm(Me, "lb*")

            _New_Document = True
            lblDocNo.Text = "New Document"
            dtDocDate.Value = Today()
            dtRefDocDate.Value = Today()
            ' The "No" written here is what lets Update_Transaction and btnUpdateStk_Click run;
            ' both refuse "Yes" or an empty label.
            lblUpdateStk.Text = "No"
            lblLastModified.Text = ""
            lblDocStatus.Text = ShowDocStatusDesc("N"c)
            btnAddItem.Enabled = True
            btnEditItem.Enabled = True
            btnDeleteItem.Enabled = True
            ' Seq numbers start at 1, and lblSeq holds the Seq that the next new line will
            ' receive.
            lblSeq.Text = "1"
            btnUpdateStk.Enabled = False

            pnlRef.Enabled = True
            pnlSales.Enabled = True
            pnlReturnType.Enabled = True
            pnlNote.Enabled = True
            gbProduct.Enabled = True

            btnApproved.Enabled = False
            btnApproved.Visible = False

            ' Normal (on-hand) is the default. The choice decides which stock GetProductRecord,
            ' the negative-quantity check in btnAddItem_Click and the stock posting read or write.
            rdoReturnNormal.Checked = True
            rdoReturnDamage.Checked = False
            chbDamageAllProduct.Checked = False

            Me.Show_Detail_Adjust("", varTransacType)

            Enable_Return()

            txtWarehouse.Focus()
            ' Cleared last because setting the two date pickers above fires their ValueChanged
            ' handlers, which set _Modified.
            _Modified = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_NewDocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Saves the header and all lines of the current document in one database transaction and
    ''' returns True on success. Checks run first, in this order: no re-entry, the Created or
    ''' Modified right, stock not yet posted (both on the label and in the database), no change by
    ''' another machine since lblLastModified was read, at least one line, status N, and a known
    ''' warehouse. Every early exit returns False.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        If IsLoading = True Then Exit Function

        Dim _Response As Boolean = False
        Dim _Message As String

        If _New_Document Then
            If rGroupPermission.Created <> RecordPermission.Allow Then
                Show_MSG_Permission()
                Exit Function
            End If
        Else
            If rGroupPermission.Modified <> RecordPermission.Allow Then
                Show_MSG_Permission()
                Exit Function
            End If
        End If

        ' Once stock has been posted the document can no longer be saved. The exit is silent, so
        ' FormClosing receives False and keeps the form open.
        If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
            Exit Function
        End If
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, varTransacType) = True Then
            Exit Function
        End If

        ' Optimistic concurrency: lblLastModified holds the stamp read at load or at the last
        ' save, and the save is refused if the database stamp now differs.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, varTransacType, lblLastModified.Text.Trim) Then
            _Message = "Can not update the data because they have been updated by the other machine."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If dgDetail.Rows.Count = 0 Then
            _Message = "At least one record is required."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        '-Check Document Status
        If Strings.Left(lblDocStatus.Text, 1) <> "N" Then
            _Message = "Cannot save the data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message) & vbCrLf & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If Me.txtWarehouse.Text = "" Or Me.lblWarehouse.Text = "" Then
            _Message = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Function
        End If

        Dim _Request As New Request
        Dim _DocNumberObj As New DocNumber
        Dim _Document_Detail As New DataSet
        Dim _Dhead As New Transac.TransacHeaderType
        Dim _Dtail As New Transac.TransacDetailType
        Dim _DocNo As String

        ' A new number is generated for the warehouse's branch. The counter passed as the last
        ' argument rises by one each round until GenDocNo returns a number not yet in use for this
        ' type. The number is shown on the label before saving, and an empty result is caught
        ' right after the loop.
        If _New_Document = True Then
            Dim _SecondFind As Int16 = 0
            Dim _BrnCode As String = ""
            _BrnCode = VanObj.Get_BranchCode(txtWarehouse.Text)
            Do
                _SecondFind += 1
                _DocNo = _DocNumberObj.GenDocNo(_BrnCode, DocNumber.TransactionType.AdjustStockType, True, _SecondFind)
            Loop While TransacObj.Exist_Document(_DocNo, varTransacType)
            lblDocNo.Text = _DocNo
            If _DocNo = "" Then
                _Message = "You must to assign 'Back Office Document Format'."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End If
        End If

        _Document_Detail = TransacObj.Select_Detail(_Document_Detail, lblDocNo.Text, varTransacType)

        ' From here until Finally the guard is set and every write joins the transaction opened on
        ' the next line, so header, lines, totals and the number counter commit or roll back
        ' together.
        IsLoading = True
        Cursor.Current = Cursors.WaitCursor
        TransacObj.BEGIN_TRANS()
        Try
            '-Prepare header data
            With _Dhead
                .DocNo = lblDocNo.Text
                .TransacType = varTransacType
                .DocDate = CV.StringDateEN(dtDocDate.Value)
                .DocTime = CurrentTime
                .SalesNo = ""
                .VanNo = txtWarehouse.Text
                .CustNo = ""
                .DocStatus = "N"
                .RefNo = txtRefDocNo.Text
                .RefDate = CV.StringDateEN(dtRefDocDate.Value)
                .Date1 = ""
                .Date2 = ""
                .OneDay = 0
                ' The guard above has already turned away "Yes" and empty text, so a document
                ' saved from this form is written with the posted flag at 0.
                .UpdateStk = IIf(lblUpdateStk.Text = "No", 0, 1)
                .Note = txtNote.Text
                .CompanyID = VanObj.Get_CompanyID(.VanNo)
                .BranchCode = VanObj.Get_BranchCode(.VanNo)
                .TotalCoupon = 0
                .Export = 0
                .EndPeriod = 0
                .Approved = 0
                .FromVanNo = txtWarehouse.Text
                .UniversalDateTime = LANRERO.UniversalDateTime
                .TimeZone = LANRERO.TimeZone
            End With
            If _New_Document = True Then
                _Response = TransacObj.Insert_TransacHeader(_Dhead)
            Else
                _Response = TransacObj.Update_TransacHeader(_Dhead)
            End If
            ' When the header write fails, the transaction is rolled back and IsLoading is cleared
            ' before the retry prompt; without that reset the recursive call would return at its
            ' own re-entry guard. The result of the retry becomes the result of this call.
            If _Response = False Then
                TransacObj.ROLLBACK_TRANS()
                IsLoading = False
                Cursor.Current = Cursors.Default

                _Message = "Try to save again. Please press 'Yes' button."
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    _Response = Update_Transaction()
                    Update_Transaction = _Response
                Else
                    Update_Transaction = False
                End If
                Exit Function
            Else
                ' An existing document's lines are deleted and then all lines are rewritten from
                ' dsDetail, so Seq in the database always runs 1, 2, 3 in the grid's current
                ' order.
                If _New_Document = False Then
                    TransacObj.Delete_TransacDetail(lblDocNo.Text, varTransacType)
                End If
            End If

            '-Prepare detail data
            Dim _Sum_Amount As Double = 0.0
            Dim _ReturnType As String = ""
            ' The return type is stored on every line (G for normal, B for damage);
            ' Display_Document reads it back to restore the radio buttons.
            If rdoReturnNormal.Checked Then
                _ReturnType = "G"
            ElseIf rdoReturnDamage.Checked Then
                _ReturnType = "B"
            End If
            Dim _Seq As Int16 = 0
            ' Each line is numbered afresh, so deleted lines leave no gaps. The loop stops at the
            ' first line the database does not accept, leaving _Response False, which leads to the
            ' rollback below.
            For Each Drow As DataRow In dsDetail.Tables("TransacDetail").Rows
                _Seq += 1
                With _Dtail
                    .DocNo = lblDocNo.Text
                    .TransacType = varTransacType
                    .Seq = _Seq
                    .ItemCode = CV.String(Drow("ItemCode"))
                    .IsFree = 0
                    ' Qty in dsDetail is already in the smallest unit (entered quantity times
                    ' factor), so KeyInQty and Qty carry the same value.
                    .KeyInQty = CV.Integer(Drow("Qty"))
                    .Qty = CV.Integer(Drow("Qty"))
                    .UnitCode = CV.String(Drow("UnitCode"))
                    .UnitFactor = CV.Single(Drow("UnitFactor"))
                    .Cost = 0
                    .Price = CV.Single(Drow("Price"))
                    ' Dividing by the factor gives back the entered count before pricing: 36
                    ' stored with factor 12 and price 50 gives 36 / 12 * 50 = 150.
                    .Amount = .KeyInQty / .UnitFactor * .Price
                    .CurrentStock = CV.String(Drow("CurrentStock"))
                    .RefInvNo = ""
                    .RefInvDate = ""
                    .RTypeCode = _ReturnType
                    .RefQty = 0
                    .RefUnitCode = ""
                    .RefUnitFactor = 1
                    _Sum_Amount += .Amount
                End With
                If TransacObj.AddTransacDetail(_Dtail) <= 0 Then
                    _Response = False
                    Exit For
                End If
                _Response = True
            Next
            '--------------- Update summary ---------------
            If _Response = True Then
                ' Totals: with the included-VAT setting ("IV") the VAT is taken out of the line
                ' sum; otherwise it is added on top. At rate 7, a sum of 107 gives VAT 107 * 7 /
                ' 107 = 7.00, net 107 and after-discount 100. The additive case with a sum of 100
                ' gives VAT 7.00 and net 107. VAT is rounded to two places before it is used.
                With _Dhead
                    .TotalBeforeDisc = _Sum_Amount
                    .TotalAfterDisc = _Sum_Amount
                    .VatTotal = 0.0
                    .NetTotal = 0.0
                    Dim vVatType As String = mDeclaration.SysConfObj.GetVatType()
                    Dim vVatRate As Double = mDeclaration.SysConfObj.GetVatRate()
                    If vVatType.ToUpper() = "IV" Then                           'IncludeVat
                        .VatTotal = _Sum_Amount * (vVatRate / (100 + vVatRate))
                        .VatTotal = CRound(.VatTotal, 2)
                        .NetTotal = .TotalAfterDisc
                        .TotalAfterDisc -= .VatTotal
                    Else ' ADDITE vat
                        .VatTotal = _Sum_Amount * (vVatRate / 100)
                        .VatTotal = CRound(.VatTotal, 2)
                        .NetTotal = .TotalAfterDisc + .VatTotal
                    End If
                    _Response = TransacObj.Update_Summary(_Dhead)
                End With
            End If
            '--------------- End Summary ---------------
            If _New_Document = True And _Response = True Then
                ' The branch's document-number counter is advanced only for a new document and
                ' only after the header, lines and totals succeeded. It runs inside the same
                ' transaction, so a rollback leaves the counter untouched.
                _Response = _DocNumberObj.UpdateDocNo(_Dhead.BranchCode, lblDocNo.Text, DocNumber.TransactionType.AdjustStockType)
            End If
            Cursor.Current = Cursors.Default
            If _Response = True Then
                TransacObj.COMMIT_TRANS()
                ' The fresh modification stamp is kept for the concurrency check on the next save.
                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
                _Modified = False

                _Message = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                ' From now on saves update the header instead of inserting it, and the reference,
                ' sales and return-type panels are locked.
                _New_Document = False
                pnlRef.Enabled = False
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False
                txtItemCode.Focus()

                ' The stock button stays disabled after a save. It is enabled by an approval, or
                ' by Lookup_Document and Display_Document when an approved, unposted document is
                ' opened.
                btnUpdateStk.Enabled = False
                With rGroupPermission
                    ' The approve button appears only for users with the Approved right. Adding
                    ' and editing lines need Created or Modified, and deleting needs Deleted.
                    If .Approved = RecordPermission.Allow Then
                        btnApproved.Enabled = True
                        btnApproved.Visible = True
                    Else
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                    End If
                    If .Created = RecordPermission.Allow Or .Modified = RecordPermission.Allow Then
                        btnAddItem.Enabled = True
                        btnEditItem.Enabled = True
                        gbStockStatus.Enabled = True
                    Else
                        btnAddItem.Enabled = False
                        btnEditItem.Enabled = False
                        gbStockStatus.Enabled = True
                    End If
                    If .Deleted = RecordPermission.Allow Then
                        btnDeleteItem.Enabled = True
                    Else
                        btnDeleteItem.Enabled = False
                    End If
                End With
                Update_Transaction = True
            Else
                TransacObj.ROLLBACK_TRANS()
                MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Update_Transaction = False
            End If
        Catch ex As Exception
            ' Any exception rolls back the whole transaction, so no partial header or lines
            ' remain. The Finally block clears the guard and the cursor on every path, including
            ' the early return after the retry prompt.
            Update_Transaction = False
            IsLoading = False
            Cursor.Current = Cursors.Default
            TransacObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Cancels a saved document and returns True on success. It needs the Deleted right, a document
    ''' that exists in the database, status N, neither the export nor the end-period counter above
    ''' 0, and the user's confirmation. If stock had been posted, each line's stock is updated
    ''' before the document is marked cancelled, all in one transaction. Every early exit returns
    ''' False.
    ''' </summary>
    Friend Function Cancel_Document() As Boolean
        ' Return Nothing from a Boolean function yields False.
        If IsLoading = True Then Return Nothing
        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            Show_MSG_Permission()
            Exit Function
        End If

        Dim _Response As Boolean
        Dim _Message As String

        Dim _DocNumberObj As New DocNumber
        Dim VanStockObj As New StockOnVan
        Dim _Document_Line As New DataSet

        If Not TransacObj.Exist_Document(lblDocNo.Text, varTransacType) Then
            _Message = "The new document cannot be canceled.."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        '-Check Document Status
        If Strings.Left(lblDocStatus.Text, 1) <> "N" Then
            _Message = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message) & vbCrLf & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If TransacObj.Get_Export(lblDocNo.Text.Trim(), varTransacType) > 0 Then
            _Message = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message) & vbCrLf & CSQ(lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If TransacObj.Get_EndPeriod(lblDocNo.Text.Trim(), varTransacType) > 0 Then
            _Message = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message) & vbCrLf & CSQ(lblDocNo.Text), "EndPeriod status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        _Message = "Do you want to cancel the document ?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message) & vbCrLf & CSQ(lblDocNo.Text) _
        , "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        ' An unsaved document has nothing to cancel. This check comes after the confirmation, so
        ' the user may be asked first.
        If _New_Document = True Then Exit Function
        IsLoading = True
        Cursor.Current = Cursors.WaitCursor
        Dim _ItemCode As String = ""
        Dim _Qty As Integer = 0
        Dim _Count_Row As Integer = 0 'check count row for cancel transacdeatil
        If Strings.Left(lblDocStatus.Text, 1) = "N" Then 'cancel new doc

            ' The return type comes from the radio buttons, which Display_Document set from the
            ' saved lines, so the stock updated here is the same kind (damage or on-hand) that the
            ' posting used.
            Dim _ReturnType As String = ""
            If rdoReturnNormal.Checked Then
                _ReturnType = "G"
            ElseIf rdoReturnDamage.Checked Then
                _ReturnType = "B"
            End If

            TransacObj.BEGIN_TRANS()
            Try
                ' Lines are read from the database rather than from dsDetail, so unsaved edits in
                ' the grid do not affect what is processed.
                TransacObj.Select_Detail(_Document_Line, lblDocNo.Text, varTransacType)
                _Response = True
                If lblUpdateStk.Text = "Yes" Then
                    ' Each call passes the same warehouse, item and stored quantity as
                    ' btnUpdateStk_Click; only the fourth argument differs (False here, True when
                    ' posting). _Count_Row counts the lines that succeeded.
                    For Each Drow As DataRow In _Document_Line.Tables("TransacDetail").Rows
                        _ItemCode = CV.String(Drow("ItemCode"))
                        _Qty = CV.Integer(Drow("Qty"))
                        If _ReturnType = "B" Then
                            _Response = VanStockObj.Update_DamageQty(txtWarehouse.Text, CV.String(Drow("ItemCode")), _Qty, False, True)
                        Else
                            _Response = VanStockObj.Update_OnhandQty(txtWarehouse.Text, CV.String(Drow("ItemCode")), _Qty, False, True)
                        End If
                        ' The first failed line stops the loop with _Response False, so the
                        ' document is not marked cancelled.
                        If _Response = False Then
                            TransacObj.ROLLBACK_TRANS()
                            Cursor.Current = Cursors.Default
                            MessageBox.Show("Update canceled stock  Failed!" & vbCrLf & "ItemCode =" & _ItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit For
                        Else
                            _Count_Row += 1
                        End If
                    Next
                End If

                ' The document is cancelled only when the previous step succeeded and its stock was
                ' not posted or every line was handled.
                If _Response = True And (lblUpdateStk.Text <> "Yes" Or _Count_Row = _Document_Line.Tables("TransacDetail").Rows.Count) Then
                    _Response = TransacObj.Cancel_Document(lblDocNo.Text, varTransacType)
                End If

                Cursor.Current = Cursors.Default
                If _Response = True Then
                    TransacObj.COMMIT_TRANS()

                    _Message = "This document has been successfully canceled."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ' After a successful cancel the form starts a new document. This needs the
                    ' Created right; without it, the cancelled document stays on screen.
                    Create_NewDocument(True)
                Else
                    TransacObj.ROLLBACK_TRANS()

                    _Message = "Cannot cancel the document."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
                _Response = False
                TransacObj.ROLLBACK_TRANS()
                Cursor.Current = Cursors.Default
                MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        System.Threading.Thread.Sleep(1000)
        IsLoading = False
        Cursor.Current = Cursors.Default
        Return _Response
    End Function

    ''' <summary>
    ''' Prints saved documents only. The previous report is closed before the template under the
    ''' startup folder is loaded. The title, document number and transaction type are passed as
    ''' formula fields, and the connection is set from the report server settings before the preview
    ''' opens.
    ''' </summary>
    Friend Sub View_Report()
        If Not TransacObj.Exist_Document(lblDocNo.Text, varTransacType) Then
            Dim _Message As String = "Please save the data before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            ReportObj.Report.Close()
            '---------------------Report Config------------------------------------------
            ReportObj.Report.Load(Application.StartupPath + "\REPORT_NEW\Stock\Warehouse\DocTransac_Warehouse.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = CSQ(XpCaption1.Text)
            ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = CSQ(lblDocNo.Text)
            ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = CSQ(varTransacType)

            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()
            '---------------------------------------------------------------------------
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the document lookup for this transaction type and loads the chosen document. Approval
    ''' state is applied first: a user with the Approved right sees the approve button for an
    ''' unapproved document, or an enabled stock button for an approved one. Display_Document runs
    ''' afterwards and can change the stock button again from the stored status. A cancelled
    ''' document (status starting with C) hides approval and disables posting. Returns False only
    ''' when an exception occurs.
    ''' </summary>
    Friend Function Lookup_Document() As Boolean
        If IsLoading = True Then Return Nothing
        IsLoading = True
        Try
            Dim DocNumber As String = ""
            Dim _frmLookupDocument As New frmLookupDocument(False)
            _frmLookupDocument.TransacType = varTransacType
            _frmLookupDocument.Tag = "Adjust Stock"
            If _frmLookupDocument.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DocNumber = _frmLookupDocument.DocumentNo
            End If
            _frmLookupDocument.Dispose()
            _frmLookupDocument.Close()
            _frmLookupDocument = Nothing

            If DocNumber.Trim() <> "" And rGroupPermission.Approved = RecordPermission.Allow Then
                If TransacObj.Get_Approved(DocNumber, varTransacType) = True Then
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                    btnUpdateStk.Enabled = True
                Else
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                    btnUpdateStk.Enabled = False
                End If
            End If
            ' An empty selection, as when the dialog is cancelled, leaves the current document
            ' untouched.
            If DocNumber.Trim() <> "" Then
                _New_Document = False
                pnlRef.Enabled = False
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False

                Display_Document(DocNumber, varTransacType)
                If lblDocStatus.Text.StartsWith("C") Then
                    btnApproved.Visible = False
                    btnUpdateStk.Enabled = False
                End If
                txtItemCode.Focus()
                ' Cleared after Display_Document, because filling the date pickers there sets the
                ' flag.
                _Modified = False

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            IsLoading = False
        End Try
        Return True
    End Function
#End Region

#Region "Display_Functon"
    ''' <summary>
    ''' Loads one document's header into the form, sets which controls are open from its status,
    ''' posted flag and approval, then reloads its lines and return type. A status other than N
    ''' locks every edit. For status N, a posted document is locked and an unposted one is open for
    ''' editing and posting. An approved document whose posted flag is off enables the stock group,
    ''' and an unapproved one keeps it disabled. A missing header shows an error and leaves the form
    ''' as it was.
    ''' </summary>
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim ds As New DataSet
            ds = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)
            If ds.Tables("TransacHeader").Rows.Count > 0 Then
                With ds.Tables("TransacHeader").Rows(0)
                    If .Item("DocStatus") <> "N" Then
                        If CBool(.Item("UpdateStk")) Then
                            lblUpdateStk.Text = "Yes"
                        Else
                            lblUpdateStk.Text = "No"
                        End If
                        pnlRef.Enabled = False
                        pnlSales.Enabled = False
                        pnlReturnType.Enabled = False
                        pnlNote.Enabled = False
                        gbProduct.Enabled = False

                        btnEditItem.Enabled = False
                        btnDeleteItem.Enabled = False
                        btnUpdateStk.Enabled = False
                        gbStockStatus.Enabled = False
                    Else
                        ' A null posted flag leaves lblUpdateStk as it was and changes no buttons
                        ' here.
                        If IsDBNull(.Item("UpdateStk")) = False Then
                            If CBool(.Item("UpdateStk")) Then
                                lblUpdateStk.Text = "Yes"
                                pnlRef.Enabled = False
                                pnlSales.Enabled = False
                                pnlReturnType.Enabled = False
                                pnlNote.Enabled = False
                                gbProduct.Enabled = False
                                btnAddItem.Enabled = False
                                btnEditItem.Enabled = False
                                btnDeleteItem.Enabled = False
                            Else
                                lblUpdateStk.Text = "No"
                                btnUpdateStk.Enabled = True
                                gbProduct.Enabled = True
                                btnAddItem.Enabled = True
                                btnEditItem.Enabled = True
                                btnDeleteItem.Enabled = True
                            End If
                        End If

                        Select Case CV.Bit(.Item("Approved"))
                            Case 1
                                If lblUpdateStk.Text = "Yes" Then
                                    pnlRef.Enabled = False
                                    pnlSales.Enabled = False
                                    pnlReturnType.Enabled = False
                                    pnlNote.Enabled = False
                                    gbStockStatus.Enabled = False
                                Else
                                    gbStockStatus.Enabled = True
                                    btnUpdateStk.Enabled = True
                                End If
                            Case Else
                                gbStockStatus.Enabled = False
                        End Select
                    End If
                    ' The modification stamp read here is the one compared by the concurrency
                    ' check in Update_Transaction.
                    lblLastModified.Text = TransacObj.GetTransac_Modified(DocumentNo, TransactionType)
                    lblDocNo.Text = .Item("DocNo")
                    dtDocDate.Value = RevertDateFormat(.Item("DocDate"))
                    txtRefDocNo.Text = .Item("RefNo")
                    ' The reference date is loaded only when it is stored and not empty; otherwise
                    ' the picker keeps its previous value.
                    If Not IsDBNull(.Item("RefDate")) Then
                        If CV.String(.Item("RefDate")) <> "" Then
                            dtRefDocDate.Value = RevertDateFormat(.Item("RefDate"))
                        End If

                    End If
                    lblDocStatus.Text = ShowDocStatusDesc(.Item("DocStatus"))
                    txtWarehouse.Text = .Item("VanNo")
                    Me.Show_Warehouse(txtWarehouse.Text)
                    txtNote.Text = .Item("Note")
                End With
            Else
                MessageBox.Show("Cannot open the document.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'Detail
            Me.Show_Detail_Adjust(DocumentNo, TransactionType)
            ' The return type is read from the saved lines. G selects normal stock and B damage
            ' stock; any other value clears both radios and shows a warning.
            Dim _ReturnType As String = TransacObj.Get_Detail_ReturnType(DocumentNo, TransactionType).ToUpper
            Select Case _ReturnType
                Case "G"
                    Me.rdoReturnNormal.Checked = True
                Case "B"
                    Me.rdoReturnDamage.Checked = True
                Case Else
                    rdoReturnNormal.Checked = False
                    rdoReturnDamage.Checked = False
                    Dim _Message As String = "Invalid adjust goods type data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "ReturnType", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Replaces dsDetail with a fresh DataSet holding the lines of the given document (none for an
    ''' empty number) and binds the grid to it. Seq becomes the primary key, which Rows.Find in the
    ''' add, edit and delete handlers needs.
    ''' </summary>
    Private Sub Show_Detail_Adjust(ByVal iDocNo As String, ByVal iTransacType As String)
        Try
            dsDetail = New DataSet
            TransacObj.Select_Detail_Adjust(dsDetail, iDocNo, iTransacType)

            Dim c(0) As DataColumn
            c(0) = dsDetail.Tables("TransacDetail").Columns("Seq")
            dsDetail.Tables("TransacDetail").PrimaryKey = c

            Dim _small_unit As Int16 = 0
            Dim _Adjust_Qty As Integer = 0
            ' Builds the display text from the stored smallest-unit quantity by integer division.
            ' Qty 36 with factor 12 shows "3" followed by the unit name; -25 with factor 12 shows
            ' "-2". The lines are then renumbered 1, 2, 3 in the order they were loaded.
            For Each Drow As DataRow In dsDetail.Tables("TransacDetail").Rows
                _Adjust_Qty = CV.Integer(Drow("Qty")) \ CV.Single(Drow("UnitFactor"))
                Drow("Adjust") = _Adjust_Qty.ToString("##0") & CV.String(Drow("UnitName"))
                _small_unit += 1
                Drow("Seq") = _small_unit
            Next
            dgDetail.DataSource = dsDetail.Tables("TransacDetail").DefaultView
            ' The next new line will get the number after the last row.
            lblSeq.Text = Convert.ToString(dgDetail.Rows.Count + 1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Detail_Adjust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    End Sub

    ''' <summary>
    ''' Fills the warehouse description. An empty description blocks saving and item lookup, since
    ''' both check lblWarehouse.
    ''' </summary>
    Private Sub Show_Warehouse(ByVal iWhCode As String)
        Try
            lblWarehouse.Text = VanObj.GetVanDesc(iWhCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the van description, or clears it when no record exists. Returns True even when no van
    ''' was found; only an exception gives False.
    ''' </summary>
    Private Function Show_VanInfo(ByVal iVanNo As String) As Boolean
        Try
            Dim rVan As New Van.VanType
            rVan = VanObj.Get_Van(iVanNo)
            If rVan.IsRecord Then
                lblWarehouse.Text = rVan.VanDesc
            Else
                lblWarehouse.Text = ""
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_VanInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the item's unit list into ComboUnit first, then checks the product. An active item
    ''' (IsCancel "0") gets its description and current stock, read from damage or on-hand stock
    ''' depending on the return type, and the function returns True. A cancelled or unknown item
    ''' clears the entry fields and returns False; only the cancelled case shows a message. After an
    ''' exception the function also returns False.
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim rProduct As New Product.ProductType
        Dim _stockunit As Int32 = 0

        Try
            UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)
            rProduct = ProdObj.GetProduct(iItemCode)

            If rProduct.IsRecord = True Then
                If rProduct.IsCancel = "0" Then
                    lblItemDesc.Text = rProduct.ItemDesc
                    If rdoReturnDamage.Checked = True Then
                        lblCurrentStock.Text = StkBO.Get_Damage_TotalUnit(txtWarehouse.Text, rProduct.ItemCode, _stockunit)
                    Else
                        lblCurrentStock.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, rProduct.ItemCode, _stockunit)
                    End If
                    Return True
                Else
                    lblItemDesc.Text = ""
                    txtQty.Text = ""
                    lblCurrentStock.Text = ""
                    ComboUnit.Text = ""
                    Dim _Message As String = "The item is invalid or it is hold."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            Else
                lblItemDesc.Text = ""
                txtQty.Text = ""
                lblCurrentStock.Text = ""
                ComboUnit.Text = ""
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Checks the saved lines of the current document against current stock before posting. Returns
    ''' True when any line would take stock below zero, or when the check itself failed. Each line's
    ''' stored quantity, in smallest units, is added to the damage or on-hand stock of the line's
    ''' own warehouse: stock 10 and a line of -12 give -2, so that item is listed. The offending
    ''' codes are shown once, separated by commas, with the trailing comma removed.
    ''' </summary>
    Private Function Check_Over_Stock(ByVal _AdjustType As String) As Boolean
        Dim _Ret As Boolean = False
        Dim _StkObj As New StockOnVan
        Dim _stock As Integer = 0
        Dim _Product_Line As New DataSet
        Dim _ListOverStock As String = ""
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Reads the lines from the database, not from dsDetail; this is why btnUpdateStk_Click
            ' refuses to run while there are unsaved edits.
            TransacObj.Select_Detail_Check_Stock(_Product_Line, lblDocNo.Text, varTransacType)
            For Each DRow As DataRow In _Product_Line.Tables("TransacDetail").Rows
                Dim _Adjust_stock As Integer = CV.Integer(DRow("Qty"))

                If _AdjustType = "B" Then
                    _stock = _StkObj.Get_DamageQty(CV.String(DRow("FromVanNo")), CV.String(DRow("ItemCode")))
                Else
                    _stock = _StkObj.GetOnhandQty(CV.String(DRow("FromVanNo")), CV.String(DRow("ItemCode")))
                End If

                If (_Adjust_stock + _stock) < 0 Then
                    _Ret = True
                    _ListOverStock &= CV.String(DRow("ItemCode"))
                    _ListOverStock &= ","
                End If
            Next
            Cursor.Current = Cursors.Default
            If _ListOverStock <> "" Then
                _ListOverStock = _ListOverStock.Substring(0, _ListOverStock.Length - 1)
                Dim _Message As String = "Adjust Over Stock.!!!"
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message) & vbCrLf & _ListOverStock, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            ' A failed check counts as over stock, so posting does not go ahead.
            _Ret = True
            MessageBox.Show(ex.Message, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _Ret
    End Function
#End Region

#Region "Button_Click"
    ''' <summary>
    ''' Needs a warehouse with a known description, because the product lookup is filtered by that
    ''' warehouse and by damage or on-hand stock. The typed item code serves as the initial filter.
    ''' </summary>
    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        If Me.txtWarehouse.Text = "" Or Me.lblWarehouse.Text = "" Then
            Dim _Message As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "WH/Van", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Sub
        End If
        Try
            Dim _frmLookupProduct As New frmLookupProduct()
            _frmLookupProduct.Tag = "Product"
            _frmLookupProduct.VanNo = txtWarehouse.Text
            _frmLookupProduct.Filter_Text = txtItemCode.Text
            _frmLookupProduct.StockDamage = Me.rdoReturnDamage.Checked
            If _frmLookupProduct.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.txtItemCode.Text = _frmLookupProduct.LookupSelected
                If txtItemCode.TextLength > 0 Then
                    ' Choosing a different item from the one under edit resets lblSeq to the next
                    ' new number, so the next Add creates a new line instead of overwriting the
                    ' edited one.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim() Then
                        lblSeq.Text = Convert.ToString(dgDetail.Rows.Count + 1)
                    End If
                    If GetProductRecord(txtItemCode.Text) = True Then
                        txtQty.Focus()
                    Else
                        txtItemCode.Focus()
                    End If
                    _Modified = True
                Else
                    txtItemCode.Focus()
                End If
            End If
            _frmLookupProduct.Dispose()
            _frmLookupProduct.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new line, or overwrites the line whose Seq is in lblSeq. The item must already be
    ''' resolved (lblItemDesc filled) and the quantity must not be zero.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Dim _Message As String

        If Me.txtItemCode.Text.Trim() = "" Or Me.lblItemDesc.Text.Trim() = "" Then
            _Message = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If

        ' Only a quantity with a leading sign is length-checked here: "-12345" is refused and
        ' "-1234" passes.
        If (txtQty.Text.Trim().StartsWith("+") OrElse txtQty.Text.Trim().StartsWith("-")) Then
            If txtQty.Text.Trim().Replace("+", "").Replace("-", "").Length > 4 Then
                _Message = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtQty.Focus()
                Exit Sub
            End If
        End If
        If CV.Integer(txtQty.Text.Trim()) = 0 Then
            _Message = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtQty.Focus()
            Exit Sub
        End If

        Try
            Dim _index As Integer = 0
            Dim _seq As Integer = 0
            Dim _Qty As Integer = 0
            Dim _Unit As String = ""
            Dim _UnitName As String = ""
            Dim _UnitFactor As Single = 0
            Dim _Price As Single = 0
            Dim _GbFactor As Single = 0

            ' With no unit selected, SelectedValue is Nothing and the ToString call throws into
            ' the Catch below.
            _Unit = ComboUnit.SelectedValue.ToString()

            ' Fills the unit name, factor and price for the chosen unit of this item. The factor
            ' converts the entered count to the smallest unit.
            UnitBO_Obj.GetItemUnitInfo(_Unit, txtItemCode.Text, _UnitName, _UnitFactor, _Price, _GbFactor)
            _Qty = CV.Integer(txtQty.Text)
            _seq = CV.Integer(lblSeq.Text)

            '###########Check duplicate data ##############
            Dim drow As DataRow
            ' An item may appear once per unit. In add mode any row with the same item and unit is
            ' refused. In edit mode only a row with a different Seq counts as a duplicate, so a
            ' line can be saved over itself. The same item in another unit is allowed.
            For Each drow In dsDetail.Tables("TransacDetail").Rows
                If CV.String(drow.Item("ItemCode")) = txtItemCode.Text.Trim() And CV.String(drow("UnitCode")) = _Unit Then
                    If _Edit_ItemCode = "" Then
                        _Message = "The item code is duplicate."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtQty.Text = ""
                        txtQty.Focus()
                        txtQty.SelectAll()
                        Exit Sub
                    Else
                        If _seq <> CV.Integer(drow("Seq")) Then
                            _Message = "The item code is duplicate."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            txtQty.Text = ""
                            txtQty.Focus()
                            txtQty.SelectAll()
                            Exit Sub
                        End If
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            Next
            ' Decreases are checked against current stock. The new line, in smallest units, is
            ' added to the stored quantities of every other line for the same item (any unit,
            ' excluding the line being edited), and then to stock. For example, stock 20, another
            ' line of -12 and a new -10 with factor 1 give -22 + 20 = -2, so the line is refused.
            ' Increases are not checked.
            If CV.Integer(txtQty.Text) < 0 Then
                Dim stock As Integer = 0
                Dim _to_stock As Integer = 0
                If rdoReturnDamage.Checked = True Then
                    stock = StockObj.Get_DamageQty(txtWarehouse.Text.Trim, txtItemCode.Text.Trim)
                Else
                    stock = StockObj.GetOnhandQty(txtWarehouse.Text.Trim, txtItemCode.Text.Trim)
                End If
                _to_stock = (_Qty * _UnitFactor)
                For Each drow In dsDetail.Tables("TransacDetail").Rows
                    If CV.Integer(drow.Item("Seq")) <> _seq Then
                        If CV.String(drow.Item("ItemCode")) = txtItemCode.Text.Trim Then
                            _to_stock += CV.Integer(drow.Item("Qty"))
                        End If
                    End If
                Next
                If (_to_stock + stock) < 0 Then
                    _Message = "Item decrease over stock.!!!"
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message) & vbCrLf & CSQ(txtItemCode.Text.Trim()), "OverStock", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
            '###########End Check duplicate data ##############

            Dim rTransacDetail As DataTable = dsDetail.Tables("TransacDetail")
            ' Finds the row with this Seq. A result of -1 means a new line; anything else means
            ' the edited line is overwritten in place.
            _index = rTransacDetail.Rows.IndexOf(rTransacDetail.Rows.Find(_seq))
            If _index = -1 Then
                Dim drow_new As DataRow = rTransacDetail.NewRow()
                drow_new("Seq") = _seq
                drow_new("ItemCode") = Me.txtItemCode.Text.Trim()
                drow_new("ItemDesc") = Me.lblItemDesc.Text.Trim()
                drow_new("CurrentStock") = Me.lblCurrentStock.Text.Trim()
                drow_new("Adjust") = _Qty.ToString("##0") & " " & _UnitName
                ' Qty is stored in the smallest unit, so 3 with factor 12 becomes 36; this is the
                ' value the save and the stock posting use.
                drow_new("Qty") = _Qty * _UnitFactor
                drow_new("UnitCode") = _Unit
                drow_new("UnitFactor") = _UnitFactor
                drow_new("UnitName") = _UnitName
                drow_new("Price") = _Price
                rTransacDetail.Rows.Add(drow_new)
            Else
                rTransacDetail.Rows(_index).BeginEdit()
                rTransacDetail.Rows(_index)("Seq") = _seq
                rTransacDetail.Rows(_index)("ItemCode") = Me.txtItemCode.Text.Trim()
                rTransacDetail.Rows(_index)("ItemDesc") = Me.lblItemDesc.Text.Trim()
                rTransacDetail.Rows(_index)("CurrentStock") = Me.lblCurrentStock.Text.Trim()
                rTransacDetail.Rows(_index)("Adjust") = _Qty.ToString("##0") & " " & _UnitName
                rTransacDetail.Rows(_index)("Qty") = _Qty * _UnitFactor
                rTransacDetail.Rows(_index)("UnitCode") = _Unit
                rTransacDetail.Rows(_index)("UnitFactor") = _UnitFactor
                rTransacDetail.Rows(_index)("UnitName") = _UnitName
                rTransacDetail.Rows(_index)("Price") = _Price
                rTransacDetail.Rows(_index).EndEdit()
            End If
            ' AcceptChanges marks every row as unchanged; the save rewrites all lines in any case.
            rTransacDetail.AcceptChanges()
            rTransacDetail = Nothing

            _Modified = True

            txtItemCode.Text = ""
            lblItemDesc.Text = ""
            txtQty.Text = ""
            lblCurrentStock.Text = ""
            ComboUnit.DataSource = Nothing
            _Edit_ItemCode = ""
            ' While lines exist, the sales and return-type panels stay locked, so the stock type
            ' cannot change under lines already checked against it.
            If dgDetail.RowCount > 0 Then
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False
            Else
                pnlSales.Enabled = True
                pnlReturnType.Enabled = True
            End If
            lblSeq.Text = Convert.ToString(dgDetail.Rows.Count + 1)
            txtItemCode.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the grid row last clicked (found by _SeqNo) back into the entry fields.
    ''' GetProductRecord runs before the unit is selected because it refills ComboUnit; selecting
    ''' the unit first would be lost. Setting _Edit_ItemCode and lblSeq to the row's Seq makes the
    ''' next Add overwrite this row. With nothing clicked, _SeqNo is 0, which matches no row because
    ''' numbering starts at 1.
    ''' </summary>
    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        Try
            Dim rTransacDetail As DataTable = dsDetail.Tables("TransacDetail")
            Dim i As Integer = rTransacDetail.Rows.IndexOf(rTransacDetail.Rows.Find(_SeqNo))
            If i = -1 Then
                Dim _Message As String = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
                lblSeq.Text = _SeqNo.ToString("##0")
                txtItemCode.Text = _ItemCode
                If Me.GetProductRecord(txtItemCode.Text) = True Then
                    txtQty.Focus()
                Else
                    txtItemCode.Focus()
                End If
                ' The quantity shown is in the row's own unit, converted back from smallest units
                ' by dgDetail_Click.
                txtQty.Text = _AdjustQty
                ComboUnit.SelectedValue = _UnitCode
                _Edit_ItemCode = _ItemCode
            End If
            rTransacDetail = Nothing

            _Modified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row last clicked and renumbers the remaining rows 1, 2, 3 so Seq stays a
    ''' gap-free key. The panels unlock once no rows remain.
    ''' </summary>
    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        Try
            Dim rTransacDetail As DataTable = dsDetail.Tables("TransacDetail")
            Dim i As Integer = rTransacDetail.Rows.IndexOf(rTransacDetail.Rows.Find(_SeqNo))
            If i = -1 Then
                Dim _Message As String = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            rTransacDetail.Rows.RemoveAt(i)
            rTransacDetail.AcceptChanges()
            rTransacDetail = Nothing

            _Modified = True

            Dim _small_unit As Int16 = 0
            For Each Drow As DataRow In dsDetail.Tables("TransacDetail").Rows
                _small_unit += 1
                Drow("Seq") = _small_unit
            Next
            If dgDetail.RowCount > 0 Then
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False
            Else
                pnlSales.Enabled = True
                pnlReturnType.Enabled = True
            End If
            _Edit_ItemCode = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnDeleteItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "DataGrid_Click"
    Private Sub dgDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDetail.CellContentClick

    End Sub

    ''' <summary>
    ''' Caches the clicked row for edit and delete. The grid's quantity is in smallest units and is
    ''' divided back by the factor, so 36 with factor 12 gives 3. On an empty grid or any conversion
    ''' error the cache is reset, and edit or delete then report that the item was not found.
    ''' </summary>
    Private Sub dgDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.Click
        Try
            With dgDetail
                If .RowCount > 0 Then
                    _SeqNo = CShort(.Item("ColSeq", .CurrentRow.Index).Value)
                    _ItemCode = CStr(.Item("ColItemCode", .CurrentRow.Index).Value)
                    _AdjustQty = CInt(.Item("ColQty", .CurrentRow.Index).Value)
                    _UnitCode = CStr(.Item("ColUnitCode", .CurrentRow.Index).Value)
                    _UnitFactor = CSng(.Item("ColUnitFactor", .CurrentRow.Index).Value)
                    _AdjustQty = _AdjustQty \ _UnitFactor
                Else
                    _SeqNo = 0
                    _ItemCode = ""
                    _AdjustQty = 0
                    _UnitCode = ""
                    _UnitFactor = 1
                End If
            End With
        Catch ex As Exception
            _SeqNo = 0
            _ItemCode = ""
            _AdjustQty = 0
            _UnitCode = ""
            _UnitFactor = 1
            _AdjustIncrease = 1

        End Try
    End Sub

    ''' <summary>
    ''' Caches the row the same way as a single click, then opens it for editing.
    ''' </summary>
    Private Sub dgDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.DoubleClick
        Try
            With dgDetail
                If .RowCount > 0 Then
                    _SeqNo = CShort(.Item("ColSeq", .CurrentRow.Index).Value)
                    _ItemCode = CStr(.Item("ColItemCode", .CurrentRow.Index).Value)
                    _AdjustQty = CInt(.Item("ColQty", .CurrentRow.Index).Value)
                    _UnitCode = CStr(.Item("ColUnitCode", .CurrentRow.Index).Value)
                    _UnitFactor = CSng(.Item("ColUnitFactor", .CurrentRow.Index).Value)
                    _AdjustQty = _AdjustQty \ _UnitFactor
                Else
                    _SeqNo = 0
                    _ItemCode = ""
                    _AdjustQty = 0
                    _UnitCode = ""
                    _UnitFactor = 1
                End If
            End With
            btnEditItem.PerformClick()
        Catch ex As Exception
            _SeqNo = 0
            _ItemCode = ""
            _AdjustQty = 0
            _UnitCode = ""
            _UnitFactor = 1
        End Try
    End Sub
#End Region

#Region "Other_Button_Click"
    ''' <summary>
    ''' Approves a saved document after confirmation. On success the stock group and stock button
    ''' are enabled and the approve button is hidden. The modification stamp is reread after the
    ''' call in every case, so a later save's concurrency check compares against the database as it
    ''' now stands.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If IsLoading = True Then Exit Sub
        If lblDocNo.Text.Trim() = "" Or lblDocNo.Text = "New Document" Then
            Dim _Message As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            Dim _Message As String = "Do you want to approve the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message) & vbCrLf & CSQ(lblDocNo.Text) _
            , "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

            If TransacObj.Approved_Document(lblDocNo.Text, varTransacType) = True Then
                _Message = "Tha data have been successfully approved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                gbStockStatus.Enabled = True
                btnUpdateStk.Enabled = True
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Posts the saved lines to warehouse stock. It refuses when stock was already posted (by label
    ''' or in the database) or when there are unsaved edits, because the over-stock check reads the
    ''' saved lines while the posting loop reads dsDetail, and the two must match. After the check
    ''' and the confirmation, each line's quantity goes to damage stock for type B and to on-hand
    ''' stock otherwise, all in one transaction.
    ''' </summary>
    Private Sub btnUpdateStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStk.Click
        Dim _Response As Boolean
        If IsLoading = True Then Exit Sub
        Dim _Message As String
        If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
            _Message = "The stock can not be updated becasue they have been updated already."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, varTransacType) = True Then
            _Message = "The stock can not be updated becasue they have been updated already."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If _Modified = True Then
            _Message = "Please save the data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(_Message), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim _ReturnType As String = ""
        If rdoReturnNormal.Checked Then
            _ReturnType = "G"
        ElseIf rdoReturnDamage.Checked Then
            _ReturnType = "B"
        End If
        ' True means at least one line would take stock below zero, or the check could not be
        ' completed. In that case the update is skipped after the warning has been shown.
        Dim _Over As Boolean = Check_Over_Stock(_ReturnType)

        If _Over = False Then
            _Message = "Do you want to update stock?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            IsLoading = True
            btnUpdateStk.Enabled = False
            Cursor.Current = Cursors.WaitCursor
            TransacObj.BEGIN_TRANS()
            Try
                Dim qty As Integer = 0
                Dim ItemCode As String = ""
                Dim i As Integer = 0
                ' The loop stops at the first failed line; i counts the lines that succeeded.
                For Each Drow As DataRow In dsDetail.Tables("TransacDetail").Rows
                    qty = CV.Integer(Drow("Qty"))
                    ItemCode = CV.String(Drow("ItemCode"))
                    If _ReturnType = "B" Then
                        _Response = StockObj.Update_DamageQty(txtWarehouse.Text, CV.String(Drow("ItemCode")), qty, True, True)
                    Else
                        _Response = StockObj.Update_OnhandQty(txtWarehouse.Text, CV.String(Drow("ItemCode")), qty, True, True)
                    End If
                    If _Response = False Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Update stock failed!" & vbCrLf & "ItemCode =" & ItemCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    Else
                        i += 1
                    End If
                Next

                ' The document is marked posted only when every line succeeded. An empty line list
                ' leaves _Response at its initial False, so it ends in a rollback.
                If _Response = True And i = dsDetail.Tables("TransacDetail").Rows.Count Then
                    _Response = TransacObj.UpdateStock_Document(lblDocNo.Text, varTransacType)
                End If

                Cursor.Current = Cursors.Default
                If _Response = True Then
                    TransacObj.COMMIT_TRANS()
                    ' Once posted, the label reads "Yes", which blocks any further save or
                    ' posting, and the panels and line buttons are locked.
                    lblUpdateStk.Text = "Yes"
                    btnUpdateStk.Enabled = False

                    pnlRef.Enabled = False
                    pnlSales.Enabled = False
                    pnlReturnType.Enabled = False
                    pnlNote.Enabled = False
                    gbProduct.Enabled = False

                    btnAddItem.Enabled = False
                    btnEditItem.Enabled = False
                    btnDeleteItem.Enabled = False

                    _Message = "The stock has been successfully updated."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
                Else
                    TransacObj.ROLLBACK_TRANS()

                    _Message = "Cannot update the stock data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_Message), "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
                TransacObj.ROLLBACK_TRANS()
                Cursor.Current = Cursors.Default
                MessageBox.Show("Can not update stock!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                IsLoading = False
                Cursor.Current = Cursors.Default
            End Try
        End If

    End Sub

    Private Sub txtSalesNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
#End Region

#Region "TextBox_KeyDown_KeyPress"

    ''' <summary>
    ''' Enter resolves the typed item. A different item from the one under edit gets the next new
    ''' Seq; a valid item moves focus on with Tab; an invalid one keeps focus and selects the text.
    ''' F2 opens the product lookup. Exceptions are ignored.
    ''' </summary>
    Private Sub txtItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If txtItemCode.TextLength > 0 Then
                        If _Edit_ItemCode <> txtItemCode.Text.Trim() Then
                            lblSeq.Text = Convert.ToString(dgDetail.Rows.Count + 1)
                        End If
                        If GetProductRecord(txtItemCode.Text) Then
                            SendKeys.Send("{TAB}")
                        Else
                            txtItemCode.Focus()
                            txtItemCode.SelectAll()
                        End If
                    Else
                        lblItemDesc.Text = ""
                        txtItemCode.Focus()
                    End If
                Case Keys.F2
                    btnLookupItem.PerformClick()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picks a warehouse (the lookup is limited to warehouses), shows its description, and marks
    ''' the document as edited. Cancelling returns focus to the warehouse box.
    ''' </summary>
    Private Sub btnLookupWarehouse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        Try
            Dim frmLookupVan As New frmLookupVan
            frmLookupVan.Select_Warehouse = True
            If frmLookupVan.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtWarehouse.Text = frmLookupVan.VanNo

                If txtWarehouse.TextLength > 0 Then
                    Show_Warehouse(txtWarehouse.Text)
                End If
                _Modified = True
            Else
                txtWarehouse.Focus()
                txtWarehouse.SelectAll()
            End If
            frmLookupVan.Dispose()
            frmLookupVan.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any date change marks the document as edited, including the changes made while filling the
    ''' form, which is why Create_NewDocument and Lookup_Document clear _Modified afterwards.
    ''' </summary>
    Private Sub dtDocDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDocDate.ValueChanged
        _Modified = True
    End Sub

    Private Sub dtRefDocDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtRefDocDate.ValueChanged
        _Modified = True
    End Sub

    ''' <summary>
    ''' Also reacts to Enter (character 13) and resolves the item the same way, but leaves focus
    ''' where it is when the item is valid.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Try
            If Asc(e.KeyChar) = 13 Then
                If txtItemCode.TextLength > 0 Then
                    If _Edit_ItemCode <> txtItemCode.Text.Trim() Then
                        lblSeq.Text = Convert.ToString(dgDetail.Rows.Count + 1)
                    End If
                    If Not GetProductRecord(txtItemCode.Text) Then
                        txtItemCode.Focus()
                        txtItemCode.SelectAll()
                    End If
                Else
                    lblItemDesc.Text = ""
                    txtItemCode.Focus()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The all-products option is offered only while damage stock is selected.
    ''' </summary>
    Private Sub rdoReturnDamage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReturnDamage.CheckedChanged
        chbDamageAllProduct.Visible = rdoReturnDamage.Checked
    End Sub

    ''' <summary>
    ''' While checked, manual entry and line editing are disabled and the line list is replaced by
    ''' one line per product with damage stock. Unchecking enables entry again but keeps the
    ''' generated lines. The grid is re-enabled at the end in every case, even after an error.
    ''' </summary>
    Private Sub chbDamageAllProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbDamageAllProduct.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            gbProduct.Enabled = Not sender.Checked
            dgDetail.Enabled = Not sender.Checked

            btnEditItem.Enabled = Not sender.Checked
            btnDeleteItem.Enabled = Not sender.Checked

            If sender.Checked Then
                Adjust_AllDamageProuduct()
            End If
            Enable_Return()

            btnEditItem.Enabled = Not sender.Checked
            btnDeleteItem.Enabled = Not sender.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbAllProduct")
        Finally
            dgDetail.Enabled = True
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Replaces all lines with lines that write off each product's damage stock in the warehouse.
    ''' The lines and any earlier product-stock table are cleared, with errors ignored when a table
    ''' is absent, and then products are read with their damage quantity. Each product gets the unit
    ''' matching _GbFactor (1) and a negative adjustment equal to that quantity: damage 7 gives "-7"
    ''' with Qty -7. The first product without such a unit stops the loop with a message, and the
    ''' lines already built are kept.
    ''' </summary>
    Function Adjust_AllDamageProuduct()
        Try
            Try
                dsDetail.Tables("TransacDetail").Clear()
            Catch ex As Exception

            End Try
            Try
                dsDetail.Tables("ProductStock").Clear()
            Catch ex As Exception

            End Try
            Dim _ItemCode As String = ""
            Dim _ItemDesc As String = ""
            ' After the clear this is 1, so the generated lines are numbered from 1.
            Dim _Seq As Integer = dsDetail.Tables("TransacDetail").Rows.Count + 1
            Dim _Total_Damaga_Qty As Integer = 0

            Dim _UnitCode As String = ""
            Dim _UnitName As String = ""
            Dim _GbFactor As Single = 1
            Dim _Price As Single = 0
            Dim _FromTotalQty As Single = 0

            ProdObj.Select_Product_by_Stock(dsDetail, txtWarehouse.Text, Me.rdoReturnNormal.Checked)
            For Each drow As DataRow In dsDetail.Tables("ProductStock").Rows
                _ItemCode = CV.String(drow("ItemCode"))
                _ItemDesc = CV.String(drow("ItemDesc"))
                _Total_Damaga_Qty = CV.Integer(drow("DamageQty"))
                UnitBO_Obj.GetItemUnitInfo_byUnitFactor(_GbFactor, _ItemCode, _UnitCode, _Price, _FromTotalQty, _UnitName)
                If _UnitCode = "" Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The unit whose factor = 1 is required for every item.") & vbCrLf & LanguageRM.Get_Language("ItemCode") & " : " & _ItemCode, "Adjust_AllDamageProuduct.Unit factor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit For
                Else
                    Dim drow_new As DataRow = dsDetail.Tables("TransacDetail").NewRow()
                    drow_new("Seq") = _Seq
                    drow_new("ItemCode") = _ItemCode
                    drow_new("ItemDesc") = _ItemDesc
                    drow_new("CurrentStock") = _Total_Damaga_Qty.ToString("##0") & " " & _UnitName
                    drow_new("Adjust") = (_Total_Damaga_Qty * (-1)).ToString("##0") & " " & _UnitName
                    drow_new("Qty") = (_Total_Damaga_Qty * (-1)) * _GbFactor
                    drow_new("UnitCode") = _UnitCode
                    drow_new("UnitFactor") = _GbFactor
                    drow_new("UnitName") = _UnitName
                    drow_new("Price") = _Price
                    dsDetail.Tables("TransacDetail").Rows.Add(drow_new)
                    dsDetail.Tables("TransacDetail").AcceptChanges()
                    _Seq += 1
                End If
            Next
            dgDetail.DataSource = dsDetail.Tables("TransacDetail").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Adjust_AllDamageProuduct")
        End Try
    End Function

    ''' <summary>
    ''' Locks the return type once the grid holds more than two rows, and unlocks it otherwise.
    ''' </summary>
    Private Sub Enable_Return()
        If dgDetail.Rows.Count > 2 Then
            pnlReturnType.Enabled = False
        Else
            pnlReturnType.Enabled = True
        End If
    End Sub

    Private Sub chbDamageAllProduct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbDamageAllProduct.CheckedChanged
    End Sub
#End Region

End Class
