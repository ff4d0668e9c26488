''' <summary>
''' Lets the user enter or edit one reason record of a given type. The caller sets ReasonType,
''' ReasonCode and NewRow before the form loads. On load, the form picks a title from the type and
''' fills the text boxes from the stored record. When editing, it also locks the code box. Saving
''' checks that both boxes are filled and rejects an existing type/code pair only for new rows. It
''' then writes through the same ReasonRec and sets DialogResult to OK on success.
''' </summary>
Public Class frmEntryReason
    Inherits QuaveLin.frmEntryMaster

    Private ReasonObj As New Reason
    ''' <summary>
    ''' One record instance is filled on load and reused on save, so only its type, code and
    ''' description are overwritten before Save_Reason.
    ''' </summary>
    Private ReasonRec As Reason.Reason_Record = New Reason.Reason_Record

    Private _newrow As Boolean
    Private _reasoncode, _reasontype As String

    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Public Property ReasonCode() As String
        Get
            Return _reasoncode
        End Get
        Set(ByVal Value As String)
            _reasoncode = Value
        End Set
    End Property

    Public Property ReasonType() As String
        Get
            Return _reasontype
        End Get
        Set(ByVal Value As String)
            _reasontype = Value
        End Set
    End Property

    Private Sub Show_Reason_Data()
        ' ################################################################
        ' Purpose       : To show the reason record that have been saved
        '                 into table.
        ' Accept        : _reason code & type
        ' Return        : -
        ' ################################################################
        Try
            ' This runs for new rows too, so the boxes show whatever Get_Reason leaves in
            ' ReasonRec for the given code.
            ReasonObj.Get_Reason(ReasonRec, _reasontype, _reasoncode)
            With ReasonRec
                txtReasonCode.Text = .ReasonCode
                txtReasonDesc.Text = .ReasonDesc
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Reason_Data", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub FormEntryReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ClearDataInForm(Me, "lb*")

        ' _reasontype must be set before Load, because ToUpper on Nothing throws. "v" and "V" both
        ' give the non-visit title, and any other type keeps the existing title.
        Select Case _reasontype.ToUpper()
            Case "V" : Me.Text = "Reason To Non-Visit"
            Case "M" : Me.Text = "Reason To not selling the Must Sell Product"
        End Select
        ' This runs after the title is chosen, so Set_Language sees the type-specific title.
        LanguageRM.Set_Language(Me)

        txtReasonType.Text = _reasontype.ToUpper()
        Call Show_Reason_Data()
        ' Type and code identify the record, so editing keeps the code fixed to the one that was
        ' loaded.
        If Not _newrow Then
            txtReasonCode.Enabled = False
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim tMsg As String
        If txtReasonCode.Text = "" Then
            tMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(tMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtReasonCode.Focus()
            Exit Sub
        End If
        If txtReasonDesc.Text = "" Then
            tMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(tMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtReasonDesc.Focus()
            Exit Sub
        End If

        ' The duplicate check is needed only for new rows, because an edit cannot change the code.
        If _newrow Then
            If ReasonObj.IsExist(txtReasonType.Text.Trim(), txtReasonCode.Text.Trim()) Then
                tMsg = "Duplicate record."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(tMsg), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Try
            With ReasonRec
                .ReasonType = txtReasonType.Text.Trim()
                .ReasonCode = txtReasonCode.Text.Trim()
                .ReasonDesc = txtReasonDesc.Text.Trim()
                If ReasonObj.Save_Reason(ReasonRec) Then
                    ' The property now reports the saved code as typed, untrimmed, while the
                    ' record holds the trimmed value.
                    _reasoncode = txtReasonCode.Text

                    ' The global status lets the caller know a save finished.
                    gUpdateStatus = UpdateRecord.COMPLETE
                    tMsg = "The data have been successfully saved."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(tMsg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Me.IsModified = False
                    Me.DialogResult = DialogResult.OK
                Else
                    ' A False return shows no message here; only focus moves.
                    txtReasonCode.Focus()
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Could not save reason!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtReasonCode.Focus()
        End Try
    End Sub

    Private Sub FormEntryReason_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Going through PerformClick means F10 runs the same validation and save path as the
        ' button.
        If e.KeyCode = Keys.F10 Then
            e.Handled = True
            btnSave.PerformClick()
        End If
    End Sub
End Class
