''' <summary>
''' View Salesman Message (task 53): the messages that salesmen sent from the PDA, for one
''' salesman or all of them, by created or last-modified date, with the recipients of the
''' selected message. Opening a message sent to the logged-in employee marks it read for him.
''' </summary>
Public Class frmSalesMsg
    ''' <summary>
    ''' Holds the task ID taken from the form title in Load, the same value stored in
    ''' LANRERO.CurrentTask.TaskID.
    ''' </summary>
    Private _TaskID As String
    Private SalesObj As New Sales
    Private SalesMessageObj As New SalesMessage

    ''' <summary>
    ''' Sets up the task context only; no messages are loaded until a salesman is chosen, the
    ''' all-salesmen box is clicked or a reload trigger fires.
    ''' </summary>
    Private Sub frmSalesMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call Set_Language(Me)

        Call ClearDataInForm(Me, "lb*")

        ' The part of the title before the first dot becomes the task ID and its first character
        ' the main menu; for example, a title "53.View Salesman Message" gives TaskID "53" and
        ' MainMenu "5".
        Dim TName() As String = Me.Text.Split(".")
        With LANRERO.CurrentTask
            .MainMenu = TName(0).Substring(0, 1)
            .TaskID = TName(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        ' Runs after CurrentTask is filled, because the log entry is written from CurrentTask.
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the message headers for the date range, for one salesman (sent or received) or all
    ''' of them. Returns the row count.
    ''' </summary>
    Private Function ShowMessageHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short
        Dim ds As New DataSet
        Dim RowCount As Integer = 0
        ' The recipient grid is emptied first, so recipients of a message from the previous list
        ' never stay beside a new header list.
        ShowMessageDetail("")
        Try
            If AllSales Then
                ' rdoDocument.Checked tells the query which date to filter on, and both
                ' DateTimePicker values are passed as strings converted by CV.StringDateEN.
                SalesMessageObj.Select_Header_By_Date(ds, rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                SalesMessageObj.Select_Header_By_Date(ds, rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If
            ' With AutoGenerateColumns off, only the grid's designed columns are shown, filled
            ' from the "MessageH" table.
            MsgHeaderGrid.AutoGenerateColumns = False
            MsgHeaderGrid.DataSource = ds.Tables("MessageH")
            RowCount = ds.Tables("MessageH").Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' When the query throws, RowCount is still 0, so the caller gets 0.
        Return CShort(RowCount)
    End Function

    ''' <summary>
    ''' Shows the recipients of one message; an empty MsgID empties the grid.
    ''' </summary>
    Private Sub ShowMessageDetail(ByVal xMsgID As String)
        Dim ds As New DataSet
        Try
            SalesMessageObj.Select_Detail(ds, xMsgID)
            MsgDetailGrid.AutoGenerateColumns = False
            MsgDetailGrid.DataSource = ds.Tables("MessageTo")
        Catch ex As Exception
            MessageBox.Show("Could not show message detail!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowSalesMessage()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Every reload trigger on the form goes through here. Errors are swallowed and the row
            ' count is ignored, and the Finally block restores the cursor.
            ShowMessageHeader(chkAllSales.Checked, txtSalesNo.Text.Trim)
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when the lookup throws. When no salesman row is found it still returns
    ''' True, and the name and van labels keep their previous text.
    ''' </summary>
    Private Function GetSalesInfo(ByVal iSalesNo As String) As Boolean
        Dim result As Boolean = True
        Dim ds As New DataSet
        Try
            ds = SalesObj.GetSalesBySales(iSalesNo)
            If ds.Tables(0).Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                lbSalesName.Text = CStr(dr("SalesName"))
                lbVanNo.Text = CStr(dr("VanNo"))
                lbVanDesc.Text = CStr(dr("VanDesc"))
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    Private Sub btnSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesLookup.Click
        Try
            Dim frm As New frmLookupSales
            ' Only an OK result copies the chosen number into the box, and only a successful info
            ' lookup reloads the messages.
            If frm.ShowDialog() = DialogResult.OK Then
                txtSalesNo.Text = frm.SalesNo
                If GetSalesInfo(txtSalesNo.Text) Then
                    ShowSalesMessage()
                End If
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkAllSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSales.Click
        Try
            ' With all salesmen checked, the number box and lookup button are disabled, so only
            ' the all-salesmen query runs.
            txtSalesNo.Enabled = Not chkAllSales.Checked
            btnSalesLookup.Enabled = Not chkAllSales.Checked
            ShowSalesMessage()
        Catch ex As Exception
            MessageBox.Show("Could not show message data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        txtSalesNo.Focus()
    End Sub

    Private Sub txtSalesNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSalesLookup_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtSalesNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        ' Enter (code 13) loads the typed salesman.
        If Asc(e.KeyChar) = 13 Then
            Try
                ' Skipped while the lookup button is active or the box is disabled.
                If Me.ActiveControl Is btnSalesLookup Then Exit Sub
                If Not txtSalesNo.Enabled Then Exit Sub
                ' A failed lookup clears the name and selects the text, but the messages are still
                ' reloaded for the typed number.
                If Not GetSalesInfo(txtSalesNo.Text) Then
                    lbSalesName.Text = ""
                    txtSalesNo.Focus()
                    txtSalesNo.SelectAll()
                End If
                ShowSalesMessage()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub btnLoadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadData.Click
        ShowSalesMessage()
    End Sub

    ''' <summary>
    ''' Both date-type radio buttons share this handler, so switching between created and
    ''' last-modified reloads at once.
    ''' </summary>
    Private Sub rdoDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDocument.Click, rdoLastModified.Click
        ShowSalesMessage()
    End Sub

    Private Sub dtpDate_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.CloseUp, dtpDateTo.CloseUp
        ShowSalesMessage()
    End Sub

    ''' <summary>
    ''' Shows the recipients of the clicked message. When the logged-in employee is one of them,
    ''' the message is marked read for him.
    ''' </summary>
    Private Sub MsgHeaderGrid_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MsgHeaderGrid.CellClick
        Try
            ' A click on the column header row (index -1) is ignored.
            If e.RowIndex = -1 Then Exit Sub
            Dim xMsgID As String = CV.String(MsgHeaderGrid.Item("ColMsgID", e.RowIndex).Value)
            ShowMessageDetail(xMsgID)
            ' Only the first matching recipient row is handled: it must equal the logged-in
            ' EmpCode, the code must be non-blank, and ColIsRead must not be "1". The loop exits
            ' after that row whether or not the update succeeds.
            For Each row As DataGridViewRow In MsgDetailGrid.Rows
                If CV.String(row.Cells("ColSentTo").Value) = Login_Account.EmpCode AndAlso Login_Account.EmpCode.Trim <> "" _
                   AndAlso CV.String(row.Cells("ColIsRead").Value) <> "1" Then
                    If SalesMessageObj.Update_Read_Message(xMsgID, Login_Account.EmpCode) Then
                        ' The detail grid is reloaded only after a successful update, so the new
                        ' read flag shows.
                        ShowMessageDetail(xMsgID)
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "MsgHeaderGrid_CellClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
