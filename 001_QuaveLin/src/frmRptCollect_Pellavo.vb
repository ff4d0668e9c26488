''' <summary>
''' A filter form for three collection reports that narrows each one by branch, general manager,
''' manager, supervisor and salesperson. On load, each level's label is set to the language's word
''' for "all", and each level's code list in the shared mDeclaration fields is filled. Each search
''' button clears an mDeclaration field, opens a lookup dialog and, on OK, copies that field into
''' the label, then resets the lower levels and refills their lists. Preview chooses a report file
''' by the checked option and passes the labels as parameters and header formulas. It opens the
''' report only if rows come back.
''' </summary>
Public Class frmRptCollect_Pellavo

#Region "Object"
    Private BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public CustObj As New Customer
    ''' <summary>
    ''' Scratch table shared by the Load...Show routines. Each one overwrites it, so it only ever
    ''' holds the rows of the most recent lookup query.
    ''' </summary>
    Private dt As New DataTable
    ''' <summary>
    ''' One report document reused across Preview clicks. Each click closes it and loads a file
    ''' again.
    ''' </summary>
    Private ReportObj As New ReportUtility
#End Region

#Region "Variable"
    Private _rptname As String
    ''' <summary>
    ''' Set True once a branch has been picked through the branch lookup dialog.
    ''' </summary>
    Private _LP_Branch_Chk As Boolean
#End Region

#Region "Property"
    ''' <summary>
    ''' Read in the Load handler, so it must be set before the form loads to change which options
    ''' are shown.
    ''' </summary>
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
#End Region

#Region "Form"
    ''' <summary>
    ''' The word that stands for "no filter" at a level. It is written into every unpicked label and
    ''' reaches the report unchanged.
    ''' </summary>
    Private sALL As String

    Private Sub frmRptCollect_Pellavo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)

        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        lbBranchCode.Text = sALL
        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL
        lbSup.Text = sALL
        lbSalesCode.Text = sALL

        ' Refills each level's Lp_* list in mDeclaration, in hierarchy order from branch down to
        ' salesperson.
        Call LoadBranchShow()
        Call LoadGMShowShow()
        Call LoadMGRShow()
        Call LoadSupervisorShow()
        Call LoadSalesShow()

        ' The cheque report: its option (rdoExcludingCN, captioned Cheq) is ticked before
        ' Panel_CN is hidden, so Preview loads the cheque report.
        If RptName = "CHEQUE_COLLECT_SALES" Then
            rdoExcludingCN.Checked = True
            Panel_CN.Visible = False
        End If
    End Sub
    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#End Region

#Region "Control"
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Closes what the previous click loaded so the shared document can take a new file.
        ReportObj.Report.Close()

        ' The three branches differ only in the .rpt file they load; every parameter and formula
        ' field below is set the same way in each.
        If rdoIncludingCN.Checked = True Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Customs\Collection\CashCustomsCollectionBySalesNo.rpt")

            ' Both dates are passed through ConvertDateFormat, so the report receives the string
            ' form that routine produces rather than a DateTime.
            ReportObj.Report.SetParameterValue("p_date_start", DataModule.ConvertDateFormat(DTPFromDate.Value))
            ReportObj.Report.SetParameterValue("p_date_end", DataModule.ConvertDateFormat(DTPToDate.Value))
            ' A level that was never picked still shows sALL, so its parameter carries that word.
            ' The word is "ALL" or its Thai form, depending on LANRERO.Use_Language.
            ReportObj.Report.SetParameterValue("p_branch", lbBranchCode.Text.Trim)
            ReportObj.Report.SetParameterValue("p_general_manager", lbGMgrCode.Text.Trim)
            ReportObj.Report.SetParameterValue("p_manager", lbMgr.Text.Trim)
            ReportObj.Report.SetParameterValue("p_supervisor", lbSup.Text.Trim)
            ReportObj.Report.SetParameterValue("p_saleman", lbSalesCode.Text.Trim)

            ' Header text for the period. The from-date and the to-date are joined by five spaces,
            ' a dash and five spaces, then passed through CSQ before becoming the formula text.
            ReportObj.Report.DataDefinition.FormulaFields("DP_Date").Text = _
            CSQ(DataModule.ConvertDateFormat(DTPFromDate.Value) & "     -     " & DataModule.ConvertDateFormat(DTPToDate.Value))

            ' Each level shows in the header inside brackets. For example, a picked branch code
            ' B01 gives "[B01]" before CSQ, and an unpicked level in English gives "[ALL]".
            ReportObj.Report.DataDefinition.FormulaFields("DP_FromBranch").Text = _
            CSQ("[" & lbBranchCode.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromGManager").Text = _
            CSQ("[" & lbGMgrCode.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromManager").Text = _
            CSQ("[" & lbMgr.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromSupervisor").Text = _
            CSQ("[" & lbSup.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_SalesNo").Text = _
            CSQ("[" & lbSalesCode.Text.Trim & "]")

        ElseIf rdoExcludingCN.Checked = True Then
            ' Cheque report: takes the same parameters and header formulas as the cash report
            ' above.
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Customs\Collection\CheqCustomsCollectionBySalesNo.rpt")

            ReportObj.Report.SetParameterValue("p_date_start", DataModule.ConvertDateFormat(DTPFromDate.Value))
            ReportObj.Report.SetParameterValue("p_date_end", DataModule.ConvertDateFormat(DTPToDate.Value))
            ReportObj.Report.SetParameterValue("p_branch", lbBranchCode.Text.Trim)
            ReportObj.Report.SetParameterValue("p_general_manager", lbGMgrCode.Text.Trim)
            ReportObj.Report.SetParameterValue("p_manager", lbMgr.Text.Trim)
            ReportObj.Report.SetParameterValue("p_supervisor", lbSup.Text.Trim)
            ReportObj.Report.SetParameterValue("p_saleman", lbSalesCode.Text.Trim)

            ReportObj.Report.DataDefinition.FormulaFields("DP_Date").Text = _
            CSQ(DataModule.ConvertDateFormat(DTPFromDate.Value) & "     -     " & DataModule.ConvertDateFormat(DTPToDate.Value))

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromBranch").Text = _
            CSQ("[" & lbBranchCode.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromGManager").Text = _
            CSQ("[" & lbGMgrCode.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromManager").Text = _
            CSQ("[" & lbMgr.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromSupervisor").Text = _
            CSQ("[" & lbSup.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_SalesNo").Text = _
            CSQ("[" & lbSalesCode.Text.Trim & "]")

        ElseIf rdoTransfer.Checked = True Then
            ' Transfer report: takes the same parameters and header formulas again.
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Customs\Collection\TransferCustomsCollectionBySalesNo.rpt")

            ReportObj.Report.SetParameterValue("p_date_start", DataModule.ConvertDateFormat(DTPFromDate.Value))
            ReportObj.Report.SetParameterValue("p_date_end", DataModule.ConvertDateFormat(DTPToDate.Value))
            ReportObj.Report.SetParameterValue("p_branch", lbBranchCode.Text.Trim)
            ReportObj.Report.SetParameterValue("p_general_manager", lbGMgrCode.Text.Trim)
            ReportObj.Report.SetParameterValue("p_manager", lbMgr.Text.Trim)
            ReportObj.Report.SetParameterValue("p_supervisor", lbSup.Text.Trim)
            ReportObj.Report.SetParameterValue("p_saleman", lbSalesCode.Text.Trim)

            ReportObj.Report.DataDefinition.FormulaFields("DP_Date").Text = _
            CSQ(DataModule.ConvertDateFormat(DTPFromDate.Value) & "     -     " & DataModule.ConvertDateFormat(DTPToDate.Value))

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromBranch").Text = _
            CSQ("[" & lbBranchCode.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromGManager").Text = _
            CSQ("[" & lbGMgrCode.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromManager").Text = _
            CSQ("[" & lbMgr.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_FromSupervisor").Text = _
            CSQ("[" & lbSup.Text.Trim & "]")

            ReportObj.Report.DataDefinition.FormulaFields("DP_SalesNo").Text = _
            CSQ("[" & lbSalesCode.Text.Trim & "]")
        End If

        ' Applied on every click after the file is loaded, because each click loads the report
        ' file again.
        ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)

        ' Opens the preview only when the report yields rows. Otherwise a warning box appears and
        ' no preview is shown.
        If ReportObj.Report.Rows.Count > 0 Then
            ReportObj.PreviewReport()
        Else
            MessageBox.Show("Report Data not Found.", "Preview", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim _LookupBranch As New frmLookupBranch_New
        ' Cleared before the dialog opens so that a code left over from an earlier lookup cannot
        ' be read back; on OK the field holds the dialog's choice.
        mDeclaration._BrancCode = ""

        If _LookupBranch.ShowDialog() = DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = mDeclaration._BrancCode
            ' Moves focus to the next control once a branch is chosen.
            SendKeys.Send("{TAB}")
            ' A new branch resets every lower level to sALL and refills their lists, so picks made
            ' under another branch are not carried over.
            lbGMgrCode.Text = sALL
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL

            Call LoadGMShowShow()
            Call LoadMGRShow()
            Call LoadSupervisorShow()
            Call LoadSalesShow()
        End If

        ' Disposed whether the dialog returned OK or not.
        _LookupBranch.Dispose()
    End Sub
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Dim _LookupGM As New frmLookupGM_New
        ' Same clear-show-read pattern as the branch search, using _GMCode.
        mDeclaration._GMCode = ""

        If _LookupGM.ShowDialog() = DialogResult.OK Then
            lbGMgrCode.Text = mDeclaration._GMCode
            SendKeys.Send("{TAB}")

            ' Picking a general manager keeps the branch and resets the manager, supervisor and
            ' salesperson levels.
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            Call LoadMGRShow()
            Call LoadSupervisorShow()
            Call LoadSalesShow()
        End If

        _LookupGM.Dispose()
    End Sub
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim _LookupMGR As New frmLookupMGR_New
        ' Cleared for the same reason as the other lookups.
        mDeclaration._MGRCode = ""

        If _LookupMGR.ShowDialog() = DialogResult.OK Then
            lbMgr.Text = mDeclaration._MGRCode
            SendKeys.Send("{TAB}")

            ' Picking a manager resets only the levels below it.
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            Call LoadSupervisorShow()
            Call LoadSalesShow()
        End If

        _LookupMGR.Dispose()
    End Sub
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim _LookupSup As New frmLookupSup_New
        ' Same pattern, using _SupCode.
        mDeclaration._SupCode = ""

        If _LookupSup.ShowDialog() = DialogResult.OK Then
            lbSup.Text = mDeclaration._SupCode
            SendKeys.Send("{TAB}")

            ' A supervisor pick resets only the salesperson level below it.
            lbSalesCode.Text = sALL
            Call LoadSalesShow()
        End If

        _LookupSup.Dispose()
    End Sub
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim _LookupCust As New frmLookupSales_New
        ' Same pattern, using _SalesCode.
        mDeclaration._SalesCode = ""

        ' Salesperson is the lowest level, so a pick here resets nothing and refills no list.
        If _LookupCust.ShowDialog() = DialogResult.OK Then
            lbSalesCode.Text = mDeclaration._SalesCode
            SendKeys.Send("{TAB}")
        End If

        _LookupCust.Dispose()
    End Sub
#End Region

#Region "Load"
    ''' <summary>
    ''' Builds Lp_BranchCode as a comma-joined list of CSQ-wrapped branch codes. For rows B01 and
    ''' B02, it becomes CSQ("B01") &amp; "," &amp; CSQ("B02") &amp; ",", and the final comma is then
    ''' cut off.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim BCode As String = ""
        ' Reset first so each call rebuilds the list rather than appending to the previous one.
        mDeclaration.Lp_BranchCode = ""

        dt = BranchObj.Select_BranchLookup

        For i As Integer = 0 To dt.Rows.Count - 1
            BCode = CStr(dt.Rows(i).Item("BranchCode"))
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode & CSQ(BCode) & ","
        Next

        ' With no rows the string stays empty, and the guard keeps Substring from being called
        ' with a length of -1.
        If mDeclaration.Lp_BranchCode <> "" Then
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode.Substring(0, mDeclaration.Lp_BranchCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same join as LoadBranchShow, taking the EmpCode column of the general-manager lookup into
    ''' Lp_GMCode.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Dim BrCode As String = ""
        mDeclaration.Lp_GMCode = ""

        dt = EmployeeObj.Select_EmployeeLookupGMgr

        For i As Integer = 0 To dt.Rows.Count - 1
            BrCode = CStr(dt.Rows(i).Item("EmpCode"))
            mDeclaration.Lp_GMCode = mDeclaration.Lp_GMCode & CSQ(BrCode) & ","
        Next

        If mDeclaration.Lp_GMCode <> "" Then
            mDeclaration.Lp_GMCode = mDeclaration.Lp_GMCode.Substring(0, mDeclaration.Lp_GMCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Fills Lp_MGRCode the same way from Select_EmployeeLookup.
    ''' </summary>
    Private Sub LoadMGRShow()
        Dim BrCode As String = ""
        mDeclaration.Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup

        For i As Integer = 0 To dt.Rows.Count - 1
            BrCode = CStr(dt.Rows(i).Item("EmpCode"))
            mDeclaration.Lp_MGRCode = mDeclaration.Lp_MGRCode & CSQ(BrCode) & ","
        Next

        If mDeclaration.Lp_MGRCode <> "" Then
            mDeclaration.Lp_MGRCode = mDeclaration.Lp_MGRCode.Substring(0, mDeclaration.Lp_MGRCode.Length - 1)
        End If

    End Sub
    ''' <summary>
    ''' Fills Lp_SupCode from the supervisor lookup, using the same join and trailing-comma trim.
    ''' </summary>
    Private Sub LoadSupervisorShow()
        Dim BrCode As String = ""
        mDeclaration.Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor

        For i As Integer = 0 To dt.Rows.Count - 1
            BrCode = CStr(dt.Rows(i).Item("EmpCode"))
            mDeclaration.Lp_SupCode = mDeclaration.Lp_SupCode & CSQ(BrCode) & ","
        Next

        If mDeclaration.Lp_SupCode <> "" Then
            mDeclaration.Lp_SupCode = mDeclaration.Lp_SupCode.Substring(0, mDeclaration.Lp_SupCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Fills Lp_SalesCode from the sales lookup, called with False; it uses the same join and trim
    ''' as the other lists.
    ''' </summary>
    Private Sub LoadSalesShow()
        Dim BrCode As String = ""
        mDeclaration.Lp_SalesCode = ""

        dt = EmployeeObj.Select_EmployeeLookupSales(False)

        For i As Integer = 0 To dt.Rows.Count - 1
            BrCode = CStr(dt.Rows(i).Item("EmpCode"))
            mDeclaration.Lp_SalesCode = mDeclaration.Lp_SalesCode & CSQ(BrCode) & ","
        Next

        If mDeclaration.Lp_SalesCode <> "" Then
            mDeclaration.Lp_SalesCode = mDeclaration.Lp_SalesCode.Substring(0, mDeclaration.Lp_SalesCode.Length - 1)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub rdoIncludingCN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIncludingCN.CheckedChanged

    End Sub
#End Region


End Class
