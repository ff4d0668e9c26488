''' <summary>
''' A modal entry dialog that creates or edits a single reward record made of a code and a name. The
''' caller sets NewRow and RewardCode before showing it, and on load an existing record is fetched
''' into the text boxes with the code box locked. Key presses mark the form as modified, Enter moves
''' to the next field, and Escape or the close button cancels. F10 or the save button validates the
''' fields and saves. Closing with unsaved edits can prompt the user to save, discard or stay,
''' reusing the save path.
''' </summary>
Public Class frmEntryReward
    Private RewardObj As New Reward
    ''' <summary>
    ''' Holds the loaded record, which is then overwritten with the text box values before
    ''' Save_Reward.
    ''' </summary>
    Private rReward As Reward.RewardRec
    ''' <summary>
    ''' Set by any key press other than Enter or Escape and cleared only after a successful save;
    ''' FormClosing reads it to decide whether to prompt.
    ''' </summary>
    Private IsModified As Boolean

#Region "Properties"
    Dim _newrow As Boolean
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Dim _rewardcode As String
    Public Property RewardCode() As String
        Get
            Return _rewardcode
        End Get
        Set(ByVal value As String)
            _rewardcode = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Fills rReward from the record keyed by _rewardcode; a lookup error is shown in a message
    ''' box, leaving the boxes unfilled.
    ''' </summary>
    Private Sub Show_RewardData()
        Try
            RewardObj.Get_Reward(rReward, _rewardcode)

            With rReward
                txtRewardCode.Text = .RewardCode
                txtRewardName.Text = .RewardName
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_RewardData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub frmEntryReward_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved And IsModified Then
            Dim _reply As DialogResult = MessageAlert.Show_NoHeader(Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If _reply = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf _reply = Windows.Forms.DialogResult.Yes Then
                ' If validation or saving fails, IsModified stays True, so the close is cancelled
                ' and the user can correct the data; answering No closes without saving.
                Me.btnSave.PerformClick()
                If IsModified Then e.Cancel = True
            End If
        End If
    End Sub
    Private Sub frmEntryReward_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is swallowed and turned into a Tab so it moves to the next field instead of acting
        ' as input.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = False
            btnClose_Click(Me, EventArgs.Empty)
        Else
            ' Any other character counts as an edit, even one that changes nothing.
            IsModified = True
        End If
    End Sub
    Private Sub frmEntryReward_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        DataModule.ClearDataInForm(Me, "lb*") : LanguageRM.Set_Language(Me)
        ' For an existing reward the code box is disabled so the key cannot be changed, then the
        ' record is loaded.
        If Not _newrow Then
            txtRewardCode.Enabled = False
            Show_RewardData()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Both fields must be non-empty; the first empty one gets focus and nothing is saved,
        ' though text of only spaces passes.
        If txtRewardCode.Text = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRewardCode.Focus()
            Exit Sub
        End If

        If txtRewardName.Text = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRewardName.Focus()
            Exit Sub
        End If

        Try
            With rReward
                .RewardCode = txtRewardCode.Text
                .RewardName = txtRewardName.Text
            End With

            If RewardObj.Save_Reward(rReward) Then
                ' Lets the caller read back the saved code through RewardCode.
                _rewardcode = txtRewardCode.Text

                MessageAlert.Show_NoHeader(Get_Language("The reward data have been successfully.saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                ' Cleared before DialogResult, which under Mono closes the modal form (and runs FormClosing) at once.
                IsModified = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' When Save_Reward returns False the form stays open with IsModified unchanged.
                txtRewardCode.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot save the reward." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRewardCode.Focus()
        End Try
    End Sub
    Private Sub frmEntryReward_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 runs the same validation and save as the button.
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub
End Class
