''' <summary>
''' Provides a modal dialog that adds or edits one unit record, made of a code and a name. Callers
''' set NewRow and, when editing, UnitCode before showing it. Load then locks the code box and fills
''' both fields through ShowData. Typing marks the form as modified, Enter moves focus, F10 saves
''' and Escape cancels. btnSave_Click validates the input, checks for duplicates, writes through
''' UnitObj, then sets gUpdateStatus and DialogResult, while FormClosing offers to save unsaved
''' edits.
''' </summary>
Public Class frmEntryUnit

#Region " PROPERTIES "

    'If true action is add new record, if false action edit record
    Dim _newrow As Boolean
    ''' <summary>
    ''' Must be set before the form loads, because Load and btnSave_Click both read it to choose
    ''' between insert and update.
    ''' </summary>
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Dim _unitcode As String
    ''' <summary>
    ''' When editing, this is the key ShowData looks up. After a successful save it holds the saved
    ''' code, so the caller can read it back.
    ''' </summary>
    Public Property UnitCode() As String
        Get
            Return _unitcode
        End Get
        Set(ByVal value As String)
            _unitcode = value
        End Set
    End Property

#End Region

#Region " LOCAL VARIABLES "

    Dim UnitObj As New Unit
    ''' <summary>
    ''' Set by any typed character other than Enter or Escape, and cleared only after a successful
    ''' save. FormClosing reads it to decide whether to prompt.
    ''' </summary>
    Dim IsModified As Boolean

#End Region

#Region " LOCAL SUB & FUNCTION "

    Private Sub ClearInput()
        txtUnitCode.Text = ""
        txtUnitName.Text = ""
    End Sub

    Private Sub ShowData()
        Dim dst As New DataSet
        dst = UnitObj.GetUnit(_unitcode)

        ' Only the first matching row is used. If nothing matches, the boxes stay empty as
        ' ClearInput left them.
        If dst.Tables(0).Rows.Count > 0 Then
            Dim dbrow As DataRow = dst.Tables(0).Rows(0)
            txtUnitCode.Text = dbrow("UnitCode")
            txtUnitName.Text = dbrow("UnitName")
        End If
    End Sub

#End Region

#Region " EVENTS "

    Private Sub frmEntryUnit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved = True Then
            If IsModified = True Then
                Dim result As DialogResult
                    result = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                If result = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    ' The save runs synchronously here. If validation or the write fails,
                    ' IsModified stays True and the close is cancelled, so the edits are kept.
                    btnSave.PerformClick()
                    If IsModified = True Then
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub frmEntryUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Call LanguageRM.Set_Language(Me)

        ClearInput()
        ' In edit mode the code identifies the record and cannot be changed, so EditUnit receives
        ' the same code that was loaded.
        If _newrow = False Then
            txtUnitCode.Enabled = False
            ShowData()
        End If
    End Sub


    Private Sub frmEntryUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F10
                e.Handled = True
                btnSave_Click(Me, System.EventArgs.Empty)
        End Select
    End Sub

    Private Sub frmEntryUnit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The character code is compared to the Keys values: Enter is 13 in both and Escape is 27
        ' in both.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = False
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = False
            btnClose_Click(Me, System.EventArgs.Empty)
        Else
            ' Every other character, Backspace included, counts as an edit.
            IsModified = True
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim dbrow As New Unit.UnitType
        Dim retval As Boolean

        If txtUnitCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtUnitCode.Focus()
            Exit Sub
        End If

        If txtUnitName.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtUnitName.Focus()
            Exit Sub
        End If

        If _newrow = True Then
            ' Duplicates are checked only for new rows, because an edited row keeps its locked
            ' code.
            If UnitObj.IsExist(txtUnitCode.Text) > 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Try
            dbrow.UnitCode = txtUnitCode.Text
            dbrow.UnitName = txtUnitName.Text

            If _newrow = True Then
                ' A count above zero counts as success. A result of zero shows no message and only
                ' returns focus to the code box.
                retval = UnitObj.AddUnit(dbrow) > 0
            Else
                retval = UnitObj.EditUnit(dbrow) > 0
            End If

            If retval = True Then
                _unitcode = txtUnitCode.Text
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Cleared before DialogResult, which under Mono closes the modal form (and runs FormClosing) at once.
                IsModified = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                txtUnitCode.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Could not save Unit" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUnitCode.Focus()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Tells the caller that nothing was saved. Setting DialogResult closes the modal form,
        ' which runs FormClosing, and that may still prompt to save.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

End Class
