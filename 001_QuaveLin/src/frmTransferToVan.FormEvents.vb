' Drives a Windows Forms screen for a van transfer document. Load resets the screen, reads
' permissions for the signed-in group and task, and then reads system config that decides which
' panels are shown. The user picks a reference request document through a lookup dialog, and its
' products are then loaded into the detail grid. The shared flags IsModified, NewDocument,
' LoadedForm and IsLoading tie the handlers together: IsModified decides whether closing asks to
' save, and IsLoading blocks a second lookup while one is open.
Imports C1.Win.C1FlexGrid
Imports Newtonsoft.Json
Imports System.Management
Imports System.Math
Imports C1.Win.C1Input
Imports System.Threading
Imports GemBox.Spreadsheet
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.Odbc
Partial Public Class frmTransferToVan
    Inherits System.Windows.Forms.Form


#Region "Constants Variable"


#End Region

#Region "Properties"
#End Region

    ''' <summary>
    ''' Write-only; the value is stored in _GroupID and used by Set_Permission for the permission
    ''' lookup, so it must be set before the form loads.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, but Set_Permission overwrites _TaskID with the value taken from the form
    ''' caption, so a value set here does not survive Load.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

#Region "Control Event"

    ''' <summary>
    ''' The prompt appears only when exit messages are turned on and something was changed. Yes
    ''' saves through Update_Transaction and keeps the form open if that save returns False, so
    ''' edits are not lost. No closes without saving. Cancel keeps the form open.
    ''' </summary>
    Private Sub frmTransferToVan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim _dlgRes As Windows.Forms.DialogResult

        If Use_Exit_Message_Approved = True And IsModified = True Then
            _dlgRes = MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to save the changes?"), Text, MessageBoxButtons.YesNoCancel, Windows.Forms.MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            Select Case _dlgRes
                Case Windows.Forms.DialogResult.Yes
                    If Update_Transaction() = False Then e.Cancel = True

                Case Windows.Forms.DialogResult.No
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Enter is turned into Tab, so pressing Enter moves focus to the next control like a
    ''' data-entry form.
    ''' </summary>
    Private Sub frmTransferToVan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True : SendKeys.Send("{TAB}")
        End Select
    End Sub


    ''' <summary>
    ''' Any character typed while the form receives the key counts as a change, which later triggers
    ''' the save prompt on closing.
    ''' </summary>
    Private Sub frmTransferToVan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        IsModified = True
    End Sub

    ''' <summary>
    ''' Clear_Screen must run before Load_SystemConfig: it hides the transporter panel, and the
    ''' config step then shows it again when Use_Transporter is "1". LoadedForm is set only after
    ''' every setup step has finished.
    ''' </summary>
    Private Sub frmTransferToVan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)
        Clear_Screen()
        DetailGrid.Styles.Highlight.TextAlign = TextAlignEnum.GeneralCenter

        frmLookupProduct.ProdCategory = ""
        Set_Permission()
        Load_SystemConfig()
        Set_Transfer_Suggestion()
        LoadedForm = True

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Private Routines"

    ''' <summary>
    ''' The task ID comes from the caption text before the first dot. For a caption "X1.Name [Y]",
    ''' TaskID is "X1", MainMenu is "X" and ScreenName is "X1.Name ". An empty caption makes
    ''' Substring throw, and the Catch block shows that error.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            Dim _MainMenu As String = Me.Text.Split(".")(0)

            With CurrentTask
                .MainMenu = _MainMenu.Substring(0, 1)
                .TaskID = _MainMenu
                _TaskID = .TaskID
                .ScreenName = Me.Text.Split("[")(0)
                .ChangeData = ""
            End With

            ' The form-open action is logged before permissions are fetched. The logged task is
            ' the one just taken from the caption.
            Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

            If rGroupPermission.Approved = RecordPermission.Allow Then
                Select Case Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                    Case Else
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                End Select
            Else
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both values are kept in fields for later use. Use_43Transfer_Enable_WH is read again when a
    ''' reference document is picked.
    ''' </summary>
    Private Sub Load_SystemConfig()
        Try

            Use_43Transfer_Enable_WH = SysConfObj.Get_SystemConfig_Value1("Use_43Transfer_Enable_WH")
            Use_Transporter = SysConfObj.Get_SystemConfig_Value1("Use_Transporter")
            ' Only the exact string "1" shows the transporter panel. Any other value hides and
            ' disables it.
            If Use_Transporter.Equals("1") Then
                pnlTransporter.Enabled = True
                pnlTransporter.Visible = True
            Else
                pnlTransporter.Enabled = False
                pnlTransporter.Visible = False
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Load_SystemConfig")
        End Try
    End Sub


    Private Sub Set_Transfer_Suggestion()
        Try
            ' The value is stored, but the suggestion button is hidden and disabled whatever the
            ' value is.
            Use_Transfer_Suggestion = SysConfObj.Get_SystemConfig_Value1("Use_Transfer_Suggestion")
            btnSuggestion.Enabled = False
            btnSuggestion.Visible = False
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Set_Transfer_Suggestion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' This reset is used on load. Unlike Create_NewDoc, it also hides the transporter panel and
    ''' empties the transporter, province and warehouse code boxes.
    ''' </summary>
    Private Sub Clear_Screen()
        IsModified = False
        ' Clears form controls whose names match the "lb*" pattern; the labels after this are then
        ' set to their new-document defaults.
        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()

        NewDocument = True
        lblDocNo.Text = "New Document"
        dtDocDate.Value = Today
        dtRefDocDate.Value = Today
        lblUpdateStk.Text = "No"
        lblLastModified.Text = ""
        lblDocStatus.Text = ShowDocStatusDesc("N"c)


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
        btnSuggestion.Enabled = True
        pnlTransporter.Enabled = False
        pnlTransporter.Visible = False
        txtTransporterCode.Text = ""
        txtProvinceCode.Text = ""
        txtWHCode.Text = ""
        pnlRef.Enabled = True
        pnlWarehouse.Enabled = True
        pnlSales.Enabled = True

        gbProduct.Enabled = True
        btnApproved.Enabled = False
        btnApproved.Visible = False

        _Edit_ItemCode = ""
        txtWarehouse.Focus()

    End Sub

    ''' <summary>
    ''' Keeps row 0 and the last row and removes every row between them. For example, a grid of 5
    ''' rows loses rows 1 to 3. The grid must have at least two rows.
    ''' </summary>
    Private Sub ClearDetailGrid()
        DetailGrid.Rows.RemoveRange(1, DetailGrid.Rows.Count - 2)
    End Sub

    ''' <summary>
    ''' Exits before changing anything when the group lacks create permission. LoadedForm is False
    ''' during the reset, so code that checks it sees the form as not ready.
    ''' </summary>
    Friend Sub Create_NewDoc()
        LoadedForm = False
        If rGroupPermission.Created <> RecordPermission.Allow Then Call Show_MSG_Permission() : Exit Sub

        IsModified = False
        ClearDataInForm(Me, "lb*")
        ClearDetailGrid()

        NewDocument = True
        lblDocNo.Text = "New Document"
        dtDocDate.Value = Today
        dtRefDocDate.Value = Today
        lblUpdateStk.Text = "No"
        lblLastModified.Text = ""
        lblDocStatus.Text = ShowDocStatusDesc("N"c)
        ' Re-enables the request group box, which Clear_Screen does not touch.
        gbReqeust.Enabled = True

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
        btnSuggestion.Enabled = True
        pnlRef.Enabled = True
        pnlWarehouse.Enabled = True
        pnlSales.Enabled = True
        btnApproved.Enabled = False
        btnApproved.Visible = False

        _Edit_ItemCode = ""

        LoadedForm = True
        txtWarehouse.Focus()
        ' Cleared again at the end so the new document starts unmodified even if a step above
        ' marked it changed.
        IsModified = False
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

    End Sub

    ''' <summary>
    ''' IsLoading guards against re-entry, so a second click or F2 while the dialog is open does
    ''' nothing.
    ''' </summary>
    Private Sub btnLookupRefDocNo_Click(sender As Object, e As EventArgs) Handles btnLookupRefDocNo.Click
        If IsLoading = True Then Exit Sub
        IsLoading = True

        Dim _frmLookupDoc As frmLookupDoc = Nothing

        Try
            _frmLookupDoc = New frmLookupDoc

            If _frmLookupDoc.ShowDialog = Windows.Forms.DialogResult.OK Then

                With _frmLookupDoc
                    txtRefDocNo.Text = .DocNo

                    ' An empty document number from the dialog leaves the form unchanged.
                    ' Otherwise the reference panel is locked after the products load, so the
                    ' source document cannot be switched.
                    If txtRefDocNo.TextLength > 0 Then
                        DisplayRequestProduct(txtRefDocNo.Text)
                        pnlRef.Enabled = False

                        ' When Use_43Transfer_Enable_WH is "1", the warehouse and sales panels
                        ' stay editable after a reference is chosen. Any other value locks them.
                        If Use_43Transfer_Enable_WH.Equals("1") Then
                            pnlWarehouse.Enabled = True
                            pnlSales.Enabled = True
                        Else
                            pnlWarehouse.Enabled = False
                            pnlSales.Enabled = False
                        End If


                        ' Volume totals are recalculated for the van shown in lblVanNo only when
                        ' volume stock checking is turned on.
                        If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                            Show_OnVan_Volume(Me.lblVanNo.Text)
                            Call SumVolume()
                        End If

                        IsModified = True

                    End If
                End With
            End If

            _frmLookupDoc.Dispose()
            _frmLookupDoc.Close()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "btnReqNoLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If _frmLookupDoc IsNot Nothing Then _frmLookupDoc.Dispose()
        End Try

        ' The flag is reset after the Try block, so it is also cleared after an error.
        IsLoading = False
    End Sub


    ''' <summary>
    ''' F2 on the button opens the lookup, just like a click.
    ''' </summary>
    Private Sub btnLookupRefDocNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnLookupRefDocNo.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                btnLookupRefDocNo.Focus()
                btnLookupRefDocNo.PerformClick()
        End Select
    End Sub

    Private Sub btnLookupRefDocNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnLookupRefDocNo.KeyPress
        ' Enter (character 13) loads the typed reference number, but only for a new document with
        ' a non-blank number. If the load fails, focus goes back to the reference number with its
        ' text selected so it can be retyped. If it succeeds, focus moves on to item entry.
        If Asc(e.KeyChar) = 13 And NewDocument = True Then
            If txtRefDocNo.Text.Trim <> "" Then
                If DisplayRequestProduct(txtRefDocNo.Text) = False Then
                    txtRefDocNo.Focus()
                    txtRefDocNo.SelectAll()
                Else
                    txtItemCode.Focus()
                End If
            End If
        End If
    End Sub

#End Region


End Class
