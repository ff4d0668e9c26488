' Collects branch, sales and shop-type filters and runs the exchange report by shop type. On load,
' every filter label shows "ALL", and each Load…Show routine fills a shared variable such as
' Lp_BranchCode with a comma-joined list of codes wrapped by mFunction.CSQ. A search button opens
' a lookup dialog. On OK, its label shows the choice, and the branch, GM, manager and supervisor
' buttons also reset the lower labels and rebuild their lists. PrintCollectRpt turns the labels
' and lists into code strings for GBReport, choosing by-date or summary output from the radio
' buttons.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Public Class frmReportByShoptype_New
    Private BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public CustObj As New Customer
    Public ShopTypeObj As New ShopType
    ''' <summary>
    ''' Every loader and PrintCollectRpt overwrite this table, so its rows are only valid until the
    ''' next load.
    ''' </summary>
    Dim dt As New DataTable
    Dim ReportObj As New ReportUtility
    Private _rptname As String
    ''' <summary>
    ''' Becomes True only after a branch lookup returns OK. When the branch label reads ALL,
    ''' PrintCollectRpt rebuilds the full branch list whether or not this flag is set.
    ''' </summary>
    Private _LP_Branch_Chk As Boolean
    ''' <summary>
    ''' PrintCollectRpt matches this against "EXCHANGE_BY_ShopType". Any other value, including an
    ''' unset one, makes preview do nothing.
    ''' </summary>
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    ''' <summary>
    ''' Labels are set to "ALL" before the lists are built, so a preview with no lookups uses every
    ''' code.
    ''' </summary>
    Private Sub frmRptCollect_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lbBranchCode.Text = "ALL"
        lbGMgrCode.Text = "ALL"
        lbMgr.Text = "ALL"
        lbSup.Text = "ALL"
        lbSalesCode.Text = "ALL"
        lbShopType.Text = "ALL"

        LoadBranchShow()
        LoadGMShowShow()
        LoadMGRShow()
        LoadSupervisorShow()
        LoadSalesShow()
        LoadShopTypeShow()

    End Sub

    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click

        Dim f As New frmLookupBranch_New
        ' The lookup writes its choice into this shared variable, so it is cleared first and read
        ' only when the dialog returns OK.
        _BrancCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = _BrancCode
            ' Moves focus on to the next control after the choice is shown.
            SendKeys.Send("{TAB}")
            lbGMgrCode.Text = "ALL"
            lbMgr.Text = "ALL"
            lbSup.Text = "ALL"
            lbSalesCode.Text = "ALL"
            lbShopType.Text = "ALL"

            ' A new branch makes the lower filters stale, so their labels go back to ALL and their
            ' lists are rebuilt. Lp_BranchCode is not rebuilt here.
            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
            LoadShopTypeShow()
            LoadShopTypeShow()

        End If

        f.Dispose()

    End Sub
    ''' <summary>
    ''' Resets the manager, supervisor and sales labels and rebuilds those lists plus the shop type
    ''' list. The shop type label keeps its text.
    ''' </summary>
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click

        Dim f As New frmLookupGM_New
        _GMCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbGMgrCode.Text = _GMCode
            SendKeys.Send("{TAB}")
            lbMgr.Text = "ALL"
            lbSup.Text = "ALL"
            lbSalesCode.Text = "ALL"

            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
            LoadShopTypeShow()

        End If

        f.Dispose()

    End Sub

    ''' <summary>
    ''' Only the label changes here, and no list is rebuilt.
    ''' </summary>
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click

        Dim f As New frmLookupSales_New
        _SalesCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbSalesCode.Text = _SalesCode
            SendKeys.Send("{TAB}")
        End If

        f.Dispose()

    End Sub

    ''' <summary>
    ''' Joins each row's code after CSQ with a trailing comma, then cuts the last comma. For
    ''' example, two rows give "X,Y", where X and Y are the CSQ results. An empty table leaves the
    ''' variable as "".
    ''' </summary>
    Private Sub LoadBranchShow()

        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup
        Dim BrCode As String

        For i As Integer = 0 To dt.Rows.Count - 1
            BrCode = dt.Rows(i).Item("BranchCode")
            Lp_BranchCode = Lp_BranchCode & mFunction.CSQ(BrCode) & ","
        Next
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If

    End Sub
    ''' <summary>
    ''' Uses the same join pattern, over the GM employee lookup.
    ''' </summary>
    Private Sub LoadGMShowShow()

        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr
        Dim GMCode As String

        For i As Integer = 0 To dt.Rows.Count - 1
            GMCode = dt.Rows(i).Item("EmpCode")
            Lp_GMCode = Lp_GMCode & mFunction.CSQ(GMCode) & ","
        Next
        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If

    End Sub
    ''' <summary>
    ''' Uses the same join pattern, over the general employee lookup.
    ''' </summary>
    Private Sub LoadMGRShow()

        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup
        Dim MGRCode As String

        For i As Integer = 0 To dt.Rows.Count - 1
            MGRCode = dt.Rows(i).Item("EmpCode")
            Lp_MGRCode = Lp_MGRCode & mFunction.CSQ(MGRCode) & ","
        Next
        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If

    End Sub
    ''' <summary>
    ''' Uses the same join pattern, over the supervisor lookup.
    ''' </summary>
    Private Sub LoadSupervisorShow()

        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor
        Dim SupervisorCode As String

        For i As Integer = 0 To dt.Rows.Count - 1
            SupervisorCode = dt.Rows(i).Item("EmpCode")
            Lp_SupCode = Lp_SupCode & mFunction.CSQ(SupervisorCode) & ","
        Next
        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same join pattern, over the sales lookup called with False.
    ''' </summary>
    Private Sub LoadSalesShow()

        Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        Dim SalesCode As String

        For i As Integer = 0 To dt.Rows.Count - 1
            SalesCode = dt.Rows(i).Item("EmpCode")
            Lp_SalesCode = Lp_SalesCode & mFunction.CSQ(SalesCode) & ","
        Next
        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If

    End Sub
    ''' <summary>
    ''' Select_ShopType_RPT fills the passed DataSet. Only its first table is read, so that call
    ''' must add at least one table.
    ''' </summary>
    Private Sub LoadShopTypeShow()
        Dim iRow As Integer
        Dim ShopTypeCode As String
        Dim ds As New DataSet
        Lp_ShopTypeCode = ""
        ShopTypeObj.Select_ShopType_RPT(ds)
        dt = ds.Tables(0)
        For iRow = 0 To dt.Rows.Count - 1
            ShopTypeCode = dt.Rows(iRow).Item("ShopTypeCode")
            Lp_ShopTypeCode = Lp_ShopTypeCode & mFunction.CSQ(ShopTypeCode) & ","
        Next
        If Lp_ShopTypeCode <> "" Then
            Lp_ShopTypeCode = Lp_ShopTypeCode.Substring(0, Lp_ShopTypeCode.Length - 1)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        PrintCollectRpt(True)
    End Sub
    Private Sub PrintCollectRpt(ByVal Preview As Boolean)
        ' Closes any report already open before another is produced.
        ReportObj.Report.Close()
        Dim Brcode As String
        ' BrRoop starts as Nothing. VB string concatenation treats that as empty, so the first
        ' append works.
        Dim BrRoop As String
        Dim ShopTypeROOP As String
        If _LP_Branch_Chk = True And lbBranchCode.Text.Trim = "ALL" Then
            dt = BranchObj.Select_BranchLookup
            For i As Integer = 0 To dt.Rows.Count - 1
                Brcode = dt.Rows(i).Item("BranchCode").ToString
                BrRoop = BrRoop & mFunction.CSQ(Brcode) & ","

            Next
            ' The last comma is cut only when rows exist. With no branches, _BrancCode keeps
            ' whatever value it held before.
            If dt.Rows.Count > 0 Then
                BrRoop = BrRoop.Substring(0, BrRoop.Length - 1)
                _BrancCode = BrRoop
            End If
        ElseIf _LP_Branch_Chk = False And lbBranchCode.Text.Trim = "ALL" Then
            dt = BranchObj.Select_BranchLookup
            For i As Integer = 0 To dt.Rows.Count - 1
                Brcode = dt.Rows(i).Item("BranchCode").ToString
                BrRoop = BrRoop & mFunction.CSQ(Brcode) & ","
            Next
            If dt.Rows.Count > 0 Then
                BrRoop = BrRoop.Substring(0, BrRoop.Length - 1)
                _BrancCode = BrRoop
            End If

        Else
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
            _BrancCode = Lp_BranchCode
        End If

        ' The sales filter always comes from the list built by LoadSalesShow, not from the label.
        _SalesCode = Lp_SalesCode

        ' "ALL", in any case, sends the whole shop type list. Otherwise the label holds the single
        ' code returned by the shop type lookup.
        If lbShopType.Text.ToUpper = "ALL" Then
            ShopTypeROOP = Lp_ShopTypeCode
        Else
            ShopTypeROOP = lbShopType.Text
        End If

        ' Both report calls receive the same arguments: dates converted by
        ' DataModule.ConvertDateFormat, the code strings, the label texts and the all-items
        ' checkbox. If neither radio button is checked, nothing runs.
        Select Case RptName
            Case "EXCHANGE_BY_ShopType"
                If rdoDPS_SeparateByDate.Checked = True Then
                    GBReport.ExchangeReportByShopType_ByDate(DataModule.ConvertDateFormat(DTPFromDate.Value), DataModule.ConvertDateFormat(DTPToDate.Value), _BrancCode, _SalesCode, ShopTypeROOP, lbBranchCode.Text, lbSalesCode.Text, lbShopType.Text, chkAllItemsInShopType.Checked)
                ElseIf rdoDps_Summary.Checked = True Then
                    GBReport.ExchangeReportByShopType_Summary(DataModule.ConvertDateFormat(DTPFromDate.Value), DataModule.ConvertDateFormat(DTPToDate.Value), _BrancCode, _SalesCode, ShopTypeROOP, lbBranchCode.Text, lbSalesCode.Text, lbShopType.Text, chkAllItemsInShopType.Checked)
                End If

        End Select


    End Sub
    ''' <summary>
    ''' A new manager resets and rebuilds only the supervisor and sales filters below it.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click

        Dim f As New frmLookupMGR_New
        _MGRCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbMgr.Text = _MGRCode
            SendKeys.Send("{TAB}")
            lbSup.Text = "ALL"
            lbSalesCode.Text = "ALL"


            LoadSupervisorShow()
            LoadSalesShow()
        End If

        f.Dispose()

    End Sub
    ''' <summary>
    ''' A new supervisor resets and rebuilds only the sales filter.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click

        Dim f As New frmLookupSup_New
        _SupCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbSup.Text = _SupCode
            SendKeys.Send("{TAB}")
            lbSalesCode.Text = "ALL"

            LoadSalesShow()
        End If

        f.Dispose()

    End Sub

    ''' <summary>
    ''' Handles the shop type button. The choice is read from f.ReturnCode rather than from a shared
    ''' variable, so clearing _CustCode does not affect the label.
    ''' </summary>
    Private Sub btnSearchCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchShopType.Click

        Dim f As New frmLookupShopType_New
        _CustCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbShopType.Text = f.ReturnCode
            SendKeys.Send("{TAB}")
        End If

        f.Dispose()

    End Sub
End Class
