''' <summary>
''' Collects a branch, a warehouse, an item-code range and a year/month from the user, then turns
''' them into formula values for a Crystal Reports warehouse stock report and previews it. On load,
''' the form fills shared comma lists of every branch and warehouse code and the year list. The
''' lookup buttons pass their choices through shared variables (_BrancCode, _VanNo), which are
''' cleared before each dialog and read back on OK. The label's caption prefix picks one of two
''' report files. PrintSalesRpt then loads that file, sets every formula field, connects and
''' previews.
''' </summary>
Public Class frmRptStockCard_WarehouseNew
    Dim BranchObj As New Branch
    Public VanObj As New Van
    Public EmployeeObj As New Employee
    Dim SalesOrderObj As New SalesTransac
    Dim ProdObj As New Product
    ''' <summary>
    ''' Scratch table, overwritten by each lookup query, so its contents depend on which method ran
    ''' last.
    ''' </summary>
    Dim dt As New DataTable
    Public DocType As String
    Dim FmLookupDocNo As New frmLookupOrderNo_New

    Private ReportObj As New ReportUtility
    Dim RptObj As New Report
    Dim _rptname As String = ""
    ''' <summary>
    ''' The word shown for "no filter", chosen at load by language; PrintSalesRpt tests the labels
    ''' against both "ALL" and the TH-language text, so either language works.
    ''' </summary>
    Dim sALL As String
    Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal Value As String)
            _rptname = Value
        End Set
    End Property
    Private Sub frmRptStockCard_WarehouseNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)

        ' Must run before the labels are set below, since they show sALL.
        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        lbBranchCode.Text = sALL
        lbWarehouse.Text = sALL

        LoadBranchShow()
        LoadWarehouseShow()

        Dim TranObj As New Transac
        Dim _Table As DataTable = TranObj.GetYear
        ' Each row's DocYear value becomes one combo item; the table is then emptied and disposed
        ' because only the copied values are kept.
        For Each _Row As Object In _Table.Rows
            cmbFromYear.Items.Add(_Row("DocYear"))
        Next
        _Table.Clear()
        _Table.Dispose()
    End Sub
    ''' <summary>
    ''' Builds Lp_BranchCode from every branch row: each code goes through CSQ, codes are joined
    ''' with commas and the trailing comma is cut off. Rows A and B give CSQ(A) &amp; "," &amp;
    ''' CSQ(B); no rows leave it empty.
    ''' </summary>
    Private Sub LoadBranchShow()
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup
        Dim _Value As String, i As Integer

        For i = 0 To dt.Rows.Count - 1
            _Value = dt.Rows(i)("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(_Value) & ","
        Next
        If Lp_BranchCode <> "" Then Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
    End Sub
    ''' <summary>
    ''' Same join as LoadBranchShow, over the VanNo column of the warehouse query, into Lp_WHCode.
    ''' </summary>
    Private Sub LoadWarehouseShow()
        Lp_WHCode = ""
        dt = VanObj.Get_WarehouseCode_ByBranchIn
        Dim _Value As String, i As Integer

        For i = 0 To dt.Rows.Count - 1
            _Value = dt.Rows(i)("VanNo")
            Lp_WHCode = Lp_WHCode & CSQ(_Value) & ","
        Next
        If Lp_WHCode <> "" Then Lp_WHCode = Lp_WHCode.Substring(0, Lp_WHCode.Length - 1)
    End Sub
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim FmLookupBranch As New frmLookupBranch_New
        ' Cleared first so that the value read back after OK cannot be a leftover from an earlier
        ' lookup.
        _BrancCode = ""
        If FmLookupBranch.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbBranchCode.Text = _BrancCode
            SendKeys.Send("{TAB}")
            ' A new branch choice resets the warehouse back to the no-filter word.
            lbWarehouse.Text = sALL
        End If
        FmLookupBranch.Dispose()
    End Sub
    Private Sub btnSearchWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchWarehouse.Click
        ' The lookup receives Lp_BranchCode, the list of all branches built at load.
        Dim FmLookupWarehouse As New frmLookupWarehouse_New(Lp_BranchCode)
        _VanNo = ""
        If FmLookupWarehouse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbWarehouse.Text = _VanNo
            SendKeys.Send("{TAB}")
        End If
        FmLookupWarehouse.Dispose()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        PrintSalesRpt(True)
    End Sub
    ''' <summary>
    ''' Runs the end-period transaction with the progress bar and label as its display, using the
    ''' last end-period value from system config. It returns False unless EndPeriodBL reports
    ''' success; an exception is shown in a message box and also gives False. The cursor is reset in
    ''' Finally on every path.
    ''' </summary>
    Private Function EndPeriod() As Boolean
        EndPeriod = False

        Dim EndPeriodObj As New EndPeriod
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            ProgressBar1.Visible = True
            ProgressBar1.Enabled = True
            lblWorking.Visible = ProgressBar1.Visible
            lblWorking.Enabled = ProgressBar1.Enabled

            Dim my_LastEndPeriod As String
            my_LastEndPeriod = EndPeriodObj.Get_SystemConf_LastEndPeriod()
            EndPeriod = EndPeriodBL.EndPeriod_Transaction_New(ProgressBar1, lblWorking, my_LastEndPeriod, False)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Function
    ''' <summary>
    ''' The Preview argument is not read; the report is always shown through PreviewReport.
    ''' </summary>
    Private Sub PrintSalesRpt(ByVal Preview As Boolean)
        Dim _BranchCode As String = ""
        Dim sBranchCode As String = ""
        Dim _VanNo As String = ""
        Dim iLoop As Integer
        ' Releases any report left loaded by an earlier preview before a new file is loaded.
        ReportObj.Report.Close()
        ' No-filter branch case: joins the raw codes of all branches with commas, without CSQ,
        ' into _BrancCode.
        If lbBranchCode.Text.Trim = "ALL" OrElse lbBranchCode.Text = "ทั้งหมด" Then
            dt = BranchObj.Select_BranchLookup
            For iLoop = 0 To dt.Rows.Count - 1
                _BranchCode = dt.Rows(iLoop)("BranchCode").ToString()
                sBranchCode = sBranchCode & _BranchCode & ","
            Next
            If sBranchCode <> "" Then sBranchCode = sBranchCode.Substring(0, sBranchCode.Length - 1)
            _BrancCode = sBranchCode
        Else
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)

            _BrancCode = Lp_BranchCode
        End If

        ' No-filter warehouse case: lists every VanNo that Select_Warehouse returns for
        ' Lp_BranchCode, joined with commas. The whole list is later wrapped by CSQ as one formula
        ' value.
        If lbWarehouse.Text.Trim = "ALL" OrElse lbWarehouse.Text = "ทั้งหมด" Then
            Dim ds As New DataSet
            VanObj.Select_Warehouse(ds, Lp_BranchCode)
            For iLoop = 0 To ds.Tables(0).Rows.Count - 1
                _BranchCode = ds.Tables(0).Rows(iLoop)("VanNo").ToString()
                _VanNo = _VanNo & _BranchCode & ","
            Next
            If _VanNo <> "" Then _VanNo = _VanNo.Substring(0, _VanNo.Length - 1)
        Else
            Lp_VanNo = Lp_VanNo.Substring(0, Lp_VanNo.Length)
            _VanNo = Lp_VanNo
        End If

        ' The caption prefix selects the layout: "7626." loads the stock card file and "7627."
        ' loads the movement file. Formula fields are set only after Load, because Load replaces
        ' the document.
        If XpCaption1.Text.StartsWith("7626.") Then
            ReportObj.Report.Load(Application.StartupPath & "\Report_New\Stock\Warehouse\StkCardByWarehouseItem_New.rpt")
        ElseIf XpCaption1.Text.StartsWith("7627.") Then
            ReportObj.Report.Load(Application.StartupPath & "\Report_New\Stock\Warehouse\StkMovementByVanItem_New.rpt")
        End If

        ReportObj.Report.DataDefinition.FormulaFields("IsWarehouse").Text = True

        ReportObj.Report.DataDefinition.FormulaFields("VanNo").Text = CSQ(_VanNo)
        ReportObj.Report.DataDefinition.FormulaFields("VanNo_x").Text = CSQ(lbWarehouse.Text)

        ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)

        ' An empty item box shows "[ALL]" in the display field and leaves the FromItemCode or
        ' ToItemCode formula as the report file defines it.
        If txtFromItemCode.Text <> "" Then
            ReportObj.Report.DataDefinition.FormulaFields("GetFromItemCode_Display").Text = CSQ(txtFromItemCode.Text)
            ReportObj.Report.DataDefinition.FormulaFields("FromItemCode").Text = CSQ(txtFromItemCode.Text)
        Else
            ReportObj.Report.DataDefinition.FormulaFields("GetFromItemCode_Display").Text = CSQ("[ALL]")
        End If

        If txtToItemCode.Text <> "" Then
            ReportObj.Report.DataDefinition.FormulaFields("GetToItemCode_Display").Text = CSQ(txtToItemCode.Text)
            ReportObj.Report.DataDefinition.FormulaFields("ToItemCode").Text = CSQ(txtToItemCode.Text)
        Else
            ReportObj.Report.DataDefinition.FormulaFields("GetToItemCode_Display").Text = CSQ("[ALL]")
        End If

        Dim my_Period As String
        ' The period is year plus month padded with "00"; for example, year item Y with month 3
        ' gives "Y/03". With no year chosen, the current month from today's date is used. From and
        ' To get the same value, so one month is reported.
        If cmbFromYear.Text <> "" Then
            my_Period = cmbFromYear.SelectedItem & "/" & Format(NumFromMonth.Value, "00")
        Else
            my_Period = CV.StringYYYYMM(CV.StringDateEN(Today))
        End If

        ReportObj.Report.DataDefinition.FormulaFields("FromPeriod").Text = CSQ(my_Period)
        ReportObj.Report.DataDefinition.FormulaFields("ToPeriod").Text = CSQ(my_Period)

        ' The brought-forward period comes from Get_BF_Period for a chosen year; otherwise it is
        ' the month before today.
        If cmbFromYear.Text <> "" Then
            my_Period = RptObj.Get_BF_Period(my_Period)
        Else
            my_Period = CV.StringYYYYMM(CV.StringDateEN(Today.AddMonths(-1)))
        End If

        ReportObj.Report.DataDefinition.FormulaFields("BF-Period").Text = CSQ(my_Period)

        Dim xLastDateTime_EndPeriod As String = "00/00/0000"
        ' The default text is replaced by the "LastEndPeriod" config value, so it stays only if
        ' CV.String yields it.
        xLastDateTime_EndPeriod = CV.String(SysConfObj.Get_SystemConfig_Value1_NoEncypt("LastEndPeriod"))
        ReportObj.Report.DataDefinition.FormulaFields("xLastDateTime_EndPeriod").Text = CSQ(xLastDateTime_EndPeriod)

        ' The connection is applied after all formulas are set and before the preview, using the
        ' shared report server, database and credentials.
        ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
        ReportObj.PreviewReport()

    End Sub
    Private Sub DTPFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub DTPToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnFromItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromItemLookup.Click
        Try
            Dim form As New frmLookupProduct
            form.Tag = "Product"
            form.LookupFor = txtFromItemCode.Text
            If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFromItemCode.Text = form.LookupSelected

                If txtFromItemCode.TextLength > 0 Then
                    lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
                End If
                SendKeys.Send("{TAB}")
            End If

            form.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally

        End Try
    End Sub
    Private Sub btnToItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToItemLookup.Click
        Try
            Dim form As New frmLookupProduct
            form.Tag = "Product"
            form.LookupFor = txtToItemCode.Text
            If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtToItemCode.Text = form.LookupSelected

                If txtToItemCode.TextLength > 0 Then
                    lbToItemDesc.Text = ProdObj.GetProductName(txtToItemCode.Text)
                End If
                SendKeys.Send("{TAB}")
            End If

            form.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally

        End Try
    End Sub
    Private Sub txtFromItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromItemCode.KeyPress
        ' Compares the character code with the Enter key code (13), so only Enter triggers the
        ' product-name lookup and the move to the next control.
        If Asc(e.KeyChar) = Keys.Enter Then
            lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtToItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToItemCode.KeyPress
        ' Same Enter handling as the From box, filling the To description.
        If Asc(e.KeyChar) = Keys.Enter Then
            lbToItemDesc.Text = ProdObj.GetProductName(txtToItemCode.Text)
            SendKeys.Send("{TAB}")
        End If
    End Sub

End Class
