' Runs the setup and teardown of the purchase order entry form: loading, permission lookup, screen
' reset and the save prompt on close. Callers set GroupID before the form loads, because Load
' calls Clear_Screen and then Set_Permission, which uses that group with the task ID taken from
' the form caption. LoadedForm stays False while the screen is being reset and turns True only at
' the end. IsModified is set by key presses and cleared on reset. FormClosing reads it to decide
' whether to ask about saving.
Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    ''' <summary>
    ''' Set_Permission overwrites _TaskID from the caption, so a value set here does not last past
    ''' Load.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    Private Sub frmPurchaseOrder_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ''---Check save status
        If Use_Exit_Message_Approved And IsModified Then
            Dim data As String
            Dim dr As DialogResult
            data = "Do you want to save the changes?"
            dr = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(data), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Select Case dr
                ' Cancel keeps the form open with its edits.
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    ' If the save fails, the close is cancelled so no data is lost. Choosing No
                    ' falls to Case Else and the form closes without saving.
                    If Update_Transaction() = False Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Case Else
                    Exit Select
            End Select
        End If
    End Sub

    Private Sub frmPurchaseOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                ' Enter moves focus to the next control as Tab would, and is marked handled so it
                ' does nothing else.
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub frmPurchaseOrder_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Any character key reaching the form counts as an edit, even if it changes no value.
        IsModified = True
    End Sub

    Private Sub frmPurchaseOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ' Clear_Screen leaves LoadedForm False, so Load sets it True only after permissions are
        ' applied.
        Clear_Screen()
        frmLookupProduct.ProdCategory = ""
        Set_Permission()
        LoadedForm = True
        Cursor.Current = Cursors.Default
    End Sub
    ''3.) Set permission.
    Private Sub Set_Permission()
        Try
            ''--Get task information.
            '-- get permission by task
            Dim MenuPath() As String = Me.Text.Split(".")

            With LANRERO.CurrentTask
                .MainMenu = MenuPath(0).Substring(0, 1)
                .TaskID = MenuPath(0)
                _TaskID = .TaskID
                .ScreenName = Me.Text.Split("[")(0)
                .ChangeData = ""

                ' Logs the form opening against the task built above, before permissions are read.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

                '' get permission
                rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
                If rGroupPermission.Approved = RecordPermission.Allow Then
                    Select Case Login_Account.GroupID.ToLower.Trim
                        Case "melvero", "admin", "administrator", "administrators"
                        Case Else
                    End Select
                    ' In both branches the approve button ends up disabled and hidden.
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                End If


            End With
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Clear_Screen()
        '-- Default value
        LoadedForm = False
        IsModified = False


        ' Clears the form's controls and then the item grid before the defaults below are set.
        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()

        NewDocument = True
        lblDocNo.Text = "New Document"
        btnCopyForm.Visible = True

        dtRefDocDate.Value = Today.Date


        ' A reset document starts with Normal status and export status 0.
        lblDocStatus.Text = ShowPODocStatusDesc("Normal")
        lblExportStatus.Text = ShowExportStatus(0)

        lblSeq.Text = "1"
        txtPer1.Text = "0.0"
        txtPer2.Text = "0.0"
        txtPer3.Text = "0.0"
        txtTotalAmtDisc.Text = "0.0"
        txtDiscBaht.Text = "0.0"
        pnlRef.Enabled = True
        pnlSupplier.Enabled = True
        pnlWarehouse.Enabled = True
        gbProduct.Enabled = True
        btnAddItem.Enabled = True
        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = True
        pnlManualDiscountH.Enabled = True
        btnApplyDisc.Enabled = True
        btnApplyDisc.Visible = True
        btnFinish.Visible = False
        btnBackToPending.Visible = False

        _Edit_ItemCode = ""

        txtRefDocNo.Focus()
        DTPDocDate.Value = Today
    End Sub
    ''' <summary>
    ''' Does the same reset as Clear_Screen, but also hides the approve button and enables the note
    ''' box. It also sets LoadedForm to True itself, because it is not followed by Load.
    ''' </summary>
    Friend Sub Create_NewDoc()
        Dim rPermission As GroupPermission.GroupPermissionRecord = rGroupPermission

        '-- Default value
        LoadedForm = False
        IsModified = False


        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()


        NewDocument = True
        lblDocNo.Text = "New Document"
        btnCopyForm.Visible = True

        dtRefDocDate.Value = Today.Date


        lblDocStatus.Text = ShowPODocStatusDesc("Normal")

        lblSeq.Text = "1"
        txtPer1.Text = "0.0"
        txtPer2.Text = "0.0"
        txtPer3.Text = "0.0"
        txtTotalAmtDisc.Text = "0.0"
        txtDiscBaht.Text = "0.0"
        pnlRef.Enabled = True
        pnlSupplier.Enabled = True
        pnlWarehouse.Enabled = True
        gbProduct.Enabled = True
        btnAddItem.Enabled = True
        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = True
        btnApproved.Enabled = False
        btnApproved.Visible = False

        btnFinish.Visible = False
        btnBackToPending.Visible = False
        pnlManualDiscountH.Enabled = True
        btnApplyDisc.Enabled = True
        btnApplyDisc.Visible = True
        txtNote.Enabled = True

        _Edit_ItemCode = ""

        txtRefDocNo.Focus()
        IsModified = False
        LoadedForm = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub ClearDetailGrid()
        ' Removes only the grid rows; its columns stay.
        dgvPO.Rows.Clear()

    End Sub

    ''' <summary>
    ''' Unlike GroupID and TaskID, this property can be read back as well as set.
    ''' </summary>
    Public Property RptName() As String
        Get
            Return Me._rptname
        End Get
        Set(ByVal value As String)
            Me._rptname = value
        End Set
    End Property

End Class
