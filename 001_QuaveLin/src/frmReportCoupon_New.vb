''' <summary>
''' Builds the parameters for a coupon or expense report and previews it through ReportUtility. Five
''' labels hold a branch, general manager, manager, supervisor and sales code, each showing the
''' localized "all" text until a lookup dialog returns a pick. Lookup forms and this form exchange
''' values through shared mDeclaration fields: each lookup field is cleared before its dialog opens
''' and read back after OK. Picking a higher level resets every lower label to "all" and rebuilds
''' the lower quoted code lists. Print_ReportCoupon then turns the labels and lists into report
''' formula fields, loads the .rpt named by RptName, sets the connection and previews.
''' </summary>
Public Class frmReportCoupon_New
    Dim BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public ClassObj As New ProductClass
    Public CategoryObj As New Category
    Private dt As New DataTable
    Dim ReportObj As New ReportUtility()


    Dim _rptname As String
    ''' <summary>
    ''' Set True only when a branch is returned from the branch lookup; Print_ReportCoupon tests it
    ''' together with the branch label.
    ''' </summary>
    Private _LP_Branch_Chk As Boolean
    Private _LP_GM_Chk As Boolean
    Private _LP_MGR_Chk As Boolean
    Private _LP_SUP_Chk As Boolean
    Private _LP_SALES_Chk As Boolean

    ''' <summary>
    ''' Localized "all" text set on load ("ทั้งหมด" when the language is TH, otherwise "ALL");
    ''' Print_ReportCoupon compares labels against both literal forms, so the check works in either
    ''' language.
    ''' </summary>
    Private sALL As String
    ''' <summary>
    ''' Picks the report file in Print_ReportCoupon and must be set before previewing, since it is
    ''' upper-cased there; "EXPENSE" loads Expense.rpt and any other value loads
    ''' CouponBySalesByDate.rpt.
    ''' </summary>
    Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
    Private Sub frmReportCoupon_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The language is applied to the controls first, then the labels are overwritten with the
        ' "all" text for the same language.
        Call LanguageRM.Set_Language(Me)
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

        ' Fills every shared Lp_ code list once, so a preview can run without any lookup being
        ' used.
        Call LoadBranchShow()
        Call LoadGMShowShow()
        Call LoadMGRShow()
        Call LoadSupervisorShow()
        Call LoadSalesShow()
    End Sub

    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim frm As New frmLookupBranch_New
        ' Cleared so that, after OK, the label takes only the code this dialog returned and not
        ' one left from an earlier lookup.
        mDeclaration._BrancCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = mDeclaration._BrancCode
            ' Moves focus to the next control after a pick.
            SendKeys.Send("{TAB}")
            ' Choosing a branch resets all four lower levels to "all" and rebuilds their lists;
            ' each lower button resets only the levels beneath it.
            lbGMgrCode.Text = sALL
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            Call LoadGMShowShow()
            Call LoadMGRShow()
            Call LoadSupervisorShow()
            Call LoadSalesShow()
        End If
        frm.Dispose()
    End Sub
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Dim frm As New frmLookupGM_New
        mDeclaration._GMCode = ""

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbGMgrCode.Text = mDeclaration._GMCode
            SendKeys.Send("{TAB}")
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            Call LoadMGRShow()
            Call LoadSupervisorShow()
            Call LoadSalesShow()
        End If
        frm.Dispose()
    End Sub
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim frm As New frmLookupMGR_New
        mDeclaration._MGRCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbMgr.Text = mDeclaration._MGRCode
            SendKeys.Send("{TAB}")
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            Call LoadSupervisorShow()
            Call LoadSalesShow()
        End If
        frm.Dispose()
    End Sub
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim frm As New frmLookupSup_New
        mDeclaration._SupCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbSup.Text = mDeclaration._SupCode
            SendKeys.Send("{TAB}")

            lbSalesCode.Text = sALL
            Call LoadSalesShow()
        End If
        frm.Dispose()
    End Sub

    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim frm As New frmLookupSales_New
        mDeclaration._SalesCode = ""
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _LP_SALES_Chk = True
            lbSalesCode.Text = mDeclaration._SalesCode
            SendKeys.Send("{TAB}")
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Joins every branch code, each passed through CSQ, with commas into
    ''' mDeclaration.Lp_BranchCode, then drops the trailing comma; with rows B01 and B02 the result
    ''' is CSQ(B01),CSQ(B02), and with no rows it stays "".
    ''' </summary>
    Private Sub LoadBranchShow()
        mDeclaration.Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()
        Dim _Code As String
        For i As Integer = 0 To dt.Rows.Count - 1
            _Code = dt.Rows(i)("BranchCode")
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode & CSQ(_Code) & ","
        Next
        If mDeclaration.Lp_BranchCode <> "" Then
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode.Substring(0, mDeclaration.Lp_BranchCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same join-and-trim pattern as LoadBranchShow, over the general-manager employee lookup.
    ''' </summary>
    Private Sub LoadGMShowShow()
        mDeclaration.Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr()
        Dim _Code As String
        For i As Integer = 0 To dt.Rows.Count - 1
            _Code = dt.Rows(i)("EmpCode")
            mDeclaration.Lp_GMCode = mDeclaration.Lp_GMCode & CSQ(_Code) & ","
        Next
        If mDeclaration.Lp_GMCode <> "" Then
            mDeclaration.Lp_GMCode = mDeclaration.Lp_GMCode.Substring(0, mDeclaration.Lp_GMCode.Length - 1)
        End If
    End Sub
    Private Sub LoadMGRShow()
        mDeclaration.Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup()
        Dim _Code As String
        For i As Integer = 0 To dt.Rows.Count - 1
            _Code = dt.Rows(i)("EmpCode")
            mDeclaration.Lp_MGRCode = mDeclaration.Lp_MGRCode & CSQ(_Code) & ","
        Next
        ' An extra CSQ("") entry is always appended, so this list is never empty, and after the
        ' trim its last entry is that empty code.
        mDeclaration.Lp_MGRCode = mDeclaration.Lp_MGRCode & CSQ("") & ","
        If mDeclaration.Lp_MGRCode <> "" Then
            mDeclaration.Lp_MGRCode = mDeclaration.Lp_MGRCode.Substring(0, mDeclaration.Lp_MGRCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSupervisorShow()
        mDeclaration.Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor()
        Dim _Code As String
        For i As Integer = 0 To dt.Rows.Count - 1
            _Code = dt.Rows(i)("EmpCode")
            mDeclaration.Lp_SupCode = mDeclaration.Lp_SupCode & CSQ(_Code) & ","
        Next
        If mDeclaration.Lp_SupCode <> "" Then
            mDeclaration.Lp_SupCode = mDeclaration.Lp_SupCode.Substring(0, mDeclaration.Lp_SupCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSalesShow()
        mDeclaration.Lp_SalesCode = ""
        ' The sales lookup is called with False; the resulting codes go into Lp_SalesCode with the
        ' same join-and-trim.
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        Dim _Code As String
        For i As Integer = 0 To dt.Rows.Count - 1
            _Code = dt.Rows(i)("EmpCode")
            mDeclaration.Lp_SalesCode = mDeclaration.Lp_SalesCode & CSQ(_Code) & ","
        Next
        If mDeclaration.Lp_SalesCode <> "" Then
            mDeclaration.Lp_SalesCode = mDeclaration.Lp_SalesCode.Substring(0, mDeclaration.Lp_SalesCode.Length - 1)
        End If
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Print_ReportCoupon(True)

    End Sub
    Private Sub Print_ReportCoupon(ByVal Preview As Boolean)
        Dim i As Integer
        Dim _id As String
        ' Closes the previously loaded report so each preview starts from a freshly loaded file.
        ReportObj.Report.Close()

        If _LP_Branch_Chk And (lbBranchCode.Text.Trim = "ALL" OrElse lbBranchCode.Text.Trim = "ทั้งหมด") Then
            ' When the branch label shows "all", the plain unquoted codes of every branch are
            ' joined into _BrancCode, for example B01,B02; if the lookup returns no rows,
            ' _BrancCode keeps its earlier value.
            dt = BranchObj.Select_BranchLookup()
            Dim strBranch As String
            For i = 0 To dt.Rows.Count - 1
                _id = dt.Rows(i)("BranchCode").ToString
                strBranch = strBranch & _id & ","
            Next
            If dt.Rows.Count > 0 Then
                strBranch = strBranch.Substring(0, strBranch.Length - 1)
                mDeclaration._BrancCode = strBranch
            End If
        ElseIf Not _LP_Branch_Chk And (lbBranchCode.Text.Trim = "ALL" OrElse lbBranchCode.Text.Trim = "ทั้งหมด") Then
            dt = BranchObj.Select_BranchLookup()
            Dim strBranch As String
            For i = 0 To dt.Rows.Count - 1
                _id = dt.Rows(i)("BranchCode").ToString
                strBranch = strBranch & _id & ","
            Next
            If dt.Rows.Count > 0 Then
                strBranch = strBranch.Substring(0, strBranch.Length - 1)
                mDeclaration._BrancCode = strBranch
            End If
        Else
            ' Otherwise the branch value comes from the stored Lp_BranchCode list rather than from
            ' the label.
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode.Substring(0, mDeclaration.Lp_BranchCode.Length)
            mDeclaration._BrancCode = mDeclaration.Lp_BranchCode
        End If

        ' Sales codes are taken from the employees returned for the current supervisor list,
        ' joined plainly with commas.
        dt = EmployeeObj.Select_EmployeeViewSales(mDeclaration.Lp_SupCode)
        Dim strSale As String
        For i = 0 To dt.Rows.Count - 1
            _id = dt.Rows(i)("EmpCode").ToString
            strSale = strSale & _id & ","
        Next
        ' If no sales employees come back, _SalesCode is left as it was, either from the sales
        ' lookup or from an earlier preview.
        If dt.Rows.Count > 0 Then
            strSale = strSale.Substring(0, strSale.Length - 1)
            ' An "all" label sends the whole joined list; a specific pick sends only the label's
            ' code.
            If lbSalesCode.Text = "ALL" OrElse lbSalesCode.Text = "ทั้งหมด" Then
                mDeclaration._SalesCode = strSale

            Else
                mDeclaration._SalesCode = lbSalesCode.Text.Trim
            End If

        End If
        ' The match ignores case because the name is upper-cased before comparison.
        Select Case _rptname.ToUpper
            Case "EXPENSE"
                ReportObj.Report.Load(Application.StartupPath & "\Report" & "\Expense.rpt")
            Case "REPORT_COUPON_BY_SALES_BY_DATE"
                ReportObj.Report.Load(Application.StartupPath & "\Report" & "\New\CouponBySalesByDate.rpt")
            Case Else
                ReportObj.Report.Load(Application.StartupPath & "\Report" & "\New\CouponBySalesByDate.rpt")
        End Select
        ' Formula fields can only be set after Load, because they belong to the report just
        ' loaded; every value is passed through CSQ.
        ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(Me.XpCaption1.Text)

        ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(mDeclaration._SalesCode)
        ' SalesNo carries the code list used by the report, while SalesNo_x carries the label text
        ' as shown, which may be the "all" word.
        ReportObj.Report.DataDefinition.FormulaFields("SalesNo_x").Text = CSQ(lbSalesCode.Text)
        ReportObj.Report.DataDefinition.FormulaFields("BranchCode").Text = CSQ(mDeclaration._BrancCode)


        ' Both dates go through ConvertDateFormat; the same variable is reused for the end date.
        Dim dFromDate As String = ConvertDateFormat(Me.DTPFromDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(dFromDate)
        dFromDate = ConvertDateFormat(Me.DTPToDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(dFromDate)
        ' The connection is set after the formulas and before preview, using the report server
        ' settings from LANRERO.
        ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
        ReportObj.PreviewReport()
    End Sub

End Class
