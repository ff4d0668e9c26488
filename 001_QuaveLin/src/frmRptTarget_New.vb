' Collects filter choices for a sales target or sales order history report and opens that report
' in a Crystal Reports preview. On load, the branch, GM, MGR, supervisor, sales and customer
' lookups are each turned into a comma-separated code string held in shared Lp_ variables, and the
' year-month combos are filled from the period list of the chosen report. Each search button opens
' a dialog that returns its pick through a shared variable. It then resets every lower level to
' the ALL text and rebuilds those lists. Preview turns the labels and lists into formula values,
' picks the report file from RptName and the grouping radio button, and shows it.
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmRptTarget_New
    Private BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public CustObj As New Customer
    Private TargetObj As New Target
    Private SalesHistObj As New SalesOrderHistory

    ''' <summary>
    ''' Scratch table shared by every loader and by PrintCollectRpt; each call overwrites it, so no
    ''' value carries over between methods.
    ''' </summary>
    Private dt As New DataTable
    Private ReportObj As New ReportUtility
    Private _rptname As String
    ''' <summary>
    ''' Becomes True once a branch lookup returns OK, and nothing here resets it; PrintCollectRpt
    ''' reads it when it builds the branch list.
    ''' </summary>
    Private _LP_Branch_Chk As Boolean
    Private _TargetType As String
    ''' <summary>
    ''' Must be "TARGET" or "SALESHIST" and set before the form loads, because LoadYearMonthToCombo
    ''' and PrintCollectRpt branch on it; any other value leaves the period DataSet with no table.
    ''' </summary>
    Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
    ''' <summary>
    ''' Localized word for all, chosen at load and written into each filter label to mean no
    ''' specific pick; PrintCollectRpt checks labels against both the English and the Thai form.
    ''' </summary>
    Private sALL As String
    Private Sub frmRptTarget_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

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
        LoadBranchShow()
        LoadGMShowShow()
        LoadMGRShow()
        LoadSupervisorShow()
        LoadSalesShow()
        LoadCustomerShow()
        LoadYearMonthToCombo()

        ' The target type is read once at load and passed unchanged to the report's TargetType
        ' formula.
        Dim SysConfObj As New SysConf
        _TargetType = SysConfObj.GetTargetType
    End Sub
    Private Sub LoadYearMonthToCombo()
        Dim ds As New DataSet
        ' Fetched twice so each combo binds its own DataTable; if both were bound to one table
        ' they would share a currency manager, and choosing the from month would move the to month
        ' too.
        Dim ds2 As New DataSet
        If _rptname = "TARGET" Then
            ds = TargetObj.GetTargetPeriod()
            ds2 = TargetObj.GetTargetPeriod()
        ElseIf _rptname = "SALESHIST" Then
            ds = SalesHistObj.GetSalesOrdHistPeriod()
            ds2 = SalesHistObj.GetSalesOrdHistPeriod()
        End If


        ComboFromYearMonth.DataSource = ds.Tables(0)
        ComboFromYearMonth.DisplayMember = "YearMonth"
        ComboFromYearMonth.ValueMember = "YearMonth"
        ' Index -1 leaves the combo blank, and a blank text means PrintCollectRpt does not set
        ' that period formula.
        ComboFromYearMonth.SelectedIndex = -1


        ComboToYearMonth.DataSource = ds2.Tables(0)
        ComboToYearMonth.DisplayMember = "YearMonth"
        ComboToYearMonth.ValueMember = "YearMonth"
        ComboToYearMonth.SelectedIndex = -1
    End Sub
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim frm As New frmLookupBranch_New
        ' Cleared before the dialog opens so a cancelled lookup cannot leave an older code behind;
        ' the dialog writes its pick into _BrancCode.
        _BrancCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = _BrancCode
            ' Sends a Tab key press, which moves focus past the search button.
            SendKeys.Send("{TAB}")

            ' A new branch invalidates every lower pick, so GM, MGR, supervisor and sales revert
            ' to all and their lists and the customer list are rebuilt.
            lbGMgrCode.Text = sALL
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
            LoadCustomerShow()

        End If
        frm.Dispose()
    End Sub
   
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Dim frm As New frmLookupGM_New
        _GMCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbGMgrCode.Text = _GMCode
            SendKeys.Send("{TAB}")
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
            LoadCustomerShow()
        End If
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Sales is the lowest level, so a pick here resets nothing else.
    ''' </summary>
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim frm As New frmLookupSales_New
        _SalesCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbSalesCode.Text = _SalesCode
            SendKeys.Send("{TAB}")
        End If
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Builds Lp_BranchCode from every branch row. For example, rows B01 and B02 give CSQ("B01")
    ''' &amp; "," &amp; CSQ("B02") once the trailing comma is trimmed, and an empty table leaves the
    ''' string empty.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim Code As String
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup
        For j As Integer = 0 To dt.Rows.Count - 1
            Code = dt.Rows(j)("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(Code) & ","
        Next
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub
    Private Sub LoadGMShowShow()
        Dim Code As String
        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr()
        For j As Integer = 0 To dt.Rows.Count - 1
            Code = dt.Rows(j)("EmpCode")
            Lp_GMCode = Lp_GMCode & CSQ(Code) & ","
        Next
        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If
    End Sub
    Private Sub LoadMGRShow()
        Dim Code As String
        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup()
        For j As Integer = 0 To dt.Rows.Count - 1
            Code = dt.Rows(j)("EmpCode")
            Lp_MGRCode = Lp_MGRCode & CSQ(Code) & ","
        Next
        ' Adds an entry built from an empty string after the employee codes, so the list is never
        ' empty and the trailing-comma trim always runs.
        Lp_MGRCode = Lp_MGRCode & CSQ("") & ","
        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSupervisorShow()
        Dim Code As String
        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor
        For j As Integer = 0 To dt.Rows.Count - 1
            Code = dt.Rows(j)("EmpCode")
            Lp_SupCode = Lp_SupCode & CSQ(Code) & ","
        Next
        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSalesShow()
        Dim Code As String
        Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For j As Integer = 0 To dt.Rows.Count - 1
            Code = dt.Rows(j)("EmpCode")
            Lp_SalesCode = Lp_SalesCode & CSQ(Code) & ","
        Next
        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If
    End Sub
    Private Sub LoadCustomerShow()
        Dim Code As String
        Lp_CustCode = ""
        dt = CustObj.Select_CustomerLookup("")
        Dim count As Integer
        For j As Integer = 0 To dt.Rows.Count - 1
            count = count + 1
            Code = dt.Rows(j)("CustNo")
            Lp_CustCode = Lp_CustCode & CSQ(Code) & ","
        Next
        If Lp_CustCode <> "" Then
            Lp_CustCode = Lp_CustCode.Substring(0, Lp_CustCode.Length - 1)
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        PrintCollectRpt(True)
    End Sub
    ''' <summary>
    ''' Resolves the branch and sales code lists, loads the report file chosen by RptName and the
    ''' radio buttons, fills its formula fields, connects and previews.
    ''' </summary>
    Private Sub PrintCollectRpt(ByVal Preview As Boolean)
        Dim strEmp As String
        Dim Code As String
        Dim strCode As String
        Dim strBranch As String

        ' Closes the previously loaded document so the same ReportUtility can load a fresh file on
        ' each preview.
        ReportObj.Report.Close()

        ' And binds tighter than OrElse, so a Thai all label always takes this branch, and the
        ' next branch is reached only for "ALL" with no branch lookup done. Codes here are joined
        ' without CSQ, giving "B01,B02".
        If (_LP_Branch_Chk = True And lbBranchCode.Text.Trim = "ALL") OrElse lbBranchCode.Text.Trim = "ทั้งหมด" Then
            dt = BranchObj.Select_BranchLookup
            For j As Integer = 0 To dt.Rows.Count - 1
                strCode = dt.Rows(j)("BranchCode").ToString
                strBranch = strBranch & strCode & ","
            Next
            strBranch = strBranch.Substring(0, strBranch.Length - 1)
            _BrancCode = strBranch
        ElseIf (_LP_Branch_Chk = False And lbBranchCode.Text.Trim = "ALL") OrElse lbBranchCode.Text.Trim = "ทั้งหมด" Then

            dt = BranchObj.Select_BranchLookup
            For j As Integer = 0 To dt.Rows.Count - 1
                strCode = dt.Rows(j)("BranchCode").ToString
                strBranch = strBranch & strCode & ","
            Next
            If dt.Rows.Count > 0 Then
                strBranch = strBranch.Substring(0, strBranch.Length - 1)
                _BrancCode = strBranch
            End If
        Else
            ' With a specific branch label, _BrancCode takes the Lp_BranchCode list built by
            ' LoadBranchShow, whose codes went through CSQ.
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
            _BrancCode = Lp_BranchCode
        End If


        ' Lists the sales employees for Lp_SupCode. With an all label, _SalesCode becomes the
        ' joined codes, such as "S01,S02", and otherwise it takes the label text; with no rows, it
        ' keeps its earlier value.
        dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)
        For j As Integer = 0 To dt.Rows.Count - 1
            Code = dt.Rows(j)("EmpCode").ToString
            strEmp = strEmp & Code & ","
        Next
        If dt.Rows.Count > 0 Then
            strEmp = strEmp.Substring(0, strEmp.Length - 1)
            If lbSalesCode.Text = "ALL" OrElse lbSalesCode.Text = "ทั้งหมด" Then
                _SalesCode = strEmp
            Else
                _SalesCode = lbSalesCode.Text.Trim
            End If

        End If

        Select Case _rptname
            Case "TARGET"
                ' All four groupings share one file and differ only in Report_by: SKU "03",
                ' Category "02", Class "01", Sales "00". With no radio checked, nothing is loaded
                ' here.
                If RadioSKU.Checked = True Then
                    ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Target\STD_SalesTarget.rpt")

                    ReportObj.Report.DataDefinition.FormulaFields("Report_by").Text = CSQ("03")
                ElseIf RadioCategory.Checked = True Then
                    ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Target\STD_SalesTarget.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields("Report_by").Text = CSQ("02")
                ElseIf RadioClass.Checked = True Then
                    ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Target\STD_SalesTarget.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields("Report_by").Text = CSQ("01")
                ElseIf RadioSales.Checked = True Then
                    ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Target\STD_SalesTarget.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields("Report_by").Text = CSQ("00")
                End If

            ' Each sales history grouping has its own file, and no Report_by value is set.
            Case "SALESHIST"
                If RadioSKU.Checked = True Then
                    ReportObj.Report.Load(Application.StartupPath & "\Report\STD_SalesOrderHistory_ByItem.rpt")

                ElseIf RadioCategory.Checked = True Then
                    ReportObj.Report.Load(Application.StartupPath & "\Report\STD_SalesOrderHistory_ByCategory.rpt")

                ElseIf RadioClass.Checked = True Then
                    ReportObj.Report.Load(Application.StartupPath & "\Report\STD_SalesOrderHistory_ByClass.rpt")
                ElseIf RadioSales.Checked = True Then

                    ReportObj.Report.Load(Application.StartupPath & "\Report\STD_SalesOrderHistory_BySales.rpt")
                End If
        End Select

        ' SalesNo gets the resolved code list, while SalesNo_x gets the label text as shown to the
        ' user.
        ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(_SalesCode)
        ReportObj.Report.DataDefinition.FormulaFields("SalesNo_x").Text = CSQ(lbSalesCode.Text)
        ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)
        ' The period formulas are set only when a month was chosen; otherwise the report keeps its
        ' own formula text.
        If ComboFromYearMonth.Text <> "" Then
            ReportObj.Report.DataDefinition.FormulaFields("FromYearMonth").Text = CSQ(ComboFromYearMonth.Text)
        End If
        If ComboToYearMonth.Text <> "" Then
            ReportObj.Report.DataDefinition.FormulaFields("ToYearMonth").Text = CSQ(ComboToYearMonth.Text)
        End If


        ReportObj.Report.DataDefinition.FormulaFields("TargetType").Text = CSQ(_TargetType)


        ' The connection is set after the formulas and before the preview, using the server,
        ' database and credentials held in LANRERO.
        ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)

        ReportObj.PreviewReport()
    End Sub

    ''' <summary>
    ''' A new MGR resets and reloads the supervisor and sales levels but leaves the customer list as
    ''' it is.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim frm As New frmLookupMGR_New
        _MGRCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbMgr.Text = _MGRCode
            SendKeys.Send("{TAB}")
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' A new supervisor resets only the sales label, then reloads the sales and customer lists.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim frm As New frmLookupSup_New
        _SupCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbSup.Text = _SupCode
            SendKeys.Send("{TAB}")
            lbSalesCode.Text = sALL
            LoadSalesShow()
            LoadCustomerShow()
        End If
        frm.Dispose()
    End Sub

End Class
