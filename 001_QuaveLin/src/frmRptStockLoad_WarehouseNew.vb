' Runs a report-criteria form that collects a branch, warehouse, date range, document number and,
' for PO, a set of statuses, then loads a Crystal Reports file and previews it. The form passes
' most of its selections through shared mDeclaration fields rather than arguments: Load builds the
' Lp_BranchCode and Lp_VanNo lists, the lookup dialogs and PrintSalesRpt read them, and
' PrintSalesRpt writes _BrancCode. DocType must be set by the caller before the form loads,
' because it decides whether the status box shows, which document query runs and which report file
' is loaded. Labels showing sALL mean "no filter" and make PrintSalesRpt expand the selection to
' every matching code.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmRptStockLoad_WarehouseNew
    Dim BranchObj As New Branch
    Public VanObj As New Van
    Public EmployeeObj As New Employee
    Dim SalesOrderObj As New SalesTransac

    Dim dt As New DataTable
    ''' <summary>
    ''' Set before showing the form. PrintSalesRpt handles "A", "B", "9", "1", "2" and "PO"
    ''' explicitly; any other value uses the plain sales document query, and the report selection
    ''' has no branch for it.
    ''' </summary>
    Public DocType As String
    Dim FmLookupDocNo As New frmLookupOrderNo_New
    Dim ReportObj As New ReportUtility
    Dim _rptname As String = ""
    ''' <summary>
    ''' Language-dependent "all" label written into the three criteria labels. PrintSalesRpt accepts
    ''' both the English and the TH form, so either language setting works.
    ''' </summary>
    Dim sALL As String
    Property RptName() As String
        Get
            Return (_rptname)
        End Get
        Set(ByVal Value As String)
            _rptname = Value

        End Set
    End Property
    Private Sub frmRptStockLoad_WarehouseNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)

        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If
        lbBranchCode.Text = sALL
        lbWarehouse.Text = sALL
        lbDocNo.Text = sALL

        ' The status box is shown only for PO, but PO_Selected_Status is still evaluated and
        ' passed to the document lookup for every type.
        If DocType = "PO" Then
            GroupBox_Status.Visible = True
        End If
        ' Both lists are built here, once, so the lookup dialogs and the print step have them
        ' before any button is used.
        LoadBranchShow()
        LoadWarehouseShow()
    End Sub
    Private Sub LoadBranchShow()
        ' Reset, then join each branch code as a CSQ-wrapped item with commas, dropping the
        ' trailing comma. For example, B01 and B02 become CSQ(B01),CSQ(B02). An empty table leaves
        ' the field as "".
        mDeclaration.Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim Van As String = dt.Rows(i)("BranchCode")
            mDeclaration.Lp_BranchCode &= mFunction.CSQ(Van) & ","
        Next
        If mDeclaration.Lp_BranchCode <> "" Then
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode.Substring(0, mDeclaration.Lp_BranchCode.Length - 1)
        End If
    End Sub
    Private Sub LoadWarehouseShow()
        ' Builds the same kind of comma list for warehouses. PrintSalesRpt uses it as the
        ' warehouse filter when no document number is chosen.
        mDeclaration.Lp_VanNo = ""
        dt = VanObj.Get_WarehouseCode_ByBranchIn()
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim Van As String = dt.Rows(i)("VanNo")
            mDeclaration.Lp_VanNo &= mFunction.CSQ(Van) & ","
        Next
        If mDeclaration.Lp_VanNo <> "" Then
            mDeclaration.Lp_VanNo = mDeclaration.Lp_VanNo.Substring(0, mDeclaration.Lp_VanNo.Length - 1)
        End If
    End Sub
    Private Sub btnSearchBranch_Click(sender As Object, e As EventArgs) Handles btnSearchBranch.Click
        Dim frmSearch As New frmLookupBranch_New
        ' Cleared before the dialog opens. The label only takes the value when the dialog returns
        ' OK, so Cancel leaves the earlier choice in place.
        mDeclaration._BrancCode = ""
        If frmSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbBranchCode.Text = mDeclaration._BrancCode

            ' Sends a Tab key to move focus on to the next control once a value is picked.
            SendKeys.Send("{TAB}")
            ' A new branch can invalidate earlier picks, so the warehouse list is rebuilt and the
            ' warehouse and document labels go back to "all".
            LoadWarehouseShow()
            lbWarehouse.Text = sALL
            lbDocNo.Text = sALL
        End If
        frmSearch.Dispose()
    End Sub
    Private Sub btnSearchWarehouse_Click(sender As Object, e As EventArgs) Handles btnSearchWarehouse.Click
        ' The lookup receives the current Lp_BranchCode list as its filter.
        Dim frmSearch As New frmLookupWarehouse_New(mDeclaration.Lp_BranchCode)
        mDeclaration._VanNo = ""
        If frmSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbWarehouse.Text = mDeclaration._VanNo

            SendKeys.Send("{TAB}")
            ' A new warehouse resets the document choice, because a previously picked number may
            ' not match it.
            lbDocNo.Text = sALL
        End If
        frmSearch.Dispose()
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        PrintSalesRpt(True)

    End Sub
    Private Sub PrintSalesRpt(ByVal Preview As Boolean)
        Dim AllBranchCode As String
        ' Closes any report left from an earlier preview so that the Load below starts from a
        ' fresh document.
        ReportObj.Report.Close()

        'Branch
        If lbBranchCode.Text.Trim = "ALL" OrElse lbBranchCode.Text = "ทั้งหมด" Then
            dt = BranchObj.Select_BranchLookup
            For iRow As Integer = 0 To dt.Rows.Count - 1
                Dim BranchCode As String = dt.Rows(iRow)("BranchCode").ToString
                AllBranchCode &= BranchCode & ","
            Next
            If AllBranchCode <> "" Then AllBranchCode = AllBranchCode.Substring(0, AllBranchCode.Length - 1)
            mDeclaration._BrancCode = AllBranchCode
        Else
            mDeclaration.Lp_BranchCode = mDeclaration.Lp_BranchCode.Substring(0, mDeclaration.Lp_BranchCode.Length)
            mDeclaration._BrancCode = mDeclaration.Lp_BranchCode
        End If

        ' Computed for every type; only the PO query below and the PO document lookup consume it.
        Dim Sele_Status = PO_Selected_Status()

        'Check ALL
        Dim DocType_DB As String
        Dim doc_no As String

        ' With no single document chosen, the DocNo values returned for the date range are joined
        ' into one comma list. An empty result leaves doc_no as "".
        If lbDocNo.Text.ToUpper = "ALL" OrElse lbDocNo.Text = "ทั้งหมด" Then
            doc_no = ""
            Dim SalesCode As String

            ' When no document is chosen, the numbers come from the date range. A, B, 9, 1 and 2
            ' filter by the Lp_VanNo warehouse list, PO also filters by status, and any other type
            ' filters by mDeclaration._SalesCode.
            Select Case DocType
                Case "A", "B", "9", "1", "2"
                    dt = SalesOrderObj.Sales_LookupDocNo_byWarehouse(ConvertDateFormat(DTPFromDate.Value), ConvertDateFormat(DTPToDate.Value), DocType.ToString, mDeclaration.Lp_VanNo)
                Case "PO" 'Purchase order
                    dt = SalesOrderObj.PO_LookupDocNo_byWarehouse(ConvertDateFormat(DTPFromDate.Value), ConvertDateFormat(DTPToDate.Value), mDeclaration.Lp_VanNo, Sele_Status)
                Case Else
                    dt = SalesOrderObj.Sales_LookupDocNo(ConvertDateFormat(DTPFromDate.Value), ConvertDateFormat(DTPToDate.Value), DocType.ToString, mDeclaration._SalesCode)

            End Select


            ' For example, rows D1 and D2 produce "D1,D2". That list goes into the DocNo formula
            ' or the strPONo parameter.
            For iRow As Integer = 0 To dt.Rows.Count - 1
                SalesCode = dt.Rows(iRow)("DocNo").ToString
                doc_no &= SalesCode & ","
            Next
            If doc_no.Length > 0 Then
                doc_no = doc_no.Substring(0, doc_no.Length - 1)
            End If

            DocType_DB = doc_no

        Else
            ' A picked document number is passed through as the only value.
            DocType_DB = lbDocNo.Text
        End If

        ' Types 9, A, B, 1 and 2 load the same report with the same formula fields.
        Select Case DocType
            Case "9"
                ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Warehouse\DocTransac_Warehouse.rpt")
                ' Every formula text is wrapped with CSQ before being assigned, including the
                ' comma list of document numbers.
                ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = mFunction.CSQ(DocType)
                ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = mFunction.CSQ(XpCaption1.Text)
                ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = mFunction.CSQ(DocType_DB)
                Dim FromDate As String = DataModule.ConvertDateFormat(DTPFromDate.Value)
                ReportObj.Report.DataDefinition.FormulaFields("FromDocDate").Text = mFunction.CSQ(FromDate)
                FromDate = DataModule.ConvertDateFormat(DTPToDate.Value)
                ReportObj.Report.DataDefinition.FormulaFields("ToDocDate").Text = mFunction.CSQ(FromDate)

            Case "A", "B", "1", "2"
                ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Warehouse\DocTransac_Warehouse.rpt")
                ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = mFunction.CSQ(DocType)
                ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = mFunction.CSQ(XpCaption1.Text)
                ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = mFunction.CSQ(DocType_DB)
                Dim FromDate As String = DataModule.ConvertDateFormat(DTPFromDate.Value)
                ReportObj.Report.DataDefinition.FormulaFields("FromDocDate").Text = mFunction.CSQ(FromDate)
                FromDate = DataModule.ConvertDateFormat(DTPToDate.Value)
                ReportObj.Report.DataDefinition.FormulaFields("ToDocDate").Text = mFunction.CSQ(FromDate)
            Case "PO"
                ' The PO report takes document numbers and warehouse as parameters rather than
                ' formula fields. strWarehouse receives the label text as shown, so it may be the
                ' "all" label.
                ReportObj.Report.Load(Application.StartupPath & "\Report_New\PurchaseOrder\rptPurchaseOrderStatus.rpt")
                ReportObj.Report.SetParameterValue("strPONo", mFunction.CSQ(DocType_DB))
                ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = mFunction.CSQ(XpCaption1.Text)
                ReportObj.Report.SetParameterValue("strWarehouse", lbWarehouse.Text)
                Dim FromDate As String = DataModule.ConvertDateFormat(DTPFromDate.Value)
                ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = mFunction.CSQ(FromDate)
                FromDate = DataModule.ConvertDateFormat(DTPToDate.Value)
                ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = mFunction.CSQ(FromDate)
            Case Else

        End Select
        ' The connection is applied after loading and filling the report, using the server,
        ' database and credentials from LANRERO, and the report is then previewed.
        ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
        ReportObj.PreviewReport()
    End Sub
    Private Sub DTPFromDate_ValueChanged(sender As Object, e As EventArgs) Handles DTPFromDate.ValueChanged
    End Sub
    Private Sub DTPToDate_ValueChanged(sender As Object, e As EventArgs) Handles DTPToDate.ValueChanged
    End Sub
    ''' <summary>
    ''' Returns "'ALL'" when the All box is checked. Otherwise it returns a quoted comma list of the
    ''' ticked statuses; for example, Approved and Pending give 'Approved','Pending'. With nothing
    ''' ticked it returns "".
    ''' </summary>
    Public Function PO_Selected_Status() As String
        Dim Sele_Status As String = ""
        If ch_AllStatus.Checked Then
            Sele_Status = "'ALL'"
        Else
            If ch_Approved.Checked Then
                Sele_Status = Sele_Status & "'Approved',"
            End If
            If ch_Canceled.Checked Then
                Sele_Status = Sele_Status & "'Canceled',"
            End If
            If ch_Completed.Checked Then
                Sele_Status = Sele_Status & "'Completed',"
            End If
            If ch_Normal.Checked Then
                Sele_Status = Sele_Status & "'Normal',"
            End If
            If ch_Pending.Checked Then
                Sele_Status = Sele_Status & "'Pending',"
            End If
            If Sele_Status.Length > 0 Then
                Sele_Status = Sele_Status.Substring(0, Sele_Status.Length - 1)
            End If
        End If

        Return Sele_Status
    End Function
    Private Sub btnDocNo_Click(sender As Object, e As EventArgs) Handles btnDocNo.Click
        Dim Sele_Status = PO_Selected_Status()
        ' Declared as Object, so ShowDialog, DocNo and Dispose are resolved by late binding. The
        ' lookup receives the type, both dates and the status string.
        Dim FmLookupDocNo As Object = New frmLookupOrderNo_New(DocType.ToString, ConvertDateFormat(DTPFromDate.Value), ConvertDateFormat(DTPToDate.Value), Sele_Status)
        If FmLookupDocNo.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbDocNo.Text = FmLookupDocNo.DocNo
            SendKeys.Send("{TAB}")
        End If
        FmLookupDocNo.Dispose()
    End Sub
    Private Sub ch_AllStatus_CheckedChanged(sender As Object, e As EventArgs) Handles ch_AllStatus.CheckedChanged
        ' Checking All disables the individual boxes. They keep their state, but
        ' PO_Selected_Status ignores them while All is checked.
        Panel_Status.Enabled = Not ch_AllStatus.Checked
    End Sub
End Class
