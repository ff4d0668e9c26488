' Builds and previews a Crystal Reports exchange report, filtered by branch, general manager,
' manager, supervisor, salesman, class and category. On load, every filter label shows the
' language's ALL text. Each module-level Lp_* list is filled with every code from its lookup
' table, each code wrapped by CSQ and joined with commas. Lookup buttons open modal pickers, and
' an OK pick shows the chosen code and resets every level below it to ALL, reloading the lower
' lists. Print_Report turns the labels and lists into module-level filter codes, loads the .rpt
' chosen by ReportName, fills its formula fields and previews it, so ReportName must be set before
' either button is used.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Public Class frmReportExchange
    ''' <summary>
    ''' Report key set through ReportName; Print_Report upper-cases it to pick the .rpt file, so it
    ''' must hold a value before a report is run.
    ''' </summary>
    Dim _rptname As String
    Dim ReportUTLObj As New ReportUtility
    Dim BranchObj As New Branch
    Dim EmployeeObj As New Employee
    Dim ClassObj As New ProductClass
    Dim CategoryObj As New Category
    Dim SysConfObj As New SysConf
    ''' <summary>
    ''' One shared table that every loader and Print_Report overwrites in turn, so its rows are only
    ''' meaningful right after the call that filled it.
    ''' </summary>
    Dim dt As New DataTable
    Dim TotalBranch As String
    ''' <summary>
    ''' Set to True once a branch lookup returns OK. Print_Report reads it when choosing how to
    ''' build the branch filter.
    ''' </summary>
    Dim _LP_Branch_Chk As Boolean
    Dim _LP_GM_Chk As Boolean
    Dim _LP_MGR_Chk As Boolean
    Dim _LP_SUP_Chk As Boolean
    Dim _LP_SALES_Chk As Boolean
    ''' <summary>
    ''' System VAT mode from SysConf. "EV" (any case) preselects the exclude-VAT radio button, and
    ''' the raw value is also passed to the report as SystemVAT.
    ''' </summary>
    Dim VATTYPE As String
    ''' <summary>
    ''' Language-specific ALL text. It is placed in every filter label, and Print_Report compares
    ''' labels against both the English and Thai forms to detect "no selection".
    ''' </summary>
    Dim sALL As String

    Friend WriteOnly Property ReportName() As String
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    Private Sub frmReportExchange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)

        ' Use_Language picks which ALL text the labels show, and the comparisons in Print_Report
        ' accept either form.
        If Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        lblBranchCode.Text = sALL
        lblGMCode.Text = sALL
        lblManagerCode.Text = sALL
        lblSupCode.Text = sALL
        lblSalesNo.Text = sALL
        lblClassCode.Text = sALL
        lblCategoryCode.Text = sALL

        ' The lists are emptied before the loaders run. LoadClassShow and LoadCategoryShow append
        ' without clearing, so without this a reopened form could carry codes over from an earlier
        ' run.
        Lp_BranchCode = ""
        Lp_GMCode = ""
        Lp_MGRCode = ""
        Lp_SupCode = ""
        Lp_SalesCode = ""
        Lp_ClassCode = ""
        Lp_CatCode = ""

        Call LoadBranchShow()
        Call LoadGMShowShow()
        Call LoadMGRShow()
        Call LoadSupervisorShow()
        Call LoadSalesShow()
        Call LoadClassShow()
        Call LoadCategoryShow()

        ' The VAT radio default follows the system setting, but the user may change it;
        ' Print_Report sends both the setting and the radio choice.
        VATTYPE = SysConfObj.GetVatType()
        If VATTYPE.ToUpper = "EV" Then
            rdoExcludeVAT.Checked = True
        Else
            rdoIncludeVAT.Checked = True
        End If

        gbClass.Visible = False
        gbCategory.Visible = False

        ' Both groups are hidden, and the form shrinks by the height of one of them to close the
        ' gap.
        Me.Height = Me.Height - gbClass.Height

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds Lp_BranchCode from every branch lookup row. For example, rows B01 and B02 give
    ''' CSQ(B01) &amp; "," &amp; CSQ(B02) &amp; ",", and the final Substring drops the trailing
    ''' comma. With no rows, the list stays empty and the trim is skipped.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim CodeValue As String

        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup
        For i = 0 To dt.Rows.Count - 1
            CodeValue = dt.Rows(i)("BranchCode")
            Lp_BranchCode += CSQ(CodeValue) & ","
        Next

        If Not Lp_BranchCode = "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as LoadBranchShow, over the general-manager employee lookup, producing
    ''' Lp_GMCode.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Dim CodeValue As String

        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr
        For i = 0 To dt.Rows.Count - 1
            CodeValue = dt.Rows(i)("EmpCode")
            Lp_GMCode += CSQ(CodeValue) & ","
        Next

        If Not Lp_GMCode = "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Builds Lp_MGRCode from the employee lookup, then adds one more entry made from an empty
    ''' code. The list therefore always ends with that extra item, and because the appended comma
    ''' makes it non-empty, the trailing-comma trim always runs.
    ''' </summary>
    Private Sub LoadMGRShow()
        Dim CodeValue As String

        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup
        For i = 0 To dt.Rows.Count - 1
            CodeValue = dt.Rows(i)("EmpCode")
            Lp_MGRCode += CSQ(CodeValue) & ","
        Next

        Lp_MGRCode += CSQ("") & ","

        If Not Lp_MGRCode = "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Builds Lp_SupCode from the supervisor lookup. Print_Report passes this list to
    ''' Select_EmployeeViewSales to find the salesmen behind the ALL option.
    ''' </summary>
    Private Sub LoadSupervisorShow()
        Dim CodeValue As String

        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor
        For i = 0 To dt.Rows.Count - 1
            CodeValue = dt.Rows(i)("EmpCode")
            Lp_SupCode += CSQ(CodeValue) & ","
        Next

        If Not Lp_SupCode = "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Builds Lp_SalesCode from the sales lookup, called with False.
    ''' </summary>
    Private Sub LoadSalesShow()
        Dim CodeValue As String

        Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For i = 0 To dt.Rows.Count - 1
            CodeValue = dt.Rows(i)("EmpCode")
            Lp_SalesCode += CSQ(CodeValue) & ","
        Next

        If Not Lp_SalesCode = "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Appends to Lp_ClassCode without clearing it first, so callers must empty the list
    ''' beforehand, as the Load handler does.
    ''' </summary>
    Private Sub LoadClassShow()
        Dim CodeValue As String

        dt = ClassObj.Select_ClassLookup
        For i = 0 To dt.Rows.Count - 1
            CodeValue = dt.Rows(i)("ClassCode")
            Lp_ClassCode += CSQ(CodeValue) & ","
        Next

        If Not Lp_ClassCode = "" Then
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Like LoadClassShow, this appends to Lp_CatCode and relies on the caller to clear it first.
    ''' </summary>
    Private Sub LoadCategoryShow()
        Dim CodeValue As String

        dt = CategoryObj.Select_LookUpCategory()
        For i = 0 To dt.Rows.Count - 1
            CodeValue = dt.Rows(i)("CategoryCode")
            Lp_CatCode += CSQ(CodeValue) & ","
        Next

        If Not Lp_CatCode = "" Then
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length - 1)
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The button is disabled while the report is built, and Finally re-enables it even when
        ' Print_Report throws.
        btnPreview.Enabled = False

        Try
            Call Print_Report(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPreview", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            btnPreview.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The print path also toggles btnPreview. It calls Print_Report with False, and Print_Report
    ''' ends in PreviewReport either way.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        btnPreview.Enabled = False

        Try
            Call Print_Report(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPrint", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            btnPreview.Enabled = True
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        btnPreview.Enabled = False

        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cancel_Button", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            btnPreview.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' On OK, the chosen branch code is shown, and every lower level is reset to ALL with its list
    ''' rebuilt. Without the reset, a manager or salesman from the previous branch could stay
    ''' selected.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Try
            Dim objFrmSub As New frmLookupBranch_New

            ' Cleared before the dialog opens; on OK, the label is filled from
            ' mDeclaration._BrancCode.
            _BrancCode = ""

            If objFrmSub.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _LP_Branch_Chk = True

                lblBranchCode.Text = mDeclaration._BrancCode
                ' Moves focus to the next control after a pick.
                SendKeys.Send("{TAB}")

                lblGMCode.Text = sALL
                lblManagerCode.Text = sALL
                lblSupCode.Text = sALL
                lblSalesNo.Text = sALL
                lblClassCode.Text = sALL
                lblCategoryCode.Text = sALL

                Lp_GMCode = ""
                Lp_MGRCode = ""
                Lp_SupCode = ""
                Lp_SalesCode = ""
                Lp_ClassCode = ""
                Lp_CatCode = ""

                Call LoadGMShowShow()
                Call LoadMGRShow()
                Call LoadSupervisorShow()
                Call LoadSalesShow()

            End If
            ' The picker is released after use whether or not OK was chosen.
            objFrmSub.Dispose()
            objFrmSub.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchBranch", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' A GM pick resets manager, supervisor, salesman, class and category to ALL. The loaders clear
    ''' their own lists, so no explicit clearing is needed before the reload.
    ''' </summary>
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Try
            Dim objFrmSub As New frmLookupGM_New

            _GMCode = ""
            If objFrmSub.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblGMCode.Text = mDeclaration._GMCode
                SendKeys.Send("{TAB}")

                lblManagerCode.Text = sALL
                lblSupCode.Text = sALL
                lblSalesNo.Text = sALL
                lblClassCode.Text = sALL
                lblCategoryCode.Text = sALL

                Call LoadMGRShow()
                Call LoadSupervisorShow()
                Call LoadSalesShow()
            End If
            objFrmSub.Dispose()
            objFrmSub.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchGM", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' A manager pick resets the supervisor and salesman levels and rebuilds their lists, leaving
    ''' branch and GM as chosen.
    ''' </summary>
    Private Sub btnSearchManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchManager.Click
        Try
            Dim objFrmSub As New frmLookupMGR_New

            _MGRCode = ""
            If objFrmSub.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblManagerCode.Text = mDeclaration._MGRCode
                SendKeys.Send("{TAB}")

                lblSupCode.Text = sALL
                lblSalesNo.Text = sALL
                lblClassCode.Text = sALL
                lblCategoryCode.Text = sALL

                Call LoadSupervisorShow()
                Call LoadSalesShow()
            End If
            objFrmSub.Dispose()
            objFrmSub.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchManager", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' A supervisor pick only needs the salesman list rebuilt, since nothing else below it is
    ''' loaded from the employee tables.
    ''' </summary>
    Private Sub btnSearchSupervisor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSupervisor.Click
        Try
            Dim objFrmSub As New frmLookupSup_New

            _SupCode = ""
            If objFrmSub.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblSupCode.Text = mDeclaration._SupCode
                SendKeys.Send("{TAB}")

                lblSalesNo.Text = sALL
                lblClassCode.Text = sALL
                lblCategoryCode.Text = sALL

                Call LoadSalesShow()
            End If
            objFrmSub.Dispose()
            objFrmSub.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchSupervisor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Salesman is the last employee level, so only class and category are reset. The flag
    ''' _LP_SALES_Chk is set here.
    ''' </summary>
    Private Sub btnSearchSalesman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSalesman.Click
        Try
            Dim objFrmSub As New frmLookupSales_New

            _SalesCode = ""
            If objFrmSub.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _LP_SALES_Chk = True

                lblSalesNo.Text = mDeclaration._SalesCode
                SendKeys.Send("{TAB}")

                lblClassCode.Text = sALL
                lblCategoryCode.Text = sALL
            End If
            objFrmSub.Dispose()
            objFrmSub.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchSalesman", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' A class pick resets category to ALL and empties Lp_CatCode. The category list is not rebuilt
    ''' here.
    ''' </summary>
    Private Sub btnSearchClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchClass.Click
        Try
            Dim objFrmSub As New frmLookupClass_New

            _ClassCode = ""
            If objFrmSub.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblClassCode.Text = mDeclaration._ClassCode
                SendKeys.Send("{TAB}")

                lblCategoryCode.Text = sALL
                Lp_CatCode = ""
            End If
            objFrmSub.Dispose()
            objFrmSub.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchClass", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnSearchCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCategory.Click
        Try
            Dim objFrmSub As New frmLookupCategory_New

            _CatCode = ""
            If objFrmSub.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblCategoryCode.Text = mDeclaration._CatCode
                SendKeys.Send("{TAB}")
            End If
            objFrmSub.Dispose()
            objFrmSub.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchCategory", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the module-level filter codes (_BrancCode, _SalesCode, _ClassCode, _CatCode) from
    ''' the labels and lists, then loads and previews the report. It returns True on success, or
    ''' False after showing the error, and the click handlers ignore the result.
    ''' </summary>
    Private Function Print_Report(ByVal xPreview As Boolean)
        Dim DocumentDate As String
        Dim SalesTmp As String = Nothing
        Dim TotalClass As String = Nothing
        Dim TotalCategory As String = Nothing

        ' TotalBranch is a field, so it is reset on every run; otherwise, branch codes from an
        ' earlier run would accumulate.
        TotalBranch = ""

        ' Branch codes are joined bare, without CSQ.
        If _LP_Branch_Chk = True And (lblBranchCode.Text.Trim = "ALL" OrElse lblBranchCode.Text.Trim = "ทั้งหมด") Then
            ' When the label shows ALL, every branch code is joined with commas. For example, B01,
            ' B02 and B03 become "B01,B02,B03". With zero rows, _BrancCode keeps its previous
            ' value.
            dt = BranchObj.Select_BranchLookup
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim BranchCode As String = dt.Rows(i)("BranchCode").ToString
                TotalBranch += BranchCode & ","
            Next
            If dt.Rows.Count > 0 Then
                TotalBranch = TotalBranch.Substring(0, TotalBranch.Length - 1)
                _BrancCode = TotalBranch
            End If
        ElseIf _LP_Branch_Chk = False And (lblBranchCode.Text.Trim = "ALL" OrElse lblBranchCode.Text.Trim = "ทั้งหมด") Then
            dt = BranchObj.Select_BranchLookup
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim BranchCode As String = dt.Rows(i)("BranchCode").ToString
                TotalBranch += BranchCode & ","
            Next
            If dt.Rows.Count > 0 Then
                TotalBranch = TotalBranch.Substring(0, TotalBranch.Length - 1)
                _BrancCode = TotalBranch
            End If
        Else
            ' A specific branch was picked, so the Lp_BranchCode list is used as-is for
            ' _BrancCode.
            Lp_BranchCode = Lp_BranchCode.Substring(0, mDeclaration.Lp_BranchCode.Length)
            _BrancCode = Lp_BranchCode
        End If

        Dim SupCode As String

        ' Salesmen are found through the current supervisor list, and their EmpCodes are joined
        ' with commas. For example, rows S01 and S02 give SalesTmp = "S01,S02".
        dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)
        For i As Integer = 0 To dt.Rows.Count - 1
            SupCode = dt.Rows(i)("EmpCode").ToString
            SalesTmp += SupCode & ","
        Next

        If dt.Rows.Count > 0 Then
            SalesTmp = SalesTmp.Substring(0, SalesTmp.Length - 1)
            ' This compares the untrimmed label, unlike the other levels. When the supervisor
            ' query returns no rows, ALL gives an empty list.
            If lblSalesNo.Text = "ALL" OrElse lblSalesNo.Text = "ทั้งหมด" Then
                ' ALL means the whole salesman set under the supervisors; otherwise, only the
                ' single picked code is used.
                _SalesCode = SalesTmp
            Else
                _SalesCode = lblSalesNo.Text.Trim
            End If
        ElseIf lblSalesNo.Text = "ALL" OrElse lblSalesNo.Text = "ทั้งหมด" Then
            _SalesCode = ""
        Else
            _SalesCode = lblSalesNo.Text.Trim
        End If

        ' gbClass and gbCategory are hidden on load, so both labels stay at sALL and this lookup
        ' path always runs. An empty class lookup leaves TotalClass unset, and so does an empty
        ' category lookup below.
        If lblClassCode.Text.Trim = "ALL" OrElse lblClassCode.Text.Trim = "ทั้งหมด" Then
            ' Builds _ClassCode from every class row. For example, C1 and C2 give "C1,C2".
            dt = ClassObj.Select_ClassLookup
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim ClassCode As String = dt.Rows(i)("ClassCode").ToString
                TotalClass += ClassCode & ","
            Next
            If dt.Rows.Count > 0 Then
                TotalClass = TotalClass.Substring(0, TotalClass.Length - 1)
            End If
            _ClassCode = TotalClass
        Else
            ' With a specific class, the full Lp_ClassCode string is passed on unchanged.
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length)
            _ClassCode = Lp_ClassCode
        End If

        If lblCategoryCode.Text.Trim = "ALL" OrElse lblCategoryCode.Text.Trim = "ทั้งหมด" Then
            ' Same join for categories, producing _CatCode. For example, K1 and K2 give "K1,K2".
            dt = CategoryObj.Select_LookUpCategory()
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim CategoryCode As String = dt.Rows(i)("CategoryCode").ToString
                TotalCategory += CategoryCode & ","
            Next
            If dt.Rows.Count > 0 Then
                TotalCategory = TotalCategory.Substring(0, TotalCategory.Length - 1)
            End If
            _CatCode = TotalCategory
        Else
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length)
            _CatCode = Lp_CatCode
        End If

        Try
            With ReportUTLObj
                ' The previous report document is closed before a new one is loaded into the same
                ' ReportUtility object, so formulas and connections apply to the fresh file.
                .Report.Close()

                ' Only EXCHANGE_BY_SALES loads a file. Any other name leaves the report unloaded
                ' before its formula fields are set.
                Select Case _rptname.ToUpper
                    Case "EXCHANGE_BY_SALES"
                        .Report.Load(Application.StartupPath & "\REPORT\Exchange\ExchangeBySales.rpt")
                End Select

                ' SalesNo receives the resolved code list from above, while SalesNo_x receives the
                ' label text for display, such as the ALL text or one salesman code.
                .Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(mDeclaration._SalesCode)
                .Report.DataDefinition.FormulaFields("SalesNo_x").Text = CSQ(lblSalesNo.Text)
                .Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(xpcReportName.Text)

                ' Both dates go through ConvertDateFormat before being set as quoted formula text,
                ' so the report receives them in that module's format.
                DocumentDate = DataModule.ConvertDateFormat(DTPFromDate.Value)
                .Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(DocumentDate)
                DocumentDate = DataModule.ConvertDateFormat(DTPToDate.Value)
                .Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(DocumentDate)

                .Report.DataDefinition.FormulaFields("SystemVAT").Text = CSQ(VATTYPE)
                ' VATDisplay follows the radio choice rather than the system setting, so a user
                ' can show VAT-excluded figures on an include-VAT system.
                If rdoExcludeVAT.Checked Then
                    .Report.DataDefinition.FormulaFields("VATDisplay").Text = CSQ("EV")
                Else
                    .Report.DataDefinition.FormulaFields("VATDisplay").Text = CSQ("IV")
                End If

                ' The database connection is set after the formulas and just before preview, using
                ' the module-level server, database and credentials.
                .SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
                .PreviewReport()
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
