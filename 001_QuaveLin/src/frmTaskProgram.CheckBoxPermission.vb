' Connects the security tab's permission check boxes and per-group update buttons to shared form
' state. Each group is a set of Approved, Created, Modified, Deleted, Viewed and Printed boxes
' whose control names end in a two-digit suffix. Update buttons pass a group's boxes, together
' with _CurrentNode, to Update_TaskPermission. The check-box handlers either copy the Viewed state
' onto _CurrentNode or set IsModified. Switching tabs clears _CurrentNode and resets groups 01 to
' 09, so the Viewed handlers check for a missing node, and every check-box handler acts only while
' blnLoaded is True.
Imports Microsoft.Win32
Imports System.Security.Cryptography

Partial Public Class frmTaskProgram
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler is bound to btnUpdate02 even though its name says 3. The suffix on the Handles
    ''' clause and on the check boxes decides which group is saved, so keep them aligned when
    ''' copying these handlers.
    ''' </summary>
    Private Sub btnUpdate3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate02.Click
        Try
            ' The node passed is whatever is current at click time. Right after a tab switch
            ' _CurrentNode is Nothing, and that is what Update_TaskPermission then receives. The
            ' boxes always go in the order Approved, Created, Modified, Deleted, Viewed, Printed.
            Update_TaskPermission(_CurrentNode, chbApproved02, chbCreated02, chbModified02, chbDeleted02, chbViewed02, chbPrinted02)
        Catch ex As Exception
            ' The caption names the handler, not the button, so a group-02 failure shows as
            ' btnUpdate3.
            MessageBox.Show(ex.Message, "btnUpdate3", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for group 04: btnUpdate04 saves the 04 boxes for the current node.
    ''' </summary>
    Private Sub btnUpdate4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate04.Click
        Try
            Update_TaskPermission(_CurrentNode, chbApproved04, chbCreated04, chbModified04, chbDeleted04, chbViewed04, chbPrinted04)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnUpdate4", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for group 05.
    ''' </summary>
    Private Sub btnUpdate5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate05.Click
        Try
            Update_TaskPermission(_CurrentNode, chbApproved05, chbCreated05, chbModified05, chbDeleted05, chbViewed05, chbPrinted05)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnUpdate5", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for group 08.
    ''' </summary>
    Private Sub btnUpdate8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate08.Click
        Try
            Update_TaskPermission(_CurrentNode, chbApproved08, chbCreated08, chbModified08, chbDeleted08, chbViewed08, chbPrinted08)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnUpdate8", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler is bound to btnUpdate03 and saves the 03 boxes, despite the 6 in its name.
    ''' </summary>
    Private Sub btnUpdate6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate03.Click
        Try
            Update_TaskPermission(_CurrentNode, chbApproved03, chbCreated03, chbModified03, chbDeleted03, chbViewed03, chbPrinted03)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnUpdate6", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the security panel whenever the selected tab changes, so no group stays editable for
    ''' the node of the previous tab. If any step throws, the reset stops at that step with no
    ''' message, and later groups keep their previous state.
    ''' </summary>
    Private Sub tabSecurity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabSecurity.SelectedIndexChanged
        Try
            ' Cleared first so that the update buttons and Viewed handlers no longer act on the
            ' old tab's node. The Viewed handlers test for Nothing before writing to it.
            _CurrentNode = Nothing

            ' Groups 01 through 09 are disabled one call at a time by suffix string. Group 10 is
            ' not touched here and keeps whatever state it had.
            Enable_Permission("01", False)
            Enable_Permission("02", False)
            Enable_Permission("03", False)
            Enable_Permission("04", False)
            Enable_Permission("05", False)
            Enable_Permission("06", False)
            Enable_Permission("07", False)
            Enable_Permission("08", False)
            Enable_Permission("09", False)

            ' Approved is hidden for groups 01 to 09. The *_Permission helpers change Approved
            ' only while it is Visible, so a hidden Approved box keeps its Enabled value until
            ' something shows it again.
            Visible_Approved("01", False)
            Visible_Approved("02", False)
            Visible_Approved("03", False)
            Visible_Approved("04", False)
            Visible_Approved("05", False)
            Visible_Approved("06", False)
            Visible_Approved("07", False)
            Visible_Approved("08", False)
            Visible_Approved("09", False)

            ' Printed is hidden for the same nine groups. Nothing in this file shows Printed boxes
            ' again.
            Visible_Printed("01", False)
            Visible_Printed("02", False)
            Visible_Printed("03", False)
            Visible_Printed("04", False)
            Visible_Printed("05", False)
            Visible_Printed("06", False)
            Visible_Printed("07", False)
            Visible_Printed("08", False)
            Visible_Printed("09", False)
        Catch ex As Exception

        End Try
    End Sub

#Region " Check Box Permission"
    ''' <summary>
    ''' Whatever the four boxes hold, this method's only effect is to set IsModified to True. The
    ''' Created, Modified and Deleted handlers of each group call it with that group's boxes.
    ''' </summary>
    Private Sub CheckBox_Permission(ByRef checkbox_approved As CheckBox, ByRef checkbox_created As CheckBox, ByRef checkbox_modified As CheckBox, ByRef checkbox_deleted As CheckBox)
        Try
            IsModified = True
        Catch ex As Exception
            ' The caption reads CheckBox_Created_Permission, so errors from this method appear
            ' under that name.
            MessageBox.Show(ex.Message, "CheckBox_Created_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Lets Approved be edited only while Created is unticked. For example, ticking Created sets
    ''' Approved.Enabled to Not True, which is False; unticking it sets Enabled back to True. The
    ''' method then flags unsaved changes.
    ''' </summary>
    Private Sub CheckBox_Created_Permission(ByRef checkbox_approved As CheckBox, ByRef checkbox_created As CheckBox)
        Try
            ' Enabled changes only while the Approved box is visible. A hidden box keeps the
            ' Enabled value it had when it was hidden.
            If checkbox_approved.Visible = True Then
                checkbox_approved.Enabled = Not checkbox_created.Checked
            End If
            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "CheckBox_Created_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same rule keyed on Modified. Each helper overwrites Enabled from its own box only, so the
    ''' last call wins. For example, with Created and Modified both ticked, clearing Modified here
    ''' sets Approved.Enabled to True even though Created is still ticked.
    ''' </summary>
    Private Sub CheckBox_Modified_Permission(ByRef checkbox_approved As CheckBox, ByRef checkbox_modified As CheckBox)
        Try
            If checkbox_approved.Visible = True Then
                checkbox_approved.Enabled = Not checkbox_modified.Checked
            End If
            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "CheckBox_Modified_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same rule keyed on Deleted, with the same last-call-wins behaviour for Approved.Enabled.
    ''' </summary>
    Private Sub CheckBox_Deleted_Permission(ByRef checkbox_approved As CheckBox, ByRef checkbox_deleted As CheckBox)
        Try
            If checkbox_approved.Visible = True Then
                checkbox_approved.Enabled = Not checkbox_deleted.Checked
            End If
            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "CheckBox_Deleted_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Like CheckBox_Permission, its only effect is to set IsModified. It does not change the
    ''' enabled state of the Created, Modified or Deleted boxes.
    ''' </summary>
    Private Sub CheckBox_Approved_Permission(ByRef checkbox_approved As CheckBox, ByRef checkbox_created As CheckBox, ByRef checkbox_modified As CheckBox, ByRef checkbox_deleted As CheckBox)
        Try
            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "CheckBox_Approved_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler is bound to chbViewed10, the group-10 box. Handler numbers run one ahead of the
    ''' suffix (1 for 10, 2 for 01, 3 for 02), except 4 and 5, which match 04 and 05.
    ''' </summary>
    Private Sub chbViewed1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbViewed10.CheckedChanged
        ' Changes raised while blnLoaded is False are ignored, so setting the box then touches
        ' neither the node nor IsModified.
        If blnLoaded = True Then
            Try
                ' Copies the Viewed state onto the node's Checked property. With no current node,
                ' such as right after a tab switch, the change stays on the check box only. Unlike
                ' the other boxes, Viewed does not set IsModified here.
                If _CurrentNode IsNot Nothing Then _CurrentNode.Checked = chbViewed10.Checked
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbViewed1", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Created, Modified and Deleted changes in group 10 all pass the group's four boxes to
    ''' CheckBox_Permission, which flags IsModified.
    ''' </summary>
    Private Sub chbCreated1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbCreated10.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved10, chbCreated10, chbModified10, chbDeleted10)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbCreated1", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub chbModified1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbModified10.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved10, chbCreated10, chbModified10, chbDeleted10)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbModified1", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub chbDeleted1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbDeleted10.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved10, chbCreated10, chbModified10, chbDeleted10)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbDeleted1", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' An Approved change goes to CheckBox_Approved_Permission, which likewise only sets
    ''' IsModified.
    ''' </summary>
    Private Sub chbApproved1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbApproved10.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Approved_Permission(chbApproved10, chbCreated10, chbModified10, chbDeleted10)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbApproved1", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This handler is bound to chbViewed01. Group 01 uses the same Viewed, Created, Modified,
    ''' Deleted and Approved handler set as group 10.
    ''' </summary>
    Private Sub chbViewed2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbViewed01.CheckedChanged
        If blnLoaded = True Then
            Try
                If _CurrentNode IsNot Nothing Then _CurrentNode.Checked = chbViewed01.Checked
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbViewed2", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
    Private Sub chbCreated2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbCreated01.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved01, chbCreated01, chbModified01, chbDeleted01)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbCreated2", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub chbModified2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbModified01.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved01, chbCreated01, chbModified01, chbDeleted01)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbModified2", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub chbDeleted2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbDeleted01.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved01, chbCreated01, chbModified01, chbDeleted01)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbDeleted2", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Group 01's Approved box follows the same path as group 10's.
    ''' </summary>
    Private Sub chbApproved2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbApproved01.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Approved_Permission(chbApproved01, chbCreated01, chbModified01, chbDeleted01)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbApproved2", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Group 02's handlers carry the number 3 in their names; their behaviour is the same as group
    ''' 10's.
    ''' </summary>
    Private Sub chbViewed3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbViewed02.CheckedChanged
        If blnLoaded = True Then
            Try
                If _CurrentNode IsNot Nothing Then _CurrentNode.Checked = chbViewed02.Checked
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbViewed3", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
    Private Sub chbCreated3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbCreated02.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved02, chbCreated02, chbModified02, chbDeleted02)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbCreated3", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub chbModified3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbModified02.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved02, chbCreated02, chbModified02, chbDeleted02)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbModified3", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub chbDeleted3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbDeleted02.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved02, chbCreated02, chbModified02, chbDeleted02)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbDeleted3", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' An Approved change in group 02 only sets IsModified.
    ''' </summary>
    Private Sub chbApproved3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbApproved02.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Approved_Permission(chbApproved02, chbCreated02, chbModified02, chbDeleted02)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbApproved3", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Group 04's handlers; from here the handler number matches the suffix.
    ''' </summary>
    Private Sub chbViewed4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbViewed04.CheckedChanged
        If blnLoaded = True Then
            Try
                If _CurrentNode IsNot Nothing Then _CurrentNode.Checked = chbViewed04.Checked
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbViewed4", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
    Private Sub chbCreated4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbCreated04.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved04, chbCreated04, chbModified04, chbDeleted04)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbCreated4", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub chbModified4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbModified04.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved04, chbCreated04, chbModified04, chbDeleted04)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbModified4", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub chbDeleted4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbDeleted04.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Permission(chbApproved04, chbCreated04, chbModified04, chbDeleted04)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbDeleted4", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' An Approved change in group 04 only sets IsModified, as in the other groups.
    ''' </summary>
    Private Sub chbApproved4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbApproved04.CheckedChanged
        If blnLoaded = True Then
            Try
                CheckBox_Approved_Permission(chbApproved04, chbCreated04, chbModified04, chbDeleted04)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbApproved4", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Group 05's Viewed box copies its state onto the current node when one exists, like the other
    ''' Viewed handlers.
    ''' </summary>
    Private Sub chbViewed5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbViewed05.CheckedChanged
        If blnLoaded = True Then
            Try
                If _CurrentNode IsNot Nothing Then _CurrentNode.Checked = chbViewed05.Checked
            Catch ex As Exception
                MessageBox.Show(ex.Message, "chbViewed5", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
#End Region

End Class
