''' <summary>
''' A dialog for adding or editing one area record. Before showing it, the caller sets NewRow, and
''' for an edit also AreaCode. Load then either leaves the code box open for a new entry, or
''' disables it and fills the fields through Show_Area. Save checks the input, rejects duplicate
''' codes on new rows, writes through Add_Area or Edit_Area, and reports the outcome in
''' gUpdateStatus and DialogResult. IsModified records typing and region lookups, so FormClosing can
''' offer to save unsaved changes when the global exit-message setting is on.
''' </summary>
Public Class frmEntryArea
    Private _newrow As Boolean
    Private _areacode As String
    Dim RegionObj As New Region
    Dim AreaObj As New Area
    ''' <summary>
    ''' Filled by Show_Area in edit mode and reused as the record passed to Add_Area or Edit_Area,
    ''' so any fields the text boxes don't set keep the values loaded earlier.
    ''' </summary>
    Dim rArea As New Area.AreaType
    ''' <summary>
    ''' Set by character keys other than Enter and Esc, and by a region chosen through the lookup;
    ''' cleared at the end of Load and after a successful save.
    ''' </summary>
    Dim IsModified As Boolean

    ''' <summary>
    ''' Must be set before the form loads, because Load reads _newrow to choose between new-entry
    ''' and edit mode.
    ''' </summary>
    Friend WriteOnly Property NewRow() As Boolean
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    ''' <summary>
    ''' In edit mode this names the record to load; after a successful save it holds the saved code
    ''' for the caller to read back.
    ''' </summary>
    Friend Property AreaCode() As String
        Get
            AreaCode = _areacode
        End Get
        Set(ByVal value As String)
            _areacode = value
        End Set
    End Property

#Region " Form Function & Validation "

    Private Sub frmEntryArea_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The save prompt appears only when the global setting and IsModified are both True.
        If mDeclaration.Use_Exit_Message_Approved = True Then
            If IsModified = True Then
                Dim Msg As String
                Dim UpdateData As DialogResult

                Msg = "Do you want to save the changes?"
                UpdateData = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                If UpdateData = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                ElseIf UpdateData = Windows.Forms.DialogResult.Yes Then
                    ' If the save fails its checks or the store returns False, IsModified stays
                    ' True, so the close is cancelled and the edits stay on screen.
                    btnSave.PerformClick()
                    If IsModified = True Then e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmEntryArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F10 Then
            btnSave_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub frmEntryArea_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter (13) moves focus on by sending Tab, Esc (27) goes through the Close button, and
        ' any other character, Backspace included, marks the form as modified.
        If Asc(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then
            btnClose.PerformClick()
        Else
            IsModified = True
        End If
    End Sub

#End Region

#Region " Form Event "

    Private Sub frmEntryArea_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*")
        Set_Language(Me)
        txtAreaCode.Focus()
        ' In edit mode the code is the record's key, so its box is disabled, and focus lands on
        ' the description with its text selected for overwriting.
        If _newrow = False Then
            txtAreaCode.Enabled = False
            Show_Area()
            txtAreaDesc.Focus()
            txtAreaDesc.SelectAll()
        End If
        ' Reset last, so that closing without typing anything brings no save prompt.
        IsModified = False
    End Sub

#End Region

#Region " Subroutine & Function "

    Private Sub Show_Area()
        Try
            rArea = AreaObj.Get_Area(_areacode)
            ' The same three fields are copied into the text boxes whether or not IsRecord is set.
            If rArea.IsRecord = True Then
                txtAreaCode.Text = rArea.AreaCode
                txtAreaDesc.Text = rArea.AreaDesc
                txtRegionCode.Text = rArea.RegionCode
            Else
                txtAreaCode.Text = rArea.AreaCode
                txtAreaDesc.Text = rArea.AreaDesc
                txtRegionCode.Text = rArea.RegionCode
            End If
            ' Fills the region description label from the loaded region code.
            Show_Region(rArea.RegionCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Area", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub Show_Region(ByVal iRegionCode As String)
        Try
            lblRegionDesc.Text = RegionObj.GetRegionDesc(iRegionCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Region", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

#End Region

#Region " Buttons & Textboxs "

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Save runs its steps in this order: check for empty code or description, check for a
        ' duplicate code on new rows, write the record, then report. Any failed check exits with a
        ' message and leaves the form open.
        Dim Success As Boolean
        Dim Msg As String

        ' Check Data
        If txtAreaCode.Text = "" Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If txtAreaDesc.Text = "" Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If _newrow = True Then
            ' Only new rows are checked, since in edit mode the code box is disabled and the code
            ' can't change; any count above zero counts as a duplicate.
            If AreaObj.IsExist(txtAreaCode.Text) > 0 Then
                Msg = "Duplicate record."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Try
            With rArea
                .AreaCode = txtAreaCode.Text
                .AreaDesc = txtAreaDesc.Text
                .RegionCode = txtRegionCode.Text
            End With

            If _newrow = True Then
                Success = AreaObj.Add_Area(rArea)
            Else
                Success = AreaObj.Edit_Area(rArea)
            End If

            ' On success the form closes with OK and gUpdateStatus COMPLETE; on a False result no
            ' message is shown and focus returns to the code box.
            If Success = True Then
                _areacode = txtAreaCode.Text
                gUpdateStatus = UpdateRecord.COMPLETE
                Msg = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Cleared before DialogResult, which under Mono closes the modal form (and runs FormClosing) at once.
                IsModified = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                txtAreaCode.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Could not save region.!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAreaCode.Focus()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Even with a Cancel result, FormClosing still asks to save when there are unsaved
        ' changes, and choosing Cancel in that prompt keeps the form open.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnRegionLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegionLookup.Click
        Try
            Dim LookupScr As New frmLookup
            ' The Tag selects a region lookup and LookupFor passes the current code; on OK the
            ' chosen code is written back, its description is refreshed, and the form counts as
            ' modified.
            LookupScr.Tag = "Region"
            LookupScr.LookupFor = txtRegionCode.Text
            If LookupScr.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtRegionCode.Text = LookupScr.LookupSelected
                Show_Region(txtRegionCode.Text)
                IsModified = True
            End If
            LookupScr.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRegionLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Keydown & Press "

    Private Sub txtRegionCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRegionCode.KeyDown
        ' F2 opens the region lookup; marking the key handled keeps it from being processed
        ' further.
        If e.KeyCode = Windows.Forms.Keys.F2 Then
            e.Handled = True
            btnRegionLookup.PerformClick()
        End If
    End Sub

    Private Sub txtRegionCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRegionCode.KeyPress
        ' Enter in this box fetches and shows the description for the typed region code.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            lblRegionDesc.Text = RegionObj.GetRegionDesc(txtRegionCode.Text)
        ElseIf Asc(e.KeyChar) = 27 Then
            btnClose.PerformClick()
        Else
            IsModified = True
        End If
    End Sub

    Private Sub txtRegionCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRegionCode.TextChanged

    End Sub

#End Region

End Class
