''' <summary>
''' Moves customers into a target trip group that the caller sets through GroupCode, GroupName and
''' BranchCode before showing the form. The user chooses a source: either an existing trip group, or
''' a province narrowed by amphur and tumbol. Each lookup choice or radio change reloads the grid
''' through Show_Customer into dsData. Save takes the ticked rows, clears their old memberships,
''' assigns them the target group, writes numbered member records, and closes with OK.
''' </summary>
Public Class frmSwapTripGroup

    ''' <summary>
    ''' Holds the outcome of the latest data call in btnSave_Click; Show_Customer returns this value
    ''' unchanged.
    ''' </summary>
    Private _result As Boolean = False
    ''' <summary>
    ''' Replaced on every Show_Customer call; the grid binds to the default view of its "Customer"
    ''' table.
    ''' </summary>
    Private dsData As New DataSet
    Private MemberObj As New TripGroupMember
    Private CustObj As New Customer
    Private _groupcode As String = ""
    Private _groupname As String = ""
    Private _branchcode As String = ""
    Private _Selected_ProvCode As String = ""
    Private _Selected_ProvDesc As String = ""
    Private _Selected_AmphurCode As String = ""
    Private _Selected_AmphurDesc As String = ""
    Private _Selected_Tumbol As String = ""
    Private _Loaded As Boolean = False

    ''' <summary>
    ''' The target group: Load shows it, and Save writes it onto every ticked customer and member
    ''' record.
    ''' </summary>
    Friend WriteOnly Property GroupCode() As String
        Set(ByVal value As String)
            _groupcode = value
        End Set
    End Property

    Friend WriteOnly Property GroupName() As String
        Set(ByVal value As String)
            _groupname = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to the province query so that customer lists stay within this branch.
    ''' </summary>
    Friend WriteOnly Property BranchCode() As String
        Set(ByVal value As String)
            _branchcode = value
        End Set
    End Property

    Private Sub frmSwapTripGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ' Clear_Screen also blanks lblTripGroupCode and lblTripGroupName, so it has to run before
        ' they are filled from the fields.
        Clear_Screen()
        lblTripGroupCode.Text = _groupcode
        lblTripGroupName.Text = _groupname
        _Loaded = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the label Tags to "" rather than leaving them Nothing, so later Tag.ToString calls in
    ''' Show_Customer and the lookup filters still get a string. Both source group boxes stay
    ''' disabled until a radio button enables one.
    ''' </summary>
    Private Sub Clear_Screen()
        lblTripGroupCode.Text = ""
        lblTripGroupName.Text = ""
        lblFromTripGroupCode.Text = ""
        lblFromTripGroupName.Text = ""
        lblProvince.Text = ""
        lblProvince.Tag = ""
        lblAmphur.Text = ""
        lblAmphur.Tag = ""
        lblTumbol.Text = ""
        lblTumbol.Tag = ""
        gbFromTripGroup.Enabled = False
        gbFromProvince.Enabled = False
    End Sub

    ''' <summary>
    ''' The trip group radio queries by the chosen source code. Otherwise the query goes by
    ''' province, passing the three Tags; amphur and tumbol are "" until they are picked. The form
    ''' is disabled during the query and re-enabled in Finally, even when the query throws.
    ''' </summary>
    Private Function Show_Customer() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Me.Enabled = False
        Try
            dsData = New DataSet
            If rdoFromTripGroup.Checked = True Then
                CustObj.Select_Customer_by_TripGroup(dsData, lblFromTripGroupCode.Text)
            Else
                If lblProvince.Text.Length > 0 Then
                    CustObj.Select_Customer_by_Province(dsData, _branchcode, lblProvince.Tag.ToString, lblAmphur.Tag.ToString, lblTumbol.Tag.ToString)
                Else
                    ' No province chosen yet, so the query gets only the branch, with every
                    ' location filter blank.
                    CustObj.Select_Customer_by_Province(dsData, _branchcode, "", "", "")
                End If
            End If
            dgCustomer.DataSource = dsData.Tables("Customer").DefaultView
            ' The count comes from the bound grid; with 1234 rows the "###0" format gives "1234"
            ' with no group separator.
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & dgCustomer.RowCount.ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            Me.Enabled = True
        End Try

        Return _result
    End Function

    Private Sub btnBrowseTripGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseTripGroup.Click
        Try
            Dim frm As New frmLookupTripGroup()
            ' The source label and grid change only when the lookup returns OK; cancelling keeps
            ' the previous selection.
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblFromTripGroupCode.Text = frm.GroupCode
                lblFromTripGroupName.Text = frm.TripGroupObj.GetGroupName(frm.GroupCode)
                Show_Customer()
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBrowseTripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnBrowseProvince_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseProvince.Click
        Try
            Dim frm As New frmLookupProvince
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblProvince.Text = frm.Selected_Data_Display
                lblProvince.Tag = frm.Selected_Data
                ' A new province makes any earlier amphur and tumbol invalid, so both are cleared
                ' before the reload.
                lblAmphur.Text = ""
                lblAmphur.Tag = ""
                lblTumbol.Text = ""
                lblTumbol.Tag = ""
                Show_Customer()
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBrowseProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnBrowseAmphur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseAmphur.Click
        Try
            Dim frm As New frmLookupAmphur
            ' The amphur list is limited to the selected province code; this is "" when no
            ' province has been picked.
            frm.Filter = lblProvince.Tag.ToString
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblAmphur.Text = frm.Selected_Data_Display
                lblAmphur.Tag = frm.Selected_Data
                ' The tumbol depends on the amphur, so it is cleared whenever the amphur changes.
                lblTumbol.Text = ""
                lblTumbol.Tag = ""
                Show_Customer()
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBrowseAmphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnBrowseTumbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseTumbol.Click
        Try
            Dim frm As New frmLookupTumbol
            ' The tumbol list is limited to the selected amphur code held in the Tag.
            frm.Filter = lblAmphur.Tag.ToString
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblTumbol.Text = frm.Selected_Data_Display
                lblTumbol.Tag = frm.Selected_Data
                Show_Customer()
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBrowseTumbol", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged
    End Sub

    Private Sub chbSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        Try
            ' Copies the checkbox's new state into every row; DoEvents lets the form repaint while
            ' long lists are processed.
            For Each row As DataGridViewRow In dgCustomer.Rows
                row.Cells("ColChecked").Value = chbSelectAll.Checked
                Application.DoEvents()
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub rdoFromTripGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFromTripGroup.CheckedChanged
        ' Enables only the controls for the chosen source and refreshes the grid from it.
        gbFromTripGroup.Enabled = rdoFromTripGroup.Checked
        Show_Customer()
    End Sub

    Private Sub rdoFromProvince_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFromProvince.CheckedChanged
        gbFromProvince.Enabled = rdoFromProvince.Checked
        Show_Customer()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Nothing is written unless the user answers Yes.
        If MessageBox.Show(LanguageRM.Get_Language("Do you want to update trip group to customer ?"), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If
        Try
            Dim strCustNo As String = ""
            ' The first pass builds a comma-separated list of ticked customer numbers, each passed
            ' through CSQ. For example, ticked rows C01 and C02 give CSQ("C01") & "," &
            ' CSQ("C02").
            For Each objRow As DataGridViewRow In dgCustomer.Rows
                If CBool(objRow.Cells("ColChecked").Value) Then
                    If strCustNo.Length > 0 Then strCustNo &= ","
                    strCustNo &= CSQ(CStr(objRow.Cells("ColCustNo").Value))
                End If
                Application.DoEvents()
            Next

            ' With no ticked rows the user gets a warning and the dialog stays open.
            If strCustNo.Equals("") OrElse strCustNo.Length = 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                ' Old memberships are deleted and each customer's trip group is set to the target
                ' before the member rows are rewritten below, so no stale membership remains
                ' alongside the new one.
                _result = CustObj.Delete_TripGroupMember_byCustNo(strCustNo)
                _result = CustObj.Update_TripGroup_byCustNo(_groupcode, strCustNo)

                Dim SeqNo As Integer = 1
                ' Every ticked grid row is numbered in the current display order; three ticked
                ' rows get SeqNo 1, 2, 3.
                For Each rowData As DataGridViewRow In dgCustomer.Rows
                    If Not CBool(rowData.Cells("ColChecked").Value) Then Continue For
                    Dim ObjData As New TripGroupMember.TripGroupMemberType
                    ObjData.GroupCode = _groupcode
                    ObjData.CustNo = CStr(rowData.Cells("ColCustNo").Value)
                    ObjData.SeqNo = SeqNo

                    ' Tries to update an existing member first and inserts only when the update
                    ' reports false; an insert result above 0 counts as success.
                    _result = MemberObj.EditTripGroupMember(ObjData)
                    If Not _result Then
                        _result = MemberObj.AddTripGroupMember(ObjData) > 0 ' add new
                    End If
                    SeqNo += 1
                Next

                ' Setting DialogResult closes the modal form and tells the caller that the save
                ' ran.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes the form with no changes written.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dgCustomer_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellContentClick
    End Sub

    ''' <summary>
    ''' A click on any cell of a row toggles the check value in column 0. Unticking a row also
    ''' clears Select All, so that box never claims every row is chosen. A header click has RowIndex
    ''' -1, and the exception it raises is caught so nothing changes.
    ''' </summary>
    Private Sub dgCustomer_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellClick
        Try
            Dim oldv As Boolean = CBool(dgCustomer.Item(0, e.RowIndex).Value)
            dgCustomer.Item(0, e.RowIndex).Value = Not oldv
            If oldv = True Then
                chbSelectAll.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnViewCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCustomer.Click
    End Sub

End Class
