''' <summary>
''' Lets the user mark which people worked for one branch and one day, and saves that to the person
''' work records. On load it fills the branch combo. Changing the branch, the date picker or the
''' work-day list each leads to Show_Person_Work_Data, which rebinds dgvDetail to a new PersonWork
''' table. Grid clicks toggle the worked and only flags, and can open frmSelectPerson to put a
''' substitute into ColDD. On save, each grid row is encoded into the shared rWork record and passed
''' to Person.Save_Person_Work, and Result records whether every save succeeded. The day comes from
''' dtWorkDate, or from the last two characters of the cboWorkDay entry when chbWorkDay is checked.
''' </summary>
Public Class frmPersonWorkEntry

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    Dim _newrow As Boolean = False
    Dim _GroupID As String
    Dim _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing
    Dim PersonObj As New Person
    Dim BranchObj As New Branch

    ''' <summary>
    ''' Replaced by a new DataSet on every load, so the grid is always bound to the latest query's
    ''' PersonWork table.
    ''' </summary>
    Dim dsData As New DataSet
    Dim dsBranch As New DataSet
    Dim dsDay As New DataSet
    Dim rWork As Person.WorkRecord = Nothing
    ''' <summary>
    ''' Set to True at the start of each save and ANDed with each row's save result.
    ''' </summary>
    Dim Result As Boolean = False

    Private Sub frmPersonWorkEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        _CompanyID = BranchObj.Get_CompanyID
        ' Show_Branch ends by setting cboBranch.SelectedIndex, which raises
        ' cboBranch_SelectedIndexChanged when the index changes and so loads the grid for the
        ' selected branch.
        Call Show_Branch(_CompanyID)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub chbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged
    End Sub
    Private Sub chbSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        Try
            For Each oRow As DataGridViewRow In dgvDetail.Rows
                ' Sets every row's worked flag to the check box state; an exception ends the loop
                ' silently and leaves earlier rows already changed.
                oRow.Cells("ColWorked").Value = chbSelectAll.Checked
                Application.DoEvents()
            Next
        Catch ex As Exception

        End Try
    End Sub

    Dim _CompanyID As String = ""
#Region "Combo"
    Private Sub Show_Branch(ByVal iCompanyID As String)
        Try
            ' On first load the Branch table does not exist yet, so this throws and is ignored; on
            ' later calls it empties the old rows before reloading.
            dsBranch.Tables("Branch").Clear()
        Catch ex As Exception

        End Try

        Try
            Call BranchObj.Select_Branch_Combobox_Select(dsBranch)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                .SelectedIndex = 0
                ' With exactly two rows the second is selected automatically, since index 0 is the
                ' entry that disables the date options in cboBranch_SelectedIndexChanged.
                If dsBranch.Tables("Branch").Rows.Count = 2 Then
                    .SelectedIndex = 1
                End If
            End With
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        ' Index 0 disables the date options panel; any other branch enables it.
        If cboBranch.SelectedIndex = 0 Then
            pnlOptionDate.Enabled = False
        Else
            pnlOptionDate.Enabled = True
        End If
        ' The work-day mode is reset on every branch change, so the day list is cleared and the
        ' date picker re-enabled; because chbWorkDay is now unchecked, the Else path below is
        ' taken, loading by dtWorkDate's day.
        chbWorkDay.Checked = False
        cboWorkDay.Items.Clear()
        cboWorkDay.Enabled = chbWorkDay.Checked
        dtWorkDate.Enabled = Not chbWorkDay.Checked
        ' mPeriod is the month key in yyyy-MM form, and the day is passed separately as a
        ' two-character string such as "05".
        Dim mPeriod As String = CV.Date_toStringEN(dtWorkDate.Value, "yyyy-MM")
        If chbWorkDay.Checked Then
            Call Show_Person_Work_Data(cboBranch.SelectedValue.ToString, mPeriod, Strings.Right(cboWorkDay.Text, 2))
        Else
            Call Show_Person_Work_Data(cboBranch.SelectedValue.ToString, mPeriod, dtWorkDate.Value.ToString("dd"))
        End If
    End Sub

    Private Sub Show_Day(ByVal xBranchCode As String, ByVal xPeriod As String)
        Try
            dsDay = New DataSet
            Call PersonObj.Select_WorkDay(dsDay, xBranchCode, xPeriod)
            cboWorkDay.Items.Clear()

            ' Each column of the WorkDay table's first row stands for a day. A column whose value
            ' converts to more than 0 becomes an entry of the form period-column name, so column
            ' "05" gives an entry ending in "-05", whose last two characters later serve as the
            ' day. An empty table makes Rows(0) throw, which the outer Catch reports.
            For Each mCols As DataColumn In dsDay.Tables("WorkDay").Columns
                If CV.Integer(dsDay.Tables("WorkDay").Rows(0).Item(mCols.ColumnName)) > 0 Then
                    cboWorkDay.Items.Add(xPeriod & "-" & mCols.ColumnName)
                End If
                Application.DoEvents()
            Next

            Try
                ' Going through -1 makes sure SelectedIndexChanged fires and loads the first day.
                ' With an empty list, setting 0 throws, and the grid is emptied so no old rows
                ' remain.
                cboWorkDay.SelectedIndex = -1
                cboWorkDay.SelectedIndex = 0
            Catch ex As Exception
                dgvDetail.DataSource = Nothing
            End Try
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Show_Day", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' An empty grid is refused before the confirmation prompt.
        If dgvDetail.RowCount = 0 Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            If Windows.Forms.MessageBox.Show("Do you want to save the data ?", "Confirm", Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim mPeriod As String = CV.Date_toStringEN(dtWorkDate.Value, "yyyy-MM")
            ' Called once for the branch and month before the row loop.
            PersonObj.Exist_Period(cboBranch.SelectedValue.ToString, mPeriod)
            Result = True
            ' rWork is shared by all rows: BranchCode is set once, and VCode, DD, Period and
            ' IsRecord are overwritten for each row before its save.
            rWork = Nothing

            With rWork
                .BranchCode = cboBranch.SelectedValue.ToString

                For Each oRow As DataGridViewRow In dgvDetail.Rows
                    .VCode = CV.String(oRow.Cells("ColVCode").Value)

                    ' Worked row: an empty ColDD becomes "1", or "2" when ColOnly is set; a
                    ' non-empty ColDD is kept as it is.
                    If CBool(oRow.Cells("ColWorked").Value) = True Then
                        .DD = CV.String(oRow.Cells("ColDD").Value)
                        If .DD.Equals("") Then
                            .DD = "1"
                            If CBool(oRow.Cells("ColOnly").Value) = True Then
                                .DD = "2"
                            End If
                        End If
                    Else
                        ' Not-worked row: an empty ColDD becomes "0". A substitute code stays as
                        ' the code, prefixed with "2|" when ColOnly is set, so code X with Only
                        ' gives "2|X".
                        .DD = CV.String(oRow.Cells("ColDD").Value)
                        If .DD.Equals("") Then
                            .DD = "0"
                        Else
                            If CBool(oRow.Cells("ColOnly").Value) = True Then
                                .DD = "2|" & .DD
                            End If
                        End If
                    End If

                    .Period = mPeriod
                    ' Tells the save whether a record already exists for this branch, month and
                    ' person.
                    .IsRecord = PersonObj.Exist_PersonWork(.BranchCode, .Period, .VCode)

                    If chbWorkDay.Checked Then
                        ' And, not AndAlso, so each row is still saved after an earlier row
                        ' failed. The day comes from the same source the grid was loaded from.
                        Result = PersonObj.Save_Person_Work(rWork, Strings.Right(cboWorkDay.Text, 2)) And Result
                    Else
                        Result = PersonObj.Save_Person_Work(rWork, dtWorkDate.Value.ToString("dd")) And Result
                    End If
                    Application.DoEvents()
                Next
            End With

            ' Result stays True only when every row's save succeeded.
            If Result Then
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                Call MessageBox.Show("Update data failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
    End Sub

#Region "Show person work data"
    Private Sub Show_Person_Work_Data(ByVal xBranchCode As String, ByVal xPeriod As String, ByVal xDD As String)
        Try
            dsData = New DataSet
            ' Select_Person_Work fills dsData for the branch, month and day, where xDD is the
            ' two-character day.
            Call PersonObj.Select_Person_Work(dsData, xBranchCode, xPeriod, xDD)
            dgvDetail.DataSource = dsData.Tables("PersonWork").DefaultView
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Show_Person_Work_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub dgvDetail_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellClick
        Try
            ' Both flags are read before any change, so the later checks in this handler see the
            ' values from before this click.
            Dim lWorked As Boolean = CBool(dgvDetail.Item("ColWorked", e.RowIndex).Value)
            Dim lOnly As Boolean = CBool(dgvDetail.Item("ColOnly", e.RowIndex).Value)
            ' Only Salesman rows may change ColOnly; for any other position, a click on any column
            ' forces it False.
            If dgvDetail.Item("ColPosition", e.RowIndex).Value.ToString.Equals("Salesman") = True Then
                If dgvDetail.Columns.Item(e.ColumnIndex).Name = "ColOnly" Then
                    If lWorked = True Then
                        dgvDetail.Item("ColOnly", e.RowIndex).Value = Not lOnly
                    Else
                        'ถ้าไม่ทำงาน. ให้ดูว่าตำแหน่งเซลล์แทนหรือไม่. ถ้าแทนให้เลือก Only ได้
                        If dgvDetail.Item("ColDD", e.RowIndex).Value.ToString.Equals("") = False Then
                            dgvDetail.Item("ColOnly", e.RowIndex).Value = Not lOnly
                        Else
                            dgvDetail.Item("ColOnly", e.RowIndex).Value = False
                        End If
                    End If
                End If
            Else
                dgvDetail.Item("ColOnly", e.RowIndex).Value = False
            End If

            ' Clicking ColDD on a row not marked worked opens the substitute lookup; on a worked
            ' row it does nothing.
            If dgvDetail.Columns.Item(e.ColumnIndex).Name = "ColDD" Then
                If lWorked = False Then
                    Call Lookup_Person(e.RowIndex)
                End If
            ElseIf dgvDetail.Columns.Item(e.ColumnIndex).Name = "ColWorked" Then
                ' Unticking a row also clears chbSelectAll. A header click gives RowIndex -1, and
                ' the exception from reading that row falls into the empty Catch.
                dgvDetail.Item("ColWorked", e.RowIndex).Value = Not lWorked
                If lWorked = True Then chbSelectAll.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick
    End Sub

    Private Sub dtWorkDate_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtWorkDate.CloseUp
        ' Reloads when the drop-down closes. A typed date is reloaded in ValueChanged.
        Call Show_Person_Work_Data(cboBranch.SelectedValue.ToString, CV.Date_toStringEN(dtWorkDate.Value, "yyyy-MM"), dtWorkDate.Value.ToString("dd"))
    End Sub

    Private Sub dtWorkDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtWorkDate.ValueChanged
        ' Reloads only while the picker has focus, so changes raised while focus is elsewhere do
        ' not trigger a load here.
        If dtWorkDate.Focused Then
            Call Show_Person_Work_Data(cboBranch.SelectedValue.ToString, CV.Date_toStringEN(dtWorkDate.Value, "yyyy-MM"), dtWorkDate.Value.ToString("dd"))
        End If
    End Sub

    Private Sub chbWorkDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbWorkDay.CheckedChanged
    End Sub

    Private Sub chbWorkDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbWorkDay.Click
        ' Checking switches to the work-day list, and Show_Day then loads the grid through
        ' cboWorkDay's SelectedIndexChanged. Unchecking goes back to the picker and reloads by its
        ' day.
        cboWorkDay.Enabled = chbWorkDay.Checked
        dtWorkDate.Enabled = Not chbWorkDay.Checked
        If chbWorkDay.Checked Then
            Call Show_Day(cboBranch.SelectedValue.ToString, CV.Date_toStringEN(dtWorkDate.Value, "yyyy-MM"))
        Else
            Call Show_Person_Work_Data(cboBranch.SelectedValue.ToString, CV.Date_toStringEN(dtWorkDate.Value, "yyyy-MM"), dtWorkDate.Value.ToString("dd"))
        End If
    End Sub

    Private Sub cboWorkDay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWorkDay.SelectedIndexChanged
        ' The last two characters of the entry are the day, which matches the dd format used when
        ' loading by date.
        Call Show_Person_Work_Data(cboBranch.SelectedValue.ToString, CV.Date_toStringEN(dtWorkDate.Value, "yyyy-MM"), Strings.Right(cboWorkDay.Text, 2))
    End Sub

#Region "Lookup เพื่อเลือกแทน"

    Private Sub Lookup_Person(ByVal e_RowIndex As Integer)
        Try
            Dim mWorkedVCode As String = ""
            ' Collects the VCodes of every worked row into a comma-separated list, each passed
            ' through mFunction.CSQ, and hands it to frmSelectPerson together with the branch.
            For Each oRow As DataGridViewRow In dgvDetail.Rows
                If CBool(oRow.Cells("ColWorked").Value) = True Then
                    If mWorkedVCode.Length > 0 Then mWorkedVCode += ","
                    mWorkedVCode += mFunction.CSQ(CV.String(oRow.Cells("ColVCode").Value))
                End If
                Application.DoEvents()
            Next

            Dim wfrmSearch As New frmSelectPerson
            wfrmSearch.BranchCode = cboBranch.SelectedValue.ToString
            wfrmSearch.Worked_VCode = mWorkedVCode

            If wfrmSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Only an OK result writes the chosen VCode and VName into the substitute columns;
                ' when no exception occurs, the dialog is disposed whatever the result.
                dgvDetail.Item("ColDD", e_RowIndex).Value = wfrmSearch.VCode
                dgvDetail.Item("ColDDName", e_RowIndex).Value = wfrmSearch.VName
            End If

            With wfrmSearch
                .Dispose()
                .Close()
            End With
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Lookup_Person", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
