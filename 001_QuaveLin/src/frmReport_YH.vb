' Gathers report parameters (company, branch, supervisor, dates, day count) and passes them to
' GenerateExcelReport routines that build Excel reports, showing progress through pgbWork and
' lblWork. The caller must set RptName before the form loads, because Load uses that code to show
' or hide control groups, and the Preview click uses it again to validate and choose a generator.
' Branches are loaded on Load, and picking a branch past the first entry loads that branch's
' supervisors. In both comboboxes, index 0 counts as no selection: it gives branch code "00" and
' blank supervisor values.
Imports Microsoft.Office.Interop

Public Class frmReport_YH

    Private _rptname As String

    Private CompanyObj As New Company
    Private BranchObj As New Branch
    Private dsBranch As New DataSet
    Private SalesObj As New Sales
    Private dsSup As New DataSet
    ''' <summary>
    ''' Only the 72R path assigns this. Because it is a field, it keeps its value from one Preview
    ''' click to the next.
    ''' </summary>
    Private result As Boolean = False

#Region " Properties "

    ''' <summary>
    ''' Load reads this value, so it must be set before the form is shown. If it is unset, no Select
    ''' Case matches, so the branch and outstanding groups stay visible and the supervisor group
    ''' stays hidden.
    ''' </summary>
    Friend WriteOnly Property RptName() As String
        Set(ByVal Value As String)
            _rptname = Value
        End Set
    End Property

#End Region

#Region "Form_Load"

    Private Sub frmReport_YH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Sets the thread culture so any culture-dependent formatting and parsing done later on
        ' this thread follows en-US rules.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

        Call LanguageRM.Set_Language(Me)

        Call Show_Company()
        Call Show_Branch()

        ' Hidden by default. Only 72O/9 and 72R show it, and they move it to where the outstanding
        ' group sits, since that group is hidden in those cases.
        GroupBoxSupervisor.Enabled = False
        GroupBoxSupervisor.Visible = False

        Select Case _rptname
            Case "72N", "8"
                GroupBoxBranch.Enabled = False
                GroupBoxBranch.Visible = False
                GroupBoxOutstanding.Enabled = False
                GroupBoxOutstanding.Visible = False

            Case "72O", "9"
                GroupBoxOutstanding.Enabled = False
                GroupBoxOutstanding.Visible = False
                GroupBoxSupervisor.Enabled = True
                GroupBoxSupervisor.Visible = True
                GroupBoxSupervisor.Location = GroupBoxOutstanding.Location

            ' These reports use only the from date, so the to-date picker and its label are
            ' hidden.
            Case "72Q", "11"
                Label2.Visible = False
                dtToDate.Visible = False
                GroupBoxOutstanding.Enabled = False
                GroupBoxOutstanding.Visible = False

            Case "72R"
                Label2.Visible = False
                dtToDate.Visible = False
                ' Shows only month and year. Preview later cuts the formatted from date down to
                ' its first seven characters for this report.
                dtFromDate.CustomFormat = "MMMM yyyy"
                GroupBoxOutstanding.Enabled = False
                GroupBoxOutstanding.Visible = False
                GroupBoxSupervisor.Enabled = True
                GroupBoxSupervisor.Visible = True
                GroupBoxSupervisor.Location = GroupBoxOutstanding.Location

        End Select
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Method"

    Private Sub Show_Company()
        Try
            lblCompany.Text = CompanyObj.Get_CompanyName(CompanyObj.Get_CompanyID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Company", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_Branch()
        Try
            ' DataTableCollection returns Nothing for a table name that does not exist yet. This
            ' Try swallows the resulting error on the first call, before the Branch table has been
            ' created.
            dsBranch.Tables("Branch").Clear()
        Catch ex As Exception

        End Try
        Try
            BranchObj.Select_Branch_Combobox_Select(dsBranch)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                ' Row 0 is the entry that Preview rejects as no branch. The SelectedIndexChanged
                ' handler ignores index 0, so supervisors are not loaded until the user picks a
                ' real branch.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Show_Branch, but fills the table through Select_Branch_without_00 with its flag
    ''' set to True.
    ''' </summary>
    Private Sub Show_Branch_without_00()
        Try
            dsBranch.Tables("Branch").Clear()
        Catch ex As Exception

        End Try
        Try
            BranchObj.Select_Branch_without_00(dsBranch, True)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch_without_00", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub Show_Supervisor(ByVal xBranchCode As String)
        Try
            dsSup.Tables("Supervisor").Clear()
        Catch ex As Exception

        End Try
        Try
            ' The third argument is True only for the 72R report, so that report gets a different
            ' supervisor query.
            SalesObj.Select_Supervisor_Combobox_Select(dsSup, xBranchCode, IIf(_rptname = "72R", True, False))   ' combobox

            With cboSupervisor
                .DisplayMember = "SupervisorName"
                .ValueMember = "SalesNo"
                .DataSource = dsSup.Tables("Supervisor").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Supervisor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#End Region

#Region "Preview Report And Print to Printer"

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Skips all work whenever the button is disabled, which is the case while a report is
        ' being generated below.
        If btnPreview.Enabled = True Then
            Dim COM_NAME As String
            Dim BRC_CODE As String
            Dim BRC_NAME As String
            Dim BRCIsNew As String
            Dim SUP_CODE As String
            Dim SUP_NAME As String
            Dim SUP_PAYMENTCODE As String
            Dim FRM_DATE As String
            Dim TO_DATE As String
            Dim AlertDateOutstanding As String


            ' Each report code requires its own selections. Row 0 of either combobox counts as
            ' missing, and the focus moves to the control at fault.
            Select Case _rptname
                Case "72O", "9"
                    If cboBranch.SelectedIndex = 0 Then
                        MessageBox.Show(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        cboBranch.Focus()
                        Exit Sub
                    Else
                        ' The supervisor is checked only after a valid branch is chosen, because
                        ' the supervisor list depends on the branch.
                        If cboSupervisor.SelectedIndex = 0 Then
                            MessageBox.Show(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            cboSupervisor.Focus()
                            Exit Sub
                        End If
                    End If

                ' 72P/10 is validated here even though Load has no case for it, so it keeps all
                ' default groups visible.
                Case "72P", "10", "72Q", "11"
                    If cboBranch.SelectedIndex = 0 Then
                        MessageBox.Show(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        cboBranch.Focus()
                        Exit Sub
                    End If

                Case "72R"
                    If (cboBranch.SelectedIndex = 0) Then
                        MessageBox.Show(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        cboBranch.Focus()
                        Exit Sub
                    End If
                    If cboSupervisor.SelectedIndex = 0 Then
                        MessageBox.Show(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        cboSupervisor.Focus()
                        Exit Sub
                    End If

            End Select

            ' Disabled during generation and re-enabled at the end, which also blocks the Cancel
            ' button from closing the form mid-run.
            btnPreview.Enabled = False
            Cancel_Button.Enabled = False

            COM_NAME = lblCompany.Text
            BRC_CODE = "00"
            BRC_NAME = ""
            BRCIsNew = ""
            ' With index 0, the code stays "00" and the name stays blank. 72N/8 skips branch
            ' validation and does not pass the branch on at all.
            If cboBranch.SelectedIndex > 0 Then
                BRC_CODE = cboBranch.SelectedValue.ToString
                BRC_NAME = BranchObj.GetBranchName(BRC_CODE)
            End If
            SUP_CODE = ""
            SUP_NAME = ""
            SUP_PAYMENTCODE = ""
            ' Payment code is fetched alongside the name. The 72R path uses it to choose between
            ' two templates.
            If cboSupervisor.SelectedIndex > 0 Then
                SUP_CODE = cboSupervisor.SelectedValue.ToString
                SUP_NAME = SalesObj.GetSalesName(SUP_CODE)
                SUP_PAYMENTCODE = SalesObj.GetPaymentCode(SUP_CODE)
            End If
            FRM_DATE = CV.StringDateEN(dtFromDate.Value)
            TO_DATE = CV.StringDateEN(dtToDate.Value)
            Select Case _rptname
                Case "72N", "8"
                    GenerateExcelReport.generate_8_template_excel(pgbWork, lblWork, FRM_DATE, TO_DATE)
                Case "72O", "9"
                    GenerateExcelReport.generate_9_excel(pgbWork, lblWork, COM_NAME, BRC_CODE, BRC_NAME, SUP_CODE, SUP_NAME, FRM_DATE, TO_DATE)
                Case "72P", "10"
                    Dim dateNow As Date = Today
                    ' The alert date is today plus the nudDay value in days. For example, with
                    ' nudDay at 7 it is the date seven days from today.
                    AlertDateOutstanding = CV.StringDateEN(dateNow.AddDays((nudDay.Value)))
                    GenerateExcelReport.generate_10_excel(pgbWork, lblWork, COM_NAME, BRC_CODE, BRC_NAME, FRM_DATE, TO_DATE, AlertDateOutstanding)
                Case "72Q", "11"
                    ' This report treats the single visible date as its alert date, and the to
                    ' date is not used.
                    AlertDateOutstanding = FRM_DATE
                    GenerateExcelReport.generate_11_excel(pgbWork, lblWork, COM_NAME, BRC_CODE, BRC_NAME, AlertDateOutstanding)
                Case "72R"
                    ' Find_Date is always empty at this check, so it always becomes the first
                    ' seven characters of FRM_DATE. Substring throws if that string is shorter
                    ' than seven characters.
                    Dim Find_Date As String = ""
                    If Find_Date.Equals("") Then
                        Find_Date = FRM_DATE.Substring(0, 7)
                    End If

                    ' Always true at this point, because validation above already exited when the
                    ' branch index was 0.
                    If cboBranch.SelectedIndex <> 0 Then
                        BRCIsNew = BranchObj.Get_IsNew(BRC_CODE)
                        ' Supervisors with payment code "Incentive_OB" or "Incentive_DS" get the
                        ' OB/DS template, and all others get the general template. Both receive
                        ' Now as the generation time.
                        If SUP_PAYMENTCODE = "Incentive_OB" OrElse SUP_PAYMENTCODE = "Incentive_DS" Then
                            result = GenerateExcelReport.generate_Incentive_OB_DS_template_excel(pgbWork, lblWork, BRC_CODE, BRC_NAME, BRCIsNew, SUP_CODE, SUP_NAME, SUP_PAYMENTCODE, Now, Find_Date)
                        Else
                            result = GenerateExcelReport.generate_Incentive_template_excel(pgbWork, lblWork, BRC_CODE, BRC_NAME, BRCIsNew, SUP_CODE, SUP_NAME, Now, Find_Date)
                        End If
                    End If

                    ' Only the 72R report shows this outcome message. It relies on the Boolean
                    ' returned by the generator.
                    If result = True Then
                        MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Generate report not success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

            End Select


            btnPreview.Enabled = True
            Cancel_Button.Enabled = True
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' DialogResult is set before Close so that a caller using ShowDialog receives Cancel.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        ' Index 0 is skipped, so when the user goes back to the first entry the supervisor list
        ' keeps the previous branch's rows.
        If cboBranch.SelectedIndex > 0 Then
            Show_Supervisor(cboBranch.SelectedValue.ToString)
        End If
    End Sub

#End Region


End Class
