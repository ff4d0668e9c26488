''' <summary>
''' A Windows Forms dialog that collects filters for a branch stock balance report and opens it in a
''' preview. On load it sets the branch label to the localized word for "all" and fills the shared
''' variables Lp_BranchCode and Lp_WHCode with comma-separated, CSQ-quoted branch and van codes.
''' Lookup buttons fill the branch label and an item code range, and pressing Enter in an item box
''' shows that product's name. Preview works out the branch list, loads the report file chosen by
''' RptName, passes the filters as formula fields, sets the connection and shows the report.
''' </summary>
Public Class frmRptStockBalance_BranchNew

    Dim BranchObj As New Branch
    Public VanObj As New Van
    Public EmployeeObj As New Employee
    Dim SalesOrderObj As New SalesTransac
    Dim ProdObj As New Product
    Dim dt As New DataTable
    Public DocType As String
    Dim FmLookupDocNo As New frmLookupOrderNo_New
    Dim ReportObj As New ReportUtility

    Dim _rptname As String = ""
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal Value As String)
            _rptname = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Holds the "all" text in the active language. Load writes it into lbBranchCode, and
    ''' PrintSalesRpt checks the label against both the English and Thai forms to tell that no
    ''' single branch was chosen.
    ''' </summary>
    Dim sALL As String

    Private Sub frmRptStockBalance_BranchNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)
        If Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If
        lbBranchCode.Text = sALL
        Call LoadBranchShow()
        Call LoadWarehouseShow()

    End Sub

    ''' <summary>
    ''' Builds Lp_BranchCode from every branch lookup row, wrapping each code with CSQ and joining
    ''' with commas. For example, rows A and B give CSQ("A") &amp; "," &amp; CSQ("B"). This reuses
    ''' the shared dt field, so it overwrites whatever dt held before.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim BranchCode As String
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()
        Dim n As Integer = dt.Rows.Count - 1
        For i As Integer = 0 To n Step 1
            BranchCode = dt.Rows(i).Item("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(BranchCode) & ","
        Next
        ' Only trims the trailing comma when something was appended. On an empty string, Length -
        ' 1 would be -1 and Substring would throw, so an empty lookup leaves an empty list.
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Builds Lp_WHCode from the VanNo column in the same quoted, comma-joined way, with the same
    ''' guard for an empty result.
    ''' </summary>
    Private Sub LoadWarehouseShow()
        Dim WarehouseCode As String
        Lp_WHCode = ""
        dt = VanObj.Get_WarehouseCode_ByBranchIn()
        Dim n As Integer = dt.Rows.Count - 1
        For i As Integer = 0 To n Step 1
            WarehouseCode = dt.Rows(i).Item("VanNo")
            Lp_WHCode = Lp_WHCode & CSQ(WarehouseCode) & ","
        Next
        If Lp_WHCode <> "" Then
            Lp_WHCode = Lp_WHCode.Substring(0, Lp_WHCode.Length - 1)
        End If
    End Sub

    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim BranchLookup As New frmLookupBranch_New
        ' Clears the shared _BrancCode before showing the lookup, and the label then takes
        ' whatever the lookup leaves there. On Cancel the label keeps its previous text. On OK,
        ' SendKeys moves focus on to the next control.
        _BrancCode = ""
        If BranchLookup.ShowDialog = DialogResult.OK Then
            lbBranchCode.Text = _BrancCode
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
        BranchLookup.Dispose()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call PrintSalesRpt(True)
    End Sub

    Private Sub PrintSalesRpt(ByVal Preview As Boolean)
        Dim Brc As String = ""
        Dim Str As String = ""
        ' Closes any report already loaded, so the same ReportObj can load a fresh file on each
        ' preview.
        ReportObj.Report.Close()
        Dim n As Integer
        ' When "all" is shown, rebuilds a plain list of branch codes without CSQ quoting, for
        ' example "A,B". This needs at least one branch row, because with none Length - 1 is -1
        ' and Substring throws.
        If lbBranchCode.Text.Trim = "ALL" OrElse lbBranchCode.Text = "ทั้งหมด" Then
            dt = BranchObj.Select_BranchLookup()
            For n = 0 To dt.Rows.Count - 1 Step 1
                Brc = dt.Rows(n).Item("BranchCode").ToString
                Str = Str & Brc & ","
            Next
            Str = Str.Substring(0, Str.Length - 1)
            _BrancCode = Str
        Else
            ' Substring(0, Length) returns the whole string, so _BrancCode receives the quoted
            ' list built at load.
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
            _BrancCode = Lp_BranchCode

        End If
        ' Only "Stk" and "SumStk" pick a report file. Both files sit under the startup folder's
        ' REPORT_NEW\Stock\Branch path.
        If RptName = "Stk" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Branch\StkBalByVanItemSales.rpt")
        ElseIf RptName = "SumStk" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Branch\SumStkBalByBranch.rpt")
        End If

        ' Formula field text is set through CSQ. GetVanNo gets the branch list used for filtering,
        ' while GetVanNo_Display gets the label text shown to the reader.
        ReportObj.Report.DataDefinition.FormulaFields("GetVanNo").Text = CSQ(_BrancCode)
        ReportObj.Report.DataDefinition.FormulaFields("GetVanNo_Display").Text = CSQ(lbBranchCode.Text)

        ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)
        ' The checkbox states go to the report as the strings "1" (on) or "0" (off).
        Dim isQty As String = "0"
        If chkQty.Checked = True Then
            isQty = "1"
        End If
        Dim isAmnt As String = "0"
        If chkSalesValue.Checked = True Then
            isAmnt = "1"
        End If
        ' Defaults to "1" when no radio button is checked. Both types maps to 1, normal items to 2
        ' and damaged items to 3.
        Dim ItemType As String = "1"
        If rdoBothType.Checked = True Then
            ItemType = "1"
        ElseIf rdoNormalItems.Checked = True Then
            ItemType = "2"
        ElseIf rdoDamageItems.Checked = True Then
            ItemType = "3"
        End If

        ReportObj.Report.DataDefinition.FormulaFields("GetDisplayQty").Text = CSQ(isQty)
        ReportObj.Report.DataDefinition.FormulaFields("GetDisplaySalesValues").Text = CSQ(isAmnt)
        ReportObj.Report.DataDefinition.FormulaFields("GetDisplayType").Text = CSQ(ItemType)


        ' An empty From box shows "ALL" and leaves the FromItemCode formula as the report file
        ' defines it. The To box below follows the same rule.
        If txtFromItemCode.Text <> "" Then
            ReportObj.Report.DataDefinition.FormulaFields("GetFromItemCode_Display").Text = CSQ(txtFromItemCode.Text)
            ReportObj.Report.DataDefinition.FormulaFields("FromItemCode").Text = CSQ(txtFromItemCode.Text)
        Else
            ReportObj.Report.DataDefinition.FormulaFields("GetFromItemCode_Display").Text = CSQ("ALL")
        End If

        If txtToItemCode.Text <> "" Then
            ReportObj.Report.DataDefinition.FormulaFields("GetToItemCode_Display").Text = CSQ(txtToItemCode.Text)
            ReportObj.Report.DataDefinition.FormulaFields("ToItemCode").Text = CSQ(txtToItemCode.Text)
        Else
            ReportObj.Report.DataDefinition.FormulaFields("GetToItemCode_Display").Text = CSQ("ALL")
        End If

        ' The connection is set after all formulas are filled and just before the preview.
        ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)

        ReportObj.PreviewReport()
    End Sub

    Private Sub DTPFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub DTPToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Seeds the product lookup with the current text. On OK it writes the selected code back and
    ''' fetches the product name only if a code came back. Any exception is shown in a message box.
    ''' </summary>
    Private Sub btnFromItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromItemLookup.Click
        Try
            'ITEM CODE
            Dim LookupObj As New frmLookupProduct
            LookupObj.Tag = "Product"
            LookupObj.LookupFor = txtFromItemCode.Text
            If LookupObj.ShowDialog = DialogResult.OK Then
                txtFromItemCode.Text = LookupObj.LookupSelected
                If txtFromItemCode.TextLength > 0 Then
                    lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
                End If
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
            LookupObj.Dispose()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
        End Try
    End Sub

    Private Sub GroupBox5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox5.Enter

    End Sub

    ''' <summary>
    ''' Same flow as the From lookup, but it fills the upper bound of the item range.
    ''' </summary>
    Private Sub btnToItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToItemLookup.Click
        Try
            'ITEM CODE
            Dim LookupObj As New frmLookupProduct
            LookupObj.Tag = "Product"
            LookupObj.LookupFor = txtToItemCode.Text
            If LookupObj.ShowDialog = DialogResult.OK Then
                txtToItemCode.Text = LookupObj.LookupSelected
                If txtToItemCode.TextLength > 0 Then
                    lbToItemDesc.Text = ProdObj.GetProductName(txtToItemCode.Text)
                End If
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
            LookupObj.Dispose()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keys.Enter is 13, the carriage return, so this reacts only to Enter. A non-empty code
    ''' fetches the product name, and an empty box clears the description.
    ''' </summary>
    Private Sub txtFromItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromItemCode.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If txtFromItemCode.TextLength > 0 Then
                lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
            Else
                lbFromItemDesc.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Enter handling as the From box, applied to the upper item code and its description
    ''' label.
    ''' </summary>
    Private Sub txtToItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToItemCode.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If txtToItemCode.TextLength > 0 Then
                lbToItemDesc.Text = ProdObj.GetProductName(txtToItemCode.Text)
            Else
                lbToItemDesc.Text = ""
            End If
        End If
    End Sub
End Class
