''' <summary>
''' Edits one activity record, either new or the one named by ActCode, through an Activity object
''' that reads, checks and writes it. The caller sets NewRow and ActCode before the form loads, and
''' Load then locks the code box and fills both boxes for an existing record. Saving, from the
''' button or F10, checks both boxes, refuses a duplicate code for a new row, then adds or edits and
''' sets DialogResult to OK. IsModified ties the key handler, the save and the closing prompt
''' together.
''' </summary>
Public Class frmEntryActivity

#Region " Member "
    Private ActObj As New Activity
    Private _newrow As Boolean        ' Is New Row?
    Private _actcode As String
#End Region

#Region " Property "
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Public Property ActCode() As String
        Get
            Return _actcode
        End Get
        Set(ByVal Value As String)
            _actcode = Value
        End Set
    End Property
#End Region

#Region " Private Method "
    Private Sub ShowData()
        Dim curTbl As New DataTable
        ' An empty table, for example when the code is not found, leaves both boxes as they were.
        curTbl = ActObj.GetActivity(_actcode)

        ' Load values
        If curTbl.Rows.Count > 0 Then
            With curTbl.Rows(0)
                txtActCode.Text = .Item("ActCode")
                txtActDesc.Text = .Item("ActDesc")
            End With
        End If

    End Sub

#End Region

#Region " Form Event "
    Private IsModified As Boolean

    Private Sub frmEntryActivity_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the global setting allows it and a key was typed since the
        ' last successful save. Answering No falls through and lets the form close unsaved.
        If mDeclaration.Use_Exit_Message_Approved = True And IsModified = True Then
            Dim result As DialogResult

            result = MessageAlert.Show_NoHeader(Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Select Case result
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    ' PerformClick runs btnSave_Click before returning, so the check below sees
                    ' its outcome.
                    btnSave.PerformClick()
                    ' IsModified is still True only if the save stopped at validation or the
                    ' duplicate check, failed, or threw, so closing is cancelled to keep the user's input.
                    If IsModified = True Then
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub

    Private Sub frmEntryActivity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 calls the save handler directly, so it gets the same checks and result as the Save
        ' button.
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmEntryActivity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter moves focus to the next control instead of being typed, and Escape acts like
        ' Close. Any other character marks the form as changed.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = False
            btnClose_Click(Me, EventArgs.Empty)
        Else
            IsModified = True
        End If
    End Sub


    Private Sub frmEntryActivity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*") : Set_Language(Me)

        ' An existing record's code cannot be changed, so its box is locked before the stored
        ' values are shown.
        If _newrow = False Then
            txtActCode.Enabled = False
            ShowData()
        End If

    End Sub
#End Region

#Region " Button Command Event "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim ActDetail As Activity.ActType, bStatus As Boolean, sMessage As String

        ' Only the first empty box is reported and focused, code before description.
        If txtActCode.Text = "" Then
            sMessage = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(sMessage), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtActCode.Focus()
            Exit Sub
        ElseIf txtActDesc.Text = "" Then
            sMessage = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(sMessage), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtActDesc.Focus()
            Exit Sub
        End If

        ' Only new rows are checked, since an edit keeps its locked code. A count above zero means
        ' the code is already taken.
        If _newrow AndAlso ActObj.IsExist(txtActCode.Text) > 0 Then
            sMessage = "Duplicate record."
            MessageAlert.Show_NoHeader(Get_Language(sMessage), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            ActDetail.ActCode = txtActCode.Text
            ActDetail.ActDesc = txtActDesc.Text

            If _newrow Then
                ' A return above zero counts as success. Zero or less leaves the form open with
                ' focus on the code box and shows no message.
                bStatus = ActObj.AddActivity(ActDetail) > 0

            Else
                bStatus = ActObj.EditActivity(ActDetail) > 0

            End If

            If bStatus Then
                ' Cleared only here. The early exits, a failed save and the Catch leave IsModified
                ' set, and the closing prompt relies on that.
                IsModified = False
                ' gUpdateStatus is shared with code outside this form and records that a row was
                ' written.
                _actcode = txtActCode.Text
                gUpdateStatus = UpdateRecord.COMPLETE
                sMessage = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(Get_Language_ExactData(sMessage), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.DialogResult = DialogResult.OK
            Else
                txtActCode.Focus()
            End If
        Catch ex As Exception
            MessageAlert.Show_Error("Could not save activity!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtActCode.Focus()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting DialogResult closes a modal form, which still goes through the FormClosing
        ' prompt when changes are pending.
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region

End Class
