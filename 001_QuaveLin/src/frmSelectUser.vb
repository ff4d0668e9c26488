' Shows the user accounts in a list view and lets the operator pick one. On load the list is
' filled from a data set, each selection change copies the chosen row's first-column text into a
' field, and OK closes with DialogResult.OK only when that field is not blank. The caller then
' reads the choice through UserID. Double-clicking a row goes through the same OK check.
Imports System.Windows.Forms

Public Class frmSelectUser
    ''' <summary>
    ''' Blank means no row is selected, and OK refuses to close while it stays blank.
    ''' </summary>
    Private _UserID As String = ""
    Private UserAccountObj As New UserAccount()
    Private dsData As DataSet

    ''' <summary>
    ''' Meaningful to the caller only after the dialog returns OK.
    ''' </summary>
    Friend ReadOnly Property UserID() As String
        Get
            Return _UserID
        End Get
    End Property

    Private Sub frmSelectUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)
        Show_UserAccount()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Columns are added in the order UserID, UserName, EmpCode, status, and the first column's
    ''' text is what selection reads back as the ID.
    ''' </summary>
    Private Sub Show_UserAccount()
        Try
            lsvDetail.Items.Clear()

            ' A new data set on each call keeps rows from an earlier load out of the table.
            dsData = New DataSet()
            UserAccountObj.Select_UserAccount(dsData)

            Dim Item As ListViewItem
            For Each R As DataRow In dsData.Tables("UserAccount").Rows
                Item = New ListViewItem
                With Item
                    .Text = CV.String(R("UserID"))
                    .SubItems.Add(CV.String(R("UserName")))
                    .SubItems.Add(CV.String(R("EmpCode")))
                    ' Any value other than "1" is shown as Not Active.
                    If CV.Bit(R("Active")) = "1" Then
                        .SubItems.Add("Active")
                    Else
                        .SubItems.Add("Not Active")
                    End If

                End With
                lsvDetail.Items.Add(Item)
            Next
        Catch ex As Exception
            ' Rows added before the error stay in the list.
            MessageBox.Show(ex.Message, "Show_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If _UserID.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid user account."), "UserID", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lsvDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDetail.DoubleClick
        Try
            ' Reusing OK keeps its check, so a double-click with nothing selected still shows the
            ' warning.
            OK_Button.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lsvDetail_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDetail.SelectedIndexChanged
        Try
            ' Only the first selected item counts, and an empty selection clears the ID.
            If lsvDetail.SelectedItems.Count > 0 Then
                _UserID = CV.String(lsvDetail.SelectedItems(0).Text)
            Else
                _UserID = ""
            End If
        Catch ex As Exception
            _UserID = ""
        End Try
    End Sub
End Class
