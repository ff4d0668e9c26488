''' <summary>
''' Collects the filters for a warehouse stock-balance report and passes them to a report file
''' opened through ReportObj. On load, the form fills the shared lists Lp_BranchCode and Lp_VanNo
''' with every branch and warehouse code and puts the language-dependent "all" word in both labels.
''' The branch and warehouse lookup dialogs return their choice in _BrancCode and _VanNo, and the
''' form copies it to the matching label. Choosing a branch rebuilds Lp_VanNo and resets the
''' warehouse label to all. PrintStockReport turns the labels, item-code range, checkboxes and radio
''' buttons into formula-field values, picks the report file from the caption prefix, sets the
''' connection and shows the preview.
''' </summary>
Public Class frmRptStockBalance_WarehouseNew

    Dim BranchObj As New Branch
    Public VanObj As New Van

    Public EmployeeObj As New Employee
    Private SalesOrderObj As New SalesTransac

    Private ProdObj As New Product
    Private dt As New DataTable

    Public DocType As String 'AR,LN,AD 
    Private FmLookupDocNo As New frmLookupOrderNo_New

    Private ReportObj As New ReportUtility
    Private _rptname As String = ""
    ''' <summary>
    ''' Word shown for "no filter" in the branch and warehouse labels. Load sets it once from
    ''' LANRERO.Use_Language, and PrintStockReport compares the labels against both of its possible
    ''' values.
    ''' </summary>
    Private sALL As String
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
    Private Sub frmRptStockBalance_WarehouseNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Set_Language(Me)

        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        ' Both labels start at sALL, so a print before any lookup takes the all-branches and
        ' all-warehouses paths.
        lbBranchCode.Text = sALL
        lbWarehouse.Text = sALL

        LoadBranchShow()
        LoadWarehouseShow()
    End Sub
    ''' <summary>
    ''' Builds Lp_BranchCode by joining each BranchCode passed through CSQ, with commas. For
    ''' example, rows B1 and B2 give CSQ("B1") &amp; "," &amp; CSQ("B2"). The trailing comma is cut
    ''' only when the string is non-empty, so zero rows leave "" instead of calling Substring with
    ''' length -1.
    ''' </summary>
    Private Sub LoadBranchShow()

        Dim bno As String

        Lp_BranchCode = ""
        ' dt is a form-level field shared by several methods, so this call replaces whatever it
        ' held.
        dt = BranchObj.Select_BranchLookup()
        For i As Integer = 0 To dt.Rows.Count - 1
            bno = dt.Rows(i).Item("BranchCode")
            Lp_BranchCode += CSQ(bno) + ","
        Next
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as LoadBranchShow, applied to the VanNo column to build Lp_VanNo.
    ''' </summary>
    Private Sub LoadWarehouseShow()

        Dim bno As String

        Lp_VanNo = ""
        dt = VanObj.Get_WarehouseCode_ByBranchIn()
        For i As Integer = 0 To dt.Rows.Count - 1
            bno = dt.Rows(i).Item("VanNo")
            Lp_VanNo += CSQ(bno) + ","
        Next
        If Lp_VanNo <> "" Then
            Lp_VanNo = Lp_VanNo.Substring(0, Lp_VanNo.Length - 1)
        End If
    End Sub
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click

        Dim FmLook As New frmLookupBranch_New
        ' Cleared before the dialog opens so an earlier code cannot reach the label. After OK,
        ' whatever the dialog left in _BrancCode becomes the label text.
        _BrancCode = ""
        If FmLook.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbBranchCode.Text = _BrancCode
            ' Moves focus to the next control, as if the user pressed Tab.
            Call SendKeys.Send("{TAB}")

            ' Rebuilds the warehouse list and returns the warehouse label to sALL, so a warehouse
            ' picked under the previous branch is not kept.
            Call LoadWarehouseShow()
            lbWarehouse.Text = sALL
        End If
        FmLook.Dispose()
    End Sub
    Private Sub btnSearchWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchWarehouse.Click

        ' The lookup receives Lp_BranchCode, the CSQ-joined list from LoadBranchShow.
        Dim fmLook As New frmLookupWarehouse_New(Lp_BranchCode)
        _VanNo = ""
        If fmLook.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbWarehouse.Text = _VanNo
            Call SendKeys.Send("{TAB}")
        End If
        fmLook.Dispose()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call PrintStockReport(True)
    End Sub

    ''' <summary>
    ''' Any exception from loading, formula assignment or connection is caught and shown in a
    ''' message box titled PrintStockReport, and the form stays open.
    ''' </summary>
    Private Sub PrintStockReport(ByVal Preview As Boolean)
        Dim str As String = ""
        Dim sBranch As String = ""
        Dim sWarehouse As String = ""
        Try
            ' Closes the document from an earlier click before the next .rpt file is loaded into
            ' the same ReportObj.
            Call ReportObj.Report.Close()

            ' Both spellings of ALL are checked because sALL depends on LANRERO.Use_Language. Either
            ' one means all branches from Select_BranchLookup, joined with commas.
            If lbBranchCode.Text.Trim() = "ALL" OrElse lbBranchCode.Text = "ทั้งหมด" Then
                dt = BranchObj.Select_BranchLookup()
                For i As Integer = 0 To dt.Rows.Count - 1
                    str = dt.Rows(i)("BranchCode").ToString
                    sBranch = sBranch + str + ","
                Next
                If sBranch.Length > 0 Then
                    sBranch = sBranch.Substring(0, sBranch.Length - 1)
                End If
                ' Unlike Lp_BranchCode, these codes are joined without CSQ.
                _BrancCode = sBranch
            Else
                Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
                _BrancCode = Lp_BranchCode
            End If

            ' When all warehouses are selected, the VanNo values that Select_Warehouse returns for
            ' Lp_BranchCode are joined. For example, W1 and W2 give "W1,W2". Otherwise the
            ' Lp_VanNo list is used as it stands.
            If lbWarehouse.Text.Trim() = "ALL" OrElse lbWarehouse.Text.Trim() = "ทั้งหมด" Then
                Dim ds As New DataSet
                VanObj.Select_Warehouse(ds, Lp_BranchCode)
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    str = ds.Tables(0).Rows(i)("VanNo").ToString
                    sWarehouse = sWarehouse + str + ","
                Next
                If sWarehouse.Length > 0 Then
                    sWarehouse = sWarehouse.Substring(0, sWarehouse.Length - 1)
                End If
            Else
                Lp_VanNo = Lp_VanNo.Substring(0, Lp_VanNo.Length)
                sWarehouse = Lp_VanNo
            End If

            ' The caption prefix chooses which .rpt file under the startup folder is loaded. Both
            ' files receive the same formula fields below.
            If XpCaption1.Text.StartsWith("7624.") Then
                ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Warehouse\StkBalByVanItemSales.rpt")
            ElseIf XpCaption1.Text.StartsWith("7625.") Then
                ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Warehouse\SumStkBalByItemSales.rpt")
            End If

            ' The display value is the label text in brackets, for example "[ALL]" or "[B1]".
            ReportObj.Report.DataDefinition.FormulaFields("GetBranchCode_DP").Text = CSQ("[" + lbBranchCode.Text + "]")

            ' GetVanNo carries the joined code list used for filtering, while GetVanNo_Display
            ' carries only the label text.
            ReportObj.Report.DataDefinition.FormulaFields("GetVanNo").Text = CSQ(sWarehouse)
            ReportObj.Report.DataDefinition.FormulaFields("GetVanNo_Display").Text = CSQ(lbWarehouse.Text)

            ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)

            ' The flags are sent as "0"/"1" strings. DisplayType maps both types to 1, normal to 2
            ' and damaged to 3, and defaults to 1, so no checked radio button behaves like
            ' rdoBothType.
            Dim DisplayQty As String = "0"
            Dim DisplaySalesValues As String = "0"
            Dim DisplayType As String = "1"

            If chkQty.Checked Then
                DisplayQty = "1"
            End If

            If chkSalesValue.Checked Then
                DisplaySalesValues = "1"
            End If

            If rdoBothType.Checked Then
                DisplayType = "1"
            ElseIf rdoNormalItems.Checked Then
                DisplayType = "2"
            ElseIf rdoDamageItems.Checked Then
                DisplayType = "3"
            End If

            ReportObj.Report.DataDefinition.FormulaFields("GetDisplayQty").Text = CSQ(DisplayQty)
            ReportObj.Report.DataDefinition.FormulaFields("GetDisplaySalesValues").Text = CSQ(DisplaySalesValues)
            ReportObj.Report.DataDefinition.FormulaFields("GetDisplayType").Text = CSQ(DisplayType)


            ' If the box is empty, only the display field is set to "ALL". FromItemCode is not
            ' assigned and keeps the value defined in the .rpt file. The same applies to
            ' ToItemCode below.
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

            ' The connection is applied after every formula field is set, immediately before the
            ' preview opens.
            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintStockReport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DTPFromDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DTPToDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The lookup opens with the current text as LookupFor. On OK, the selected code replaces the
    ''' text, and GetProductName fills the description only when the code is non-empty. If an
    ''' exception occurs, Dispose is skipped and the message is shown.
    ''' </summary>
    Private Sub btnFromItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromItemLookup.Click

        Try
            Dim FmLook As New frmLookupProduct
            FmLook.Tag = "Product"
            FmLook.LookupFor = txtFromItemCode.Text
            If FmLook.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFromItemCode.Text = FmLook.LookupSelected
                If txtFromItemCode.TextLength > 0 Then
                    lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
                End If
                Call SendKeys.Send("{TAB}")

            End If
            FmLook.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub GroupBox5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox5.Enter

    End Sub

    ''' <summary>
    ''' Mirrors btnFromItemLookup_Click for the upper end of the item range.
    ''' </summary>
    Private Sub btnToItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToItemLookup.Click
        Try
            Dim FmLook As New frmLookupProduct
            FmLook.Tag = "Product"
            FmLook.LookupFor = txtToItemCode.Text
            If FmLook.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtToItemCode.Text = FmLook.LookupSelected
                If txtToItemCode.TextLength > 0 Then
                    lbToItemDesc.Text = ProdObj.GetProductName(txtToItemCode.Text)
                End If
                Call SendKeys.Send("{TAB}")

            End If
            FmLook.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' On Enter (Keys.Enter and the carriage-return character share the value 13), the description
    ''' is refreshed from GetProductName. An empty box clears it, so no stale name stays next to a
    ''' blank code.
    ''' </summary>
    Private Sub txtFromItemCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromItemCode.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If txtFromItemCode.TextLength > 0 Then
                lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
            Else
                lbFromItemDesc.Text = ""
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same Enter handling as txtFromItemCode_KeyPress, applied to the upper-bound code and its
    ''' description label.
    ''' </summary>
    Private Sub txtToItemCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToItemCode.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then

            If txtToItemCode.TextLength > 0 Then
                lbToItemDesc.Text = ProdObj.GetProductName(txtToItemCode.Text)
            Else
                lbToItemDesc.Text = ""
            End If

        End If
    End Sub
End Class
