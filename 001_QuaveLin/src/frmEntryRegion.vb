' Provides a dialog for adding or editing one region record with a code and a description. The
' caller sets NewRow and, when editing, RegionCode before showing the form. Load then either
' leaves the code editable or fetches the stored record through the Region object. Save validates
' the fields, writes through that object and closes the dialog with OK. IsModified ties together
' the key handling, save and closing logic, so that unsaved edits trigger a prompt on exit.
Imports System.Data.SqlClient
Public Class frmEntryRegion

    Private _newrow As Boolean
    Private _regioncode As String
    Private RegionObj As New Region
    Private rRegion As New Region.RegionType
    Private IsModified As Boolean

    Friend WriteOnly Property NewRow() As Boolean
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Friend Property RegionCode() As String
        Get
            Return _regioncode
        End Get
        Set(ByVal value As String)
            _regioncode = value
        End Set
    End Property

    Private Sub frmEntryRegion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the exit-message option is on and a key has marked the form
        ' changed.
        If Use_Exit_Message_Approved And IsModified Then
            Dim result As DialogResult
            result = MessageAlert.Show_NoHeader(Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf result = Windows.Forms.DialogResult.Yes Then
                ' Reuses the save handler; a successful save clears IsModified, so a failed
                ' validation or write leaves it True and the close is cancelled.
                btnSave.PerformClick()
                If IsModified Then
                    e.Cancel = True
                End If 'สำเร็จหรือไม่
            End If 'ยืนยัน Yes / No หรือ Cancel
        End If 'MessageAlert
    End Sub 'จบฟอร์มปิด

    Private Sub frmEntryRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F10 Then
            ' Calls the handler directly, so F10 saves without the button having focus.
            btnSave_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub frmEntryRegion_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Enter moves to the next control rather than submitting.
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then 'กรณี Esc
            btnClose.PerformClick()
        Else
            ' Any other character key counts as an edit, even if it does not change any text.
            IsModified = True
        End If
    End Sub

    Private Sub frmEntryRegion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*")
        Set_Language(Me)

        txtRegionCode.Focus()
        If _newrow = True Then
        Else
            ' In edit mode the code is the lookup key used by Show_Region, so it stays fixed; this
            ' is also why the duplicate check in save runs only for new rows.
            txtRegionCode.Enabled = False  'disable Region code textbox
            Show_Region()
            txtRegionName.Focus()
            txtRegionName.SelectAll()
        End If
    End Sub

    Private Sub Show_Region()
        Try
            ' The textboxes are filled from whatever record Get_Region returns for the code the
            ' caller set.
            rRegion = RegionObj.Get_Region(_regioncode)
            If rRegion.IsRecord Then
                txtRegionCode.Text = rRegion.RegionCode
                txtRegionName.Text = rRegion.RegionDesc
            Else
                txtRegionCode.Text = rRegion.RegionCode
                txtRegionName.Text = rRegion.RegionDesc
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Region", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Each empty field stops the save at the first failure and moves focus there, so the user
        ' fixes one field at a time.
        If txtRegionCode.Text = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRegionCode.Focus()
            Exit Sub
        End If

        If txtRegionName.Text = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRegionName.Focus()
            Exit Sub
        End If

        If _newrow Then
            ' Any count above zero for this code blocks the insert.
            If RegionObj.IsExist(txtRegionCode.Text) > 0 Then
                MessageAlert.Show_NoHeader(Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Try
            ' In edit mode rRegion still holds the record loaded by Show_Region, so only these two
            ' fields are overwritten before EditRegion.
            With rRegion
                .RegionCode = txtRegionCode.Text
                .RegionDesc = txtRegionName.Text
            End With

            Dim result As Boolean
            If _newrow Then
                ' Only a return above 0 counts as saved.
                result = RegionObj.AddRegion(rRegion) > 0
            Else
                result = RegionObj.EditRegion(rRegion) > 0
            End If

            If result Then
                ' Stores the saved code so the caller can read it back through RegionCode.
                _regioncode = txtRegionCode.Text
                gUpdateStatus = UpdateRecord.COMPLETE 'บันทึกเรียบร้อย
                MessageAlert.Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Clearing the flag before setting DialogResult keeps the closing handler from
                ' prompting again when the dialog closes.
                IsModified = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                txtRegionCode.Focus()
            End If

        Catch ex As Exception
            MessageBox.Show("Could not save region.!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRegionCode.Focus()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting DialogResult closes the dialog, and the closing handler may still ask to save
        ' pending edits.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
