''' <summary>
''' Base of the small entry screens (Bank, Bank Branch, Group, Reason, Shop Type, Supervisor):
''' the panel for the fields, the Save and Close buttons and the modified flag that closing asks
''' about. Each screen handles btnSave itself.
''' </summary>
Public Class frmEntryMaster

    Private _ismodified As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Protected Property IsModified() As Boolean
        Get
            Return _ismodified
        End Get
        Set(ByVal Value As Boolean)
            _ismodified = Value
        End Set
    End Property

    Private Sub frmEntryMaster_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mDeclaration.Use_Exit_Message_Approved = True And _ismodified = True Then
            Dim result As DialogResult

            result = MessageAlert.Show_NoHeader(Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Select Case result
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    btnSave.PerformClick()
                    If _ismodified = True Then
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
