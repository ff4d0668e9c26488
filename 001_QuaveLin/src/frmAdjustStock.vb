' Runs a stock-adjustment document for a salesman's van: the user edits its header and lines, then
' saves, approves, posts to van stock or cancels it. Lines live in dsDetail's TransacDetail table,
' keyed by Seq and holding quantities in base units. Update_Transaction writes the header and all
' lines in one TransacObj transaction. btnUpdateStk_Click moves each line into on-hand or damaged
' stock, and Cancel_Document reverses that when the stock had been posted. The labels lblDocNo,
' lblDocStatus, lblUpdateStk and lblLastModified act as shared state: every write path reads them
' to decide whether it may run, and compares lblLastModified with the stored stamp to detect
' changes made elsewhere.
Option Explicit On

Public Class frmAdjustStock

    Private _GroupID As String
    ''' <summary>
    ''' Set_Permission overwrites this with the task parsed from the form caption, so a value given
    ''' through TaskID does not survive Load.
    ''' </summary>
    Private _TaskID As String
    Private GroupPermissionObj As GroupPermission = New GroupPermission
    ''' <summary>
    ''' Filled once in Set_Permission. Its Created, Modified, Deleted and Approved values gate
    ''' saving, cancelling, approving and the line buttons throughout the form.
    ''' </summary>
    Private rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing

    'Document
    Private _New_Document As Boolean = True
    ''' <summary>
    ''' Passed with the document number to every TransacObj call, so all reads and writes in this
    ''' form stay within this one transaction type.
    ''' </summary>
    Private Const varTransacType As String = "5"
    ''' <summary>
    ''' Set by key presses, date changes, lookups and line edits, and cleared after a load or a
    ''' successful save. FormClosing uses it to offer a save, and btnUpdateStk_Click refuses to post
    ''' while it is True.
    ''' </summary>
    Private _Modified As Boolean = False

    'Declare Class
    Private ReportObj As ReportUtility = New ReportUtility
    '------------------------------------------------------------------------------------------
    Private TransacObj As Transac = New Transac
    Private VanObj As Van = New Van
    Private SalesObj As Sales = New Sales
    Private ProdObj As Product = New Product
    ''' <summary>
    ''' Shared by btnAddItem_Click for stock checks and by btnUpdateStk_Click for posting.
    ''' Cancel_Document and Check_Over_Stock create their own StockOnVan instances instead.
    ''' </summary>
    Private StockObj As StockOnVan = New StockOnVan
    Private UnitBO_Obj As UnitBO = New UnitBO
    Private StkBO As StockBO = New StockBO
    'Variable Detail
    Private dsDetail As DataSet = New DataSet

    ''' <summary>
    ''' Item being edited through btnEditItem_Click. An empty value means the entry fields describe
    ''' a new line, which changes how btnAddItem_Click treats a duplicate item and unit.
    ''' </summary>
    Private _Edit_ItemCode As String = ""
    ''' <summary>
    ''' _SeqNo through _UnitFactor mirror the grid row last clicked. btnEditItem_Click and
    ''' btnDeleteItem_Click locate that row by _SeqNo.
    ''' </summary>
    Private _SeqNo As Short = 0
    Private _ItemCode As String = ""
    Private _AdjustQty As Integer = 0
    Private _UnitCode As String = ""
    Private _UnitFactor As Single = 1
    Private _AdjustIncrease As Short = 1
    ''' <summary>
    ''' Re-entry guard: the save, cancel, approve, post and lookup paths exit at once while it is
    ''' True, and each sets it around its own work.
    ''' </summary>
    Private IsLoading As Boolean = False

#Region "Form Properties"
    ''' <summary>
    ''' Must be assigned before the form is shown, because Set_Permission reads the group during
    ''' Load.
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
#End Region

#Region "Form properties"
    ''' <summary>
    ''' Prompts only when the exit-message setting is on and there are unsaved changes. Cancel keeps
    ''' the form open, Yes saves and keeps the form open if Update_Transaction returns False, and No
    ''' closes without saving.
    ''' </summary>
    Private Sub frmAdjustStock_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim response As System.Windows.Forms.DialogResult
        Dim res As Boolean = False
        If mDeclaration.Use_Exit_Message_Approved And _Modified Then
            Dim Msg1 As String = "Do you want to save the changes?"
            response = MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg1), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If response = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            Else
                If response = Windows.Forms.DialogResult.Yes Then
                    res = Update_Transaction()
                    If Not CBool(res) Then
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter is turned into Tab so the user can move through the fields with Enter.
    ''' </summary>
    Private Sub frmAdjustStock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Enter
                e.Handled = True
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Any key press that reaches the form marks the document as modified, even an Enter used only
    ''' to move focus.
    ''' </summary>
    Private Sub frmAdjustStock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        _Modified = True
    End Sub

    ''' <summary>
    ''' Create_NewDocument(False) runs before Set_Permission, so the permission record is not loaded
    ''' yet; passing False keeps Create_NewDocument from reading it.
    ''' </summary>
    Private Sub frmAdjustStock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Create_NewDocument(False)
        Set_Permission()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
#End Region


    Private Sub Set_Permission()
        Try
            ' The caption is expected to start with the task code followed by a dot. For a caption
            ' "2105.Adjust", TaskID becomes "2105" and MainMenu "2". A caption without a dot
            ' yields the whole caption as TaskID.
            Dim parts() As String = Me.Text.Split(CType(".", Char))

            With LANRERO.CurrentTask
                .MainMenu = parts(0).Substring(0, 1)
                .TaskID = parts(0)
                _TaskID = .TaskID
                .ScreenName = Me.Text
                .ChangeData = ""
            End With

            ' Logs the form opening against the task just set, before the permission lookup.
            LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            ' _TaskID here is the value parsed from the caption above, not one given through the
            ' TaskID property.
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            If rGroupPermission.Approved = RecordPermission.Allow Then
                Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator"
                    Case "administrators"
                End Select

                ' The approve button starts hidden in both branches. Lookup_Document, or a
                ' successful save, shows it later according to the Approved permission.
                btnApproved.Enabled = False
                btnApproved.Visible = False
            Else
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
            '------------------------------------------------------------------------------------------
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Manage Transcation"
    ''' <summary>
    ''' Resets the form to an empty new document. With iNewDocument True the Created permission is
    ''' checked first, and when it is missing the form is left as it was. With False the check is
    ''' skipped through AndAlso, which Load relies on while rGroupPermission is still unset.
    ''' </summary>
    Friend Function Create_NewDocument(ByVal iNewDocument As Boolean) As Boolean
        Try
            If iNewDocument AndAlso Not rGroupPermission.Created = RecordPermission.Allow Then
                LANRERO.Show_MSG_Permission()
                Exit Function
            End If

            ' Passes the pattern "lb*" to DataModule.ClearDataInForm. The assignments below then
            ' set the fixed label texts that other methods test, such as "New Document" and "No".
            Call DataModule.ClearDataInForm(Me, "lb*")
            '------------------------------------------------------------------------
            _New_Document = True
            lblDocNo.Text = "New Document"
            dtDocDate.Value = Today
            dtRefDocDate.Value = Today
            ' Must read "No" for a new document, because Update_Transaction refuses to save when
            ' this label reads "Yes" or is empty.
            lblUpdateStk.Text = "No"
            lblLastModified.Text = ""
            ' Update_Transaction and Cancel_Document accept a document only when the first
            ' character of this label is N.
            lblDocStatus.Text = DataModule.ShowDocStatusDesc("N"c)
            '----------------------------------------------------------------------
            btnAddItem.Enabled = True
            btnEditItem.Enabled = True
            btnDeleteItem.Enabled = True

            ' Holds the Seq the next added line will receive; other methods keep it at row count +
            ' 1 after each change.
            lblSeq.Text = "1"
            btnUpdateStk.Enabled = False
            '--------------------------------------------------
            pnlReturnType.Enabled = True
            pnlRef.Enabled = True
            pnlSales.Enabled = True
            pnlReturnType.Enabled = True
            pnlNote.Enabled = True
            gbProduct.Enabled = True
            btnApproved.Enabled = False
            btnApproved.Visible = False

            Me.rdoReturnNormal.Checked = True
            Me.rdoReturnDamage.Checked = False
            Me.chbDamageAllProduct.Checked = False
            ' Rebinds the grid to a freshly loaded detail table for an empty document number,
            ' replacing any lines left from the previous document.
            Call Show_Detail_Adjust("", varTransacType)
            Enable_Return()
            txtSalesNo.Focus()
            ' Cleared last, because the control resets above can raise change events such as
            ' dtDocDate_ValueChanged that set it.
            _Modified = False
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Create_NewDocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Saves the header and every line in one database transaction. Returns True only when the
    ''' header, each line, the totals and, for a new document, the document-number counter were all
    ''' written and committed. Each validation exit returns False, the function's default value.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        Dim loadingRes As Boolean = False
        ' A save already running, or a cancel, post or lookup in progress, makes this call return
        ' False at once.
        If Me.IsLoading Then Exit Function

        'Insert Header
        Dim TransacHeaderRecord As Transac.TransacHeaderType
        'Insert Detail
        Dim TransacDetailRecord As Transac.TransacDetailType
        Dim msg As String

        Dim varDocNo As String
        '------------------------------------------------------------------------------------------------------------

        With rGroupPermission
            ' A new document needs the Created permission and an existing one needs Modified.
            If _New_Document Then
                If .Created <> RecordPermission.Allow Then
                    LANRERO.Show_MSG_Permission()
                    Exit Function
                End If
            Else
                If .Modified <> RecordPermission.Allow Then
                    LANRERO.Show_MSG_Permission()
                    Exit Function
                End If
            End If
        End With

        ' A salesman is required; the van fields checked further down are filled from the salesman
        ' by Show_SalesInfo.
        If txtSalesNo.Text.Trim.Length = 0 Then
            msg = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Sales", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Function
        End If

        ' The save stops without a message when the stock flag label reads "Yes" or is empty.
        ' Otherwise the stored flag is read again: if stock was posted meanwhile the save stops.
        ' If not, lblLastModified is compared with the stored stamp, so changes made on another
        ' machine since the document was loaded are not overwritten.
        If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
            Exit Function
        Else
            If Not TransacObj.GetUpdateStockFlag(lblDocNo.Text, varTransacType) Then
                If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, varTransacType, lblLastModified.Text.Trim) Then
                    msg = "Can not update the data because they have been updated by the other machine."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            Else
                Exit Function
            End If
        End If
        'Check record
        If dgDetail.Rows.Count = 0 Then
            ' The grid is counted here, while the lines written below come from dsDetail, whose
            ' TransacDetail view the grid is bound to.
            msg = "At least one record is required."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            '-------------------------------------------------------------------------
            Exit Function
        End If
        'Check status
        If Strings.Left(lblDocStatus.Text, 1) <> "N" Then
            ' Only a status whose text starts with N may be saved; any other status stops the
            ' save.
            msg = "Cannot save the data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbCrLf + mFunction.CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Both van fields must be filled, which happens only when Show_SalesInfo found the
        ' salesman.
        If lblVanNo.Text = "" OrElse lblVanDesc.Text = "" Then
            msg = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Function
        End If

        Dim Request As New Request
        Dim DocNo As New DocNumber
        Dim dsTransacDetail As New DataSet
        'Begin Transaction
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' A new document gets its number here, before the transaction starts. The counter i is
        ' passed to GenDocNo and raised until a number not already stored for this type comes
        ' back. If the save later fails, lblDocNo keeps that number but _New_Document stays True,
        ' so the next attempt generates a number again.
        If _New_Document Then
            '-------------------
            Dim i As Short = 0
            Dim BranchCode As String = ""
            ' The branch used for numbering comes from the van, while the header's BranchCode
            ' below is taken from the salesman when one is entered.
            BranchCode = VanObj.Get_BranchCode(lblVanNo.Text)
            Do
                i += 1
                varDocNo = DocNo.GenDocNo(BranchCode, DocNumber.TransactionType.AdjustStockType, True, i)
            Loop Until Not TransacObj.Exist_Document(varDocNo, varTransacType)
            lblDocNo.Text = varDocNo
            '-------------------------------
        End If
        dsTransacDetail = TransacObj.Select_Detail(dsTransacDetail, lblDocNo.Text, varTransacType)
        ' From here on, every outcome must end in COMMIT_TRANS or ROLLBACK_TRANS. IsLoading blocks
        ' other actions until Finally clears it.
        TransacObj.BEGIN_TRANS()
        Me.IsLoading = True
        Try
            With TransacHeaderRecord
                .DocNo = lblDocNo.Text
                .TransacType = varTransacType
                ' Dates are stored as strings through CV.StringDateEN; Display_Document converts
                ' them back with DataModule.RevertDateFormat.
                .DocDate = CV.StringDateEN(dtDocDate.Value)
                .DocTime = LANRERO.CurrentTime
                .SalesNo = txtSalesNo.Text
                .VanNo = lblVanNo.Text
                .CustNo = ""
                ' Saving always writes status N and Approved 0. UpdateStk comes from the label, so
                ' it is written as 0 only when the label reads "No".
                .DocStatus = "N"
                .RefNo = txtRefDocNo.Text
                .RefDate = CV.StringDateEN(dtRefDocDate.Value)
                .Date1 = ""
                .Date2 = ""
                .OneDay = 0
                .UpdateStk = CShort(IIf(lblUpdateStk.Text = "No", 0, 1))
                .Note = txtNote.Text

                ' Company and branch come from the salesman when a salesman number is present,
                ' otherwise from the van.
                If .SalesNo.Trim <> "" Then
                    .CompanyID = TransacObj.Get_CompanyID(.SalesNo)
                    .BranchCode = TransacObj.Get_BranchCode(.SalesNo)
                Else
                    .CompanyID = VanObj.Get_CompanyID(.VanNo)
                    .BranchCode = VanObj.Get_BranchCode(.VanNo)
                End If

                .TotalCoupon = 0
                .Export = 0
                .EndPeriod = 0
                .Approved = 0
                .FromVanNo = lblVanNo.Text

                .UniversalDateTime = LANRERO.UniversalDateTime
                .TimeZone = LANRERO.TimeZone
            End With
            'Update Header
            If _New_Document Then
                ' Insert for a new document, update for one already stored.
                loadingRes = TransacObj.Insert_TransacHeader(TransacHeaderRecord)
            Else
                loadingRes = TransacObj.Update_TransacHeader(TransacHeaderRecord)
            End If

            ' A header failure rolls back and offers a retry. IsLoading is cleared before the
            ' recursive call, because the guard at the top would otherwise return False at once.
            ' The retry reruns every check and opens its own transaction.
            If Not loadingRes Then
                TransacObj.ROLLBACK_TRANS()
                Me.IsLoading = False
                Windows.Forms.Cursor.Current = Cursors.Default
                msg = "Try to save again. Please press 'Yes' button."
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    loadingRes = Me.Update_Transaction()
                    Return loadingRes
                End If
                Return False
            End If

            ' Lines of an existing document are deleted and all rewritten from dsDetail. This way
            ' additions, edits and removals in the grid reach the database without tracking row
            ' states.
            If Not _New_Document Then
                TransacObj.Delete_TransacDetail(Me.lblDocNo.Text, varTransacType)
            End If

            ' Sum of the line amounts before VAT, built in the loop and written to the header
            ' afterwards.
            Dim total_BeforeDisc As Double = 0
            '----------------------------------------------------------------
            'Update Master Stock
            Dim varReturnType As String = ""
            ' The return type becomes each line's RTypeCode: G for normal stock, B for damaged
            ' stock. Display_Document reads it back to set the radio buttons.
            If rdoReturnNormal.Checked Then
                varReturnType = "G"
            Else
                If rdoReturnDamage.Checked Then
                    varReturnType = "B"
                End If
            End If

            ' Seq is renumbered 1..n in table order as lines are written, independent of the Seq
            ' values held in dsDetail.
            Dim varSubSeq As Short = 0
            For Each dr As DataRow In dsDetail.Tables("TransacDetail").Rows
                varSubSeq = CShort(varSubSeq + 1)
                With TransacDetailRecord
                    .DocNo = lblDocNo.Text
                    .TransacType = varTransacType
                    .Seq = varSubSeq
                    .ItemCode = CV.String(dr("ItemCode"))
                    .IsFree = 0
                    ' Qty in dsDetail is already in base units (entered quantity × unit factor),
                    ' so KeyInQty and Qty both receive the base-unit value.
                    .KeyInQty = CV.Integer(dr("Qty"))
                    .Qty = CV.Integer(dr("Qty"))
                    .UnitCode = CV.String(dr("UnitCode"))
                    .UnitFactor = CV.Single(dr("UnitFactor"))
                    .Cost = 0
                    .Price = CV.Single(dr("Price"))
                    ' Amount converts back to the entered unit before pricing. Qty -24 with
                    ' UnitFactor 12 and Price 50 gives -24 / 12 × 50 = -100, so reductions produce
                    ' negative amounts.
                    .Amount = .KeyInQty / .UnitFactor * .Price
                    .CurrentStock = CV.String(dr("CurrentStock"))
                    .RefInvNo = ""
                    .RefInvDate = ""
                    .RTypeCode = varReturnType
                    .RefQty = 0
                    .RefUnitCode = ""
                    .RefUnitFactor = 1

                    total_BeforeDisc = total_BeforeDisc + .Amount

                End With

                Dim rtn As Integer = 0
                rtn = TransacObj.AddTransacDetail(TransacDetailRecord)
                ' AddTransacDetail must report at least one affected row. The first failure stops
                ' the loop with loadingRes False, which skips the totals and leads to a rollback.
                ' With no rows in dsDetail, loadingRes keeps the True from the header write.
                If rtn <= 0 Then
                    loadingRes = False
                    Exit For
                Else
                    loadingRes = True
                End If
            Next
            ' Totals follow the system VAT type, and no discount is applied. For "IV" the line
            ' total is taken as already containing VAT: 107 at rate 7 gives VatTotal 107 × 7 / 107
            ' = 7.00, NetTotal 107 and TotalAfterDisc 100. Otherwise VAT is added on top: 100 at
            ' rate 7 gives VatTotal 7.00, NetTotal 107 and TotalAfterDisc 100.
            If loadingRes Then
                With TransacHeaderRecord
                    .TotalBeforeDisc = total_BeforeDisc
                    .TotalAfterDisc = total_BeforeDisc
                    .VatTotal = 0
                    .NetTotal = 0

                    Dim varVatType As String = mDeclaration.SysConfObj.GetVatType()
                    Dim varVatRate As Double = mDeclaration.SysConfObj.GetVatRate()
                    If varVatType.ToUpper = "IV" Then
                        .VatTotal = total_BeforeDisc * (varVatRate / (100 + varVatRate))
                        .VatTotal = LANRERO.CRound(.VatTotal, 2)
                        .NetTotal = .TotalAfterDisc
                        .TotalAfterDisc -= .VatTotal
                    Else
                        .VatTotal = total_BeforeDisc * (varVatRate / 100)
                        .VatTotal = LANRERO.CRound(.VatTotal, 2)
                        .NetTotal = .TotalAfterDisc + .VatTotal
                    End If

                    loadingRes = TransacObj.Update_Summary(TransacHeaderRecord)
                End With

            End If

            ' The number counter is advanced only for a new document and only when every earlier
            ' write in this call succeeded.
            If _New_Document And loadingRes Then
                loadingRes = DocNo.UpdateDocNo(TransacHeaderRecord.BranchCode, lblDocNo.Text, DocNumber.TransactionType.AdjustStockType)
            End If
            '------------------------------------------------------------------------
            Windows.Forms.Cursor.Current = Cursors.Default
            If loadingRes Then
                'Commit Transaction
                TransacObj.COMMIT_TRANS()
                ' The stamp is reread after commit, so the next save, cancel, approve or post
                ' compares against this save rather than the earlier load.
                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
                _Modified = False
                msg = "The data have been successfully saved."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Update", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                ' After the first save the document counts as existing. Salesman, reference and
                ' return type are locked, while lines can still be changed.
                _New_Document = False
                pnlRef.Enabled = False
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False
                txtItemCode.Focus()
                btnUpdateStk.Enabled = False

                ' Buttons follow the permission record: approve needs Approved, add and edit need
                ' Created or Modified, and delete needs Deleted. gbStockStatus is enabled in both
                ' branches.
                With rGroupPermission
                    If .Approved = RecordPermission.Allow Then
                        btnApproved.Enabled = True
                        btnApproved.Visible = True
                    Else
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                    End If
                    If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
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
            Else
                ' Reached when a line, the totals or the number counter failed; nothing written in
                ' this call is committed.
                TransacObj.ROLLBACK_TRANS()
                Windows.Forms.MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Any exception rolls back and returns False. Finally then resets IsLoading and the
            ' cursor on every path, including the retry return above.
            loadingRes = False
            Windows.Forms.Cursor.Current = Cursors.Default
            Me.IsLoading = False
            TransacObj.ROLLBACK_TRANS()
            Windows.Forms.MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.IsLoading = False
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        Return loadingRes
    End Function

    ''' <summary>
    ''' Cancels a stored document whose status starts with N, after checking permission, changes
    ''' from another machine, the export and end-period values, and asking the user. When stock was
    ''' posted, each line is first reversed in van stock inside the same transaction. The document
    ''' is marked cancelled only if every line was reversed, and the function returns True only
    ''' after a commit.
    ''' </summary>
    Friend Function Cancel_Document() As Boolean
        Dim i As Integer
        Dim msg As String
        Dim stkResult As Boolean

        If Me.IsLoading Then Exit Function
        '----------------------------------------------------
        If Not rGroupPermission.Deleted = RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Function
        End If

        Dim DocNo As New DocNumber
        Dim StockObj As New StockOnVan
        Dim dsTransacDetail As New DataSet

        'Check status from database
        If Not TransacObj.Exist_Document(lblDocNo.Text, varTransacType) Then
            msg = "The new document cannot be canceled.."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        'Check status 
        If Strings.Left(Me.lblDocStatus.Text, 1) <> "N" Then
            msg = "Cannot be cancel the document."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbCrLf + mFunction.CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        'Check Modified
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, varTransacType, lblLastModified.Text.Trim) Then
            msg = "Can not update the data because they have been updated by the other machine."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        'Check Export Status
        If TransacObj.Get_Export(Me.lblDocNo.Text.Trim, varTransacType) > 0 Then
            ' A positive export value, or a positive end-period value below, blocks the cancel.
            msg = "Cannot be cancel the document."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbCrLf + mFunction.CSQ(lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        'Check End Period
        If TransacObj.Get_EndPeriod(Me.lblDocNo.Text.Trim, varTransacType) > 0 Then
            msg = "Cannot be cancel the document."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbCrLf + mFunction.CSQ(lblDocNo.Text), "EndPeriod status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        'Check Status Cancel
        msg = "Do you want to cancel the document ?"
        ' The user confirms before anything is written; answering No leaves the document
        ' untouched.
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbCrLf + mFunction.CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        If _New_Document Then 'not allow cancel new document
            Exit Function
        End If
        '----------------------------------------------------------------------------
        Me.IsLoading = True
        ' IsLoading stays True from here until after the pause at the end, so other actions are
        ' blocked for the whole cancel.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim varReturnType As String

        i = 0
        ' The return type chooses whether the reversal goes to damaged or on-hand stock.
        If Strings.Left(Me.lblDocStatus.Text, 1) = "N" Then
            If rdoReturnNormal.Checked Then
                varReturnType = "G"
            Else
                If rdoReturnDamage.Checked Then
                    varReturnType = "B"
                End If
            End If

            TransacObj.BEGIN_TRANS()
            Dim itemCode As String = ""
            Dim qty As Integer = 0
            Try

                ' Lines are reread from the database, not from dsDetail, so the reversal matches
                ' the stored lines even if the grid was changed afterwards.
                TransacObj.Select_Detail(dsTransacDetail, lblDocNo.Text, varTransacType)
                stkResult = True
                'Update Stock
                If lblUpdateStk.Text = "Yes" Then
                    For Each dr As DataRow In dsTransacDetail.Tables("TransacDetail").Rows
                        itemCode = CV.String(dr("ItemCode"))
                        qty = CV.Integer(dr("Qty"))
                        If varReturnType = "B" Then
                            stkResult = StockObj.Update_DamageQty(lblVanNo.Text, CV.String(dr("ItemCode")), qty, False, True)
                        Else
                            stkResult = StockObj.Update_OnhandQty(lblVanNo.Text, CV.String(dr("ItemCode")), qty, False, True)
                        End If

                        ' The first failing line rolls back and ends the loop; stkResult stays
                        ' False, so the document is not marked cancelled.
                        If Not stkResult Then
                            TransacObj.ROLLBACK_TRANS()
                            '---------------------------------
                            Windows.Forms.Cursor.Current = Cursors.Default
                            Windows.Forms.MessageBox.Show("Update canceled stock  Failed!" + vbCrLf + "ItemCode =" + itemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit For
                        End If
                        i += 1
                    Next
                End If
                ' i counts reversed lines, and the document is marked cancelled only if its stock
                ' was not posted or every line was reversed.
                If stkResult And (lblUpdateStk.Text <> "Yes" Or i = dsTransacDetail.Tables("TransacDetail").Rows.Count) Then
                    'Update Document
                    stkResult = TransacObj.Cancel_Document(lblDocNo.Text, varTransacType)
                End If
                '-------------------------------------------------
                Windows.Forms.Cursor.Current = Cursors.Default
                ' On success the form is reset through Create_NewDocument(True), which itself
                ' requires the Created permission.
                If stkResult Then
                    TransacObj.COMMIT_TRANS()
                    msg = "This document has been successfully canceled."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Call Create_NewDocument(True)
                Else
                    TransacObj.ROLLBACK_TRANS()
                    msg = "Cannot cancel the document."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If

                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
            Catch ex As Exception
                TransacObj.ROLLBACK_TRANS()
                stkResult = False
                Windows.Forms.Cursor.Current = Cursors.Default
                Windows.Forms.MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        ' The UI thread waits one second before IsLoading is cleared, so further actions stay
        ' blocked during that time.
        Threading.Thread.Sleep(1000) 'wait for 1 second

        Me.IsLoading = False
        Windows.Forms.Cursor.Current = Cursors.Default
        Return stkResult
    End Function

#End Region

#Region "Manage Data"

    ''' <summary>
    ''' Prints only a document that exists in the database. The report file is loaded from a fixed
    ''' path under the application folder. It receives the title, type, salesman and document number
    ''' as formula fields, then the report database connection, before the preview opens.
    ''' </summary>
    Friend Sub View_Report()
        Dim msg As String
        If Not TransacObj.Exist_Document(lblDocNo.Text, varTransacType) Then
            msg = "Please save the data before printing."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath + "\REPORT_NEW\Stock\Van\DocTransac.RPT")
            '-------------------------------------------------------------------------
            ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = mFunction.CSQ(XpCaption1.Text)
            ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = mFunction.CSQ(varTransacType)
            ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = mFunction.CSQ(Me.txtSalesNo.Text)
            ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = mFunction.CSQ(Me.lblDocNo.Text)
            '-------------------------------------------------------------------------
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a stored document of this type and loads it into the form. The approve
    ''' and post buttons are set from the stored approval before Display_Document runs, and
    ''' Display_Document may then change them from the stored status and flags. A status text
    ''' starting with C finally hides approve and disables posting.
    ''' </summary>
    Friend Function Lookup_Document() As Boolean
        If Me.IsLoading Then Exit Function

        Me.IsLoading = True
        Try
            Dim DocNumberSelected As String = ""
            Dim frm As frmLookupDocument = New frmLookupDocument(False)
            frm.TransacType = varTransacType
            frm.Tag = "Adjust Stock"
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DocNumberSelected = frm.DocumentNo
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
            '------------------------------------------------------------------------------
            If DocNumberSelected.Trim <> "" AndAlso rGroupPermission.Approved = RecordPermission.Allow Then
                If TransacObj.Get_Approved(DocNumberSelected) Then
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                    btnUpdateStk.Enabled = True
                Else
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                    btnUpdateStk.Enabled = False
                End If
            End If
            ' Closing the dialog without a choice leaves DocNumberSelected empty, so the current
            ' form contents stay as they were; the function still returns True.
            If DocNumberSelected.Trim <> "" Then
                _New_Document = False
                pnlRef.Enabled = False
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False
                Call Display_Document(DocNumberSelected, varTransacType)
                If lblDocStatus.Text.StartsWith("C") Then
                    btnApproved.Visible = False
                    btnUpdateStk.Enabled = False
                End If
                txtItemCode.Focus()
                ' Cleared last, because Display_Document sets dates and texts whose change events
                ' mark the form as modified.
                _Modified = False
            End If
            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.IsLoading = False
        End Try
    End Function


    ''' <summary>
    ''' Fills the header from the stored record, then the lines and the return type, and decides
    ''' which controls may be used. Any status other than N locks the whole document. With N, posted
    ''' stock locks it, while unposted stock allows line edits and posting; approval then enables
    ''' the stock group only while stock is unposted. When no header is found, a message is shown
    ''' and nothing else is loaded.
    ''' </summary>
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        Dim msg As String
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Dim ds As DataSet = New DataSet
            Dim dr As DataRow

            ds = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)
            If ds.Tables("TransacHeader").Rows.Count > 0 Then
                dr = ds.Tables("TransacHeader").Rows(0)
                If dr("DocStatus") <> "N" Then
                    'Show Update Stock Flag
                    If CBool(dr("UpdateStk")) Then
                        lblUpdateStk.Text = "Yes"
                    Else
                        lblUpdateStk.Text = "No"
                    End If

                    pnlRef.Enabled = False
                    pnlSales.Enabled = False
                    pnlNote.Enabled = False
                    pnlReturnType.Enabled = False
                    gbProduct.Enabled = False
                    btnEditItem.Enabled = False
                    btnDeleteItem.Enabled = False
                    btnUpdateStk.Enabled = False
                    gbStockStatus.Enabled = False
                Else
                    'Show Update Stock Flag
                    If Not IsDBNull(dr("UpdateStk")) Then
                        If CBool(dr("UpdateStk")) = True Then
                            lblUpdateStk.Text = "Yes"
                            'Item Information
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
                            'Item Information
                            gbProduct.Enabled = True
                            btnAddItem.Enabled = True
                            btnEditItem.Enabled = True
                            btnDeleteItem.Enabled = True
                        End If
                    End If

                    ' CV.Bit returning 1 means approved. An approved, unposted document gets the
                    ' stock group and posting enabled; an unapproved one only has the stock group
                    ' disabled.
                    If CV.Bit(dr("Approved")) = 1 Then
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
                    Else
                        gbStockStatus.Enabled = False
                    End If
                End If
                ' This stamp is what later save, cancel, approve and post calls compare against to
                ' detect changes made on another machine.
                lblLastModified.Text = TransacObj.GetTransac_Modified(DocumentNo, TransactionType)
                lblDocNo.Text = CStr(dr("DocNo"))
                dtDocDate.Value = DataModule.RevertDateFormat(CStr(dr("DocDate")))
                txtRefDocNo.Text = CStr(dr("RefNo"))
                ' A null or empty RefDate keeps whatever value the reference date picker held
                ' before.
                If Not IsDBNull(dr("RefDate")) AndAlso CV.String(dr("RefDate")) <> "" Then
                    dtRefDocDate.Value = DataModule.RevertDateFormat(CStr(dr("RefDate")))
                End If
                lblDocStatus.Text = DataModule.ShowDocStatusDesc(CChar(dr("DocStatus")))
                txtSalesNo.Text = CV.String(dr("SalesNo"))
                ' Reloads salesman name, van number and van description from the stored salesman
                ' number. A salesman no longer found clears them and shows a message.
                Call Show_SalesInfo(txtSalesNo.Text, True)
                txtNote.Text = CStr(dr("Note"))


            Else
                msg = "Cannot open the document."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' Lines are loaded only when a header was found, because the exit above skips this
            ' call.
            Call Show_Detail_Adjust(DocumentNo, TransactionType)
            '-------------------------------------------
            Dim varReturnType As String = TransacObj.Get_Detail_ReturnType(DocumentNo, TransactionType).ToUpper
            Select Case varReturnType
                Case "G"
                    rdoReturnNormal.Checked = True
                Case "B"
                    rdoReturnDamage.Checked = True
                Case Else
                    rdoReturnNormal.Checked = False
                    rdoReturnDamage.Checked = False
                    msg = "Invalid adjust goods type data."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "ReturnType", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Select

            pnlReturnType.Enabled = False

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Replaces dsDetail with the stored lines of a document and prepares them for editing. Seq
    ''' becomes the table's primary key, which the add, edit and delete handlers use with Rows.Find.
    ''' Each row's Seq is then renumbered 1..n and its Adjust text rebuilt.
    ''' </summary>
    Private Sub Show_Detail_Adjust(ByVal iDocNo As String, ByVal iTransacType As String)
        Try
            dsDetail = New DataSet
            TransacObj.Select_Detail_Adjust(dsDetail, iDocNo, iTransacType)

            Dim columnsPk(0) As DataColumn
            columnsPk(0) = dsDetail.Tables("TransacDetail").Columns("Seq")
            dsDetail.Tables("TransacDetail").PrimaryKey = columnsPk
            '---------------------------------------------------------------------------------------------------------------------
            Dim i As Short = 0
            Dim totalAdjust As Integer = 0
            For Each dr As DataRow In dsDetail.Tables("TransacDetail").Rows
                ' Qty is stored in base units, so integer division by the unit factor gives the
                ' entered quantity: Qty -24 with factor 12 shows as -2 followed by the unit name.
                totalAdjust = CInt(CV.Integer(dr("Qty")) \ CV.Single(dr("UnitFactor")))
                dr("Adjust") = totalAdjust.ToString("##0") + CV.String(dr("UnitName"))
                i += 1
                ' Renumbering keeps Seq equal to the row position, so lblSeq = row count + 1 names
                ' a Seq not yet in use.
                dr("Seq") = CShort(i)
            Next
            '---------------------------------------------------------------------------------------------------------------------
            dgDetail.DataSource = dsDetail.Tables("TransacDetail").DefaultView

            lblSeq.Text = CStr(dgDetail.Rows.Count + 1)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Show_Detail_Adjust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

    ''' <summary>
    ''' Fills only the van description for the given van code; lblVanNo is not touched.
    ''' </summary>
    Private Sub Show_Warehouse(ByVal iWhCode As String)
        Dim varVanNo As String
        Dim varVanDesc As String

        Try
            varVanNo = iWhCode
            varVanDesc = VanObj.GetVanDesc(varVanNo)
            lblVanDesc.Text = varVanDesc
            '-----------------------------------------------------
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Show Data"

    ''' <summary>
    ''' Looks up the salesman and fills the salesman, van number and van description. When none is
    ''' found, all four fields are cleared, which later makes Update_Transaction and
    ''' btnLookupItem_Click reject the document. Returns True in both cases, and False only after an
    ''' exception.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean) As Boolean
        Dim msg As String
        Try
            Dim rVan As Sales.SalesType = Nothing
            '***********************************************************************

            rVan = SalesObj.Get_Sales(iSalesNo)
            If rVan.IsRecord Then
                txtSalesNo.Text = rVan.SalesNo
                lblSalesDesc.Text = rVan.SalesName
                lblVanNo.Text = rVan.VanNo
                ' The van description comes through Show_VanInfo, which leaves it empty when the
                ' van is not found.
                Call Show_VanInfo(rVan.VanNo)
            Else
                txtSalesNo.Text = ""
                lblSalesDesc.Text = ""
                lblVanNo.Text = ""
                lblVanDesc.Text = ""
                If iShowMSG Then
                    msg = "Invalid data."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "SalesNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            End If

            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Shows the van description, or an empty one when the van is not found; returns False only
    ''' after an exception.
    ''' </summary>
    Private Function Show_VanInfo(ByVal iVanNo As String) As Boolean
        Try
            Dim rVan As Van.VanType = Nothing
            '***********************************************************************
            rVan = VanObj.Get_Van(iVanNo)
            If rVan.IsRecord Then
                lblVanDesc.Text = rVan.VanDesc
            Else
                lblVanDesc.Text = ""
            End If

            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Show_VanInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Work with Detail"

    ''' <summary>
    ''' Loads the item's units into ComboUnit, then the product as seen by the current salesman, and
    ''' shows its description and current van stock. Returns True only for a product found with
    ''' IsCancel "0". A cancelled product clears the entry fields and warns; a missing one clears
    ''' them without a message; an exception shows a message and returns False.
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim rProd As Product.ProductType = Nothing
        Dim varVanStock As Integer = 0

        Try
            UnitBO_Obj.LoadItemUnitToCombo(Me.ComboUnit, iItemCode)
            rProd = ProdObj.Get_Product_by_Salesman_Product(iItemCode, txtSalesNo.Text.Trim)
            If rProd.IsRecord Then
                If CStr(rProd.IsCancel) = "0" Then
                    lblItemDesc.Text = rProd.ItemDesc
                    ' Current stock comes from the damaged bucket when the damage radio is checked
                    ' and from on-hand stock otherwise, the same choice btnUpdateStk_Click makes
                    ' when posting.
                    If rdoReturnDamage.Checked Then
                        lblCurrentStock.Text = StkBO.Get_Damage_TotalUnit(Me.lblVanNo.Text, rProd.ItemCode, varVanStock)
                    Else
                        lblCurrentStock.Text = StkBO.GetOnhandTotalUnit(Me.lblVanNo.Text, rProd.ItemCode, varVanStock)
                    End If
                    Return True
                Else
                    lblItemDesc.Text = ""
                    txtQty.Text = ""
                    lblCurrentStock.Text = ""
                    ComboUnit.Text = ""
                    Dim Msg As String = "The item is invalid or it is hold."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            Else
                lblItemDesc.Text = ""
                txtQty.Text = ""
                lblCurrentStock.Text = ""
                ComboUnit.Text = ""
            End If
            Return False
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Reports whether posting the stored lines would drive any van stock below zero. For each
    ''' line, the base-unit quantity is added to the line van's current damaged or on-hand quantity:
    ''' Qty -5 against 3 on hand gives -2, so that item is listed. All offending items are shown in
    ''' one message. An exception also returns True, so posting stops.
    ''' </summary>
    Private Function Check_Over_Stock(ByVal _AdjustType As String) As Boolean
        Dim result As Boolean = False
        Dim StockObj As New StockOnVan
        Dim varOnVanQty As Integer = 0
        Dim dsA As New DataSet
        Dim varItemCode As String = ""

        Try


            ' Reads the stored lines rather than dsDetail; btnUpdateStk_Click refuses to run with
            ' unsaved changes, so both hold the same lines.
            TransacObj.Select_Detail_Check_Stock(dsA, lblDocNo.Text, varTransacType)

            For Each dr As DataRow In dsA.Tables("TransacDetail").Rows
                Dim varA As Integer = CV.Integer(dr("Qty"))
                If _AdjustType = "B" Then
                    varOnVanQty = StockObj.Get_DamageQty(CV.String(dr("FromVanNo")), CV.String(dr("ItemCode")))
                Else
                    varOnVanQty = StockObj.GetOnhandQty(CV.String(dr("FromVanNo")), CV.String(dr("ItemCode")))
                End If
                If varA + varOnVanQty < 0 Then
                    result = True
                    varItemCode += CV.String(dr("ItemCode"))
                    varItemCode += ","
                End If

            Next
            If varItemCode <> "" Then
                ' Drops the trailing comma left by the loop, so "A,B," becomes "A,B".
                varItemCode = varItemCode.Substring(0, varItemCode.Length - 1)
                Windows.Forms.MessageBox.Show("Adjust Over Stock.!!!" + vbCrLf + varItemCode, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            result = True
            Windows.Forms.MessageBox.Show(ex.Message, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function
#End Region

    ''' <summary>
    ''' The item lookup needs a salesman with a van and a chosen return type. The dialog receives
    ''' the van, salesman, typed text and whether damaged stock is wanted.
    ''' </summary>
    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        Dim msg As String

        If lblVanNo.Text = "" OrElse lblVanDesc.Text = "" Then
            msg = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "WH/Van", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Not rdoReturnNormal.Checked And Not rdoReturnDamage.Checked Then
            msg = "Invalid adjust goods type data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), LanguageRM.Get_Language("Return Types"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            Dim frm As New frmLookupProduct
            frm.Tag = "Product"
            frm.VanNo = Me.lblVanNo.Text
            frm.SalesNo = Me.txtSalesNo.Text
            frm.Filter_Text = txtItemCode.Text
            frm.StockDamage = rdoReturnDamage.Checked
            frm.Mode = "Adjust"
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtItemCode.Text = frm.LookupSelected
                If txtItemCode.TextLength > 0 Then
                    ' Picking an item other than the one being edited turns the entry into a new
                    ' line by pointing lblSeq at row count + 1. Picking the same item keeps the
                    ' edited row's Seq.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        lblSeq.Text = CStr(dgDetail.Rows.Count + 1)
                    End If
                    If GetProductRecord(txtItemCode.Text) Then
                        txtQty.Focus()
                    Else
                        txtItemCode.Focus()
                    End If
                    _Modified = True
                Else
                    txtItemCode.Focus()
                End If
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the entry fields, then either adds a new line or overwrites the line whose Seq
    ''' equals lblSeq. Quantities are entered in the chosen unit and stored in base units. Negative
    ''' entries are checked against van stock before the table is changed.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Dim msg As String

        If Not rdoReturnNormal.Checked And Not rdoReturnDamage.Checked Then
            msg = "Invalid adjust goods type data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), LanguageRM.Get_Language("Return Types"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If txtItemCode.Text.Trim = "" OrElse lblItemDesc.Text.Trim = "" Then
            msg = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If

        txtItemCode.Text = txtItemCode.Text.ToString.ToUpper
        ' A signed quantity may carry at most four digits: "-1234" passes and "-12345" is
        ' rejected. Unsigned entries are not length-checked here.
        If txtQty.Text.Trim.StartsWith("+") OrElse txtQty.Text.Trim.StartsWith("-") Then
            If txtQty.Text.Trim.Replace("+", "").Replace("-", "").Length > 4 Then
                msg = "Invalid data."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtQty.Focus()
                Exit Sub
            End If
        End If
        ' A quantity of zero is rejected.
        If CV.Integer(txtQty.Text.Trim) = 0 Then
            msg = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtQty.Focus()
            Exit Sub
        End If

        Try
            Dim position As Integer = 0
            Dim varSeq As Integer = 0
            Dim varQty As Integer = 0
            Dim varUnitCode As String = ""
            Dim varUnitName As String = ""
            Dim varUnitFactor As Single = 0
            Dim varPrice As Single = 0
            Dim varCurrentStock As Single = 0
            '----------------------------------------------------------------------------------
            varUnitCode = ComboUnit.SelectedValue.ToString
            UnitBO_Obj.GetItemUnitInfo(varUnitCode, txtItemCode.Text, varUnitName, varUnitFactor, varPrice, varCurrentStock)
            varQty = CV.Integer(txtQty.Text)
            varSeq = CV.Integer(lblSeq.Text)
            '------------------------------------------------------------------------------
            Dim dr As DataRow
            ' The same item in the same unit may appear only once. When adding (_Edit_ItemCode
            ' empty) any match is a duplicate; when editing, only a match on a different Seq is.
            For Each dr In dsDetail.Tables("TransacDetail").Rows
                If CV.String(dr("ItemCode")) = txtItemCode.Text.Trim And _
                    CV.String(dr("UnitCode")) = varUnitCode Then
                    'Check duplicate item
                    If _Edit_ItemCode = "" Then
                        msg = "The item code is duplicate."
                        Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtQty.Text = ""
                        txtQty.Focus()
                        txtQty.SelectAll()
                        Exit Sub
                    Else
                        If varSeq <> CV.Integer(dr("Seq")) Then
                            msg = "The item code is duplicate."
                            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            txtQty.Text = ""
                            txtQty.Focus()
                            txtQty.SelectAll()
                            Exit Sub
                        End If
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            Next
            '------------------------------------------------------------------------------
            If CV.Integer(txtQty.Text) < 0 Then

                ' Only reductions are checked. The entry in base units, plus every other line of
                ' the same item in any unit, is added to the van's damaged or on-hand stock. With
                ' 10 on hand and an entry of -1 in a unit of factor 12, -12 + 10 = -2 blocks the
                ' line.
                Dim itemVanQty As Integer = 0
                Dim itemFdQty As Integer = 0
                If rdoReturnDamage.Checked Then
                    itemVanQty = StockObj.Get_DamageQty(lblVanNo.Text.Trim, txtItemCode.Text.Trim)
                Else
                    itemVanQty = StockObj.GetOnhandQty(lblVanNo.Text.Trim, txtItemCode.Text.Trim)
                End If
                itemFdQty = CInt(varQty * varUnitFactor)
                '-----------------------------------------
                For Each dr In dsDetail.Tables("TransacDetail").Rows
                    If CV.Integer(dr("Seq")) <> varSeq AndAlso _
                        CV.String(dr("ItemCode")) = txtItemCode.Text.Trim Then
                        itemFdQty = itemFdQty + CV.Integer(dr("Qty"))
                    End If
                Next
                '------------------------------------------------------------------
                If itemFdQty + itemVanQty < 0 Then
                    msg = "Item decrease over stock.!!!"
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg) + vbCrLf + mFunction.CSQ(txtItemCode.Text.Trim), "OverStock", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
            '------------------------------------------------------------------------------

            With dsDetail.Tables("TransacDetail")
                'Sequence No is key
                position = .Rows.IndexOf(.Rows.Find(varSeq))
                ' Rows.Find on the Seq primary key returns Nothing for a new Seq, which IndexOf
                ' reports as -1, so the row is appended; an existing Seq is overwritten in place.
                If position = -1 Then
                    Dim dr1 As DataRow = .NewRow()
                    dr1.Item("Seq") = varSeq
                    dr1.Item("ItemCode") = txtItemCode.Text.Trim
                    dr1.Item("ItemDesc") = lblItemDesc.Text.Trim
                    dr1.Item("CurrentStock") = lblCurrentStock.Text.Trim
                    ' Adjust is display text in the entered unit; Qty holds base units and is the
                    ' value that saving and posting use.
                    dr1.Item("Adjust") = varQty.ToString("##0") + " " + varUnitName
                    dr1.Item("Qty") = varQty * varUnitFactor
                    dr1.Item("UnitCode") = varUnitCode
                    dr1.Item("UnitFactor") = varUnitFactor
                    dr1.Item("UnitName") = varUnitName
                    dr1.Item("Price") = varPrice
                    .Rows.Add(dr1)
                Else
                    .Rows(position).BeginEdit()
                    .Rows(position).Item("Seq") = varSeq
                    .Rows(position).Item("ItemCode") = txtItemCode.Text.Trim
                    .Rows(position).Item("ItemDesc") = lblItemDesc.Text.Trim
                    .Rows(position).Item("CurrentStock") = lblCurrentStock.Text.Trim
                    .Rows(position).Item("Adjust") = varQty.ToString("##0") + " " + varUnitName
                    .Rows(position).Item("Qty") = varQty * varUnitFactor
                    .Rows(position).Item("UnitCode") = varUnitCode
                    .Rows(position).Item("UnitFactor") = varUnitFactor
                    .Rows(position).Item("UnitName") = varUnitName
                    .Rows(position).Item("Price") = varPrice
                    .Rows(position).EndEdit()
                End If
                ' AcceptChanges only resets row states; Update_Transaction rewrites every line, so
                ' nothing depends on them.
                .AcceptChanges()
            End With

            _Modified = True
            '---------------------------------------------------------------------------------
            txtItemCode.Text = ""
            lblItemDesc.Text = ""
            txtQty.Text = ""
            lblCurrentStock.Text = ""
            ComboUnit.DataSource = Nothing
            ' Ends any edit, so the next entry is treated as a new line.
            _Edit_ItemCode = ""
            '----------------------------------------------------------------------------------
            If dgDetail.RowCount > 0 Then
                ' Salesman and return type are locked while lines exist, keeping every line tied
                ' to the van and stock bucket its quantities were checked against.
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False
            Else
                pnlSales.Enabled = True
                pnlReturnType.Enabled = True
            End If
            '----------------------------------------------------------------------------------
            lblSeq.Text = CStr(dgDetail.Rows.Count + 1)
            '----------------------------------------------------------------------------------
            txtItemCode.Focus()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "btnAddItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the row picked in the grid (_SeqNo) back into the entry fields. btnAddItem_Click then
    ''' overwrites that row, because lblSeq keeps its Seq.
    ''' </summary>
    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        Dim msg As String

        Try
            With dsDetail.Tables("TransacDetail")
                Dim resPosition As Integer = .Rows.IndexOf(.Rows.Find(_SeqNo))
                If resPosition = -1 Then
                    msg = "The item data are not found."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    lblSeq.Text = _SeqNo.ToString("##0")
                    txtItemCode.Text = _ItemCode
                    ' GetProductRecord reloads ComboUnit, so the quantity and unit are set
                    ' afterwards; a unit chosen before the reload would be lost.
                    If GetProductRecord(txtItemCode.Text) Then
                        txtQty.Focus()
                    Else
                        txtItemCode.Focus()
                    End If

                    ' _AdjustQty was already converted back to the entered unit by the grid click
                    ' handlers.
                    txtQty.Text = CStr(_AdjustQty)
                    ComboUnit.SelectedValue = _UnitCode
                    _Edit_ItemCode = _ItemCode
                End If
            End With

            _Modified = True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "btnEditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row picked in the grid, then renumbers Seq 1..n in table order so that Seq keeps
    ''' matching the row positions.
    ''' </summary>
    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        Dim msg As String
        Dim resPosition As Integer
        Dim varSeq As Short = 0

        Try
            With dsDetail.Tables("TransacDetail")
                resPosition = .Rows.IndexOf(.Rows.Find(_SeqNo))
                If resPosition = -1 Then
                    msg = "The item data are not found."
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    .Rows.RemoveAt(resPosition)
                End If
                '-----------------------------------------------------------------------------------------------------------------
                .AcceptChanges()
            End With

            _Modified = True

            'Create Adjust Sequencs
            varSeq = 0
            For Each dr As DataRow In dsDetail.Tables("TransacDetail").Rows
                varSeq = CShort(varSeq + 1)
                dr("Seq") = varSeq
            Next
            '-----------------------------------------------------------------------
            If dgDetail.RowCount > 0 Then
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False
            Else
                pnlSales.Enabled = True
                pnlReturnType.Enabled = True
            End If
            ' Clears the edit marker, so the next entry is checked for duplicates as a new line.
            _Edit_ItemCode = ""
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "btnDeleteItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDetail.CellContentClick

    End Sub

    ''' <summary>
    ''' Copies the current grid row into the _SeqNo to _UnitFactor fields used by edit and delete.
    ''' ColQty holds base units, so integer division by the factor restores the entered quantity (24
    ''' with factor 12 gives 2). An empty grid or a conversion error resets the fields to no
    ''' selection.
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
                    _AdjustQty = CInt(_AdjustQty \ _UnitFactor)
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
    ''' Captures the row exactly as dgDetail_Click does, then runs the edit action on it.
    ''' </summary>
    Private Sub dgDetail_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDetail.DoubleClick
        Try
            With dgDetail
                If .RowCount > 0 Then
                    _SeqNo = CShort(.Item("ColSeq", .CurrentRow.Index).Value)
                    _ItemCode = CStr(.Item("ColItemCode", .CurrentRow.Index).Value)
                    _AdjustQty = CInt(.Item("ColQty", .CurrentRow.Index).Value)
                    _UnitCode = CStr(.Item("ColUnitCode", .CurrentRow.Index).Value)
                    _UnitFactor = CSng(.Item("ColUnitFactor", .CurrentRow.Index).Value)
                    _AdjustQty = CInt(_AdjustQty \ _UnitFactor)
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
            _AdjustIncrease = 1
        End Try
    End Sub

    ''' <summary>
    ''' Approves a stored document after checking that no other machine changed it and asking for
    ''' confirmation. On success the stock group and posting are enabled and approve is hidden. The
    ''' stamp is reread either way, so later checks compare against this action.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If Me.IsLoading Then Exit Sub

        Dim msg As String

        'Check record
        If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
            msg = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        'Check Modified
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, varTransacType, lblLastModified.Text.Trim) Then
            msg = "Can not update the data because they have been updated by the other machine."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        '***************************************************************************************
        Try
            msg = "Do you want to approve the data?"

            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbCrLf + mFunction.CSQ(lblDocNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            If TransacObj.Approved_Document(lblDocNo.Text, varTransacType) Then
                msg = "Tha data have been successfully approved."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                gbStockStatus.Enabled = True
                btnUpdateStk.Enabled = True
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If

            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Posts every line's base-unit quantity into the van's damaged or on-hand stock and marks the
    ''' document as posted, all in one transaction. It refuses when stock is already posted by label
    ''' or in the database, when there are unsaved changes, or when another machine changed the
    ''' document. It also refuses when Check_Over_Stock finds an item that would go negative.
    ''' </summary>
    Private Sub btnUpdateStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStk.Click
        If Me.IsLoading Then Exit Sub

        Dim msg As String

        If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
            msg = "The stock can not be updated becasue they have been updated already."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, varTransacType) Then
            msg = "The stock can not be updated becasue they have been updated already."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Posting uses dsDetail while Check_Over_Stock reads the stored lines, so unsaved edits
        ' must be saved first.
        If _Modified Then
            msg = "Please save the data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        'Check Modified
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, varTransacType, lblLastModified.Text.Trim) Then
            msg = "Can not update the data because they have been updated by the other machine."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        '---------------------------------------------------------------------------------------
        Dim varAdjustType As String = ""
        ' Without a selected return type, varAdjustType stays empty and the on-hand branch is
        ' used.
        If rdoReturnNormal.Checked Then
            varAdjustType = "G"
        Else
            If rdoReturnDamage.Checked Then
                varAdjustType = "B"
            End If
        End If

        If Check_Over_Stock(varAdjustType) Then
            Exit Sub
        End If
        '---------------------------------------------------------------------------------------

        msg = "Do you want to update stock?"

        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        '----------------------------------------------------------------------------------------------------
        IsLoading = True
        btnUpdateStk.Enabled = False
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        TransacObj.BEGIN_TRANS()
        Try
            Dim res As Boolean
            Dim i As Integer = 0
            Dim itemCode As String = ""
            Dim qty As Integer = 0

            ' The fourth argument True is the one Cancel_Document passes as False when reversing a
            ' posting.
            For Each dr As DataRow In dsDetail.Tables("TransacDetail").Rows
                qty = CV.Integer(dr("Qty"))
                itemCode = CV.String(dr("ItemCode"))
                If varAdjustType = "B" Then
                    res = StockObj.Update_DamageQty(lblVanNo.Text, CV.String(dr("ItemCode")), qty, True, True)
                Else
                    res = StockObj.Update_OnhandQty(lblVanNo.Text, CV.String(dr("ItemCode")), qty, True, True)
                End If

                If Not res Then
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Windows.Forms.MessageBox.Show("Update stock failed!" + vbCrLf + "ItemCode =" + itemCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
                i += 1
            Next
            ' The document is flagged as posted only if every line was posted. With no lines, res
            ' keeps its default False and the transaction is rolled back.
            If res And i = dsDetail.Tables("TransacDetail").Rows.Count Then
                'Update Document
                res = TransacObj.UpdateStock_Document(lblDocNo.Text, varTransacType)
            End If

            '-------------------------------------------------------
            Windows.Forms.Cursor.Current = Cursors.Default
            ' After commit the document is fully locked, matching what Display_Document does for
            ' posted documents.
            If res Then
                TransacObj.COMMIT_TRANS()
                lblUpdateStk.Text = "Yes"
                btnUpdateStk.Enabled = False
                'Header Information
                pnlRef.Enabled = False
                pnlSales.Enabled = False
                pnlReturnType.Enabled = False
                pnlNote.Enabled = False
                'Item Information
                gbProduct.Enabled = False
                btnAddItem.Enabled = False
                btnEditItem.Enabled = False
                btnDeleteItem.Enabled = False
                msg = "The stock has been successfully updated."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
            Else
                TransacObj.ROLLBACK_TRANS()
                msg = "Cannot update the stock data."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            TransacObj.ROLLBACK_TRANS()

            Me.IsLoading = False
            Windows.Forms.Cursor.Current = Cursors.Default
            Windows.Forms.MessageBox.Show("Can not update stock!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.IsLoading = False
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Picks a salesman and loads its van. The dialog is opened with Select_Branch set, and the
    ''' form counts as modified even when the lookup returned an empty number.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Try
            Dim frm As New frmLookupSales
            frm.Select_Branch = True
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSalesNo.Text = frm.SalesNo
                If txtSalesNo.TextLength > 0 Then
                    Call Show_SalesInfo(txtSalesNo.Text, True)
                    _Modified = True
                End If
                _Modified = True
            Else
                txtSalesNo.Focus()
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter loads the typed salesman and moves on; F2 opens the lookup. Exceptions are ignored.
    ''' </summary>
    Private Sub txtSalesNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Enter
                    If txtSalesNo.TextLength > 0 Then
                        Call Show_SalesInfo(txtSalesNo.Text, True)
                        _Modified = True
                        System.Windows.Forms.SendKeys.Send("{TAB}")
                    End If
                Case Windows.Forms.Keys.F2
                    btnLookupSales.PerformClick()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSalesNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesNo.TextChanged

    End Sub

    ''' <summary>
    ''' Enter looks up the typed item and moves on only when it is valid; F2 opens the item lookup.
    ''' An item other than the one under edit restarts lblSeq at row count + 1, so it becomes a new
    ''' line.
    ''' </summary>
    Private Sub txtItemCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyDown
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Enter
                    If txtItemCode.TextLength > 0 Then
                        If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                            lblSeq.Text = CStr(dgDetail.Rows.Count + 1)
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
                Case Windows.Forms.Keys.F2
                    btnLookupItem.PerformClick()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also reacts to the Enter character (code 13) with the same product lookup as
    ''' txtItemCode_KeyDown. Here, focus returns to the item box only when the item is invalid.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Try
            If Asc(e.KeyChar) = 13 Then
                If txtItemCode.TextLength > 0 Then
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        lblSeq.Text = CStr(dgDetail.Rows.Count + 1)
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


    Private Sub txtItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged
    End Sub

    ''' <summary>
    ''' Fires also when code sets the date, which is why loads clear _Modified afterwards.
    ''' </summary>
    Private Sub dtDocDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtDocDate.ValueChanged
        _Modified = True
    End Sub

    Private Sub dtRefDocDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtRefDocDate.ValueChanged
        _Modified = True
    End Sub
    Private Sub txtQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty.TextChanged
    End Sub


    ''' <summary>
    ''' The all-damage option is offered only while the damage radio is checked.
    ''' </summary>
    Private Sub rdoReturnDamage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReturnDamage.CheckedChanged
        chbDamageAllProduct.Visible = rdoReturnDamage.Checked
    End Sub


    ''' <summary>
    ''' When checked, replaces every line with one per product holding damaged stock, each reducing
    ''' that stock to zero, and blocks manual entry, edit and delete. Unchecking re-enables them but
    ''' keeps the generated lines. The grid itself is re-enabled in Finally either way.
    ''' </summary>
    Private Sub chbDamageAllProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbDamageAllProduct.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Me.gbProduct.Enabled = Not (sender.Checked)
            Me.dgDetail.Enabled = Not (sender.Checked)
            Me.btnEditItem.Enabled = Not (sender.Checked)
            Me.btnDeleteItem.Enabled = Not (sender.Checked)
            If sender.Checked Then
                Adjust_AllDamageProuduct()
            End If
            Call Enable_Return()
            Me.btnEditItem.Enabled = Not (sender.Checked)
            Me.btnDeleteItem.Enabled = Not (sender.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbAllProduct")
        Finally
            Me.dgDetail.Enabled = True
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds TransacDetail from the ProductStock table that ProdObj.Select_Product_by_Stock
    ''' loads for the current van. Each product's DamageQty becomes a negative line in the unit of
    ''' factor 1: DamageQty 7 gives Adjust -7, Qty -7 and CurrentStock 7, each text followed by the
    ''' unit name. The first product without such a unit shows a message and stops the loop, keeping
    ''' the lines already added.
    ''' </summary>
    Function Adjust_AllDamageProuduct()
        Try

            Dim dr As DataRow
            ' Each table is cleared in its own Try, so a table not yet present in dsDetail does
            ' not stop the rebuild.
            Try
                dsDetail.Tables("TransacDetail").Clear()
            Catch ex As Exception
            End Try
            Try
                dsDetail.Tables("ProductStock").Clear()
            Catch ex As Exception
            End Try

            Dim ItemCode As String = ""
            Dim ItemDesc As String = ""
            ' The table was just cleared, so numbering starts at 1 and follows row order, as
            ' Show_Detail_Adjust numbers it.
            Dim varSeq As Integer = dsDetail.Tables("TransacDetail").Rows.Count + 1
            Dim ItemQty As Integer = 0
            Dim UnitCode As String = ""
            Dim UnitName As String = ""
            Dim UnitFactor As Single = 1
            Dim Price As Single = 0
            Dim MaxPrice As Single = 0
            '------------------------------------------------------------------------------------------
            ProdObj.Select_Product_by_Stock(dsDetail, lblVanNo.Text, rdoReturnNormal.Checked)
            '---------------------------------------------------------------------------
            For Each dr In dsDetail.Tables("ProductStock").Rows
                'Products properties
                ItemCode = CV.String(dr("ItemCode"))
                ItemDesc = CV.String(dr("ItemDesc"))
                'Unit properties
                ItemQty = CV.Integer(dr("DamageQty"))
                'Unit properties
                UnitBO_Obj.GetItemUnitInfo_byUnitFactor(UnitFactor, ItemCode, UnitCode, Price, MaxPrice, UnitName)

                If (UnitCode = "") Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The unit whose factor = 1 is required for every item.") + vbCrLf + LanguageRM.Get_Language("ItemCode") + " : " + ItemCode, "Adjust_AllDamageProuduct.Unit factor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit For
                End If
                Dim dr1 As DataRow = dsDetail.Tables("TransacDetail").NewRow

                dr1.Item("Seq") = varSeq
                dr1.Item("ItemCode") = ItemCode
                dr1.Item("ItemDesc") = ItemDesc
                dr1.Item("CurrentStock") = ItemQty.ToString("##0") + " " + UnitName
                dr1.Item("Adjust") = (ItemQty * -1).ToString("##0") + " " + UnitName
                dr1.Item("Qty") = (ItemQty * -1) * UnitFactor
                dr1.Item("UnitCode") = UnitCode
                dr1.Item("UnitFactor") = UnitFactor
                dr1.Item("UnitName") = UnitName
                dr1.Item("Price") = Price

                dsDetail.Tables("TransacDetail").Rows.Add(dr1)
                dsDetail.Tables("TransacDetail").AcceptChanges()
                varSeq = varSeq + 1

            Next
            dgDetail.DataSource = dsDetail.Tables("TransacDetail").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Adjust_AllDamageProuduct")
        End Try
    End Function
    ''' <summary>
    ''' Locks the return type once the grid has more than two rows and unlocks it otherwise.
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

    Private Sub rdoReturnNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReturnNormal.CheckedChanged
    End Sub
End Class
