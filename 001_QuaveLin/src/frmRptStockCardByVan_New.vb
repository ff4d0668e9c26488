''' <summary>
''' Gathers filters for van stock card, stock movement and stock balance reports, then loads the
''' report file that RptName picks and shows it in preview. On load the form builds the shared
''' comma-separated code lists (Lp_BranchCode, Lp_GMCode and the others) and fills the year
''' drop-downs. The lookup buttons write the chosen codes into shared variables and labels. RptName
''' must be set before the form is used, because it decides which product lookup the item buttons
''' open and which print routine Preview runs. PrintStockCard and PrintStockBalance share one
''' ReportObj: each closes the last report, loads a file, sets formula fields from the filters,
''' connects to the report database and previews.
''' </summary>
Public Class frmRptStockCardByVan_New


    ''' <summary>
    ''' Backing store for RptName.
    ''' </summary>
    Private _rptname As String

    Public DocType As Int16
    ''' <summary>
    ''' One report holder is reused by every Preview click, so each print routine must close the
    ''' previous report before it loads another file.
    ''' </summary>
    Private ReportObj As New ReportUtility
    Private FormLookupSales As New frmLookupSales
    ''' <summary>
    ''' Scratch table that each loader and each ALL branch in PrintStockCard overwrites, so it only
    ''' ever holds the latest lookup result.
    ''' </summary>
    Private dt As New DataTable
    Private ProdObj As New Product
    Private SalesObj As New Sales
    Private BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public VanObj As New Van

    ''' <summary>
    ''' Report key, compared against fixed strings in the item lookups and in btnPreview_Click; a
    ''' key found in neither list makes Preview do nothing.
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
    ''' Every filter label starts as ALL, which PrintStockCard treats as "use every code from the
    ''' lookup table".
    ''' </summary>
    Private Sub frmRptStockCardByVan_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Set_Language(Me)

        lbBranchCode.Text = "ALL"
        lbGMgrCode.Text = "ALL"
        lbMgr.Text = "ALL"
        lbSup.Text = "ALL"
        lbSalesCode.Text = "ALL"
        lbVanNo.Text = "ALL"
        ' The shared code lists are built once, here; PrintStockCard falls back to Lp_BranchCode
        ' and Lp_SalesCode when a label is not ALL.
        LoadBranchShow()
        LoadGMShowShow()
        LoadMGRShow()
        LoadSupervisorShow()
        LoadSalesShow()
        ' The years to choose are those of the documents.
        Dim TranObj As New Transac
        ' Both combos get the same list and no default selection, so no period reaches the report
        ' until the user picks a year.
        For Each _Row As DataRow In TranObj.GetYear.Rows
            cmbFromYear.Items.Add(_Row("DocYear"))
            cmbToYear.Items.Add(_Row("DocYear"))
        Next
    End Sub
    ''' <summary>
    ''' Joins every BranchCode into Lp_BranchCode, passing each through CSQ; for rows A and B the
    ''' loop builds CSQ(A), comma, CSQ(B), comma, and the last step drops the trailing comma.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim AllBranchCode, BranCode As String
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup
        For i = 0 To dt.Rows.Count - 1
            BranCode = dt.Rows(i)("BranchCode")
            AllBranchCode = CSQ(BranCode)
            Lp_BranchCode = Lp_BranchCode & AllBranchCode & ","
        Next
        ' The guard stops Substring from getting length -1 when the lookup returns no rows and the
        ' string is still empty.
        If Lp_BranchCode <> "" Then Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
    End Sub
    ''' <summary>
    ''' Same join as LoadBranchShow, over the EmpCode column of the general-manager lookup.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Dim AllSuperCode, SuperCode As String
        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr
        For i = 0 To dt.Rows.Count - 1
            SuperCode = dt.Rows(i)("EmpCode")
            AllSuperCode = CSQ(SuperCode)
            Lp_GMCode = Lp_GMCode & AllSuperCode & ","
        Next
        If Lp_GMCode <> "" Then Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
    End Sub
    ''' <summary>
    ''' Same join over the EmpCode column of Select_EmployeeLookup.
    ''' </summary>
    Private Sub LoadMGRShow()
        Dim AllSuperCode, SuperCode As String
        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup()
        For i = 0 To dt.Rows.Count - 1
            SuperCode = dt.Rows(i)("EmpCode")
            AllSuperCode = CSQ(SuperCode)
            Lp_MGRCode = Lp_MGRCode & AllSuperCode & ","
        Next
        ' Adds one more entry, built from an empty code, so the list always has at least one
        ' element and always ends in a comma for the next line to remove.
        Lp_MGRCode = Lp_MGRCode & CSQ("") & ","
        If Lp_MGRCode <> "" Then Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
    End Sub
    ''' <summary>
    ''' Same join over the supervisor lookup's EmpCode column.
    ''' </summary>
    Private Sub LoadSupervisorShow()
        Dim AllSuperCode, SuperCode As String
        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor
        For i = 0 To dt.Rows.Count - 1
            SuperCode = dt.Rows(i)("EmpCode")
            AllSuperCode = CSQ(SuperCode)
            Lp_SupCode = Lp_SupCode & AllSuperCode & ","
        Next
        If Lp_SupCode <> "" Then Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
    End Sub
    Private Sub LoadSalesShow()
        Dim AllSalesCode, SalesCode As String
        Lp_SalesCode = ""
        ' Uses the same query and argument as the ALL branch of PrintStockCard, so both salesman
        ' lists come from the same rows.
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For i = 0 To dt.Rows.Count - 1
            SalesCode = dt.Rows(i)("EmpCode")
            AllSalesCode = CSQ(SalesCode)
            Lp_SalesCode = Lp_SalesCode & AllSalesCode & ","
        Next
        If Lp_SalesCode <> "" Then Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' _BrancCode is cleared first so that only the dialog's pick, which it writes to that shared
    ''' variable, can be shown; on cancel the label keeps its old text.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim FormLookup As New frmLookupBranch_New
        _BrancCode = ""
        If FormLookup.ShowDialog = DialogResult.OK Then
            Me.lbBranchCode.Text = _BrancCode
            ' Moves focus on to the next control once a code has been picked.
            SendKeys.Send("{TAB}")
        End If
        FormLookup.Dispose()
        FormLookup = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern as btnSearchBranch_Click, with the pick passed through _GMCode.
    ''' </summary>
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Dim FormLookup As New frmLookupGM_New
        _GMCode = ""
        If FormLookup.ShowDialog = DialogResult.OK Then
            Me.lbGMgrCode.Text = _GMCode
            SendKeys.Send("{TAB}")
        End If
        FormLookup.Dispose()
        FormLookup = Nothing
    End Sub
    ''' <summary>
    ''' Same pattern, with the pick passed through _MGRCode.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim FormLookup As New frmLookupMGR_New
        _MGRCode = ""
        If FormLookup.ShowDialog = DialogResult.OK Then
            Me.lbMgr.Text = _MGRCode
            SendKeys.Send("{TAB}")
        End If
        FormLookup.Dispose()
        FormLookup = Nothing
    End Sub
    ''' <summary>
    ''' Same pattern, with the pick passed through _SupCode.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim FormLookup As New frmLookupSup_New
        _SupCode = ""
        If FormLookup.ShowDialog = DialogResult.OK Then
            Me.lbSup.Text = _SupCode
            SendKeys.Send("{TAB}")
        End If
        FormLookup.Dispose()
        FormLookup = Nothing
    End Sub
    ''' <summary>
    ''' Same pattern, with the pick passed through _SalesCode.
    ''' </summary>
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim FormLookup As New frmLookupSales_New
        _SalesCode = ""
        If FormLookup.ShowDialog = DialogResult.OK Then
            Me.lbSalesCode.Text = _SalesCode
            SendKeys.Send("{TAB}")
        End If
        FormLookup.Dispose()
        FormLookup = Nothing
    End Sub
    ''' <summary>
    ''' Same pattern, with the pick passed through _VanNo.
    ''' </summary>
    Private Sub btnSearchVanNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchVanNo.Click
        Dim FormLookup As New frmLookupVan_New(False)
        _VanNo = ""
        If FormLookup.ShowDialog = DialogResult.OK Then
            Me.lbVanNo.Text = _VanNo
            SendKeys.Send("{TAB}")
        End If
        FormLookup.Dispose()
        FormLookup = Nothing
    End Sub
    ''' <summary>
    ''' Throws away every typed character, so the month can only change through the control's up and
    ''' down steps; arrow keys raise no KeyPress and still work.
    ''' </summary>
    Private Sub NumFromMonth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NumFromMonth.KeyPress
        e.Handled = True
    End Sub

    Private Sub NumToMonth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NumToMonth.KeyPress
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Chooses the lookup by report key: case reports use frmLookupProduct2 with IsCase, bottle
    ''' reports use frmLookupProduct2 limited to category code 999, and all other keys use
    ''' frmLookupProduct seeded with the typed code.
    ''' </summary>
    Private Sub btnFromItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromItemLookup.Click
        If RptName = "STK_CARD_VANITEM_NON_VAL_CASE" Or RptName = "STK_MOVEMENT_VANITEM_CASE" Then
            Dim FormLookupItem As New frmLookupProduct2
            FormLookupItem.IsCase = True
            If FormLookupItem.ShowDialog = DialogResult.OK Then
                Me.txtFromItemCode.Text = FormLookupItem.ItemCode
                lbFromItemDesc.Text = ProdObj.GetProductName(Me.txtFromItemCode.Text)
                SendKeys.Send("{TAB}")
            End If
            FormLookupItem.Dispose()
            FormLookupItem = Nothing

        ElseIf RptName = "STK_CARD_VANITEM_NON_VAL_BOTTLE" Or RptName = "STK_MOVEMENT_VANITEM_BOTTLE" Then
            Dim FormLookupItem As New frmLookupProduct2
            FormLookupItem.CategoryCode = "999"
            If FormLookupItem.ShowDialog = DialogResult.OK Then
                Me.txtFromItemCode.Text = FormLookupItem.ItemCode
                lbFromItemDesc.Text = ProdObj.GetProductName(Me.txtFromItemCode.Text)
                SendKeys.Send("{TAB}")
            End If
            FormLookupItem.Dispose()
            FormLookupItem = Nothing
        Else 'normal product
            Dim FormLookupItem As New frmLookupProduct
            FormLookupItem.Tag = "Product"
            ' The lookup opens on whatever code is already typed in the box.
            FormLookupItem.LookupFor = Me.txtFromItemCode.Text
            If FormLookupItem.ShowDialog = DialogResult.OK Then
                Me.txtFromItemCode.Text = FormLookupItem.LookupSelected
                ' The description is only fetched when the lookup returned a code, so an empty
                ' pick does not overwrite it.
                If Me.txtFromItemCode.TextLength > 0 Then
                    lbFromItemDesc.Text = ProdObj.GetProductName(Me.txtFromItemCode.Text)
                End If
                SendKeys.Send("{TAB}")
            End If
            FormLookupItem.Dispose()
            FormLookupItem = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Mirror of btnFromItemLookup_Click that fills the To item code and its description.
    ''' </summary>
    Private Sub btnToItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToItemLookup.Click
        If RptName = "STK_CARD_VANITEM_NON_VAL_CASE" Or RptName = "STK_MOVEMENT_VANITEM_CASE" Then
            Dim FormLookupItem As New frmLookupProduct2
            FormLookupItem.IsCase = True
            If FormLookupItem.ShowDialog = DialogResult.OK Then
                Me.txtToItemCode.Text = FormLookupItem.ItemCode
                lbToItemDesc.Text = ProdObj.GetProductName(Me.txtToItemCode.Text)
                SendKeys.Send("{TAB}")
            End If
            FormLookupItem.Dispose()
            FormLookupItem = Nothing

        ElseIf RptName = "STK_CARD_VANITEM_NON_VAL_BOTTLE" Or RptName = "STK_MOVEMENT_VANITEM_BOTTLE" Then
            Dim FormLookupItem As New frmLookupProduct2
            FormLookupItem.CategoryCode = "999"
            If FormLookupItem.ShowDialog = DialogResult.OK Then
                Me.txtToItemCode.Text = FormLookupItem.ItemCode
                lbToItemDesc.Text = ProdObj.GetProductName(Me.txtToItemCode.Text)
                SendKeys.Send("{TAB}")
            End If
            FormLookupItem.Dispose()
            FormLookupItem = Nothing
        Else 'normal product
            Dim FormLookupItem As New frmLookupProduct
            FormLookupItem.Tag = "Product"
            FormLookupItem.LookupFor = Me.txtToItemCode.Text
            If FormLookupItem.ShowDialog = DialogResult.OK Then
                Me.txtToItemCode.Text = FormLookupItem.LookupSelected
                If Me.txtToItemCode.TextLength > 0 Then
                    lbToItemDesc.Text = ProdObj.GetProductName(Me.txtToItemCode.Text)
                End If
                SendKeys.Send("{TAB}")
            End If
            FormLookupItem.Dispose()
            FormLookupItem = Nothing
        End If
    End Sub

    Private Function FindStkBal(ByVal Period As String) As Boolean
    End Function

    ''' <summary>
    ''' Its result is passed as the period to CalculateAvgCost in the current-period cost branches
    ''' of PrintStockBalance.
    ''' </summary>
    Private Function GetLastPeriodByItem()
    End Function

    ''' <summary>
    ''' With Current Period ticked, the from year and month cannot be edited, and PrintStockBalance
    ''' skips the year check and sends 'Current' as the period.
    ''' </summary>
    Private Sub chkCurrPeriod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrPeriod.CheckedChanged
        cmbFromYear.Enabled = Not chkCurrPeriod.Checked
        NumFromMonth.Enabled = Not chkCurrPeriod.Checked
    End Sub

    Private Sub txtFromItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromItemCode.KeyDown
        ' F2 in the code box runs the same lookup as the button.
        If e.KeyCode = Keys.F2 Then btnFromItemLookup_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub txtFromItemCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromItemCode.Leave
        ' Refreshes the description from a typed code when focus leaves the box, so typed and
        ' looked-up codes show the same label.
        lbFromItemDesc.Text = ProdObj.GetProductName(Me.txtFromItemCode.Text)
    End Sub

    Private Sub txtToItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToItemCode.KeyDown
        If e.KeyCode = Keys.F2 Then btnToItemLookup_Click(Me, EventArgs.Empty)
    End Sub
    Private Sub txtToItemCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToItemCode.Leave
        lbToItemDesc.Text = ProdObj.GetProductName(Me.txtToItemCode.Text)
    End Sub

    ''' <summary>
    ''' Routes stock card and movement keys to PrintStockCard and stock balance keys to
    ''' PrintStockBalance; any other key does nothing.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Select Case RptName
            Case "STK_CARD_VANITEM",
                 "STK_CARD_VANITEM_NON_VAL",
                 "STK_CARD_VANITEM_NON_VAL_CASE",
                 "STK_CARD_VANITEM_NON_VAL_BOTTLE",
                 "STK_MOVEMENT_VANITEM",
                 "PRODUCT_MOVEMENT",
                 "STK_MOVEMENT_VANITEM_CASE",
                 "STK_MOVEMENT_VANITEM_BOTTLE",
                 "STK_MOVEMENT_VANITEM_NON_VALUE"
                PrintStockCard(True)

            Case "StockBalanceByVan", "StockBalanceByVanByItem",
                 "STKBAL_VAN_COST", "STKBAL_VANITEM_COST",
                 "SUM_STKBAL_ITEM_COST", "STKBAL_VANITEM_SALES",
                 "STKBAL_VANITEM_SALES_NON_VAL", "STKBAL_VAN_SALES", "SUM_STKBAL_ITEM_SALES",
                 "SUM_STKBAL_ITEM_SALES_NON_VAL"
                PrintStockBalance(RptName, True)
        End Select
    End Sub
    ''' <summary>
    ''' Resolves the branch, salesman and van lists, loads the file for RptName, fills the van, item
    ''' and period formula fields and opens the preview.
    ''' </summary>
    Private Sub PrintStockCard(ByVal Preview As Boolean)
        ' Releases the report loaded by the last Preview so the same ReportObj can load another
        ' file.
        ReportObj.Report.Close()
        Dim AllSalesCode, SalesCode As String
        Dim AllBranchCode, BranCode As String
        Dim AllVanNo, VanNo As String

        Dim Period As String
        ' Unlike LoadBranchShow, the ALL list here joins raw codes without CSQ: rows A and B give
        ' "A,B".
        If lbBranchCode.Text.Trim = "ALL" Then
            dt = BranchObj.Select_BranchLookup
            For i = 0 To dt.Rows.Count - 1
                BranCode = dt.Rows(i)("BranchCode").ToString
                AllBranchCode = AllBranchCode & BranCode & ","
            Next
            AllBranchCode = AllBranchCode.Substring(0, AllBranchCode.Length - 1)
            ' Of the three lists resolved here, only _VanNo is passed to the report below.
            _BrancCode = AllBranchCode
        Else
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
            _BrancCode = Lp_BranchCode
        End If
        If lbSalesCode.Text.Trim = "ALL" Then
            dt = EmployeeObj.Select_EmployeeLookupSales(False)
            For i = 0 To dt.Rows.Count - 1
                SalesCode = dt.Rows(i)("EmpCode").ToString
                AllSalesCode = AllSalesCode & SalesCode & ","
            Next

            AllSalesCode = AllSalesCode.Substring(0, AllSalesCode.Length - 1)
            _SalesCode = AllSalesCode
        Else
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length)
            _SalesCode = Lp_SalesCode
        End If
        ' With ALL vans, every VanNo from the van lookup is joined the same way.
        If lbVanNo.Text.Trim = "ALL" Then
            dt = VanObj.Select_LookUpVanNo
            For i = 0 To dt.Rows.Count - 1
                VanNo = dt.Rows(i)("VanNo").ToString
                AllVanNo = AllVanNo & VanNo & ","
            Next

            AllVanNo = AllVanNo.Substring(0, AllVanNo.Length - 1)
            _VanNo = AllVanNo
        Else
            Lp_VanNo = Lp_VanNo.Substring(0, Lp_VanNo.Length - 1)
            _VanNo = Lp_VanNo
        End If
        ' Each of the nine keys that btnPreview_Click sends here has its own file; only
        ' STK_CARD_VANITEM is loaded from the Report_New\Stock folder.
        Select Case Me.RptName
            Case "STK_CARD_VANITEM" : ReportObj.Report.Load(Application.StartupPath & "\Report_New\Stock\StkCardByVanItem_New.rpt")
            Case "STK_CARD_VANITEM_NON_VAL" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkCardByVanItem_NonVal.rpt")
            Case "STK_CARD_VANITEM_NON_VAL_CASE" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkCardByVanItem_Case.rpt")
            Case "STK_CARD_VANITEM_NON_VAL_BOTTLE" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkCardByVanItem_Bottle.rpt")
            Case "STK_MOVEMENT_VANITEM" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkMovementByVanItem.rpt")
            Case "STK_MOVEMENT_VANITEM_NON_VALUE" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkMovementByVanItem_NonVal.rpt")
            Case "STK_MOVEMENT_VANITEM_CASE" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkMovementByVanItem_Case.rpt")
            Case "STK_MOVEMENT_VANITEM_BOTTLE" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkMovementByVanItem_Bottle.rpt")
            Case "PRODUCT_MOVEMENT" : ReportObj.Report.Load(Application.StartupPath & "\Report\ZALDEREL_StkMovement.rpt")
        End Select
        ' The van list goes to the report as a single quoted formula value.
        ReportObj.Report.DataDefinition.FormulaFields("VanNo").Text = CSQ(_VanNo)

        ' The item range is optional; a blank box leaves that formula as the report file defines
        ' it.
        If txtFromItemCode.Text <> "" Then ReportObj.Report.DataDefinition.FormulaFields("FromItemCode").Text = CSQ(txtFromItemCode.Text)
        If txtToItemCode.Text <> "" Then ReportObj.Report.DataDefinition.FormulaFields("ToItemCode").Text = CSQ(txtToItemCode.Text)

        ' The period is the year, a slash and the month padded to two digits, so year Y and month
        ' 3 give Y/03; with no year chosen the formula is left unset.
        If cmbFromYear.SelectedItem <> "" Then
            Period = cmbFromYear.SelectedItem & "/" & Format(NumFromMonth.Value, "00")
            ReportObj.Report.DataDefinition.FormulaFields("FromPeriod").Text = CSQ(Period)
        End If
        If cmbToYear.SelectedItem <> "" Then
            Period = cmbToYear.SelectedItem & "/" & Format(NumToMonth.Value, "00")
            ReportObj.Report.DataDefinition.FormulaFields("ToPeriod").Text = CSQ(Period)
        End If

        ' The connection is set after the fields are filled and just before the preview.
        ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
        ReportObj.PreviewReport()
    End Sub
    ''' <summary>
    ''' Builds a stock balance report, either for the chosen from-period or for the current period,
    ''' and previews it.
    ''' </summary>
    Private Sub PrintStockBalance(ByVal ReportName As String, ByVal Preview As Boolean)

        ' Stops with a warning when no year or month is given and Current Period is not ticked;
        ' with Current Period ticked, empty fields are allowed.
        If (cmbFromYear.Text = "") Or NumFromMonth.Text = "" Then
            If chkCurrPeriod.Checked = False Then
                Dim ErrMsg As String = "Please select 'Year'"
                MessageAlert.Show_NoHeader(Get_Language(ErrMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                cmbFromYear.Focus() : Exit Sub
            End If
        End If

        ' The close comes after the check, so a rejected request leaves the previous report
        ' untouched.
        ReportObj.Report.Close()

        Dim Period As String
        ' Without Current Period, the cost reports load their period version; the sales reports
        ' load the same files and VATType as in the Current branch.
        If chkCurrPeriod.Checked = False Then
            Select Case ReportName
                Case "STKBAL_VAN_COST" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanCost.rpt")
                Case "STKBAL_VANITEM_COST" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanItemCost.rpt")
                Case "SUM_STKBAL_ITEM_COST" : ReportObj.Report.Load(Application.StartupPath & "\Report\SumStkBalByItemCost.rpt")
                Case "STKBAL_VAN_SALES" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanSales.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
                Case "STKBAL_VANITEM_SALES" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanItemSales.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
                Case "STKBAL_VANITEM_SALES_NON_VAL" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanItemSales_NonVal.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
                Case "SUM_STKBAL_ITEM_SALES" : ReportObj.Report.Load(Application.StartupPath & "\Report\SumStkBalByItemSales.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
                Case "SUM_STKBAL_ITEM_SALES_NON_VAL" : ReportObj.Report.Load(Application.StartupPath & "\Report\SumStkBalByItemSales_NonVal.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
            End Select
        Else
            ' Cost reports load their _Curr file when CalculateAvgCost for the last period and
            ' Lp_VanNo returns more than zero, and the plain period file otherwise.
            Select Case ReportName
                Case "STKBAL_VAN_COST"
                    Dim LastPeriod = GetLastPeriodByItem()

                    If CalculateAvgCost(LastPeriod, Lp_VanNo) > 0 Then
                        ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanCost_Curr.rpt")
                    Else
                        ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanCost.rpt")
                    End If
                Case "STKBAL_VANITEM_COST"
                    Dim LastPeriod = GetLastPeriodByItem()

                    If CalculateAvgCost(LastPeriod, Lp_VanNo) > 0 Then
                        ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanItemCost_Curr.rpt")
                    Else
                        ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanItemCost.rpt")
                    End If
                Case "SUM_STKBAL_ITEM_COST"
                    Dim LastPeriod = GetLastPeriodByItem()

                    If CalculateAvgCost(LastPeriod, Lp_VanNo) > 0 Then
                        ReportObj.Report.Load(Application.StartupPath & "\Report\SumStkBalByItemCost_Curr.rpt")
                    Else
                        ReportObj.Report.Load(Application.StartupPath & "\Report\SumStkBalByItemCost.rpt")
                    End If

                Case "STKBAL_VAN_SALES" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanSales.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
                Case "STKBAL_VANITEM_SALES" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanItemSales.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
                Case "STKBAL_VANITEM_SALES_NON_VAL" : ReportObj.Report.Load(Application.StartupPath & "\Report\StkBalByVanItemSales_NonVal.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
                Case "SUM_STKBAL_ITEM_SALES" : ReportObj.Report.Load(Application.StartupPath & "\Report\SumStkBalByItemSales.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
                Case "SUM_STKBAL_ITEM_SALES_NON_VAL" : ReportObj.Report.Load(Application.StartupPath & "\Report\SumStkBalByItemSales_NonVal.rpt") : ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)
            End Select
        End If
        ' The van list is sent under the SalesNo formula name in these report files.
        ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(_VanNo)

        If txtFromItemCode.Text <> "" Then ReportObj.Report.DataDefinition.FormulaFields("FromItemCode").Text = CSQ(txtFromItemCode.Text)
        If txtToItemCode.Text <> "" Then ReportObj.Report.DataDefinition.FormulaFields("ToItemCode").Text = CSQ(txtToItemCode.Text)

        ' The current period is sent as the literal 'Current' instead of a year/month value; no
        ' ToPeriod is set for balance reports.
        If chkCurrPeriod.Checked = True Then
            ReportObj.Report.DataDefinition.FormulaFields("FromPeriod").Text = "'Current'"
        ElseIf cmbFromYear.SelectedItem <> "" Then
            Period = cmbFromYear.SelectedItem & "/" & Format(NumFromMonth.Value, "00")
            ReportObj.Report.DataDefinition.FormulaFields("FromPeriod").Text = CSQ(Period)
        End If

        ' As in PrintStockCard, the connection is applied last, just before the preview.
        ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
        ReportObj.PreviewReport()
    End Sub

    ''' <summary>
    ''' Its Int16 result decides whether PrintStockBalance loads the _Curr or the period version of
    ''' the cost reports.
    ''' </summary>
    Private Function CalculateAvgCost(ByVal Period As String, ByVal iVanNo As String) As Int16
    End Function

End Class
