''' <summary>
''' A dialog that asks whether to print with the form layout or the normal layout, and remembers the
''' choice in the text file printform.lanrero in the application's startup folder. On load it reads
''' that file to preselect a radio button. On OK it copies the form option into Select_PrintForm and
''' writes "true" or "false" back to the file. Cancel leaves the property at its default False.
''' </summary>
Public Class frmSelectPrintForm
#Region "Variable"
    Private _select_printform As Boolean = False
#End Region

#Region "Property"
    Friend ReadOnly Property Select_PrintForm() As Boolean
        Get
            Return _select_printform
        End Get
    End Property
#End Region

    Private Sub frmSelectPrintForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        Try
            ' The match ignores case but not whitespace, so content such as "true" followed by a
            ' newline selects the normal option.
            If My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\printform.lanrero").ToLower.Equals("true") Then
                rdoPrintForm.Checked = True
            Else
                rdoPrintNormal.Checked = True
            End If
        Catch ex As Exception
            ' A missing or unreadable file leaves both options unchecked, so pressing OK without
            ' choosing stores and saves false.
            rdoPrintForm.Checked = False
            rdoPrintNormal.Checked = False
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        _select_printform = rdoPrintForm.Checked
        Try
            My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\printform.lanrero", _select_printform.ToString.ToLower, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "write file printform.lanrero")
        End Try
        ' OK is returned even when the write failed, so the caller still gets this session's
        ' choice; it is just not remembered next time.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
