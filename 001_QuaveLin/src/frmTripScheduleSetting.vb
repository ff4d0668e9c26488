''' <summary>
''' Lets the user pick a salesperson and a trip group through lookup dialogs. It shows that
''' salesperson's trip schedule in ScheduleGrid and, on a double-click, the visit dates for the
''' selected row's group in ListBoxVisitDate. Loading clears the screen, logs the form opening and
''' reads the permission record, so the caller must set GroupID before the form loads. Schedule and
''' visit-date queries go through TripSchedule into dsSchedule and dsVisitDate, and each query gets
''' a fresh DataSet. A month calendar toggles bold dates when clicked and can outline each visible
''' date.
''' </summary>
Public Class frmTripScheduleSetting
    Dim _GroupID, _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing
    Dim SalesObj As New Sales
    Dim ScheduleObj As New TripSchedule
    Dim CustObj As New Customer
    Dim TripGroupObj As New TripGroup
    Dim IsModified As Boolean
    Dim dsSchedule, dsVisitDate As DataSet

    ''' <summary>
    ''' Must be set before the form loads, because the load step passes it to Get_GroupPermission.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    ''' <summary>
    ''' A value set here does not last, because the load step replaces it with the task ID taken
    ''' from the form caption.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    Private Sub frmTripScheduleSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Clear_Screen()

        Call LanguageRM.Set_Language(Me)
        ' The caption is split at periods. The first piece becomes the task ID and its first
        ' character becomes the main menu, so a caption "X01.Setting" gives task "X01" and menu
        ' "X".
        Dim AssemblyBuilder() As String = Me.Text.Split(".")
        With LANRERO.CurrentTask
            .MainMenu = AssemblyBuilder(0).Substring(0, 1)
            .TaskID = AssemblyBuilder(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        Call LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        ' Runs after the log call and uses the caption-derived task ID.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
    End Sub

    Private Sub Clear_Screen()
        ' Passes the "lb*" pattern to ClearDataInForm, then resets the group code, group name and
        ' daily-visit check box directly and puts focus back on the salesperson field.
        Call DataModule.ClearDataInForm(Me, "lb*")
        txtGroupCode.Text = ""
        lbName.Text = ""
        chkVisitEveryDays.Checked = False
        txtSalesNo.Focus()
    End Sub

    Private Sub HighlightDates()
        Dim xGraph As Graphics = MonthCalendar1.CreateGraphics()
        Dim hti As MonthCalendar.HitTestInfo
        Dim al As New ArrayList

        ' Probes every pixel of the calendar. The ArrayList records each date already hit, so only
        ' the first pixel found for a date gets a 24 by 15 blue outline drawn at that point.
        For column As Integer = 1 To MonthCalendar1.Size.Width - 1
            For row As Integer = 1 To MonthCalendar1.Size.Height - 1
                hti = MonthCalendar1.HitTest(column, row)

                If hti.HitArea = MonthCalendar.HitArea.Date AndAlso Not al.Contains(hti.Time) Then
                    al.Add(hti.Time)
                    Using xPen As New Pen(Brushes.Blue, 2)
                        xGraph.DrawRectangle(xPen, column, row, 24, 15)
                    End Using
                End If
            Next
        Next
        xGraph.Dispose()

    End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs)
        ' Adds only the end of the selected range, as a short date string.
        ListBoxVisitDate.Items.Add(e.End.ToShortDateString)
    End Sub

    Private Sub MonthCalendar1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim xGraph As Graphics = MonthCalendar1.CreateGraphics()
        Dim hti As MonthCalendar.HitTestInfo = MonthCalendar1.HitTest(e.Location)
        xGraph.Dispose()

        ' A click on a date toggles its bold state. A click on the title or arrows changes
        ' nothing, and UpdateBoldedDates is needed for the calendar to repaint.
        If hti.HitArea = MonthCalendar.HitArea.Date Then
            If MonthCalendar1.BoldedDates.Contains(hti.Time) Then
                MonthCalendar1.RemoveBoldedDate(hti.Time)
                MonthCalendar1.UpdateBoldedDates()
            Else
                MonthCalendar1.AddBoldedDate(hti.Time)
                MonthCalendar1.UpdateBoldedDates()
            End If
        End If
    End Sub

    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Call HighlightDates()
    End Sub

    Private Sub btnSalesLookup_Click(sender As Object, e As EventArgs) Handles btnSalesLookup.Click
        Try
            Dim frm As New frmLookupSales
            frm.LookupFor = ""
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Clears the screen first, so a previous group code and labels do not stay next to
                ' the new salesperson.
                Call Clear_Screen()
                txtSalesNo.Text = frm.SalesNo
                ' The name and schedule are fetched only when the dialog returned a non-empty
                ' number.
                If txtSalesNo.TextLength > 0 Then
                    lbSalesName.Text = SalesObj.GetSalesName(txtSalesNo.Text)
                    Call Show_TripSchedule(txtSalesNo.Text)
                End If
                SendKeys.Send("{TAB}")
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Salesman Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnTripGroupLookup_Click(sender As Object, e As EventArgs) Handles btnTripGroupLookup.Click
        Try
            Dim frm As New frmLookupTripGroup
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtGroupCode.Text = frm.GroupCode
                ' Tag keeps a copy of the code as chosen from the lookup.
                txtGroupCode.Tag = txtGroupCode.Text
                If txtGroupCode.TextLength > 0 Then
                    lbName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
                End If
                SendKeys.Send("{TAB}")
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TripGroup Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ScheduleGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ScheduleGrid.CellContentClick

    End Sub

    Private Sub ScheduleGrid_Click(sender As Object, e As EventArgs) Handles ScheduleGrid.Click
    End Sub

    Private Sub ScheduleGrid_DoubleClick(sender As Object, e As EventArgs) Handles ScheduleGrid.DoubleClick
        Try
            ' With no rows there is no current row to read, so an empty group code is passed
            ' instead.
            If ScheduleGrid.RowCount > 0 Then
                Show_VisitDate(txtSalesNo.Text, ScheduleGrid.Item("ColGroupCode", ScheduleGrid.CurrentRow.Index).Value)
            Else
                Show_VisitDate(txtSalesNo.Text, "")
            End If

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message(), "Show_VisitDate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_TripSchedule(ByVal xSalesNo As String)
        Try
            ' A new DataSet is used for each call, so earlier results do not mix in. The grid
            ' binds to the default view of the "TripSchedule" table that Select_TripSchedule
            ' fills.
            dsSchedule = New DataSet
            Call ScheduleObj.Select_TripSchedule(dsSchedule, xSalesNo)
            ScheduleGrid.DataSource = dsSchedule.Tables("TripSchedule").DefaultView
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message(), "Show_TripSchedule", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_VisitDate(ByVal xSalesNo As String, ByVal xTripGroupCode As String)
        Try
            dsVisitDate = New DataSet
            Call ScheduleObj.Select_VisitDate(dsVisitDate, xSalesNo, xTripGroupCode)
            ' Binds the list to the "VisitDate" table, replacing any dates added one by one
            ' through the calendar.
            ListBoxVisitDate.DataSource = dsVisitDate.Tables("VisitDate").DefaultView
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message(), "Show_TripSchedule", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
