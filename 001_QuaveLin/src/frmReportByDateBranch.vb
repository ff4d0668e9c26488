' Dialog for choosing a date and a set of branches, then previewing the chosen report or exporting
' it to PDF. On load, the branch list view is filled from a DataSet with every row checked, and
' the "all branches" box is ticked. The Preview and Print buttons first rebuild a comma-joined
' branch code string from the checked rows, then hand it with the From date to the report's
' formula fields. Two guard flags keep the "all" box and the item checks from re-triggering each
' other.
Imports SharedBusinessEntities

Public Class frmReportByDateBranch
    Private _rptname As String
    Private ReportObj As New ReportUtility
    Private BranchObj As New Branch
    ''' <summary>
    ''' Filled by BranchObj.Select_Branch_ListView; Show_Branch reads its "Branch" table for the
    ''' BranchCode and BranchName columns.
    ''' </summary>
    Private dsBranch As New DataSet
    ''' <summary>
    ''' Comma-joined list of checked branch codes, rebuilt on every Preview or Print and passed to
    ''' the FromBranch formula.
    ''' </summary>
    Private _Select_BranchCode As String = ""

    ''' <summary>
    ''' Set this before the form loads, because Load uses it for the title and Print_Report matches
    ''' it case-insensitively to pick the report file.
    ''' </summary>
    Friend WriteOnly Property RptName() As String
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        _Select_BranchCode = ""
        Select_BranchCode()
        Print_Report(True)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Select_BranchCode()
        Print_Report(False)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor

        Call DataModule.ClearDataInForm(Me, "lb*")
        Call LanguageRM.Set_Language(Me)

        xpcReportName.Text = " Report - " & _rptname

        Call Show_Branch()

        ' This runs before FirstLoaded is set, so the check handlers ignore it and leave the
        ' already-checked items alone.
        Me.chbAllBranch.Checked = True

        FirstLoaded = True

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Branch()
        Try
            BranchObj.Select_Branch_ListView(dsBranch)

            ListView1.Items.Clear()
            Dim item As ListViewItem
            For Each dr As DataRow In dsBranch.Tables("Branch").Rows
                item = New ListViewItem
                item.Checked = True
                item.Text = CV.String(dr("BranchCode"))
                item.SubItems.Add(CV.String(dr("BranchName")))
                ListView1.Items.Add(item)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Example: with rows 01 and 03 checked, the result is CSQ("01"),CSQ("03"), after the trailing
    ''' comma is trimmed. With nothing checked, it stays an empty string.
    ''' </summary>
    Private Function Select_BranchCode() As Boolean
        Try
            _Select_BranchCode = ""
            For Each Item As ListViewItem In ListView1.Items
                If Item.Checked Then
                    _Select_BranchCode &= mFunction.CSQ(Item.Text)
                    _Select_BranchCode &= ","
                End If
            Next
            If _Select_BranchCode.EndsWith(",") Then
                _Select_BranchCode = _Select_BranchCode.Substring(0, _Select_BranchCode.Length - 1)
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_BranchCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function Print_Report(ByVal iPreview As Boolean) As Boolean
        Dim _filepath As String
        Try
            ' The name carries the date and the time to the minute, so two exports in the same
            ' minute share one path.
            _filepath = System.Windows.Forms.Application.StartupPath & "\" & "REPORT_PDF\" & "SyncReport" & "_" & CV.StringDateEN(Now, "-") & "_" & CV.StringTimeHHMM(Now, "-") & ".PDF"
            ' Closes any report already loaded by an earlier Preview or Print before a new one is
            ' loaded.
            ReportObj.Report.Close()
            Dim s As String
            ' Only the name "synchronize", in any letter case, loads a report file and sets its
            ' FromDate and FromBranch formulas.
            Select Case _rptname.ToLower
                Case "synchronize"
                    ReportObj.Report.Load(Application.StartupPath & "\Report\P2\SyncReport.rpt")
                    s = CV.StringDateEN(dtFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(s)
                    ReportObj.Report.DataDefinition.FormulaFields("FromBranch").Text = CSQ(_Select_BranchCode)
            End Select
            ' The connection is set after the file is loaded, so it applies to the report just
            ' opened.
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ' Print writes the report to the PDF at _filepath instead of previewing it.
            If iPreview Then
                ReportObj.PreviewReport()
            Else
                ReportObj.Export_PDF(_filepath)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Dim FirstLoaded As Boolean
    Dim ActiveItemChecked As Boolean = False
    Dim ActiveAll As Boolean = False
    ''' <summary>
    ''' Copies the box state to every item. ActiveAll stays true during the loop so that
    ''' ItemChecked, fired by each item change, does not recompute the box partway through.
    ''' </summary>
    Private Sub chbAllBranch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllBranch.CheckedChanged
        If FirstLoaded = True Then
            If ActiveItemChecked = False Then
                Try
                    ActiveAll = True
                    For Each item As ListViewItem In Me.ListView1.Items
                        item.Checked = chbAllBranch.Checked
                    Next
                Catch ex As Exception

                Finally
                    ActiveAll = False
                End Try
            End If
        End If
    End Sub

    Private Sub ListView1_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck
    End Sub

    ''' <summary>
    ''' Ticks the box only when every item is checked. ActiveItemChecked blocks CheckedChanged from
    ''' pushing that value back onto all items, which would otherwise uncheck every branch when one
    ''' is cleared.
    ''' </summary>
    Private Sub ListView1_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        Dim All As Boolean
        If FirstLoaded = True Then
            If ActiveAll = False Then
                Try
                    ActiveItemChecked = True
                    All = True
                    For Each item As ListViewItem In Me.ListView1.Items
                        If item.Checked = False Then
                            All = False
                            Exit For
                        End If
                    Next
                    chbAllBranch.Checked = All
                Catch ex As Exception

                Finally
                    ActiveItemChecked = False
                End Try
            End If
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    End Sub

End Class
