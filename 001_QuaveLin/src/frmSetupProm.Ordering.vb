' Validates the loaded promotion and blocks when PromObj reports a pending transaction, then opens
' the ordering dialog modally for this promotion type and number. Afterwards it shows the
' refreshed ordering count on the button caption.
Imports System.Data.SqlClient

Partial Public Class frmSetupProm

    Inherits System.Windows.Forms.Form

#Region "Promotion Ordering"

    Private Sub btnPromOrdering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPromOrdering.Click

        ' An empty number or description stops the handler before any dialog opens.
        If txtPromNo.Text = "" OrElse txtPromDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The promotion is not correct."), "PromNo", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If PromObj.Exist_Transaction Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please save the promotion."), "Promotion", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            Dim frmOrdering As New frmPromotionOrdering
            frmOrdering.PromType = Me._promtype
            frmOrdering.PromNo = txtPromNo.Text.Trim
            ' ShowDialog blocks until the dialog closes, so the count below reflects any changes
            ' made in it.
            frmOrdering.ShowDialog()
            frmOrdering.Dispose()
            frmOrdering.Close()

            Dim qty As Integer = PromObj.Refresh_Ordering(Me._promtype, txtPromNo.Text.Trim)
            ' For example, a count of 3 gives the translated caption followed by " < 3 >".
            btnPromOrdering.Text = LanguageRM.Get_Language_ExactData("Promotion Ordering") + " < " + CStr(qty) + " >"

        Catch ex As Exception
            ' If the dialog or the refresh throws, the error is shown and the caption stays
            ' unchanged.
            MessageBox.Show(ex.Message, "btnPromOrdering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
