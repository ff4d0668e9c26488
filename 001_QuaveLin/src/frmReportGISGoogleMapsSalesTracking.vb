''' <summary>
''' The form lets the user choose a salesman through a lookup dialog and a date, then opens the
''' default browser on a tracking page. Load reads the base address from system configuration into a
''' field, and the preview button builds the page address from that field. If loading fails, the
''' field stays empty and preview produces a relative address.
''' </summary>
Public Class frmReportGISGoogleMapsSalesTracking


    Dim BranchObj As New Branch
    ''' <summary>
    ''' The page name is appended with no separator, so the configured value needs its own trailing
    ''' slash.
    ''' </summary>
    Dim URL As String = ""
    Private Sub frmReportGISGoogleMapsSalesTracking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LanguageRM.Set_Language(Me)

        Try
            URL = SysConfObj.Get_SystemConfig_Value1("OnlineTrackingURL_BackOffice")
            If Me.Text <> "7F1. Salesman Movement Tracking (on Line)" Then
                gbDate.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load URL")
        End Try
    End Sub

    Private Sub LoadBranch()

    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Preview is refused until a salesman number is present; the date picker always holds a
        ' value, so it needs no check.
        If txtSalesNo.Text.Length = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please select salesman."), "Invalid data", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            Dim SalesNo As String = txtSalesNo.Text
            Dim TrackDate As String = DataModule.ConvertDateFormat(DTPFromDate.Value)
            ' Slashes become dashes before escaping, so the page receives dashes rather than %2F
            ' sequences.
            TrackDate = TrackDate.Replace("/", "-")
            ' Each value is escaped, so spaces or an ampersand in the salesman number cannot split
            ' the query string.
            System.Diagnostics.Process.Start(URL & "gps.php?salesno=" & Uri.EscapeDataString(SalesNo) & "&trackdate=" & Uri.EscapeDataString(TrackDate))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPreview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Dim SalesObj As New Sales
        Try
            Dim frm As New frmLookupSales
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSalesNo.Text = frm.SalesNo
                ' The name is fetched only for a non-empty number; a cancelled lookup clears the
                ' description instead.
                If txtSalesNo.TextLength > 0 Then
                    lblSalesDesc.Text = SalesObj.GetSalesName(txtSalesNo.Text)
                End If
            Else
                txtSalesNo.Focus()
                lblSalesDesc.Text = ""
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
