' A dialog that builds a list of province/amphur/tumbol filters and sends each one, with the group
' code, to CustObj.Update_TripGroup. The caller sets GroupCode and GroupName before the form
' loads. Load fills three cascading combo boxes from one shared DataSet: choosing a province
' reloads the amphur list, and choosing an amphur reloads the tumbol list. Each choice is cached
' in the _Selected_ fields, which btnAdd copies into a dgFilter row. Save walks the grid rows and
' returns OK only when every row with a province updated successfully.
Option Explicit On

Public Class frmMoveTripGroup
    ''' <summary>
    ''' One DataSet serves all three loaders, each using its own named table (Province, Amphur,
    ''' Tumbol); the combos bind to those tables' default views.
    ''' </summary>
    Dim dsData As New DataSet
    Dim CustObj As New Customer
    Dim ProvObj As New Province
    Dim AmphurObj As New Amphur

    Dim _groupcode As String = ""
    Dim _groupname As String = ""

    ''' <summary>
    ''' Holds the latest Update_TripGroup result and is read only inside the save loop.
    ''' </summary>
    Dim result As Boolean = False

    ''' <summary>
    ''' The combo handlers fill these fields, and an empty string means index 0 or no selection;
    ''' btnAdd copies them into a new grid row unchanged, so a row can carry empty codes.
    ''' </summary>
    Dim _Selected_ProvCode As String = ""
    Dim _Selected_ProvDesc As String = ""
    Dim _Selected_AmphurCode As String = ""
    Dim _Selected_AmphurDesc As String = ""
    Dim _Selected_Tumbol As String = ""
    ''' <summary>
    ''' While this is False, the change handlers do nothing, so binding the combos during Load
    ''' cannot start cascading reloads.
    ''' </summary>
    Dim _Loaded As Boolean = False

    ''' <summary>
    ''' Write-only, and it must be set before Load, which copies it into txtGroupCode; btnSave sends
    ''' it with every row.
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
    ''' Province is loaded first, then amphur and tumbol with an empty code; _Loaded turns True only
    ''' after all three, so the change events raised during binding are ignored.
    ''' </summary>
    Private Sub frmMoveTripGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call Set_Language(Me)

        txtGroupCode.Text = _groupcode
        txtGroupName.Text = _groupname

        Show_Province()
        Show_Amphur("")
        Show_Tumbol("")

        _Loaded = True

        Cursor.Current = Cursors.Default
    End Sub

    ''' ############################  Province #########################################
    Private Sub Show_Province()
        Try
            ' The change handler treats the entry at index 0 as no province.
            Call ProvObj.Select_Province_Combobox_Select(dsData)
            Dim Combo As ComboBox = cboProvince
            Combo.DisplayMember = "ProvDesc"
            Combo.ValueMember = "ProvCode"
            Combo.DataSource = dsData.Tables("Province").DefaultView
            ' If the table has no rows, SelectedIndex = 0 throws, and the Catch reports the error.
            Combo.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' ############################  Province ########################################

    ''' ############################  Amphur #########################################
    Private Sub Show_Amphur(ByVal xProvCode As String)
        Try
            ' Clears the previous province's rows before reloading; on the first call the table
            ' may not exist yet, and the resulting exception is swallowed on purpose.
            dsData.Tables("Amphur").Clear()
        Catch ex As Exception

        End Try

        Try
            ' Load passes an empty province code here.
            Call AmphurObj.Select_Amphur_Combobox_Select(dsData, xProvCode)
            Dim Combo As ComboBox = cboAmphur
            Combo.DisplayMember = "AmphurDesc"
            Combo.ValueMember = "AmphurCode"
            Combo.DataSource = dsData.Tables("Amphur").DefaultView
            Combo.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' ############################  Amphur ########################################

    ''' ############################  Tumbon #########################################
    Private Sub Show_Tumbol(ByVal xAmpurCode As String)
        Try
            dsData.Tables("Tumbol").Clear()
        Catch ex As Exception

        End Try

        Try
            Call AmphurObj.Select_Tumbol_Combobox_Select(dsData, xAmpurCode)
            Dim Combo As ComboBox = Me.cboTumbol
            Combo.DisplayMember = "Tumbol"
            ' The tumbol name serves as both display and value, so only the text is kept later.
            Combo.ValueMember = "Tumbol"
            Combo.DataSource = dsData.Tables("Tumbol").DefaultView
            Combo.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Tumbol", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally turns the handlers on even if loading failed.
            _Loaded = True
        End Try
    End Sub
    ''' ############################  Tumbon ########################################

    Private Sub dgFilter_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFilter.CellContentClick

    End Sub

    ''' <summary>
    ''' Column 6 holds the "Delete" text added by btnAdd, and clicking it removes the current row;
    ''' RowIndex &gt;= 0 skips the header row.
    ''' </summary>
    Private Sub dgFilter_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFilter.CellClick
        Try
            Select Case e.ColumnIndex
                Case 6
                    If e.RowIndex >= 0 Then dgFilter.Rows.Remove(dgFilter.CurrentRow)
            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            With dgFilter
                ' The first cell is a running number, Rows.Count + 1, so with two rows present the
                ' new row shows 3; numbers are not reassigned after a deletion.
                .Rows.Add(New String() {.Rows.Count + 1, _Selected_ProvCode, _Selected_ProvDesc, _Selected_AmphurCode, _Selected_AmphurDesc, _Selected_Tumbol, "Delete"})
            End With

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        If _Loaded = True Then
            Try
                ' Index 0 or -1 clears the cached province, so picking the first entry resets the
                ' filter.
                If (cboProvince.SelectedIndex = 0 OrElse cboProvince.SelectedIndex = -1) Then
                    _Selected_ProvCode = ""
                    _Selected_ProvDesc = ""
                Else
                    _Selected_ProvCode = cboProvince.SelectedValue.ToString
                    _Selected_ProvDesc = cboProvince.Text
                End If

                ' Rebinding cboAmphur inside Show_Amphur can raise cboAmphur_SelectedIndexChanged,
                ' which then resets the amphur fields and reloads tumbol.
                Show_Amphur(_Selected_ProvCode)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub cboAmphur_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAmphur.SelectedIndexChanged
        If _Loaded = True Then
            Try
                If (cboAmphur.SelectedIndex = 0 OrElse cboAmphur.SelectedIndex = -1) Then
                    _Selected_AmphurCode = ""
                    _Selected_AmphurDesc = ""
                Else
                    _Selected_AmphurCode = cboAmphur.SelectedValue.ToString
                    _Selected_AmphurDesc = cboAmphur.Text
                End If

                ' An empty amphur code reloads tumbol with an empty code.
                Show_Tumbol(_Selected_AmphurCode)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboAmphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub cboTumbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTumbol.SelectedIndexChanged
        If _Loaded = True Then
            Try
                If (cboTumbol.SelectedIndex = 0 OrElse cboTumbol.SelectedIndex = -1) Then
                    _Selected_Tumbol = ""
                Else
                    ' Text is stored because the tumbol value and display are the same column.
                    _Selected_Tumbol = cboTumbol.Text
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboTumbol", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Nothing is written unless the user answers Yes.
        If MessageBox.Show(Get_Language("Do you want to update trip group to customer ?"), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If
        Try
            Dim xProvCode As String = ""
            Dim xAmphurCode As String = ""
            Dim xTumbol As String = ""
            Dim allUpdated As Boolean = True

            ' Rows are sent one at a time in grid order; DoEvents keeps the UI painting during the
            ' loop.
            For Each row As DataGridViewRow In dgFilter.Rows
                xProvCode = ""
                xAmphurCode = ""
                xTumbol = ""

                ' Empty cells are passed as empty strings.
                If (row.Cells("ColProvCode").Value.ToString.Length > 0) Then
                    xProvCode = CStr(row.Cells("ColProvCode").Value)
                End If

                If (row.Cells("ColAmphurCode").Value.ToString.Length > 0) Then
                    xAmphurCode = CStr(row.Cells("ColAmphurCode").Value)
                End If

                If (row.Cells("ColTumbol").Value.ToString.Length > 0) Then
                    xTumbol = CStr(row.Cells("ColTumbol").Value)
                End If

                ' For example, a row with only a province code sends "" for both the amphur and
                ' the tumbol.
                result = CustObj.Update_TripGroup(_groupcode, xProvCode, xAmphurCode, xTumbol)
                ' A row without a province moves no one by design; only a failed update counts.
                If Not result AndAlso xProvCode <> "" Then allUpdated = False
                Application.DoEvents()
            Next

            ' Reached only if every row was processed without an exception; OK is returned only if
            ' every update succeeded.
            If allUpdated Then
                ' Setting DialogResult closes a form shown with ShowDialog and hands OK to the
                ' caller.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' The form stays open on partial failure, and rows already updated are not rolled
                ' back here.
                MessageBox.Show(Get_Language("Some customers could not be updated."), "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Returns Cancel to the caller without sending any update.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
