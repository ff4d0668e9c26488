' Menu 7H (View User Log): frmMDIMain opens this view screen, which only offers Close. Through
' the UserLog class's Select_UserLog_View overloads it lists the log of one user, or of every
' user when User ID is blank, between two dates.
Public Class frmViewUserLog
    Dim UserLogObj As New UserLog
    Dim dsUserLog As New DataSet

    Private Sub frmViewUserLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call LanguageRM.Set_Language(Me)
            DTPFromDate.Value = Today
            DTPToDate.Value = Today
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmViewUserLog_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        btnPreview.Enabled = False
        Try
            Call Show_UserLog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPreview", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            btnPreview.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid with the log rows; a from-date after the to-date is refused.
    ''' </summary>
    Friend Function Show_UserLog() As Boolean
        If DTPFromDate.Value.Date > DTPToDate.Value.Date Then
            MessageBox.Show(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DTPFromDate.Focus()
            Return False
        End If
        Try
            dsUserLog.Tables("UserLog").Clear()
        Catch ex As Exception

        End Try
        If txtUserID.Text.Trim = "" Then
            UserLogObj.Select_UserLog_View(dsUserLog, CV.StringDateEN(DTPFromDate.Value), CV.StringDateEN(DTPToDate.Value))
        Else
            UserLogObj.Select_UserLog_View(dsUserLog, txtUserID.Text.Trim, CV.StringDateEN(DTPFromDate.Value), CV.StringDateEN(DTPToDate.Value))
        End If
        If dsUserLog.Tables.Contains("UserLog") Then
            UserLogGrid.DataSource = dsUserLog.Tables("UserLog").DefaultView
        End If
        Return True
    End Function
End Class
