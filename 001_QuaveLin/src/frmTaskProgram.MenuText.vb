' Reacts to the Created, Modified, Deleted and Approved checkboxes of permission rows 05 and 08 on
' the task program form, and rewrites a menu caption with looked-up text. Each handler does
' nothing until blnLoaded is True. Created, Modified and Deleted all route to CheckBox_Permission,
' and Approved routes to CheckBox_Approved_Permission. Both receive the row's four boxes in the
' order Approved, Created, Modified, Deleted. Row 08 also has a Viewed box whose state is copied
' onto the current tree node.
Option Strict Off
Option Explicit On

Partial Public Class frmTaskProgram
    Inherits System.Windows.Forms.Form
    Private Sub chbCreated5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbCreated05.CheckedChanged
        ' This guard appears in every handler here; without it, Checked values set before
        ' blnLoaded turns True would run the permission routines.
        If blnLoaded = False Then Exit Sub
        Try
            ' The Created, Modified and Deleted handlers of row 05 make this identical call, so
            ' the routine sees the whole row whichever box changed; keep the argument order the
            ' same in every handler.
            CheckBox_Permission(Me.chbApproved05, Me.chbCreated05, Me.chbModified05, Me.chbDeleted05)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbCreated5", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chbModified5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbModified05.CheckedChanged
        If blnLoaded = False Then Exit Sub
        Try
            CheckBox_Permission(Me.chbApproved05, Me.chbCreated05, Me.chbModified05, Me.chbDeleted05)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbModified5", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chbDeleted5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbDeleted05.CheckedChanged
        If blnLoaded = False Then Exit Sub
        Try

            CheckBox_Permission(Me.chbApproved05, Me.chbCreated05, Me.chbModified05, Me.chbDeleted05)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbDeleted5", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chbApproved5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbApproved05.CheckedChanged
        If blnLoaded = False Then Exit Sub
        Try
            ' Approved gets its own routine rather than CheckBox_Permission. An error from either
            ' routine is shown in a message box titled with the handler's checkbox name and is not
            ' passed on.
            CheckBox_Approved_Permission(Me.chbApproved05, Me.chbCreated05, Me.chbModified05, Me.chbDeleted05)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbApproved5", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chbViewed8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbViewed08.CheckedChanged
        If blnLoaded = False Then Exit Sub
        Try
            ' With no node selected, the Viewed box changes nothing; otherwise the node's check
            ' state follows the box.
            If _CurrentNode Is Nothing Then Exit Sub
            _CurrentNode.Checked = Me.chbViewed08.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbViewed8", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    Private Sub chbCreated8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbCreated08.CheckedChanged
        If blnLoaded = False Then Exit Sub
        Try
            CheckBox_Permission(Me.chbApproved08, Me.chbCreated08, Me.chbModified08, Me.chbDeleted08)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbCreated8", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chbModified8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbModified08.CheckedChanged
        If blnLoaded = False Then Exit Sub
        Try
            CheckBox_Permission(Me.chbApproved08, Me.chbCreated08, Me.chbModified08, Me.chbDeleted08)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbModified8", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chbDeleted8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbDeleted08.CheckedChanged
        If blnLoaded = False Then Exit Sub
        Try
            CheckBox_Permission(Me.chbApproved08, Me.chbCreated08, Me.chbModified08, Me.chbDeleted08)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbDeleted8", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chbApproved8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbApproved08.CheckedChanged
        If blnLoaded = False Then Exit Sub
        Try
            CheckBox_Approved_Permission(Me.chbApproved08, Me.chbCreated08, Me.chbModified08, Me.chbDeleted08)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbApproved8", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Translates the word between the first dot and the first bracket of a caption and writes the
    ''' result back through the ByRef argument. For "A.Users [U]" the steps give "Users [U]", then
    ''' "Users ", then the key "Users". If RM.GetString returns non-empty text for that key, every
    ''' occurrence of "Users" in the caption is replaced by it. Only the segment up to a second dot
    ''' is used. A caption without a dot makes Split(".")(1) throw, and the empty Catch leaves the
    ''' caption unchanged; any lookup error does the same.
    ''' </summary>
    Private Sub Set_MenuText(ByRef menu_name As String)
        Try
            Dim text, menu_id As String
            menu_id = menu_name.Trim
            menu_id = menu_id.Split(".")(1).Trim
            menu_id = menu_id.Split("[")(0).Trim
            text = RM.GetString(menu_id.Trim)
            If CV.String(text) <> "" Then
                menu_name = menu_name.Replace(menu_id.Trim, text.Trim)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeGenerateData_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeGenerateData.AfterSelect
    End Sub


End Class
