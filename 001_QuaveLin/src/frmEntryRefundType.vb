''' <summary>
''' A Windows Forms dialog that adds or edits one refund type record made of a code, a description
''' and a three-way flag stored as 1, 0 or -1. Before showing the form, the caller sets NewRow and,
''' for an edit, RTypeCode. On load the form locks the code box and fills the fields through
''' ShowData. Save checks the inputs, rejects a code that already exists when adding, and passes a
''' filled structure to the RefundType object's add or edit call. Key presses and radio changes set
''' IsModified, which FormClosing reads to offer a save before the form closes.
''' </summary>
Public Class frmEntryRefundType

    Dim RTypeObj As New RefundType
    Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property
    Property RTypeCode() As String
        Get
            Return _rtypecode
        End Get
        Set(ByVal Value As String)
            _rtypecode = Value
        End Set
    End Property
    Dim _newrow As Boolean
    Dim _rtypecode As String

    ''' <summary>
    ''' Key presses and radio changes set this flag. It is cleared at the end of Load and after a
    ''' successful save.
    ''' </summary>
    Private IsModified As Boolean

    Private Sub ShowData()
        Dim dsResult As New DataSet
        dsResult = RTypeObj.GetRefundTypeByCode(_rtypecode)

        ' If the code matches no row, the fields keep the values they had after clearing.
        If dsResult.Tables(0).Rows.Count > 0 Then
            With dsResult.Tables(0).Rows(0)
                txtCode.Text = .Item("RTypeCode")
                txtDesc.Text = .Item("RTypeDesc")

                ' Any IsIncrement value other than 1 or 0 selects the decrement option, which
                ' matches the -1 that UpdateRefundType writes for it.
                If .Item("IsIncrement") = 1 Then
                    RadioIncrement.Checked = True
                ElseIf .Item("IsIncrement") = 0 Then
                    RadioNoIncrement.Checked = True
                Else
                    RadioDecrement.Checked = True
                End If
            End With
        End If
    End Sub

    Private Sub frmEntryRefundType_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Use_Exit_Message_Approved = True Then
            If IsModified = True Then
                Dim dlgres As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                If dlgres = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                Else
                    ' When the user answers Yes, the form saves and then checks IsModified again.
                    ' It is still True if validation stopped the save or the save threw, so the
                    ' close is cancelled and the edits are kept. A No answer closes the form
                    ' without saving.
                    If dlgres = Windows.Forms.DialogResult.Yes Then
                        Call btnSave.PerformClick()
                        If IsModified = True Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub frmEntryRefundType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ClearDataInForm(Me, "lb*")
        Call Set_Language(Me)

        ' When editing, the code box is locked, since the code is the value that identifies the
        ' record being edited.
        If _newrow = False Then
            txtCode.Enabled = False
            ShowData()
        End If
        ' This reset comes after ShowData because setting a radio button raises CheckedChanged,
        ' which would otherwise mark the untouched form as modified.
        IsModified = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub UpdateRefundType(ByVal CreateNew As Boolean, Optional ByVal iCriteria As String = "xxx")
        Try
            Dim iRefundType As RefundType.RefundTypeType
            With iRefundType
                .RTypeCode = txtCode.Text
                .RTypeDesc = txtDesc.Text
                If Me.RadioIncrement.Checked = True Then
                    .IsIncrement = 1
                ElseIf Me.RadioNoIncrement.Checked = True Then
                    .IsIncrement = 0
                Else
                    .IsIncrement = -1
                End If
            End With


            If CreateNew = True Then
                'Add
                RTypeObj.AddRefundType(iRefundType)

            Else
                'Edit
                RTypeObj.EditRefundType(iRefundType)
            End If

            ' The form keeps the saved code, so after an add the caller can read the new code
            ' through RTypeCode.
            Me._rtypecode = txtCode.Text

            gUpdateStatus = UpdateRecord.COMPLETE
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            IsModified = False
            ' Setting DialogResult to OK closes a form that was shown modally.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            gUpdateStatus = UpdateRecord.FAIL
            txtCode.Focus()
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
            Exit Sub
        End If

        If txtDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtDesc.Focus()
            Exit Sub
        End If

        ' The duplicate check runs only for new rows, because an edit keeps its existing, locked
        ' code.
        If _newrow = True Then
            If RTypeObj.Exist_RefundType(txtCode.Text) = True Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The refund type has been used.") + vbCrLf + CSQ(txtCode.Text), "ExistRefundType", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If


        If _newrow Then
            Call UpdateRefundType(True)
        Else
            Call UpdateRefundType(False, gCriteria)
        End If

    End Sub

    Private Sub frmEntryRefundType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter (13) moves to the next control as Tab would, Esc (27) acts as Close, and any other
        ' character marks the form as modified.
        If Asc(e.KeyChar) = 13 Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then
            Call btnClose_Click(Me, System.EventArgs.Empty)
        Else
            IsModified = True
        End If
    End Sub

    Private Sub frmEntryRefundType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F10 runs the same validation and save as the Save button.
        If e.KeyCode = Keys.F10 Then
            Call btnSave_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub RadioIncrement_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioIncrement.CheckedChanged, RadioNoIncrement.CheckedChanged, RadioDecrement.CheckedChanged
        IsModified = True
    End Sub

End Class
