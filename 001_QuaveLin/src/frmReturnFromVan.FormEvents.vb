' Drives the screen for returning stock from a van, from form load and permission setup through
' clearing for a new document, sales, warehouse and document lookups, and the unsaved-changes
' prompt on close. Load sets the language, clears the screen, then Set_Permission derives the task
' id from the caption and fills rGroupPermission, which Create_NewDoc and LookUp_Document read
' later. IsModified is the shared dirty flag: keystrokes and successful lookups set it, clearing
' and document loading reset it, and FormClosing reads it. NewDocument marks whether the screen
' holds a fresh entry or a loaded document.
Imports C1.Win.C1FlexGrid

Partial Public Class frmReturnFromVan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stored in _GroupID, which Set_Permission passes to the permission lookup during Load, so it
    ''' must be set before the form loads to take effect.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    ''' <summary>
    ''' Set_Permission overwrites _TaskID with the id taken from the caption during Load, so a value
    ''' set before loading is replaced.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property


    ''' <summary>
    ''' Prompts only when the exit message is enabled and the form is marked modified. Yes saves
    ''' through Update_Transaction, and a failed save cancels the close so the entry is not lost; No
    ''' closes without saving; Cancel keeps the form open.
    ''' </summary>
    Private Sub frmReturnFromVan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strQuestion As String
        Dim result As System.Windows.Forms.DialogResult

        If Use_Exit_Message_Approved = True And IsModified = True Then
            ' "บันทึกข้อมูล"
            strQuestion = "Do you want to save the changes?"
            result = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strQuestion), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If result <> Windows.Forms.DialogResult.Cancel Then
                ' Yes 
                If result = Windows.Forms.DialogResult.Yes Then
                    If Update_Transaction() = False Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Else
                ' Cancel
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns Enter into Tab so Enter moves focus to the next control; marking it handled stops the
    ''' Enter itself from reaching the control.
    ''' </summary>
    Private Sub frmReturnFromVan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.Enter
                e.Handled = True
                SendKeys.Send("{TAB}")

        End Select
    End Sub


    ''' <summary>
    ''' Any character key the form receives marks it modified, even if no data actually changes.
    ''' </summary>
    Private Sub frmReturnFromVan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        IsModified = True
    End Sub

    Private Sub frmReturnFromVan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)
        ' Clear_Screen re-enables this box when a return type radio button is already checked.
        Me.chbAllProduct.Enabled = False
        Clear_Screen()

        DetailGrid.Styles.Highlight.TextAlign = TextAlignEnum.GeneralCenter
        ' Resets the shared product-lookup category so later product lookups from this screen
        ' start with an empty category.
        frmLookupProduct.ProdCategory = ""

        ' Runs last, after clearing, so permission-driven button states are not undone by
        ' Clear_Screen.
        Set_Permission()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Set_Permission()
        Try
            ' The caption before the first '.' is the task id and its first character the main
            ' menu; e.g. "R01.Return [Edit]" gives TaskID "R01", MainMenu "R" and ScreenName
            ' "R01.Return " (trailing space kept). An empty caption makes Substring throw, which
            ' the Catch reports.
            Dim StrTask() As String = Me.Text.Split(System.Char.Parse("."))

            With CurrentTask
                .MainMenu = StrTask(0).Substring(0, 1)
                .TaskID = StrTask(0)
                _TaskID = .TaskID
                .ScreenName = Me.Text.Split("["c)(0)
                .ChangeData = ""
            End With

            Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            ' rGroupPermission is read later by Create_NewDoc (Created) and LookUp_Document
            ' (Approved).
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

            ' Both branches leave btnApproved hidden and disabled at startup; it can only be shown
            ' again by LookUp_Document.
            If rGroupPermission.Approved = RecordPermission.Allow Then
                Select Case Login_Account.GroupID.ToLower.Trim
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
    ''' Resets the screen to a blank new document without checking permissions; unlike Create_NewDoc
    ''' it also resets both dates to today and leaves the return type radio buttons as they are.
    ''' </summary>
    Private Sub Clear_Screen()
        IsModified = False
        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()

        NewDocument = True

        lblDocNo.Text = "New Document"
        DTPDocDate.Value = Today
        dtRefDocDate.Value = Today
        lblUpdateStk.Text = "No"
        lblLastModified.Text = ""
        lblDocStatus.Text = ShowDocStatusDesc("N"c)

        btnLookupSales.Enabled = True
        txtWarehouse.Enabled = True
        btnAddItem.Enabled = True
        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = True

        lblSeq.Text = "1"

        lbTotalCurrentVolume.Text = "0.0000"
        lbTotalRequisVolume.Text = "0.0000"
        lbTotalVolume.Text = "0.0000"

        lbTotalCurrentWeight.Text = "0.0000"
        lbTotalRequisWeight.Text = "0.0000"
        lbTotalWeight.Text = "0.0000"

        btnUpdateStk.Enabled = False

        pnlRef.Enabled = True
        pnlSales.Enabled = True
        pnlWarehouse.Enabled = True
        pnlReturn.Enabled = True
        gbProduct.Enabled = True

        btnAddItem.Enabled = True
        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = True

        ' The all-products box is usable only when a return type is selected.
        If rdoReturnNormal.Checked = True OrElse rdoReturnDamage.Checked = True Then
            chbAllProduct.Enabled = True
        Else
            chbAllProduct.Enabled = False
        End If

        _Edit_ItemCode = ""

        txtWarehouse.Focus()

    End Sub

    ''' <summary>
    ''' Keeps the first and last rows and removes everything between; e.g. with 5 rows it removes 3
    ''' starting at index 1, leaving rows 0 and 4. With exactly 2 rows nothing is removed.
    ''' </summary>
    Private Sub ClearDetailGrid()
        DetailGrid.Rows.RemoveRange(1, DetailGrid.Rows.Count - 2)
    End Sub

    ''' <summary>
    ''' Requires the Created permission. Repeats most of Clear_Screen but keeps the dates, and
    ''' forces a normal return with all-products unchecked, so chbAllProduct always ends up enabled
    ''' here.
    ''' </summary>
    Friend Sub Create_NewDoc()
        If rGroupPermission.Created <> RecordPermission.Allow Then
            Show_MSG_Permission()
        Else
            IsModified = False
            ClearDataInForm(Me, "lb*")
            ClearDetailGrid()

            NewDocument = True

            lblDocNo.Text = "New Document"
            lblUpdateStk.Text = "No"
            lblLastModified.Text = ""
            lblDocStatus.Text = ShowDocStatusDesc("N"c)

            btnLookupSales.Enabled = True
            txtWarehouse.Enabled = True
            btnAddItem.Enabled = True
            btnEditItem.Enabled = True
            btnDeleteItem.Enabled = True

            lblSeq.Text = "1"

            lbTotalCurrentVolume.Text = "0.0000"
            lbTotalRequisVolume.Text = "0.0000"
            lbTotalVolume.Text = "0.0000"

            lbTotalCurrentWeight.Text = "0.0000"
            lbTotalRequisWeight.Text = "0.0000"
            lbTotalWeight.Text = "0.0000"

            btnUpdateStk.Enabled = False

            pnlRef.Enabled = True
            pnlSales.Enabled = True
            pnlWarehouse.Enabled = True
            pnlReturn.Enabled = True
            gbProduct.Enabled = True

            btnAddItem.Enabled = True
            btnEditItem.Enabled = True
            btnDeleteItem.Enabled = True

            rdoReturnNormal.Checked = True
            rdoReturnDamage.Checked = False
            chbAllProduct.Checked = False

            If rdoReturnNormal.Checked = True OrElse rdoReturnDamage.Checked = True Then
                chbAllProduct.Enabled = True
            Else
                chbAllProduct.Enabled = False
            End If
            _Edit_ItemCode = ""
            txtWarehouse.Focus()
            IsModified = False

        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    End Sub

    Private Sub btnLookupRefDocNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupRefDocNo.Click
    End Sub

    Private Sub btnLookupRefDocNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnLookupRefDocNo.KeyDown
    End Sub

    Private Sub btnLookupRefDocNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnLookupRefDocNo.KeyPress
    End Sub

    ''' <summary>
    ''' Warehouse selection requires the sales person and van to be filled first. On OK the chosen
    ''' van number becomes the warehouse, its name is shown, and, when the Use_Volumn_Check_Stock
    ''' setting is "1", volumes are reloaded for that warehouse and totals recomputed.
    ''' </summary>
    Private Sub btnLookupWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        If txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" OrElse lblVanNo.Text = "" OrElse lblVanDesc.Text = "" Then
            Dim strMessage As String

            strMessage = "Invalid Sales Data.!!!"
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Sales", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            Dim VanLookup As Form = New frmLookupVan

            CType(VanLookup, frmLookupVan).Select_Warehouse = True

            If VanLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.txtWarehouse.Text = CType(VanLookup, frmLookupVan).VanNo
                If txtWarehouse.TextLength > 0 Then
                    Show_Warehouse(txtWarehouse.Text)
                    If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                        Show_OnVan_Volume(Me.txtWarehouse.Text)
                        SumVolume()
                    End If
                    IsModified = True
                End If
            Else
                ' On cancel, focus returns to the warehouse box with its text selected for
                ' retyping.
                Me.txtWarehouse.Focus()
                Me.txtWarehouse.SelectAll()
            End If
            VanLookup.Dispose()
            VanLookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On OK the chosen sales number is shown with its details; when volume checking is on,
    ''' Show_OnVan_Volume reads lblVanNo as it stands after Show_SalesInfo has run, so that order
    ''' matters.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Try
            Dim SalesLookup As Form = New frmLookupSales

            If SalesLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.txtSalesNo.Text = CType(SalesLookup, frmLookupSales).SalesNo
                If txtSalesNo.TextLength > 0 Then
                    Show_SalesInfo(Me.txtSalesNo.Text, True)
                    If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                        Show_OnVan_Volume(Me.lblVanNo.Text)
                        SumVolume()
                    End If
                    IsModified = True
                End If
            Else
                Me.txtSalesNo.Focus()
            End If
            SalesLookup.Dispose()
            SalesLookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On a failed lookup the error is shown and the label keeps its previous text.
    ''' </summary>
    Private Sub Show_Warehouse(ByVal iWhCode As String)
        Try
            lblWarehouse.Text = VanObj.Get_WarehouseName(iWhCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' IsLoading guards against re-entry while a lookup is in progress, and the Finally releases it
    ''' even when loading fails. An empty or cancelled selection leaves the screen unchanged.
    ''' </summary>
    Friend Sub LookUp_Document()
        If IsLoading = False Then


            IsLoading = True
            Try
                Dim DocNo As String
                Dim strTo As String
                Dim SubjectDocNoLookup As Form = New frmLookupDocument(True)
                ' Transaction type "2" is passed both to the lookup and to Display_Document, so
                ' only documents of that type are listed and loaded.
                strTo = "2"
                CType(SubjectDocNoLookup, frmLookupDocument).TransacType = strTo
                SubjectDocNoLookup.Tag = "Return from Van"

                DocNo = ""
                If SubjectDocNoLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DocNo = CType(SubjectDocNoLookup, frmLookupDocument).DocumentNo
                End If
                SubjectDocNoLookup.Dispose()
                SubjectDocNoLookup.Close()
                SubjectDocNoLookup = Nothing

                If DocNo.Trim <> "" Then
                    ' For users with approval rights, an approved document hides the approve
                    ' button and allows stock update, while an unapproved one shows approve and
                    ' blocks stock update.
                    If rGroupPermission.Approved = RecordPermission.Allow Then
                        If TransacObj.Get_Approved(DocNo) = True Then
                            btnApproved.Enabled = False
                            btnApproved.Visible = False
                            btnUpdateStk.Enabled = True
                        Else
                            btnApproved.Enabled = True
                            btnApproved.Visible = True
                            btnUpdateStk.Enabled = False
                        End If
                    End If
                End If


                If DocNo.Trim <> "" Then
                    NewDocument = False
                    Display_Document(DocNo, strTo)
                    ' Header panels are locked once an existing document is loaded, so its
                    ' reference, warehouse, sales and return type cannot be changed.
                    pnlRef.Enabled = False
                    pnlWarehouse.Enabled = False
                    pnlSales.Enabled = False
                    pnlReturn.Enabled = False
                    ' Checked after Display_Document, so it sees the status as that call leaves
                    ' it; a status starting with "C" hides approve and blocks stock update
                    ' whatever the approval check above decided.
                    If lblDocStatus.Text.StartsWith("C") = True Then
                        btnApproved.Visible = False
                        btnUpdateStk.Enabled = False
                    End If

                    Enable_Return()
                    txtItemCode.Focus()
                    ' Reset last because filling the controls while loading would otherwise leave
                    ' the form marked modified.
                    IsModified = False
                End If

                If lblUpdateStk.Text.ToLower = "yes" Then
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

                IsLoading = False
            End Try
        End If

    End Sub


End Class
