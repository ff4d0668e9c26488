' Exports sales and exchange transaction data for a date range, filtered by branch and trip group,
' into a folder named in Interface.ini. On load the form reads that folder and fills the branch
' combo box, or, when the combo mode is off, builds a quoted list of every branch. It then builds
' a comma-separated list of quoted trip-group codes for the current branch list and enables Export
' from the group's create or modify permission. Branch changes and trip-group picks rebuild
' Selected_BranchCode, Lp_BranchCode and Selected_GroupCode, and Export_GB passes these with the
' dates and progress bar to GBReport.Sales_And_Exchange_Transaction.
Imports System.IO
Imports System.IO.File
Imports GemBox.Spreadsheet
Public Class frmExportGB
    Dim _GroupID As String
    Dim _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim rows As New ExportData.AffectRow
    Dim _InterfaceINI As String = ""
    Private BranchObj As New Branch
    Dim TripGroupObj As New TripGroup
    Dim dsData As New DataSet
    Dim dt As New DataTable
    Private Selected_BranchCode As String = ""
    Private Selected_GroupCode As String = ""
    ''' <summary>
    ''' True shows the branch combo box and hides the branch lookup button and label; False hides
    ''' the combo and starts from every branch returned by the lookup.
    ''' </summary>
    Private _mode_use_select_1_branch As Boolean = True
    ''' <summary>
    ''' Stays False until Load ends, so the SelectedIndexChanged raised while Show_Branch binds the
    ''' combo and selects index 0 does not rebuild the lists.
    ''' </summary>
    Dim Loaded As Boolean = False
#Region "Property"
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property
#End Region

    Private Sub frmExportGB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        lbBranchCode.Text = "ALL"
        lbTripGroupCode.Text = "ALL"
        Clear_Screen()
        Read_InterfaceINI()
        If _mode_use_select_1_branch = True Then
            btnSearchBranch.Visible = False
            lbBranchCode.Visible = False
            ' In combo mode the branch list starts as a pair of quote characters, and the first
            ' trip-group lookup uses it; choosing a branch replaces it with that branch's quoted
            ' code.
            Lp_BranchCode = "''"
            Show_Branch()
        Else
            cboBranch.Visible = False
            Call LoadBranchShow()
        End If
        'If Branch and Trip Groupt this is 1:N, 1 Branch have many trips
        Call LoadTripGroupShow()
        ' Runs after Clear_Screen, which set Export enabled, so the permission check has the final
        ' say when the form opens.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            If .Created = RecordPermission.Allow Or .Modified = RecordPermission.Allow Then
                btnExport.Enabled = True
            Else
                btnExport.Enabled = False
            End If
        End With
        ' CurrentTask is shared state filled here before Save_Log records the open action; the log
        ' call after a successful export reuses it.
        With CurrentTask
            .MainMenu = "01"
            .TaskID = _TaskID
            .ScreenName = "Export GB"
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        Loaded = True
        Cursor.Current = Cursors.Default
    End Sub

#Region "Clear Screen"
    Private Sub Clear_Screen()
        lblPleasewait.Enabled = False
        lblWork.Text = ""
        btnExport.Enabled = True
        btnCancel.Enabled = False
        btnCancel.Visible = False
        btnExport.Focus()
    End Sub
    ''' <summary>
    ''' Reads the Report key of the Export section and hands the path to ExportQAD as well, creating
    ''' the folder if it is missing. Errors are only shown, so loading goes on with whatever path
    ''' was set.
    ''' </summary>
    Private Sub Read_InterfaceINI()
        Try
            Dim aReadWrite As New clsReadWriteINI
            aReadWrite.FileName = Application.StartupPath & "\Interface.ini"
            _InterfaceINI = aReadWrite.ReadINIFile("Export", "Report", "")
            ExportQAD.InterfacePath = _InterfaceINI
            If Not Directory.Exists(_InterfaceINI) Then
                Directory.CreateDirectory(_InterfaceINI)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Index 0 counts as no branch chosen, and Show_Branch selects index 0 on load, so another
        ' entry must be picked first.
        If cboBranch.SelectedIndex = 0 Then
            MessageBox.Show("Please select branch.!!!", "Branch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The Finally block undoes these steps and also resets the progress bar and work label,
        ' whether the export succeeded, failed or threw.
        btnExport.Enabled = False
        lblPleasewait.Enabled = True
        Cursor.Current = Cursors.WaitCursor
        Try
            If Export_GB(False) Then
                ' The export action is logged only when Export_GB returns True.
                Save_Log(CurrentTask, "", "", 1, 1, 1, 1, 0)
                MessageBox.Show("Export Transaction Data Success.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show("Export Transaction Data Not Success.!!!", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            btnExport.Enabled = True
            lblPleasewait.Enabled = False
            pgbImport.Value = 0
            lblWork.Text = ""
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only if both the report call and Export_Information succeed. The result of
    ''' Export_Information is taken first and then forced to False when Row.Result is False, so for
    ''' example Result False with information True gives False. Exceptions are shown and give False.
    ''' </summary>
    Private Function Export_GB(ByVal use_backup_before_export As Boolean) As Boolean
        Dim Row As New ExportData.AffectRow
        Cursor.Current = Cursors.WaitCursor
        Try
            lblWork.Text = "<Sales Transaction>"
            Cursor.Current = Cursors.WaitCursor
            ' Selected_GroupCode is the comma-separated list of quoted codes built by
            ' LoadTripGroupShow or returned by the trip-group lookup. Both dates go through
            ' CV.StringDateEN.
            Row.Result = GBReport.Sales_And_Exchange_Transaction(_InterfaceINI, pgbImport, Selected_BranchCode, Selected_GroupCode, CV.StringDateEN(dtFromDate.Value), CV.StringDateEN(dtToDate.Value))
            Export_GB = Export_Information("Sales Transaction", Row)
            Cursor.Current = Cursors.Default
            If Row.Result = False Then Export_GB = Row.Result

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_GB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Export_GB = False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Builds a row of table name, Total, Inserted and ERR, and returns True unless building it
    ''' throws. The "##0" format keeps at least one digit, so 0 prints as "0" and 1234 as "1234".
    ''' </summary>
    Function Export_Information(ByVal iTableName As String, ByVal irows As ExportData.AffectRow) As Boolean
        Try
            Dim strList As New ListViewItem
            strList.Text = iTableName
            strList.SubItems.Add(irows.Total.ToString("##0"))
            strList.SubItems.Add(irows.Inserted.ToString("##0"))
            strList.SubItems.Add(irows.ERR)
            Export_Information = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Export_Information = False
        End Try
    End Function

    ''' <summary>
    ''' _BrancCode is cleared before the dialog, so the label gets only what holds after OK.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim objFrm As New frmLookupBranch_New
        _BrancCode = ""
        If objFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbBranchCode.Text = _BrancCode
            ' Sends a Tab keystroke so focus moves to the next control after a pick.
            SendKeys.Send("{TAB}")
        End If
        objFrm.Dispose()
        objFrm.Close()
    End Sub
    ''' <summary>
    ''' Joins the CSQ form of each looked-up BranchCode with commas and then drops the trailing
    ''' comma. For example, rows B1 and B2 give CSQ(B1),CSQ(B2). With no rows the list stays empty.
    ''' </summary>
    Private Sub LoadBranchShow()
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim BranchCode As String = dt.Rows(i).Item("BranchCode")
            Lp_BranchCode &= CSQ(BranchCode) & ","
        Next
        If Lp_BranchCode <> "" Then Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
    End Sub

    ''' <summary>
    ''' Rebuilds the full trip-group list for whatever Lp_BranchCode holds, in the same comma-joined
    ''' form, which discards any earlier pick. It reuses the shared dt field.
    ''' </summary>
    Private Sub LoadTripGroupShow()
        Selected_GroupCode = ""
        dt = TripGroupObj.Select_TripGroupLookup(Lp_BranchCode)
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim GroupCode As String = dt.Rows(i).Item("GroupCode")
            Selected_GroupCode &= CSQ(GroupCode) & ","
        Next
        If Selected_GroupCode <> "" Then Selected_GroupCode = Selected_GroupCode.Substring(0, Selected_GroupCode.Length - 1)
    End Sub
    Private Sub btnSearchTripGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchTripGroup.Click
        Dim objFrm As New frmLookupTripGroup_New
        If objFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbTripGroupCode.Text = objFrm.ReturnCode
            ' Replaces the full list with the quoted codes picked; "ALL" rebuilds the full list. A
            ' later branch change rebuilds the full list too.
            If objFrm.ReturnCode = "ALL" Then
                Call LoadTripGroupShow()
            Else
                Selected_GroupCode = objFrm.ReturnCode
            End If
            SendKeys.Send("{TAB}")
        End If
        objFrm.Dispose()
        objFrm.Close()
    End Sub
    ''' <summary>
    ''' Binds the combo to the default view of the Branch table, showing BranchName and returning
    ''' BranchCode, and selects the first row. Errors are shown, not rethrown.
    ''' </summary>
    Private Sub Show_Branch()
        Try
            dsData = New DataSet
            BranchObj.Select_Branch_Combobox_Select(dsData)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsData.Tables("Branch").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen code, narrows Lp_BranchCode to its CSQ form, and reloads every trip group
    ''' of that branch. A missing SelectedValue throws inside the Try and is only shown.
    ''' </summary>
    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        If Loaded Then
            Try
                Selected_BranchCode = cboBranch.SelectedValue.ToString
                Lp_BranchCode = CSQ(Selected_BranchCode)
                Call LoadTripGroupShow()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
End Class
