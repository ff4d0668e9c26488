' Sets up and drives the screen for transferring stock between vans. Loading resets the form
' through Clear_Screen and then reads permissions from the window title, and Create_NewDoc repeats
' the reset for a fresh document once the Created permission allows it. Lookup buttons open modal
' dialogs to fill the reference document and the from and to salesperson. When the
' Use_Volumn_Check_Stock setting is "1", they also refresh the on-van volume and the totals.
' Keystrokes and lookups set the shared IsModified flag, which FormClosing reads to offer a save
' through Update_Transaction before the window closes.
Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1FlexGrid

Partial Public Class frmTransferBetweenVan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Write-only inputs stored in _GroupID and _TaskID. Set_Permission uses the group for the
    ''' permission lookup, but it overwrites _TaskID with the value parsed from the window title.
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

    Private Sub frmTransferBetweenVan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Msg As String
        ' The prompt appears only when exit messages are enabled and something was changed. Cancel
        ' keeps the form open, and Yes saves but keeps the form open if Update_Transaction returns
        ' False. No lets the form close without saving.
        If Use_Exit_Message_Approved And IsModified Then
            Msg = "Do you want to save the changes?"
            Dim res As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If res = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf res = Windows.Forms.DialogResult.Yes Then
                If Not Update_Transaction() Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub frmTransferBetweenVan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' Enter is swallowed and replaced by a Tab keystroke, so it moves focus to the next
            ' control instead of reaching the focused one.
            Case Keys.Enter
                e.Handled = True
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub frmTransferBetweenVan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Any character key handled here marks the document as modified, so even an edit that is
        ' later undone still triggers the save prompt on close.
        IsModified = True
    End Sub

    Private Sub frmTransferBetweenVan_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)

        Call Clear_Screen()
        DetailGrid.Styles.Highlight.TextAlign = TextAlignEnum.GeneralCenter


        'Set up control
        frmLookupProduct.ProdCategory = ""
        ' Runs after Clear_Screen, so the permission checks apply to controls that have already
        ' been reset to their new-document state.
        Call Set_Permission()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Set_Permission()
        Try
            'Set up Permission
            Dim sp() As String = Me.Text.Split(New Char() {CChar(".")})
            ' The title is split on periods. For a title such as "T01.Transfer [X]", sp(0) is
            ' "T01", MainMenu becomes "T", TaskID becomes "T01", and ScreenName is everything
            ' before the first "[". If the first part is empty, Substring throws, and the Catch
            ' below reports the error.
            With CurrentTask
                .MainMenu = sp(0).Substring(0, 1)
                .TaskID = sp(0)
                ' _TaskID is replaced by the task ID from the title, so the value set through the
                ' TaskID property is not the one passed to Get_GroupPermission.
                _TaskID = .TaskID
                .ScreenName = Me.Text.Split(New Char() {"["c})(0)
                .ChangeData = ""
            End With
            Call Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            'Check Permission

            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

            ' Whichever branch runs, the approve button ends up disabled and hidden.
            If rGroupPermission.Approved = RecordPermission.Allow Then
                Select Case Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"

                    Case Else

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

    Private Sub Clear_Screen()
        IsModified = False
        ' Passes the lb* pattern to ClearDataInForm and then applies the fixed new-document
        ' defaults. Unlike Create_NewDoc, it checks no permission and leaves the transfer-type
        ' radio buttons untouched, so chbAllProduct follows whichever type is currently chosen.
        Call ClearDataInForm(Me, "lb*")

        Call ClearDetailGrid()
        NewDocument = True
        lblDocNo.Text = "New Document"
        DTPDocDate.Value = Today
        Me.dtRefDocDate.Value = Today
        lblUpdateStk.Text = "No"
        lblLastModified.Text = ""
        lblDocStatus.Text = ShowDocStatusDesc("N"c)

        lblSeq.Text = "1"

        lbTotalCurrentVolume.Text = "0.0000"
        lbTotalRequisVolume.Text = "0.0000"
        lbTotalVolume.Text = "0.0000"
        lbTotalCurrentWeight.Text = "0.0000"
        lbTotalRequisWeight.Text = "0.0000"
        lbTotalWeight.Text = "0.0000"

        'Activate control
        btnUpdateStk.Enabled = False

        pnlRef.Enabled = True
        gbFromSales.Enabled = True
        gbToSales.Enabled = True
        gbProduct.Enabled = True

        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = True

        If Me.rdoTransferNormal.Checked OrElse Me.rdoTransferDamage.Checked Then
            Me.chbAllProduct.Enabled = True
        Else
            Me.chbAllProduct.Enabled = False
        End If

        _Edit_ItemCode = ""

        Me.txtFromSales.Focus()

    End Sub

    ''' <summary>
    ''' Removes every row between the first and the last. With 6 rows, RemoveRange(1, 4) deletes
    ''' rows 1 to 4 and keeps rows 0 and 5. With exactly 2 rows nothing is removed, so the grid is
    ''' expected to hold at least two rows.
    ''' </summary>
    Private Sub ClearDetailGrid()
        '---Clear Detail
        DetailGrid.Rows.RemoveRange(1, DetailGrid.Rows.Count - 2)
    End Sub

    Friend Sub Create_NewDoc()
        If Me.rGroupPermission.Created <> RecordPermission.Allow Then
            Show_MSG_Permission()
            Exit Sub
        End If
        IsModified = False
        Call ClearDataInForm(Me, "lb*")

        Call ClearDetailGrid()
        NewDocument = True
        lblDocNo.Text = "New Document"
        DTPDocDate.Value = Today
        Me.dtRefDocDate.Value = Today
        lblUpdateStk.Text = "No"
        lblLastModified.Text = ""
        lblDocStatus.Text = ShowDocStatusDesc("N"c)

        lblSeq.Text = "1"

        lbTotalCurrentVolume.Text = "0.0000"
        lbTotalRequisVolume.Text = "0.0000"
        lbTotalVolume.Text = "0.0000"
        lbTotalCurrentWeight.Text = "0.0000"
        lbTotalRequisWeight.Text = "0.0000"
        lbTotalWeight.Text = "0.0000"

        'Activate control
        btnUpdateStk.Enabled = False
        pnlRef.Enabled = True
        gbFromSales.Enabled = True
        gbToSales.Enabled = True
        gbProduct.Enabled = True
        btnAddItem.Enabled = True
        btnEditItem.Enabled = True
        btnDeleteItem.Enabled = True

        ' Beyond what Clear_Screen does, a new document also enables the add button and the
        ' transfer panel and resets the transfer type to Normal with the all-products box
        ' unchecked.
        pnlTransfer.Enabled = True
        rdoTransferNormal.Checked = True
        rdoTransferDamage.Checked = False
        chbAllProduct.Checked = False

        If Me.rdoTransferNormal.Checked OrElse Me.rdoTransferDamage.Checked Then
            Me.chbAllProduct.Enabled = True
        Else
            Me.chbAllProduct.Enabled = False
        End If

        _Edit_ItemCode = ""

        txtFromSales.Focus()
        IsModified = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub btnLookupRefDocNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupRefDocNo.Click
        ' IsLoading stops a second lookup from opening while one is in progress, and the Finally
        ' block resets it even when the lookup throws.
        If IsLoading Then Exit Sub
        IsLoading = True
        Try
            Dim frmLookup As New frmLookupDoc

            If frmLookup.ShowDialog() = DialogResult.OK Then
                With frmLookup
                    txtRefDocNo.Text = .DocNo
                    If txtRefDocNo.TextLength > 0 Then
                        ' Volume and totals are recomputed only when Use_Volumn_Check_Stock is
                        ' "1", and they use the van shown in lblVanNo.
                        If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                            Call Show_OnVan_Volume(Me.lblVanNo.Text)
                            Call SumVolume()
                        End If
                        ' Choosing a reference document sets the modified flag, as the
                        ' salesperson lookups do.
                        IsModified = True
                    End If
                End With
            End If
            frmLookup.Dispose()
            frmLookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnReqNoLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
        End Try
    End Sub

    Private Sub btnLookupRefDocNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnLookupRefDocNo.KeyDown
        ' F2 on the button moves focus to it and runs the same click handler.
        If e.KeyCode = Keys.F2 Then
            btnLookupRefDocNo.Focus()
            btnLookupRefDocNo.PerformClick()
        End If
    End Sub

    Private Sub btnLookupRefDocNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnLookupRefDocNo.KeyPress
    End Sub

    Private Sub btnLookupFromSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFromSales.Click
        Try
            Dim frmLookup As New frmLookupSales
            ' A cancelled lookup leaves txtFromSales as it was and returns focus to it. If the
            ' chosen salesperson number is empty, nothing else changes and IsModified stays as it
            ' was.
            If frmLookup.ShowDialog() = DialogResult.OK Then
                txtFromSales.Text = frmLookup.SalesNo
                If txtFromSales.TextLength > 0 Then
                    Call Show_SalesInfo_From(txtFromSales.Text, True)

                    If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                        ' The from-side recheck reads lblFromVanNo, while the to-side and
                        ' reference lookups read lblVanNo.
                        Call Show_OnVan_Volume(Me.lblFromVanNo.Text)
                        Call SumVolume()
                    End If
                    IsModified = True
                End If
            Else
                txtFromSales.Focus()
            End If
            frmLookup.Dispose()
            frmLookup.Close()
            frmLookup = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupFromSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Try
            Dim frmLookup As New frmLookupSales
            ' The lookup receives the current warehouse code before it is shown. The chosen number
            ' then fills the to-side salesperson through Show_SalesInfo and, when volume checking
            ' is on, refreshes the volume figures for lblVanNo.
            frmLookup.WarehouseCode = _Current_WHCode
            If frmLookup.ShowDialog() = DialogResult.OK Then
                txtSalesNo.Text = frmLookup.SalesNo
                If txtSalesNo.TextLength > 0 Then
                    Call Show_SalesInfo(txtSalesNo.Text, True)

                    If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                        Call Show_OnVan_Volume(Me.lblVanNo.Text)
                        Call SumVolume()
                    End If
                    IsModified = True
                End If
            Else
                txtSalesNo.Focus()
            End If
            frmLookup.Dispose()
            frmLookup.Close()
            frmLookup = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
