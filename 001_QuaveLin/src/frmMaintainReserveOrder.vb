''' <summary>
''' Windows form for entering and maintaining reserve orders: a header (salesman, customer, dates,
''' shipping, note) plus a grid of item lines, saved through a Reserve object inside one database
''' transaction. Loading clears the screen into new-document mode and applies group rights.
''' LookUp_Document and Display_Document switch the screen to an existing document, and
''' Create_NewDoc resets it. Item lines are built through GetProductRecord, btnAddItem_Click and
''' Add_Item, which keep ColSeq numbered 1..n in grid order and expand mix products into component
''' rows tagged with a mix code. The _New_Document flag, rSales and rGroupPermission are shared
''' across these methods and decide insert versus update, the branch used for numbering and which
''' actions are allowed.
''' </summary>
Public Class frmMaintainReserveOrder


#Region "Priveledge"
    ''' <summary>
    ''' _GroupID comes from the caller through the GroupID property and is used only to fetch the
    ''' rights record; _TaskID is overwritten in Set_Permission with the task code taken from the
    ''' form title.
    ''' </summary>
    Private _GroupID, _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Rights for this group and task, filled by Set_Permission and read later by
    ''' Update_Transaction, Create_NewDoc and Cancel_Document to gate create, modify and delete
    ''' actions.
    ''' </summary>
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
#End Region

#Region "Object Data"
    ''' <summary>
    ''' Holds the transaction used by Update_Transaction and Cancel_Document (BEGIN_TRANS,
    ''' COMMIT_TRANS, ROLLBACK_TRANS) as well as every header and detail read and write.
    ''' </summary>
    Private ReserveObj As New Reserve
    ''' <summary>
    ''' Salesman record last looked up by Show_SalesInfo. Update_Transaction takes its BranchCode
    ''' when generating a new document number, so it must belong to the salesman in txtSalesNo at
    ''' save time.
    ''' </summary>
    Private rSales As Sales.SalesType
    Private SalesObj As New Sales
    ''' <summary>
    ''' Visit pattern of the current customer, replaced each time Show_CustomerInfo runs.
    ''' </summary>
    Private rVisitP As Customer.VisitPattern
    Private CustObj As New Customer
    Private ProdObj As New Product
    Private StkBO As New StockBO
    ''' <summary>
    ''' Supplies the unit list for ComboUnit and the unit factor used by Add_Item.
    ''' </summary>
    Private UnitBO_Obj As New UnitBO
#End Region

#Region "Declaration"
    ''' <summary>
    ''' True while the screen holds an unsaved document. It decides whether saving inserts or
    ''' updates, whether the Created or Modified right applies, and whether a number is generated.
    ''' Clear_Screen and Create_NewDoc set it; a successful save and Display_Document clear it.
    ''' </summary>
    Private _New_Document As Boolean = False
    ''' <summary>
    ''' Item code of the grid row loaded by btnEditItem_Click. While txtItemCode still equals it,
    ''' Add_Item overwrites the row at lblSeq instead of inserting a new one; every reset sets it
    ''' back to empty.
    ''' </summary>
    Private _Edit_ItemCode As String = ""
    Private Current_Row_Edit As DataGridViewRow
    ''' <summary>
    ''' Set to True by lookups and grid changes, and back to False after clearing, loading or
    ''' saving.
    ''' </summary>
    Private IsModified As Boolean = False
#End Region

#Region "Load Data from other form"
    ''' <summary>
    ''' Must be set before the form loads, because Set_Permission reads _GroupID during Load.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    ''' <summary>
    ''' A value set here is replaced in Set_Permission by the task code derived from the form title.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property
#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Order matters: Clear_Screen puts the form in new-document mode before Set_Permission runs,
    ''' so on first display the Created right, not Modified, decides which controls are locked.
    ''' </summary>
    Private Sub frmMaintainReserveOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        '----------------------------------------
        'Check permission
        '----------------------------------------
        Call Clear_Screen()
        Call Set_Permission()
        Call Load_SystemConfig()
        '----------------------------------------
        'Loading language tranlation
        '----------------------------------------
        Call LanguageRM.Set_Language(Me)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Derives the task identity from the form title, logs the form opening, then loads the group's
    ''' rights and locks the editing controls the user may not use. For a title such as 'A12.Some
    ''' Screen [x]', MainMenu becomes 'A', TaskID 'A12' and ScreenName 'A12.Some Screen ' (the text
    ''' before '[', trailing space kept). An empty title makes Substring(0, 1) throw, and the Catch
    ''' reports it in a message box.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            Dim sArr() As String = Me.Text.Split(".")

            With LANRERO.CurrentTask
                .MainMenu = sArr(0).Substring(0, 1)
                .TaskID = sArr(0)
                Me._TaskID = .TaskID
                .ScreenName = Me.Text.Split("[")(0)
                .ChangeData = ""
            End With
            ' LookUp_Document calls this method again after a document is opened, so each such
            ' lookup writes another open-form log entry.
            Call LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            ' Rights are fetched with the caller-supplied _GroupID, while the bypass below tests
            ' the logged-in account's group.
            Me.rGroupPermission = Me.GroupPermissionObj.Get_GroupPermission(Me._GroupID, Me._TaskID)

            With Me.rGroupPermission
                Select Case Login_Account.GroupID.ToLower.Trim
                    ' Members of these groups, compared after trimming and lowercasing, skip every
                    ' lock. All other groups are checked against the right that matches the
                    ' current mode.
                    Case "melvero", "admin", "administrator", "administrators"
                    Case Else
                        ' Locking here only disables controls. Turning them back on is left to
                        ' Create_NewDoc, Clear_Screen (for gbProduct) and Display_Document.
                        If Me._New_Document Then
                            If .Created <> RecordPermission.Allow Then
                                Me.gbDocument.Enabled = False
                                Me.gbProduct.Enabled = False
                                Me.btnEditItem.Enabled = False
                                Me.btnDeleteItem.Enabled = False
                            End If
                        Else
                            If .Modified <> RecordPermission.Allow Then
                                Me.gbDocument.Enabled = False
                                Me.gbProduct.Enabled = False
                                Me.btnEditItem.Enabled = False
                                Me.btnDeleteItem.Enabled = False
                            End If
                        End If
                End Select
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the screen to an empty new document without any rights check. It empties
    ''' label-prefixed controls through DataModule.ClearDataInForm, clears the grid, restores
    ''' defaults and re-enables the sales, product, shipping and note areas. It leaves gbDocument,
    ''' pnlDocument and the edit/delete buttons as they were.
    ''' </summary>
    Private Sub Clear_Screen()
        Me.IsModified = False
        Call DataModule.ClearDataInForm(Me, "lb*")

        Me.dgDetail.Rows.Clear()

        Me._New_Document = True
        Me.lblDocNo.Text = "New Document"
        Me.dtDocDate.Value = Today
        Me.lblLastModified.Text = ""
        ' Status 'N' is what Update_Transaction and Cancel_Document look for in the first
        ' character of this label.
        Me.lblDocStatus.Text = ShowDocStatusDesc("N"c)

        Me.pnlSales.Enabled = True
        Me.gbProduct.Enabled = True
        Me.pnlShipping.Enabled = True
        Me.pnlNote.Enabled = True

        Me._Edit_ItemCode = ""

        Me.chbIsFree.Checked = False
        Me.chbMix.Checked = False

        ' lblSeq holds the 1-based position where the next added item goes; with an empty grid
        ' that is 1.
        Me.lblSeq.Text = "1"

        Me.Current_Row_Edit = Nothing

        Me.IsModified = False
    End Sub

    Private Sub Load_SystemConfig()

    End Sub

    ''' <summary>
    ''' Reset used after a cancel or by the hosting screen. Unlike Clear_Screen, it first requires
    ''' the Created right (unless the group bypasses checks). It then re-enables every area,
    ''' including those that Set_Permission or Display_Document may have locked. When the right is
    ''' missing, the screen is left untouched.
    ''' </summary>
    Friend Sub Create_NewDoc()
        'Create New Document
        With Me.rGroupPermission
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If .Created <> RecordPermission.Allow Then
                        Call Show_MSG_Permission()
                        Exit Sub
                    End If
            End Select
        End With

        IsModified = False
        Call DataModule.ClearDataInForm(Me, "lb*")

        Me.dgDetail.Rows.Clear()

        Me._New_Document = True
        Me.lblDocNo.Text = "New Document"
        Me.dtDocDate.Value = Today
        Me.lblLastModified.Text = ""
        Me.lblDocStatus.Text = ShowDocStatusDesc("N"c)

        Me.pnlSales.Enabled = True
        Me.gbProduct.Enabled = True
        Me.pnlShipping.Enabled = True
        Me.pnlNote.Enabled = True
        ' Clear_Screen does not touch these controls; enabling them here undoes earlier locks.
        Me.gbDocument.Enabled = True
        Me.pnlDocument.Enabled = True
        Me.btnEditItem.Enabled = True
        Me.btnDeleteItem.Enabled = True

        Me._Edit_ItemCode = ""

        Me.chbIsFree.Checked = False
        Me.chbMix.Checked = False

        Me.lblSeq.Text = "1"

        Me.Current_Row_Edit = Nothing

        IsModified = False
    End Sub

    ''' <summary>
    ''' Saves the screen as a reserve order and returns True only when the header and all lines were
    ''' written and committed. The checks run first, in this order: rights for the current mode,
    ''' status 'N', a valid salesman and customer, at least one grid row, and no newer save of the
    ''' same document elsewhere. Writing then happens inside one ReserveObj transaction, with the
    ''' form disabled and a progress dialog shown.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        Dim bln As Boolean = False
        
        With Me.rGroupPermission
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If Me._New_Document Then
                        If .Created = RecordPermission.Allow Then
                        Else
                            Call Show_MSG_Permission()
                            Exit Function
                        End If
                    Else
                        If .Modified = RecordPermission.Allow Then
                        Else
                            Call Show_MSG_Permission()
                            Exit Function
                        End If
                    End If
            End Select
        End With

        ' Only a document whose status label starts with 'N' can be saved. The label is filled by
        ' ShowDocStatusDesc in Clear_Screen, Create_NewDoc and Display_Document.
        If Not Microsoft.VisualBasic.Left(Me.lblDocStatus.Text, 1) = "N" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot save the data.") & vbNewLine & CSQ(Me.lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Both the code and the looked-up description must be present. Show_SalesInfo blanks both
        ' for an unknown salesman, so a typed but invalid code fails here.
        If Me.txtSalesNo.Text = "" OrElse Me.lblSalesDesc.Text = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.txtSalesNo.Focus()
            Exit Function
        End If

        ' Same rule for the customer: the code plus the name found by Show_CustomerInfo.
        If Me.txtCustNo.Text = "" OrElse Me.lblCustName.Text = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.txtCustNo.Focus()
            Exit Function
        End If

        ' btnDeleteItem_Click keeps the same one-row minimum for single-row deletes.
        If Me.dgDetail.Rows.Count = 0 Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Compares the last-modified value loaded with the document against the stored one, so a
        ' document changed by another machine since it was opened is not overwritten.
        ' lblLastModified is refreshed after each successful save, so the next save from this
        ' screen compares against that value.
        If ReserveObj.HasTransac_Modified(Me.lblDocNo.Text.Trim, Me.lblLastModified.Text.Trim) Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("can not save data, because it was saved by another machine."), _
                                            "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        Dim Request As New Request
        Dim strDocNo As String
        Dim rDocNumber As New DocNumber
        Dim dsLookup As New DataSet
        Dim rReserveHeader As New Reserve.HEADER
        Dim rReserveDetail As New Reserve.DETAIL

        Me.Enabled = False
        frmProgressDialog.TopMost = True
        frmProgressDialog.Show()
        Call ReserveObj.BEGIN_TRANS()

        Cursor.Current = Cursors.WaitCursor
        ' From here every exit, including the early Exit Function and Return paths, passes through
        ' the Finally block, which closes the progress dialog and re-enables the form.
        Try
            If Me._New_Document Then
                'Checking Same DocNo. and Auto Generate Document Number
                Dim iPreBranch As Short = 1
                ' The number comes from the branch of the salesman held in rSales, so
                ' Show_SalesInfo must have run for the current salesman. Only new documents get a
                ' number; existing ones keep the number shown in lblDocNo.
                strDocNo = rDocNumber.GenDocNo(Me.rSales.BranchCode, DocNumber.TransactionType.CreateReserve, True, iPreBranch)
                ' A generated number that is already in use drops the transaction. Answering Yes
                ' runs the whole save again from the top, and that nested result becomes this
                ' call's return value; the final assignment is skipped by Exit Function.
                If ReserveObj.DocumentExist(strDocNo) Then
                    Call ReserveObj.ROLLBACK_TRANS()
                    Cursor.Current = Cursors.Default
                    If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), _
                                                  "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Update_Transaction = Me.Update_Transaction
                    Else
                        Update_Transaction = False
                    End If
                    Exit Function
                End If
                ' The number is shown before the empty check below, so on that failure the label
                ' holds an empty string.
                Me.lblDocNo.Text = strDocNo

                ' Per the message, an empty number means no document format is set up. The
                ' transaction is rolled back and False is returned without a retry prompt.
                If strDocNo = "" Then
                    Call ReserveObj.ROLLBACK_TRANS()
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("You must to assign 'Back Office Document Format'."), _
                                                    "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            End If

            '-------------------------------------
            'Update data into reserve header
            '-------------------------------------
            rReserveHeader.DocNo = Me.lblDocNo.Text
            rReserveHeader.DocDate = CV.StringDateEN(Me.dtDocDate.Value)
            rReserveHeader.DocTime = LANRERO.CurrentTime
            rReserveHeader.SalesNo = Me.txtSalesNo.Text
            rReserveHeader.CustNo = Me.txtCustNo.Text
            ' Every saved header gets status 'N'; saving is only allowed in that status anyway.
            rReserveHeader.DocStatus = "N"

            '---------------------
            'Shipping Condition
            '---------------------

            If Me.chbOutPlan.Checked Then
                ' Out-of-plan shipping stores weekday -1 and OutPlan 1 and relies on the explicit
                ' ship date. Otherwise the combo index is stored (0 = Sunday through 6 = Saturday,
                ' as Show_CustomerInfo fills it) with OutPlan 0. The ship date is written in both
                ' cases.
                rReserveHeader.ShipDayOfWeek = -1
                rReserveHeader.OutPlan = 1
            Else
                rReserveHeader.ShipDayOfWeek = Me.ComboDayOfWeek.SelectedIndex
                rReserveHeader.OutPlan = 0
            End If

            rReserveHeader.ShipDate = CV.StringDateEN(Me.dtShipDate.Value)

            '---------------------
            'Create Note
            '---------------------
            rReserveHeader.Note = Me.txtNote.Text

            ' Company and branch come from ReserveObj lookups by salesman, not from rSales. The
            ' same BranchCode is later passed to UpdateDocNo.
            rReserveHeader.CompanyID = ReserveObj.Get_CompanyID(rReserveHeader.SalesNo)
            rReserveHeader.BranchCode = ReserveObj.Get_BranchCode(rReserveHeader.SalesNo)
            ' Export starts at 0. Cancel_Document refuses any document for which Get_Export
            ' reports an export.
            rReserveHeader.Export = 0
            rReserveHeader.Flag1 = "PC"

            rReserveHeader.UniversalDateTime = LANRERO.UniversalDateTime
            rReserveHeader.TimeZone = LANRERO.TimeZone

            ' The existence check is repeated just before inserting. A taken number makes bln
            ' False, which leads into the same rollback-and-retry prompt as a failed insert or
            ' update.
            If Me._New_Document Then
                If ReserveObj.DocumentExist(rReserveHeader.DocNo) Then
                    bln = False
                Else
                    bln = ReserveObj.Insert_Header(rReserveHeader)
                End If
            Else
                bln = ReserveObj.Update_Header(rReserveHeader)
            End If

            If Not bln Then
                Call ReserveObj.ROLLBACK_TRANS()
                Cursor.Current = Cursors.Default

                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), _
                                              "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Update_Transaction = Me.Update_Transaction
                Else
                    Update_Transaction = False
                End If
                Exit Function
            End If

            '-------------------------------------
            'Delete Detail before Update
            '-------------------------------------
            If Not Me._New_Document Then
                ' Existing documents have all their lines deleted and rewritten from the grid, so
                ' rows removed from the grid disappear from the database.
                bln = ReserveObj.Delete_Detail(Me.lblDocNo.Text)
            End If

            ' For a new document bln still holds the successful header result here, so this check
            ' only stops on a failed Delete_Detail. It returns False without a retry prompt.
            If Not bln Then
                Call ReserveObj.ROLLBACK_TRANS()
                Cursor.Current = Cursors.Default
                Return bln
            End If

            '--------------------------------------------------
            'Re-update data into reserve detail by Grid's data
            '--------------------------------------------------
            Dim itemCount As Integer = 0
            ' Seq is renumbered 1, 2, 3... in grid order, independent of the ColSeq cell values.
            Dim iSeq As Integer = 1
            For Each row As DataGridViewRow In Me.dgDetail.Rows
                'Insert Reserve Detail
                rReserveDetail.DocNo = Me.lblDocNo.Text
                rReserveDetail.Seq = iSeq
                rReserveDetail.ItemCode = CV.String(row.Cells("ColItemCode").Value)
                rReserveDetail.IsFree = CV.Bit(row.Cells("ColIsFree").Value)
                ' Qty is the base-unit quantity that Add_Item already multiplied by the unit
                ' factor, not the quantity shown in ColQtyCS.
                rReserveDetail.Qty = CV.Integer(row.Cells("ColQty").Value)
                rReserveDetail.UnitCode = CV.String(row.Cells("ColUnitCode").Value)
                rReserveDetail.UnitFactor = CV.Double(row.Cells("ColUnitFactor").Value)
                rReserveDetail.MixCode = CV.String(row.Cells("ColMixCode").Value)

                bln = ReserveObj.Insert_Detail(rReserveDetail)
                If Not bln Then
                    ' A failed line rolls back and leaves the loop with bln False, so the Else
                    ' branch below reports the failure.
                    Call ReserveObj.ROLLBACK_TRANS()
                    Exit For
                End If
                itemCount += 1
                iSeq += 1
                ' DoEvents lets the progress dialog repaint while the form itself is disabled.
                Application.DoEvents()
            Next
            If bln Then
                ' The last-used document number is advanced only for new documents, and before the
                ' commit.
                If Me._New_Document Then
                    'Update Last DocNo.
                    rDocNumber.UpdateDocNo(rReserveHeader.BranchCode, Me.lblDocNo.Text, DocNumber.TransactionType.CreateReserve)
                End If

                Call ReserveObj.COMMIT_TRANS()

                'Change last modified text
                Me.lblLastModified.Text = ReserveObj.Get_LastModified(Me.lblDocNo.Text)
                Me.IsModified = False
                frmProgressDialog.TopMost = False
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                'Navigate to Update Document Process
                Me._New_Document = False
                ' After the first save the form stays on the same document in update mode.
                ' _New_Document is cleared and the document and salesman panels are locked, so the
                ' salesman of a saved order cannot change.
                Me.pnlDocument.Enabled = False
                Me.pnlSales.Enabled = False
            Else
                Call ReserveObj.ROLLBACK_TRANS()
                bln = False
                MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            Call ReserveObj.ROLLBACK_TRANS()
            bln = False
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            Cursor.Current = Cursors.Default
            ' The two-second pause keeps the progress dialog on screen; it blocks the UI thread
            ' for that time.
            Threading.Thread.Sleep(2000)
            frmProgressDialog.TopMost = False
            frmProgressDialog.Close()
            Me.Enabled = True
        End Try

        ' Reached only when no Exit Function or Return ran earlier. Those paths return whatever
        ' was assigned before them, which is False by default.
        Update_Transaction = bln
    End Function

    ''' <summary>
    ''' Cancels a saved reserve order through ReserveObj.Cancel_Document and returns True on commit.
    ''' Only the Deleted right is checked, and unlike saving, no group name skips that check. The
    ''' document must exist, have status 'N' and not be exported, and the user must confirm. After a
    ''' successful cancel the screen resets through Create_NewDoc.
    ''' </summary>
    Friend Function Cancel_Document() As Boolean
        Dim bln As Boolean = False

        With Me.rGroupPermission
            If .Deleted = RecordPermission.Allow Then
            Else
                Call Show_MSG_Permission()
                Exit Function
            End If
        End With

        Dim rDocNumber As New DocNumber
        Dim dsLookup As New DataSet

        ' A number that is not in the database, such as 'New Document' on an unsaved screen, stops
        ' here.
        If Not ReserveObj.DocumentExist(Me.lblDocNo.Text) Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The new document cannot be canceled."), _
                                           "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        ElseIf Not Microsoft.VisualBasic.Left(Me.lblDocStatus.Text, 1) = "N" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot be cancel the document.") & vbNewLine & CSQ(Me.lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        ElseIf ReserveObj.Get_Export(Me.lblDocNo.Text.Trim) Then
            'Discard Documnet after export
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot be cancel the document.") & vbNewLine & CSQ(Me.lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        Else
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to cancel the document ?") & vbNewLine & CSQ(Me.lblDocNo.Text), _
                                          "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Function
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        ' An unsaved screen cancels nothing and returns False.
        If Me._New_Document Then
            'Nothing to do
        Else
            ' Only status 'N' is handled; the checks above already rejected every other status.
            Select Case Microsoft.VisualBasic.Left(Me.lblDocStatus.Text, 1)
                Case "N"
                    Try
                        'Start Transaction
                        Call ReserveObj.BEGIN_TRANS()
                        '---------------------------------------------------------
                        bln = ReserveObj.Cancel_Document(Me.lblDocNo.Text)
                        ' After the commit, Create_NewDoc clears the screen only if the user also
                        ' holds the Created right. Otherwise the cancelled document stays
                        ' displayed.
                        If bln Then
                            Call ReserveObj.COMMIT_TRANS()
                            Cursor.Current = Cursors.Default
                            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("This document has been successfully canceled."), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            'Create New Document
                            Call Create_NewDoc()
                        Else
                            Call ReserveObj.ROLLBACK_TRANS()
                            Cursor.Current = Cursors.Default
                            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot cancel the document."), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    Catch ex As Exception
                        Call ReserveObj.ROLLBACK_TRANS()
                        Cursor.Current = Cursors.Default
                        MessageBox.Show(ex.Message, "Cancel_Document-1", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bln = False
                    End Try
            End Select
        End If

        ' One-second pause on the UI thread before the cursor is restored.
        Threading.Thread.Sleep(1000)
        Cursor.Current = Cursors.Default

        Cancel_Document = bln
    End Function

    ''' <summary>
    ''' Opens the reserve-order lookup filtered by the current salesman and customer with no date
    ''' filter, then loads the chosen document. A valid salesman is required first; the customer
    ''' text is passed as it is, even when empty.
    ''' </summary>
    Friend Sub LookUp_Document()
        If Me.txtSalesNo.Text = "" OrElse Me.lblSalesDesc.Text = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.txtSalesNo.Focus()
            Exit Sub
        End If

        Dim DocNo As String = ""
        Try
            Using lookupForm As New frmLookupReserveOrder
                With lookupForm
                    .Filter_Date = False
                    .Filter_SalesNo = Me.txtSalesNo.Text
                    .Filter_CustNo = Me.txtCustNo.Text
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        DocNo = .DocumentNo
                        If DocNo.Trim.Length > 0 Then
                            ' The screen is cleared before loading so no lines or header values of
                            ' the previous document remain. The document and salesman panels are
                            ' then locked, since an existing order keeps its number and salesman.
                            Call Clear_Screen()
                            Me._New_Document = False
                            Me.pnlDocument.Enabled = False
                            Me.pnlSales.Enabled = False
                            Me.pnlShipping.Enabled = True
                            Me.pnlNote.Enabled = True
                            Call Display_Document(DocNo)
                            Me.IsModified = False
                        End If
                        ' Runs after any OK result, so once a document is loaded, rights are
                        ' re-applied with _New_Document False and the Modified right decides the
                        ' locks.
                        Call Set_Permission()
                    End If
                    .Dispose()
                    .Close()
                End With
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the header and grid from the 'ReserveHeader' and 'ReserveDetail' tables that
    ''' ReserveObj.Select_Header and Select_Detail put into DataSets. The status decides
    ''' editability: anything but 'N' locks the document, product and edit/delete controls, while
    ''' 'N' unlocks them. The Finally block always marks the screen as an existing document, clears
    ''' Current_Row_Edit, closes the progress dialog and re-enables the form, even when the header
    ''' is missing or an error occurs.
    ''' </summary>
    Private Sub Display_Document(ByVal DocumentNo As String)
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim ds As New DataSet
            Call ReserveObj.Select_Header(ds, DocumentNo)

            If ds.Tables("ReserveHeader").Rows.Count > 0 Then
                With ds.Tables("ReserveHeader").Rows(0)
                    'Check Document Status for  Grant Permision 

                    If CV.String(.Item("DocStatus")) <> "N" Then
                        Me.gbDocument.Enabled = False
                        Me.gbProduct.Enabled = False
                        Me.btnEditItem.Enabled = False
                        Me.btnDeleteItem.Enabled = False
                    Else
                        Me.gbDocument.Enabled = True
                        Me.btnEditItem.Enabled = True
                        Me.btnDeleteItem.Enabled = True
                        Me.dtDocDate.Enabled = True
                    End If

                    ' lblLastModified is the value Update_Transaction later compares to detect
                    ' saves from another machine.
                    Me.lblLastModified.Text = ReserveObj.Get_LastModified(DocumentNo)

                    Me.lblDocNo.Text = CV.String(.Item("DocNo"))
                    Try
                        ' A date that RevertDateFormat cannot turn into a valid value is ignored,
                        ' leaving the picker at its previous value (today after Clear_Screen).
                        Me.dtDocDate.Value = RevertDateFormat(.Item("DocDate"))
                    Catch ex As Exception
                    End Try
                    Me.txtSalesNo.Text = CV.String(.Item("SalesNo"))
                    ' Also refreshes rSales, which a later save needs. An unknown salesman shows a
                    ' message and blanks the fields.
                    Call Show_SalesInfo(Me.txtSalesNo.Text, True)

                    Me.txtCustNo.Text = CV.String(.Item("CustNo"))
                    Call Show_CustomerInfo(Me.txtCustNo.Text)


                    ' A null OutPlan counts as in-plan, and a null ShipDayOfWeek leaves no weekday
                    ' selected (-1).
                    Me.chbOutPlan.Checked = IIf(IsDBNull(.Item("OutPlan")), False, .Item("OutPlan"))

                    Me.ComboDayOfWeek.SelectedIndex = IIf(IsDBNull(.Item("ShipDayOfWeek")), -1, .Item("ShipDayOfWeek"))


                    Try
                        Me.dtShipDate.Value = RevertDateFormat(.Item("ShipDate"))
                    Catch ex As Exception
                    End Try


                    ' Same enabling rule as chbOutPlan_Click: out-of-plan uses the ship date,
                    ' in-plan uses the weekday.
                    dtShipDate.Enabled = Me.chbOutPlan.Checked
                    ComboDayOfWeek.Enabled = Not Me.chbOutPlan.Checked
                    Me.lblDocStatus.Text = ShowDocStatusDesc(.Item("DocStatus"))
                    Me.txtNote.Text = CV.String(.Item("Note"))

                End With
            Else
                'Error of Document display
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot open the document."), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            '--------------------------------------------
            'Display Reserve Detail Screen (dgDetail)
            '--------------------------------------------
            Me.dgDetail.Rows.Clear()

            Dim iRowCount As Short = 0
            Dim ds2 As New DataSet

            Call ReserveObj.Select_Detail(ds2, DocumentNo)

            For Each rec In ds2.Tables("ReserveDetail").Rows
                With Me.dgDetail
                    iRowCount = .Rows.Count
                    .Rows.Insert(iRowCount)
                    .Rows(iRowCount).Cells("ColSeq").Value = CV.Integer(rec.Item("Seq"))
                    .Rows(iRowCount).Cells("ColItemCode").Value = CV.String(rec.Item("ItemCode"))
                    .Rows(iRowCount).Cells("ColUnitCode").Value = CV.String(rec.Item("UnitCode"))
                    .Rows(iRowCount).Cells("ColItemDesc").Value = CV.String(rec("ItemDesc"))
                    ' The shown quantity is whole units of the stored unit, rounded down. Qty 25
                    ' with UnitFactor 12 gives 25 / 12 = 2.08, shown as 2. Qty and UnitFactor are
                    ' kept in their own columns, so a save writes back the stored values.
                    .Rows(iRowCount).Cells("ColQtyCS").Value = Math.Floor(CV.Integer(rec.Item("Qty")) / CV.Double(rec.Item("UnitFactor")))
                    .Rows(iRowCount).Cells("ColUnitName").Value = CV.String(rec.Item("UnitName"))
                    .Rows(iRowCount).Cells("ColIsFree").Value = CV.Boolean(rec.Item("IsFree"))
                    .Rows(iRowCount).Cells("ColQty").Value = CV.Integer(rec.Item("Qty"))
                    .Rows(iRowCount).Cells("ColUnitFactor").Value = CV.Double(rec.Item("UnitFactor"))
                    .Rows(iRowCount).Cells("ColMixCode").Value = CV.String(rec.Item("MixCode"))
                End With
                Application.DoEvents()
            Next
            ' The next add goes after the last row: 4 loaded lines give lblSeq 5.
            Me.lblSeq.Text = Convert.ToString(Me.dgDetail.Rows.Count + 1)

            '-----------------------------------------------------
            'Link data to Payment form (Add Payment process)
            '-----------------------------------------------------
            Me._New_Document = False
            ' Stores the loaded number in Invoice.DocNo, state that lives outside this form.
            Invoice.DocNo = DocumentNo

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me._New_Document = False
            Me.Current_Row_Edit = Nothing
            Cursor.Current = Cursors.Default
            frmProgressDialog.TopMost = False
            frmProgressDialog.Close()
            Me.Enabled = True
        End Try
    End Sub
#End Region

    '----------------------------------------------------------------------------------------
    '-------------------EVENT AND FUNCTION MANAGEMENT----------------------------------------
    '----------------------------------------------------------------------------------------

#Region "Sales Information"
    ''' <summary>
    ''' Salesman lookup with branch selection. A chosen salesman refreshes rSales and clears the
    ''' customer, since the customer lookup is filtered by salesman.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Try
            Using lookupForm As New frmLookupSales
                With lookupForm
                    .Select_Branch = True
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        If .SalesNo.Length > 0 Then
                            Me.txtSalesNo.Text = .SalesNo
                            Call Show_SalesInfo(Me.txtSalesNo.Text, True)
                            Call Show_CustomerInfo("")
                            Me.IsModified = True
                        End If
                    Else
                        Me.txtSalesNo.Focus()
                    End If
                    .Dispose()
                    .Close()
                End With
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Choosing a customer requires a valid salesman and lists only that salesman's customers
    ''' (View_By_Salesman). A non-empty choice loads the name and visit pattern and moves focus to
    ''' item entry.
    ''' </summary>
    Private Sub btnLookupCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCustomer.Click
        If Me.txtSalesNo.Text = "" OrElse Me.lblSalesDesc.Text = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid salesman data."), LanguageRM.Get_Language_ExactData("Salesman"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            Using lookupForm As New frmLookupCustomer
                With lookupForm
                    .View_By_Salesman = True
                    .SalesmanNo = Me.txtSalesNo.Text
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.txtCustNo.Text = .CustNo
                        If Me.txtCustNo.TextLength > 0 Then
                            Call Show_CustomerInfo(Me.txtCustNo.Text)
                            Me.IsModified = True
                            Me.txtItemCode.Focus()
                        End If
                    Else
                        Me.txtCustNo.Focus()
                    End If
                    .Dispose()
                    .Close()
                End With
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the salesman, stores the record in rSales and shows its code and name. An unknown
    ''' code blanks both fields, with a message when iShowMSG is True. Returns True whether or not
    ''' the salesman was found; only an exception, which is shown, gives False.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean) As Boolean
        Try
            Me.rSales = Me.SalesObj.Get_Sales(iSalesNo)
            With Me.rSales
                If .IsRecord Then
                    Me.txtSalesNo.Text = .SalesNo
                    Me.lblSalesDesc.Text = .SalesName
                Else
                    Me.txtSalesNo.Text = ""
                    Me.lblSalesDesc.Text = ""
                    If iShowMSG Then
                        Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman Code"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Customer Information"
    ''' <summary>
    ''' Shows the customer's name and visit days and preselects the delivery weekday. The combo
    ''' index runs from Sunday = 0 to Saturday = 6, and the first visit day in that order wins: a
    ''' customer visited Monday and Thursday gets index 1. With no visit day flagged, the previous
    ''' selection stays.
    ''' </summary>
    Private Function Show_CustomerInfo(ByVal iCustNo As String) As Boolean
        Try
            Me.txtCustNo.Text = iCustNo
            Me.lblCustName.Text = CustObj.GetCustomerName(iCustNo)

            Me.rVisitP = New Customer.VisitPattern
            Call CustObj.Get_Customer_VisitPattern(Me.rVisitP, Me.txtCustNo.Text)
            With Me.rVisitP
                Me.chbMonday.Checked = CV.Boolean(.Monday)
                Me.chbTuesday.Checked = CV.Boolean(.Tuesday)
                Me.chbWednesday.Checked = CV.Boolean(.Wednesday)
                Me.chbThursday.Checked = CV.Boolean(.Thursday)
                Me.chbFriday.Checked = CV.Boolean(.Friday)
                Me.chbSaturday.Checked = CV.Boolean(.Saturday)
                Me.chbSunday.Checked = CV.Boolean(.Sunday)


                'นัดมาส่ง
                If .Sunday = 1 Then
                    Me.ComboDayOfWeek.SelectedIndex = 0
                ElseIf .Monday = 1 Then
                    Me.ComboDayOfWeek.SelectedIndex = 1
                ElseIf .Tuesday = 1 Then
                    Me.ComboDayOfWeek.SelectedIndex = 2
                ElseIf .Wednesday = 1 Then
                    Me.ComboDayOfWeek.SelectedIndex = 3
                ElseIf .Thursday = 1 Then
                    Me.ComboDayOfWeek.SelectedIndex = 4
                ElseIf .Friday = 1 Then
                    Me.ComboDayOfWeek.SelectedIndex = 5
                ElseIf .Saturday = 1 Then
                    Me.ComboDayOfWeek.SelectedIndex = 6
                End If

            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CustomerInfo")
        End Try
    End Function

#End Region

#Region "Product Information"
    ''' <summary>
    ''' Validates an item for the current salesman and fills the entry area. Units for the item are
    ''' loaded into ComboUnit before the product check, so the combo is refreshed even for an item
    ''' that is then rejected. Returns True only for a found product whose IsCancel is '0'. It also
    ''' sets chbMix from the product's Mix flag, which btnAddItem_Click uses to decide whether the
    ''' item expands into its components.
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim rProduct As New Product.ProductType
        Try
            '-----------------------------------------
            'Load Unit by Product
            '-----------------------------------------
            Call UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)

            rProduct = ProdObj.Get_Product_by_Salesman_Product(iItemCode, Me.txtSalesNo.Text.Trim)

            If rProduct.IsRecord Then
                ' Products with IsCancel other than '0' are rejected with the 'invalid or hold'
                ' message, and the entry fields are cleared.
                If CStr(rProduct.IsCancel) = "0" Then
                    Me.lblItemDesc.Text = rProduct.ItemDesc
                    Me.chbMix.Checked = IIf(rProduct.Mix = 1, True, False)
                    Me.chbIsFree.Checked = False

                    GetProductRecord = True
                Else
                    Me.lblItemDesc.Text = ""
                    Me.txtQtyCS.Text = ""
                    Me.ComboUnit.Text = ""
                    Me.chbMix.Checked = False
                    Me.chbIsFree.Checked = False

                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            Else
                ' A product that is not found clears the entry fields without a message; the
                ' caller returns focus to the item code.
                Me.lblItemDesc.Text = ""
                Me.txtQtyCS.Text = ""
                Me.ComboUnit.Text = ""
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Product lookup for the current salesman, which requires a valid salesman and customer first.
    ''' The text already typed is passed as the starting search.
    ''' </summary>
    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        If Me.txtSalesNo.Text = "" OrElse Me.lblSalesDesc.Text = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.txtSalesNo.Focus()
            Exit Sub
        End If

        If Me.txtCustNo.Text = "" OrElse Me.lblCustName.Text = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Customer"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.txtCustNo.Focus()
            Exit Sub
        End If

        Try
            Using lookupForm As New frmLookupProduct
                With lookupForm
                    .SalesNo = Me.txtSalesNo.Text
                    .Tag = "Product"
                    .LookupFor = Me.txtItemCode.Text
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.txtItemCode.Text = .LookupSelected
                        If Me.txtItemCode.TextLength > 0 Then
                            ' When the chosen item differs from the row being edited, lblSeq moves
                            ' to the end (row count + 1), so Add_Item appends instead of
                            ' overwriting the edited row.
                            If Me._Edit_ItemCode <> Me.txtItemCode.Text.Trim Then
                                Me.lblSeq.Text = Convert.ToString(Me.dgDetail.Rows.Count + 1)
                            End If

                            If GetProductRecord(Me.txtItemCode.Text) Then
                                Me.txtQtyCS.Focus()
                            Else
                                Me.txtItemCode.Focus()
                            End If
                        Else
                            Me.lblItemDesc.Text = ""
                            Me.txtQtyCS.Text = ""
                            Me.ComboUnit.Text = ""
                            Me.chbMix.Checked = False
                            Me.chbIsFree.Checked = False
                            Me.txtItemCode.Focus()
                        End If
                        Me.IsModified = True
                    End If
                    .Dispose()
                    .Close()
                End With
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the entry fields and adds the item to the grid at lblSeq. A quantity that is blank
    ''' or below zero is refused, and a unit must be selected. On success the entry area is reset,
    ''' the salesman panel is locked because the lines now depend on it, and lblSeq points past the
    ''' last row.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click

        If Me.txtItemCode.Text.Trim = "" OrElse Me.lblItemDesc.Text.Trim = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Item Code"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.txtItemCode.Focus()
            Exit Sub
        End If

        If Me.txtQtyCS.Text.Trim = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.txtQtyCS.Focus()
            Exit Sub

        ElseIf CV.Integer(Me.txtQtyCS.Text.Trim) < 0 Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Nagative Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.txtQtyCS.Focus()
            Exit Sub
        End If

        If Me.ComboUnit.SelectedIndex = -1 Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Me.ComboUnit.Focus()
            Exit Sub
        End If

        Dim bResult As Boolean = False
        ' For a mix product, each component row from the 'MixItem' table is added with consecutive
        ' sequence numbers and its own unit code from that table. Its quantity is the ordered
        ' quantity times the component's QtyCS, and its MixCode is the parent item code. Ordering
        ' 2 of a mix whose component has QtyCS 6 adds that component with quantity 12.
        If Me.chbMix.Checked Then
            'IF Mix Product then Find all of sub item
            Dim ds As New DataSet
            Call ProdObj.Select_MixProduct(ds, Me.txtItemCode.Text.Trim)
            Dim rowcount As Integer = ds.Tables("MixItem").Rows.Count
            Dim iSeqNo As Integer = CV.Integer(Me.lblSeq.Text.Trim)
            Dim iQuantity As Integer = CV.Integer(Me.txtQtyCS.Text.Trim)
            For Each row As DataRow In ds.Tables("MixItem").Rows
                'Add item to datagrid with MixCode
                bResult = Add_Item(iSeqNo, CV.String(row.Item("ItemCode")), CV.String(row.Item("ItemDesc")), CV.String(row.Item("UnitCode")), iQuantity * CV.Integer(row.Item("QtyCS")), Me.txtItemCode.Text.Trim)

                ' The sequence advances only after a row was added, so a rejected component leaves
                ' no gap. After the loop, bResult holds the outcome of the last component only.
                If bResult Then
                    iSeqNo = iSeqNo + 1
                End If
                Application.DoEvents()
            Next
            iSeqNo = iSeqNo - 1
        Else
            'Add item to datagrid normaly
            bResult = Add_Item(CV.Integer(Me.lblSeq.Text.Trim), Me.txtItemCode.Text.Trim, Me.lblItemDesc.Text.Trim, Me.ComboUnit.SelectedValue.ToString, CV.Integer(Me.txtQtyCS.Text.Trim), "")
        End If

        If bResult Then
            Me.pnlSales.Enabled = False

            Me.txtItemCode.Text = ""
            Me.lblItemDesc.Text = ""
            Me.txtQtyCS.Text = ""
            ' Clearing the DataSource empties the unit list until the next item is looked up.
            Me.ComboUnit.DataSource = Nothing
            Me.chbIsFree.Checked = False
            Me.chbMix.Checked = False
            Me.IsModified = True
            Me.Current_Row_Edit = Nothing
            Me._Edit_ItemCode = ""
            Me.lblSeq.Text = Convert.ToString(Me.dgDetail.Rows.Count + 1)
            Me.txtItemCode.Focus()
        End If

    End Sub
#End Region

#Region "Detail Management"
    ''' <summary>
    ''' Loads a selected non-mix row into the entry fields for editing. Setting _Edit_ItemCode makes
    ''' Add_Item overwrite row lblSeq - 1 while the item code is unchanged. Rows carrying a MixCode
    ''' cannot be edited here; btnDeleteItem_Click removes them as a whole group.
    ''' </summary>
    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        If Me.dgDetail.SelectedRows.Count = 0 Then Exit Sub
        If Not Me.btnEditItem.Enabled Then Exit Sub

        Me.Current_Row_Edit = Me.dgDetail.CurrentRow

        If Me.Current_Row_Edit.Index >= 0 Then
            Try
                With Me.Current_Row_Edit
                    If .Cells("ColMixCode").Value.ToString.Equals("") Then
                        ' lblSeq uses the row's grid position, which matches ColSeq because every
                        ' add and delete renumbers ColSeq 1..n.
                        Me.lblSeq.Text = (.Index + 1).ToString("##0")
                        Me.txtItemCode.Text = .Cells("ColItemCode").Value.ToString
                        Me.lblItemDesc.Text = .Cells("ColItemDesc").Value.ToString
                        Me.txtQtyCS.Text = .Cells("ColQtyCS").Value
                        Me.chbIsFree.Checked = CV.Bit(.Cells("ColIsFree").Value)

                        '-----------------------------------------
                        'Load Unit by Product
                        '-----------------------------------------
                        Call UnitBO_Obj.LoadItemUnitToCombo(Me.ComboUnit, Me.txtItemCode.Text)

                        ' Units for the item are reloaded before the row's unit is restored, so
                        ' the combo holds a matching entry to select.
                        Me.ComboUnit.SelectedValue = .Cells("ColUnitCode").Value.ToString
                        Me.ComboUnit.Tag = .Cells("ColUnitFactor").Value
                        Me.lblSeq.Tag = .Cells("ColItemDesc").Value.ToString
                        Me.txtQtyCS.Focus()
                        Me.txtQtyCS.SelectAll()
                        Me._Edit_ItemCode = Me.txtItemCode.Text.Trim
                    Else
                        MessageBox.Show("Could not edit reserve's detail for ItemCode '" & .Cells("ColMixCode").Value.ToString & "' !", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End With

            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnEditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the current row after confirmation; any answer other than No proceeds. The last
    ''' remaining row cannot be deleted on its own, which matches the save rule that at least one
    ''' line is required.
    ''' </summary>
    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        If Me.dgDetail.SelectedRows.Count = 0 Then Exit Sub
        If Not Me.btnDeleteItem.Enabled Then Exit Sub

        If Me.dgDetail.Rows.Count = 1 Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim row As DataGridViewRow = Me.dgDetail.CurrentRow
        If row.Index >= 0 Then
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete the data?"), LanguageRM.Get_Language_ExactData("Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.No Then
                ' A plain row is removed alone. Afterwards ColSeq is renumbered 1..n and the entry
                ' area is reset.
                If row.Cells("ColMixCode").Value.ToString.Equals("") Then
                    With Me.dgDetail
                        .Rows.RemoveAt(row.Index)
                        Dim iSeqNo As Short = 1
                        For Each row In .Rows
                            row.Cells("ColSeq").Value = iSeqNo
                            iSeqNo = iSeqNo + 1
                            Application.DoEvents()
                        Next

                        Me._Edit_ItemCode = ""
                        Me.txtItemCode.Text = ""
                        Me.lblItemDesc.Text = ""
                        Me.txtQtyCS.Text = ""
                        Me.ComboUnit.DataSource = Nothing
                        Me.chbIsFree.Checked = False
                        Me.lblSeq.Text = Convert.ToString(.Rows.Count + 1)
                        If .Rows.Count = 0 Then
                            Me.pnlSales.Enabled = True
                        End If
                    End With
                Else 'has Mix code
                    ' A mix row removes every row sharing its MixCode. Removing a row inside For
                    ' Each would break the enumeration, so each pass removes one match, leaves the
                    ' loop and starts the scan again, until a full pass finds none.
                    With Me.dgDetail
                        Dim sMixCode As String = row.Cells("ColMixCode").Value.ToString

                        Try
                            Dim iCheck As Boolean = False
LoopAgain:
                            iCheck = False
                            For Each rec As DataGridViewRow In Me.dgDetail.Rows
                                If rec.Cells("ColMixCode").Value.ToString.Equals(sMixCode) Then
                                    .Rows.Remove(rec)
                                    iCheck = True
                                    Exit For
                                End If
                                Application.DoEvents()
                            Next
                            If iCheck = True Then GoTo LoopAgain
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "DELETE MIX")
                        End Try

                        Dim iSeqNo As Short = 1
                        For Each row In .Rows
                            row.Cells("ColSeq").Value = iSeqNo
                            iSeqNo = iSeqNo + 1
                            Application.DoEvents()
                        Next
                        Me._Edit_ItemCode = ""
                        Me.txtItemCode.Text = ""
                        Me.lblItemDesc.Text = ""
                        Me.txtQtyCS.Text = ""
                        Me.ComboUnit.DataSource = Nothing
                        Me.chbIsFree.Checked = False
                        Me.lblSeq.Text = Convert.ToString(.Rows.Count + 1)
                        ' Removing a mix group that made up all the rows empties the grid, which
                        ' unlocks the salesman panel again.
                        If .Rows.Count = 0 Then
                            Me.pnlSales.Enabled = True
                        End If
                    End With
                End If
                Me.IsModified = True
            End If
        End If
    End Sub

    Private Sub dgDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDetail.CellContentClick

    End Sub
#End Region

    Private Sub chbOutPlan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbOutPlan.CheckedChanged

    End Sub

    ''' <summary>
    ''' Out-of-plan shipping uses the explicit ship date; otherwise the weekday combo applies.
    ''' Display_Document applies the same rule when loading.
    ''' </summary>
    Private Sub chbOutPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbOutPlan.Click
        dtShipDate.Enabled = Me.chbOutPlan.Checked
        ComboDayOfWeek.Enabled = Not Me.chbOutPlan.Checked
    End Sub

    ''' <summary>
    ''' Enter (character code 13) confirms a typed item code. The code is trimmed and upper-cased,
    ''' then validated through GetProductRecord, and focus moves to the quantity on success. An
    ''' empty code clears the entry area. Exceptions here are ignored.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Try
            If Asc(e.KeyChar) = 13 Then
                If Me.txtItemCode.TextLength > 0 Then
                    Me.txtItemCode.Text = Me.txtItemCode.Text.Trim.ToUpper
                    If GetProductRecord(Me.txtItemCode.Text) Then
                        Me.txtQtyCS.Focus()
                    Else
                        Me.txtItemCode.Focus()
                    End If
                Else
                    Me.lblItemDesc.Text = ""
                    Me.txtQtyCS.Text = ""
                    Me.ComboUnit.Text = ""
                    Me.chbMix.Checked = False
                    Me.chbIsFree.Checked = False
                    Me.txtItemCode.Focus()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged
    End Sub

    ''' <summary>
    ''' Writes one line into the grid at position xSeqNo (1-based) and returns True once it is
    ''' written. It rejects an item and unit pair already present on a row with a different ColSeq,
    ''' so re-saving an edited row is not counted as a duplicate. The stored base quantity is xQtyCS
    ''' times the unit factor from GetItemUnitInfo, with a factor of zero or less treated as 1: 3
    ''' cases of a unit with factor 12 give ColQty 36.
    ''' </summary>
    Private Function Add_Item(ByVal xSeqNo As Integer, ByVal xItemCode As String, ByVal xItemDesc As String, ByVal xUnitCode As String, ByVal xQtyCS As Integer, ByVal xMixCode As String) As Boolean
        Dim intUnitFactor As Integer
        Dim intQty As Integer
        Dim bln As Boolean = False

        Dim sUnitDesc As String = ""
        Dim dPrice, dPriceNet As Double
        Me.UnitBO_Obj.GetItemUnitInfo(xUnitCode, xItemCode, sUnitDesc, intUnitFactor, dPrice, dPriceNet)
        If intUnitFactor <= 0 Then intUnitFactor = 1

        If Me.chbIsFree.Checked Then
            intQty = xQtyCS * intUnitFactor
        Else
            intQty = xQtyCS * intUnitFactor
        End If

        Try
            With Me.dgDetail

                'Check Duplicate
                For Each row As DataGridViewRow In Me.dgDetail.Rows
                    If xItemCode.Equals(row.Cells("ColItemCode").Value.ToString) AndAlso _
                       xUnitCode.Equals(row.Cells("ColUnitCode").Value.ToString) AndAlso _
                       xSeqNo <> row.Cells("ColSeq").Value Then
                        'Same Item and Unit
                        Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                        Me.txtQtyCS.Text = ""
                        Me.txtQtyCS.Focus()
                        Me.txtQtyCS.SelectAll()
                        Return False
                    End If
                    Application.DoEvents()
                Next

                ' xSeqNo becomes a 0-based row index. If the item differs from _Edit_ItemCode, a
                ' new row is inserted there and later rows are renumbered: adding at sequence 3
                ' into 5 rows inserts at index 2, and the old rows 3..5 become 4..6. Otherwise the
                ' existing row at that index is overwritten in place.
                xSeqNo = xSeqNo - 1
                If Me._Edit_ItemCode <> Me.txtItemCode.Text.Trim Then
                    .Rows.Insert(xSeqNo)
                    .Rows(xSeqNo).Cells("ColSeq").Value = xSeqNo + 1
                    For iRow As Integer = xSeqNo + 1 To .Rows.Count - 1
                        .Rows(iRow).Cells("ColSeq").Value = iRow + 1
                    Next
                Else
                    .Rows(xSeqNo).Cells("ColSeq").Value = xSeqNo + 1
                End If

                .Rows(xSeqNo).Cells("ColItemCode").Value = xItemCode
                .Rows(xSeqNo).Cells("ColUnitCode").Value = xUnitCode
                .Rows(xSeqNo).Cells("ColItemDesc").Value = xItemDesc
                .Rows(xSeqNo).Cells("ColQtyCS").Value = xQtyCS
                .Rows(xSeqNo).Cells("ColUnitName").Value = sUnitDesc

                ' ColIsFree follows the checkbox, which GetProductRecord and every reset set to
                ' False.
                .Rows(xSeqNo).Cells("ColIsFree").Value = Me.chbIsFree.Checked
                .Rows(xSeqNo).Cells("ColQty").Value = intQty
                .Rows(xSeqNo).Cells("ColUnitFactor").Value = intUnitFactor
                .Rows(xSeqNo).Cells("ColMixCode").Value = xMixCode

            End With
            bln = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Add_Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bln = False
            Exit Function
        End Try

        Return bln
    End Function

End Class
