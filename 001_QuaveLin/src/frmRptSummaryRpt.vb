' Builds and previews consolidated summary reports of sales or goods returns across several
' company databases, grouped either by class and category or by category and item, as chosen
' through RptName. On load the form fills a company grid from a UNION query over the databases
' listed in SP_DBName and ticks every row. It also preloads quoted class and category code lists
' into the shared globals Lp_ClassCode and Lp_CatCode. The lookup buttons narrow class or
' category, while grid clicks and chkbAll keep the company ticks and the all-box in step. Preview
' runs PrintRpt, which rebuilds the summary-sales view from the ticked companies' databases, loads
' the matching .rpt file, fills its formula fields and parameters, and shows the preview.
Imports SteepValley.Windows.Forms

Public Class frmRptSummaryRpt

    Dim BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public ClassObj As New ProductClass
    Public CategoryObj As New Category
    Dim CompObj As New Company
    ''' <summary>
    ''' Scratch table shared by LoadClassShow, LoadCategoryShow and PrintRpt; each one overwrites it
    ''' with a fresh lookup, so no call can rely on what an earlier call left here.
    ''' </summary>
    Dim dt As New DataTable
    Dim ReportObj As New ReportUtility
    ''' <summary>
    ''' Holds "Y" when rdoIncludingCR is checked and "N" otherwise; PrintRpt sets it on every run
    ''' and passes it to the report as the Chk_CN parameter.
    ''' </summary>
    Dim xStatus_Sales As String
    ''' <summary>
    ''' Text meaning "all": the Thai label when Use_Language is "TH", otherwise "ALL". PrintRpt
    ''' compares the class and category labels against it to decide whether to send every code or
    ''' the stored list.
    ''' </summary>
    Dim sALL As String
    Dim CooperateObj As New Cooperate
    ''' <summary>
    ''' Reused by Show_CompanyData, first for the SP_DBName table and then for the Company table
    ''' that dgvCompany binds to. Replacing it would detach the grid from its data.
    ''' </summary>
    Dim dsData As New DataSet
    Dim _rptname As String

    ''' <summary>
    ''' Selects the report variant. Load reads _rptname to show or hide the category and refund-type
    ''' boxes, so it must be set before the form is shown; PrintRpt reads it again to pick the .rpt
    ''' file.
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
    ''' Fills dgvCompany with one row per company taken from every database listed in SP_DBName.
    ''' Each database name goes to Query_Company together with Xsql, and UNION is placed between
    ''' entries. Errors while building the text are reported under "Build_Query_Company"; errors
    ''' while loading it are reported under "Show_CompanyData".
    ''' </summary>
    Private Sub Show_CompanyData()
        Try
            Dim Xsql As String = ""
            Dim i As Int32
            Try
                i = 0
                ' A new DataSet is created here, so a repeat call starts with no tables left over
                ' from an earlier run.
                dsData = New DataSet
                CooperateObj.Select_SP_DBName(dsData)

                For Each dr As DataRow In dsData.Tables("SP_DBName").Rows
                    CompObj.Query_Company(Xsql, dr.Item("DBName"))
                    i = i + 1
                    ' The counter holds the rows handled so far, which keeps UNION off after the
                    ' last database. With three rows, i becomes 1, 2 and 3, and UNION is appended
                    ' only at 1 and 2.
                    If i <= dsData.Tables("SP_DBName").Rows.Count - 1 Then
                        Xsql = Xsql & vbCrLf & " UNION"
                    End If
                    ' Lets the form repaint while each database's query text is added.
                    Application.DoEvents()
                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Build_Query_Company")
            End Try

            ' If no database rows were returned, Xsql stays empty, so the grid is not bound and
            ' stays blank.
            If Xsql.Length > 0 Then
                CompObj.Select_Company(dsData, Xsql)
                Me.dgvCompany.DataSource = dsData.Tables("Company")
                ' Sets the first cell of every company row to True, so by default all companies go
                ' into the report.
                For r_i As Integer = 0 To Me.dgvCompany.Rows.Count - 1
                    Me.dgvCompany.Rows(r_i).Cells(0).Value = True
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CompanyData")
        End Try
    End Sub
    ''' <summary>
    ''' Prepares the form for the report named in _rptname. It applies the language, fills the
    ''' company grid, resets both labels to the all-text and preloads the code lists, then shows
    ''' only the filter boxes that this report uses.
    ''' </summary>
    Private Sub frmRptSummaryRpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Set_Language(Me)

        Show_CompanyData()

        ' LoadClassShow appends to Lp_ClassCode, so these globals are cleared first.
        Lp_ClassCode = ""
        Lp_CatCode = ""
        ' sALL must be set before the labels and before PrintRpt, because the label text is later
        ' compared with it to detect the "all" choice.
        If Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        lbClass.Text = sALL
        lbCategory.Text = sALL
        LoadClassShow()
        LoadCategoryShow()

        ' Sales reports hide the refund-type box. Goods-return reports show it, hide Panel1 and
        ' fill both refund-type combos. The category box appears only for the category-item
        ' variants. Any other name leaves the designer defaults as they are.
        Select Case _rptname
            Case "SUMMARYSALES_CLASS_CATEGORY"
                gbCategory.Visible = False
                gbRefundType.Visible = False
            Case "SUMMARYSALES_CATEGORY_ITEM"
                gbCategory.Visible = True
                gbRefundType.Visible = False
            Case "SUMMARYGOODSRETURN_CLASS_CATEGORY"
                gbCategory.Visible = False
                gbRefundType.Visible = True
                Panel1.Visible = False
                AddRefundTypeToCombo()
            Case "SUMMARYGOODSRETURN_CATEGORY_ITEM"
                gbCategory.Visible = True
                gbRefundType.Visible = True
                Panel1.Visible = False
                AddRefundTypeToCombo()
        End Select

    End Sub
    ''' <summary>
    ''' Appends each class code, passed through CSQ, to Lp_ClassCode with a comma after it, then
    ''' drops the final comma. With codes A and B, the result is CSQ(A),CSQ(B). The list is not
    ''' cleared here, so callers clear it first.
    ''' </summary>
    Private Sub LoadClassShow()
        Dim xCode As String
        dt = ClassObj.Select_ClassLookup
        For i As Integer = 0 To dt.Rows.Count - 1
            xCode = dt.Rows(i).Item("ClassCode")
            Lp_ClassCode = Lp_ClassCode & CSQ(xCode) & ","
        Next
        If Lp_ClassCode <> "" Then
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds Lp_CatCode from the start, so a second call after a class pick does not append to
    ''' the first list. An empty lookup leaves it empty.
    ''' </summary>
    Private Sub LoadCategoryShow()
        Dim xCode As String
        Lp_CatCode = ""
        dt = CategoryObj.Select_LookUpCategory
        For i As Integer = 0 To dt.Rows.Count - 1
            xCode = dt.Rows(i).Item("CategoryCode")
            Lp_CatCode = Lp_CatCode & CSQ(xCode) & ","
        Next
        ' With codes X and Y the loop produces CSQ(X),CSQ(Y) followed by a comma, and the
        ' Substring keeps everything except that last comma.
        If Lp_CatCode <> "" Then
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length - 1)
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the class lookup. _ClassCode is cleared before the dialog and shown in lbClass only
    ''' after OK, so a cancel leaves the label unchanged.
    ''' </summary>
    Private Sub btnSearchClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchClass.Click
        Dim f As New frmLookupClass_New
        _ClassCode = ""
        If f.ShowDialog = DialogResult.OK Then
            lbClass.Text = _ClassCode
            ' Moves focus to the next control after a pick.
            SendKeys.Send("{TAB}")

            ' A class pick resets the category filter to the all-text and rebuilds Lp_CatCode, so
            ' a category chosen under the old class does not carry over.
            lbCategory.Text = sALL
            LoadCategoryShow()
        End If
        f.Dispose()
    End Sub
    ''' <summary>
    ''' Same pattern as the class lookup: _CatCode is cleared first and shown only when the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub btnSearchCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCat.Click
        Dim f As New frmLookupCategory_New
        _CatCode = ""
        If f.ShowDialog = DialogResult.OK Then
            lbCategory.Text = _CatCode
            SendKeys.Send("{TAB}")
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Disables the button while PrintRpt runs so the report cannot be started twice at once. The
    ''' Finally block turns it back on whether PrintRpt finishes or throws.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If btnPreview.Enabled Then
            btnPreview.Enabled = False
            Try
                PrintRpt(True)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnPreview_Click")
            Finally
                btnPreview.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Turns the form's filters into report inputs. It resolves the class and category code lists,
    ''' rebuilds the summary-sales view from the ticked companies, loads the .rpt file for _rptname,
    ''' sets formula fields and parameters, connects and previews. The Preview argument is not read
    ''' in this body.
    ''' </summary>
    Private Sub PrintRpt(ByVal Preview As Boolean)
        Dim Date1, Date2 As String
        Dim i As Integer
        Dim xClass, xClassAll As String
        Dim xCat, xCatAll As String
        Dim Xsql2 As String
        Dim Net_Sales_Inc, Net_Sales_Exc As String
        Dim FromRefundCode, ToRefundCode, RefundDesc As String
        Dim xCompanyToPrint As String

        xClassAll = ""
        xCatAll = ""
        Xsql2 = ""
        FromRefundCode = ""
        ToRefundCode = ""
        RefundDesc = ""

        ' When the label shows the all-text, every class code is read again from the lookup and
        ' joined with commas without CSQ. With classes A and B, _ClassCode becomes A,B; otherwise
        ' it takes the CSQ-quoted Lp_ClassCode list.
        If lbClass.Text.Trim = sALL Then
            dt = ClassObj.Select_ClassLookup
            For i = 0 To dt.Rows.Count - 1
                xClass = dt.Rows(i).Item("ClassCode").ToString
                xClassAll = xClassAll & xClass & ","
            Next
            ' With no class rows, xClassAll is empty and there is no trailing comma to drop.
            If xClassAll <> "" Then
                xClassAll = xClassAll.Substring(0, xClassAll.Length - 1)
            End If
            _ClassCode = xClassAll
        Else
            ' A Substring from 0 over the full length keeps the whole string, so _ClassCode
            ' receives Lp_ClassCode as it stands.
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length)
            _ClassCode = Lp_ClassCode
        End If
        ' Same resolution for categories: every code joined plainly for the all-text, otherwise
        ' the CSQ-quoted Lp_CatCode list.
        If lbCategory.Text.Trim = sALL Then
            dt = CategoryObj.Select_LookUpCategory
            For i = 0 To dt.Rows.Count - 1
                xCat = dt.Rows(i).Item("CategoryCode").ToString
                xCatAll = xCatAll & xCat & ","
            Next
            ' As with classes, an empty list has no trailing comma to drop.
            If xCatAll <> "" Then
                xCatAll = xCatAll.Substring(0, xCatAll.Length - 1)
            End If
            _CatCode = xCatAll
        Else
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length)
            _CatCode = Lp_CatCode
        End If

        Net_Sales_Exc = "Net Sales (Ex. Vat)"
        Net_Sales_Inc = "Net Sales (In. Vat)"

        If rdoIncludingCR.Checked Then
            xStatus_Sales = "Y"
        Else
            xStatus_Sales = "N"
        End If

        Try
            ' Closes any report the shared ReportObj still holds from an earlier preview before a
            ' new file is loaded.
            ReportObj.Report.Close()

            ' For each ticked company row, the query for its database is added through
            ' Query_SummarySales, followed by UNION, and its name is added to the company list
            ' with a trailing comma.
            For i = 0 To dgvCompany.Rows.Count - 1
                If CBool(dgvCompany.Rows(i).Cells("colSeqComp").Value) = True Then

                    Dim A_DBName As String
                    Dim A_CompName As String
                    A_DBName = dgvCompany.Rows(i).Cells("colDBName").Value.ToString()
                    A_CompName = dgvCompany.Rows(i).Cells("colCompanyName").Value.ToString()
                    ' xCompanyToPrint starts as Nothing; VB string concatenation treats Nothing as
                    ' empty, so the first &= works and the later <> "" test treats Nothing as
                    ' equal to "".
                    CooperateObj.Query_SummarySales(Xsql2, A_DBName)
                    Xsql2 += vbCrLf & " UNION "
                    xCompanyToPrint &= A_CompName & ","
                End If
            Next

            If chkbAll.Checked = True Then
                ' With chkbAll ticked, the company text is replaced by "ALL,". The trailing comma
                ' is there because the next step always removes one final character, which leaves
                ' "ALL".
                xCompanyToPrint = "ALL,"
            End If

            ' Removes the seven characters of the last " UNION ". For example, "q1" + CRLF + "
            ' UNION q2" + CRLF + " UNION " becomes "q1" + CRLF + " UNION q2" + CRLF. With no
            ' ticked rows Xsql2 stays empty and goes to Alter_View_SummarySales empty.
            If Xsql2.EndsWith(" UNION ") Then
                Xsql2 = Xsql2.Substring(0, Xsql2.Length - 7)
            End If
            ' The view is rewritten before the report is loaded, connected and previewed, so the
            ' preview runs after this change.
            CooperateObj.Alter_View_SummarySales(Xsql2)

            If xCompanyToPrint <> "" Then
                xCompanyToPrint = xCompanyToPrint.Substring(0, xCompanyToPrint.Length - 1)
            End If

            ' Each case loads its own .rpt file from Report_New\Consolidate under the startup
            ' folder. A name that matches no case loads nothing here but still reaches
            ' SetConnection and PreviewReport.
            Select Case Me._rptname
                Case "SUMMARYSALES_CLASS_CATEGORY"

                    ReportObj.Report.Load(Application.StartupPath & ("\Report_New\Consolidate\SummaryByClass_Cate.rpt"))
                    ' Values are passed through CSQ before they become formula text. The class and
                    ' category lists are therefore wrapped as a whole, and when they come from
                    ' Lp_ClassCode or Lp_CatCode their items are already CSQ-quoted.
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(xCompanyToPrint)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType) 'Vat Type
                    Date1 = ConvertDateFormat(DTPFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(Date1)
                    Date2 = ConvertDateFormat(DTPToDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(Date2)

                    ' Only Net_Sales_EV and Chk_CN are set for the class-category sales report;
                    ' the category-item reports also set Net_Sales.
                    ReportObj.Report.SetParameterValue("Net_Sales_EV", Net_Sales_Exc)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)

                Case "SUMMARYSALES_CATEGORY_ITEM"

                    ReportObj.Report.Load(Application.StartupPath & ("\Report_New\Consolidate\SummaryByCateItem.rpt"))
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(xCompanyToPrint)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType) 'Vat Type
                    Date1 = ConvertDateFormat(DTPFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(Date1)
                    Date2 = ConvertDateFormat(DTPToDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(Date2)

                    ReportObj.Report.SetParameterValue("Net_Sales", Net_Sales_Inc)
                    ReportObj.Report.SetParameterValue("Net_Sales_EV", Net_Sales_Exc)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)

                Case "SUMMARYGOODSRETURN_CLASS_CATEGORY"

                    ReportObj.Report.Load(Application.StartupPath & ("\Report_New\Consolidate\SummaryRefundByClass_Cate.rpt"))
                    ' RFType gets both return labels when the two combos differ or when neither
                    ' has a selection. It gets the first label when both are at index 0 and the
                    ' second label for any other equal pair. For example, 0 and 1 give both
                    ' labels, and 1 and 1 give the second label.
                    If Not (ComboFromRefundType.SelectedIndex = ComboToRefundType.SelectedIndex) Or _
                      (ComboFromRefundType.SelectedIndex = -1 And ComboToRefundType.SelectedIndex = -1) Then
                        ReportObj.Report.SetParameterValue("RFType", "รับคืนของดี, รับคืนของเสีย")
                    Else
                        If ComboFromRefundType.SelectedIndex = 0 And ComboToRefundType.SelectedIndex = 0 Then
                            ReportObj.Report.SetParameterValue("RFType", "รับคืนของดี")
                        Else
                            ReportObj.Report.SetParameterValue("RFType", "รับคืนของเสีย")
                        End If
                    End If

                    ' The radio checks run in order and a later one overwrites an earlier one.
                    ' radGood gives codes 1 to 1, radDamaged gives 0 to 0, and radBoth gives 0 to
                    ' 1. If none is checked, the codes and description stay empty.
                    If radGood.Checked = True Then
                        FromRefundCode = "1"
                        ToRefundCode = "1"
                        RefundDesc = "รับคืนของดี"
                    End If
                    If radDamaged.Checked = True Then
                        FromRefundCode = "0"
                        ToRefundCode = "0"
                        RefundDesc = "รับคืนของเสีย"
                    End If
                    If radBoth.Checked = True Then
                        FromRefundCode = "0"
                        ToRefundCode = "1"
                        RefundDesc = "รับคืนของดี และรับคืนของเสีย"
                    End If

                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(xCompanyToPrint)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType) 'Vat Type
                    Date1 = ConvertDateFormat(DTPFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(Date1)
                    Date2 = ConvertDateFormat(DTPToDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(Date2)

                    ReportObj.Report.SetParameterValue("Net_Sales_EV", Net_Sales_Exc)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("IncludingCR").Text = CSQ(RefundDesc)
                    ' The refund-type codes go in without CSQ, unlike the other fields, so each
                    ' formula holds just the bare digit.
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromRTypeCode").Text = FromRefundCode
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToRTypeCode").Text = ToRefundCode

                Case "SUMMARYGOODSRETURN_CATEGORY_ITEM"

                    ReportObj.Report.Load(Application.StartupPath & ("\Report_New\Consolidate\SummaryRefundByCateItem.rpt"))
                    If Not (ComboFromRefundType.SelectedIndex = ComboToRefundType.SelectedIndex) Or _
                      (ComboFromRefundType.SelectedIndex = -1 And ComboToRefundType.SelectedIndex = -1) Then
                        ReportObj.Report.SetParameterValue("RFType", "รับคืนของดี, รับคืนของเสีย")
                    Else
                        If ComboFromRefundType.SelectedIndex = 0 And ComboToRefundType.SelectedIndex = 0 Then
                            ReportObj.Report.SetParameterValue("RFType", "รับคืนของดี")
                        Else
                            ReportObj.Report.SetParameterValue("RFType", "รับคืนของเสีย")
                        End If
                    End If

                    If radGood.Checked = True Then
                        FromRefundCode = "1"
                        ToRefundCode = "1"
                        RefundDesc = "รับคืนของดี"
                    End If
                    If radDamaged.Checked = True Then
                        FromRefundCode = "0"
                        ToRefundCode = "0"
                        RefundDesc = "รับคืนของเสีย"
                    End If
                    If radBoth.Checked = True Then
                        FromRefundCode = "0"
                        ToRefundCode = "1"
                        RefundDesc = "รับคืนของดี และรับคืนของเสีย"
                    End If

                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(xCompanyToPrint)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType) 'Vat Type
                    Date1 = ConvertDateFormat(DTPFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(Date1)
                    Date2 = ConvertDateFormat(DTPToDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(Date2)

                    ReportObj.Report.SetParameterValue("Net_Sales", Net_Sales_Inc)
                    ReportObj.Report.SetParameterValue("Net_Sales_EV", Net_Sales_Exc)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("IncludingCR").Text = CSQ(RefundDesc)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromRTypeCode").Text = FromRefundCode
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToRTypeCode").Text = ToRefundCode

            End Select

            ' The connection is set after all fields and parameters are filled and just before the
            ' preview. Any exception from the view rewrite up to here is shown in a message box
            ' and the preview is skipped.
            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same reports by a different path: each report case builds its own company UNION
    ''' and view rewrite, and the goods-return cases send two-digit refund codes. The class and
    ''' category lists are resolved as in PrintRpt. Here, though, the all branch always cuts one
    ''' final character from the joined list.
    ''' </summary>
    Private Sub PrintRpt_2016_05_12(ByVal Preview As Boolean)
        Dim Date1, Date2 As String
        Dim i As Integer
        Dim xClass, xClassAll As String
        Dim xCat, xCatAll As String
        Dim Xsql2 As String
        Dim Net_Sales_Inc, Net_Sales_Exc As String
        Dim FromRefundCode, ToRefundCode, RefundDesc As String
        Dim xCompanyToPrint As String

        xClassAll = ""
        xCatAll = ""
        Xsql2 = ""
        FromRefundCode = ""
        ToRefundCode = ""
        RefundDesc = ""

        If lbClass.Text.Trim = sALL Then
            dt = ClassObj.Select_ClassLookup
            For i = 0 To dt.Rows.Count - 1
                xClass = dt.Rows(i).Item("ClassCode").ToString
                xClassAll = xClassAll & xClass & ","
            Next
            xClassAll = xClassAll.Substring(0, xClassAll.Length - 1)
            _ClassCode = xClassAll
        Else
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length)
            _ClassCode = Lp_ClassCode
        End If
        If lbCategory.Text.Trim = sALL Then
            dt = CategoryObj.Select_LookUpCategory
            For i = 0 To dt.Rows.Count - 1
                xCat = dt.Rows(i).Item("CategoryCode").ToString
                xCatAll = xCatAll & xCat & ","
            Next
            xCatAll = xCatAll.Substring(0, xCatAll.Length - 1)
            _CatCode = xCatAll
        Else
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length)
            _CatCode = Lp_CatCode
        End If

        Net_Sales_Exc = "Net Sales (Ex. Vat)"
        Net_Sales_Inc = "Net Sales (In. Vat)"

        If rdoIncludingCR.Checked Then
            xStatus_Sales = "Y"
        Else
            xStatus_Sales = "N"
        End If

        Try
            ReportObj.Report.Close()
            Select Case Me._rptname
                Case "SUMMARYSALES_CLASS_CATEGORY"

                    For i = 0 To dgvCompany.Rows.Count - 1
                        If CBool(dgvCompany.Rows(i).Cells("colSeqComp").Value) = True Then

                            Dim A_DBName As String
                            Dim A_CompName As String
                            A_DBName = dgvCompany.Rows(i).Cells("colDBName").Value.ToString()
                            A_CompName = dgvCompany.Rows(i).Cells("colCompanyName").Value.ToString()
                            CooperateObj.Query_SummarySales(Xsql2, A_DBName)
                            Xsql2 += vbCrLf & " UNION "
                            xCompanyToPrint &= A_CompName & ","
                        End If
                    Next


                    ' Here "ALL" has no trailing comma, and the Substring below still drops its
                    ' last character.
                    If chkbAll.Checked = True Then
                        xCompanyToPrint = "ALL"
                    End If

                    If Xsql2.EndsWith(" UNION ") Then
                        Xsql2 = Xsql2.Substring(0, Xsql2.Length - 7)
                    End If
                    CooperateObj.Alter_View_SummarySales(Xsql2)

                    If xCompanyToPrint <> "" Then
                        xCompanyToPrint = xCompanyToPrint.Substring(0, xCompanyToPrint.Length - 1)
                    End If

                    ReportObj.Report.Load(Application.StartupPath & ("\Report_New\Consolidate\SummaryByClass_Cate.rpt"))
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(xCompanyToPrint)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType) 'Vat Type
                    Date1 = ConvertDateFormat(DTPFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(Date1)
                    Date2 = ConvertDateFormat(DTPToDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(Date2)

                    ReportObj.Report.SetParameterValue("Net_Sales_EV", Net_Sales_Exc)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)

                Case "SUMMARYSALES_CATEGORY_ITEM"

                    For i = 0 To dgvCompany.Rows.Count - 1
                        ' Unlike the first case, this case reads the tick from the first cell
                        ' through CV.Boolean rather than from colSeqComp.
                        If CV.Boolean(dgvCompany.Rows(i).Cells(0).Value) = True Then

                            Dim A_DBName As String
                            Dim A_CompName As String
                            A_DBName = dgvCompany.Rows(i).Cells("colDBName").Value.ToString()
                            A_CompName = dgvCompany.Rows(i).Cells("colCompanyName").Value.ToString()
                            CooperateObj.Query_SummarySales(Xsql2, A_DBName)
                            ' UNION follows a ticked row only when it is not the grid's last row.
                            ' With three rows and rows 0 and 2 ticked, the text is q0, UNION, q2,
                            ' so no trimming step follows.
                            If i < dgvCompany.Rows.Count - 1 Then
                                Xsql2 &= vbCrLf & " UNION "
                            End If

                            xCompanyToPrint &= A_CompName & ","
                        End If
                    Next

                    CooperateObj.Alter_View_SummarySales(Xsql2)

                    If xCompanyToPrint <> "" Then
                        xCompanyToPrint = xCompanyToPrint.Substring(0, xCompanyToPrint.Length - 1)
                    End If

                    ReportObj.Report.Load(Application.StartupPath & ("\Report_New\Consolidate\SummaryByCateItem.rpt"))
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(xCompanyToPrint)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType) 'Vat Type
                    Date1 = ConvertDateFormat(DTPFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(Date1)
                    Date2 = ConvertDateFormat(DTPToDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(Date2)

                    ReportObj.Report.SetParameterValue("Net_Sales", Net_Sales_Inc)
                    ReportObj.Report.SetParameterValue("Net_Sales_EV", Net_Sales_Exc)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)

                Case "SUMMARYGOODSRETURN_CLASS_CATEGORY"

                    For i = 0 To dgvCompany.Rows.Count - 1
                        If CV.Boolean(dgvCompany.Rows(i).Cells(0).Value) = True Then

                            Dim A_DBName As String
                            Dim A_CompName As String
                            A_DBName = dgvCompany.Rows(i).Cells("colDBName").Value.ToString()
                            A_CompName = dgvCompany.Rows(i).Cells("colCompanyName").Value.ToString()
                            CooperateObj.Query_SummarySales(Xsql2, A_DBName)
                            ' The condition holds for every index the loop visits, so UNION
                            ' follows each ticked company's query, and the text reaches
                            ' Alter_View_SummarySales with that final UNION in place.
                            If i <= dgvCompany.Rows.Count - 1 Then
                                Xsql2 &= vbCrLf & " UNION "
                            End If

                            xCompanyToPrint &= A_CompName & ","
                        End If
                    Next

                    CooperateObj.Alter_View_SummarySales(Xsql2)

                    If xCompanyToPrint <> "" Then
                        xCompanyToPrint = xCompanyToPrint.Substring(0, xCompanyToPrint.Length - 1)
                    End If

                    ReportObj.Report.Load(Application.StartupPath & ("\Report_New\Consolidate\SummaryRefundByClass_Cate.rpt"))
                    If Not (ComboFromRefundType.SelectedIndex = ComboToRefundType.SelectedIndex) Or _
                      (ComboFromRefundType.SelectedIndex = -1 And ComboToRefundType.SelectedIndex = -1) Then
                        ReportObj.Report.SetParameterValue("RFType", "รับคืนของดี, รับคืนของเสีย")
                    Else
                        If ComboFromRefundType.SelectedIndex = 0 And ComboToRefundType.SelectedIndex = 0 Then
                            ReportObj.Report.SetParameterValue("RFType", "รับคืนของดี")
                        Else
                            ReportObj.Report.SetParameterValue("RFType", "รับคืนของเสีย")
                        End If
                    End If

                    If radGood.Checked = True Then
                        ' These refund codes are two-digit strings: 01 to 01 for radGood, 02 to 02
                        ' for radDamaged, and 01 to 02 for radBoth.
                        FromRefundCode = "01"
                        ToRefundCode = "01"
                        RefundDesc = "รับคืนของดี"
                    End If
                    If radDamaged.Checked = True Then
                        FromRefundCode = "02"
                        ToRefundCode = "02"
                        RefundDesc = "รับคืนของเสีย"
                    End If
                    If radBoth.Checked = True Then
                        FromRefundCode = "01"
                        ToRefundCode = "02"
                        RefundDesc = "รับคืนของดี และรับคืนของเสีย"
                    End If

                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(xCompanyToPrint)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType) 'Vat Type
                    Date1 = ConvertDateFormat(DTPFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(Date1)
                    Date2 = ConvertDateFormat(DTPToDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(Date2)

                    ReportObj.Report.SetParameterValue("Net_Sales_EV", Net_Sales_Exc)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("IncludingCR").Text = CSQ(RefundDesc)
                    ' In this method the refund codes are wrapped with CSQ, so the formulas
                    ' receive quoted two-digit text.
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromRTypeCode").Text = CSQ(FromRefundCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToRTypeCode").Text = CSQ(ToRefundCode)

                Case "SUMMARYGOODSRETURN_CATEGORY_ITEM"

                    For i = 0 To dgvCompany.Rows.Count - 1
                        If CV.Boolean(dgvCompany.Rows(i).Cells(0).Value) = True Then

                            Dim A_DBName As String
                            Dim A_CompName As String
                            A_DBName = dgvCompany.Rows(i).Cells("colDBName").Value.ToString()
                            A_CompName = dgvCompany.Rows(i).Cells("colCompanyName").Value.ToString()
                            CooperateObj.Query_SummarySales(Xsql2, A_DBName)
                            If i <= dgvCompany.Rows.Count - 1 Then
                                Xsql2 &= vbCrLf & " UNION "
                            End If

                            xCompanyToPrint &= A_CompName & ","
                        End If
                    Next

                    CooperateObj.Alter_View_SummarySales(Xsql2)

                    If xCompanyToPrint <> "" Then
                        xCompanyToPrint = xCompanyToPrint.Substring(0, xCompanyToPrint.Length - 1)
                    End If

                    ReportObj.Report.Load(Application.StartupPath & ("\Report_New\Consolidate\SummaryRefundByCateItem.rpt"))
                    If Not (ComboFromRefundType.SelectedIndex = ComboToRefundType.SelectedIndex) Or _
                      (ComboFromRefundType.SelectedIndex = -1 And ComboToRefundType.SelectedIndex = -1) Then
                        ReportObj.Report.SetParameterValue("RFType", "รับคืนของดี, รับคืนของเสีย")
                    Else
                        If ComboFromRefundType.SelectedIndex = 0 And ComboToRefundType.SelectedIndex = 0 Then
                            ReportObj.Report.SetParameterValue("RFType", "รับคืนของดี")
                        Else
                            ReportObj.Report.SetParameterValue("RFType", "รับคืนของเสีย")
                        End If
                    End If

                    If radGood.Checked = True Then
                        FromRefundCode = "01"
                        ToRefundCode = "01"
                        RefundDesc = "รับคืนของดี"
                    End If
                    If radDamaged.Checked = True Then
                        FromRefundCode = "02"
                        ToRefundCode = "02"
                        RefundDesc = "รับคืนของเสีย"
                    End If
                    If radBoth.Checked = True Then
                        FromRefundCode = "01"
                        ToRefundCode = "02"
                        RefundDesc = "รับคืนของดี และรับคืนของเสีย"
                    End If

                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(xCompanyToPrint)

                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType) 'Vat Type
                    Date1 = ConvertDateFormat(DTPFromDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(Date1)
                    Date2 = ConvertDateFormat(DTPToDate.Value)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(Date2)

                    ReportObj.Report.SetParameterValue("Net_Sales", Net_Sales_Inc)
                    ReportObj.Report.SetParameterValue("Net_Sales_EV", Net_Sales_Exc)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("IncludingCR").Text = CSQ(RefundDesc)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromRTypeCode").Text = CSQ(FromRefundCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ToRTypeCode").Text = CSQ(ToRefundCode)

            End Select

            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the all-box state into colSeqComp on every company row, so one click ticks or clears
    ''' them all.
    ''' </summary>
    Private Sub chkbAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAll.Click
        Dim r As Integer
        If chkbAll.Checked = True Then
            For r = 0 To dgvCompany.Rows.Count - 1
                dgvCompany.Rows(r).Cells("colSeqComp").Value = True
            Next
        Else
            For r = 0 To dgvCompany.Rows.Count - 1
                dgvCompany.Rows(r).Cells("colSeqComp").Value = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Toggles the clicked company row and then resets chkbAll so it is ticked only when no row is
    ''' left unticked. Header clicks have a RowIndex of -1 and are ignored.
    ''' </summary>
    Private Sub dgvCompany_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvCompany.CellMouseUp
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        Dim r As Integer
        Dim i As Integer
        i = e.RowIndex
        ' isAll is declared outside this form's code. Here it works as an "any row unticked" flag:
        ' it starts False and is set True when an unticked row is found.
        isAll = False

        ' Reads the current tick through CV.Boolean on the first cell and writes the opposite
        ' value into colSeqComp.
        If CV.Boolean(dgvCompany.Rows(e.RowIndex).Cells(0).Value) = True Then
            dgvCompany.Rows(i).Cells("colSeqComp").Value = False
        Else
            dgvCompany.Rows(i).Cells("colSeqComp").Value = True
        End If

        For r = 0 To dgvCompany.Rows.Count - 1
            If CV.Boolean(dgvCompany.Rows(r).Cells("colSeqComp").Value) = False Then
                isAll = True
            End If
        Next

        ' With three rows all ticked, isAll stays False and chkbAll is ticked. Unticking any one
        ' row sets isAll True and clears chkbAll.
        If isAll = True Then
            chkbAll.Checked = False
        Else
            chkbAll.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the from and to refund-type combos with RTypeDesc shown and RTypeCode as the value. It
    ''' then sets both to index -1 so nothing is chosen, which PrintRpt treats as asking for both
    ''' return types.
    ''' </summary>
    Private Sub AddRefundTypeToCombo()
        Dim dsFromRefundType As New DataSet
        Dim dsToRefundType As New DataSet
        Dim RefundTypeObj As New RefundType

        ' Each combo takes the table from its own GetRefundTypeAll call. In WinForms, two combos
        ' bound to one shared table share a position through the form's BindingContext and would
        ' move together.
        dsFromRefundType = RefundTypeObj.GetRefundTypeAll
        ComboFromRefundType.DataSource = dsFromRefundType.Tables(0)
        ComboFromRefundType.DisplayMember = "RTypeDesc"
        ComboFromRefundType.ValueMember = "RTypeCode"
        ComboFromRefundType.SelectedIndex = -1

        dsToRefundType = RefundTypeObj.GetRefundTypeAll
        ComboToRefundType.DataSource = dsToRefundType.Tables(0)
        ComboToRefundType.DisplayMember = "RTypeDesc"
        ComboToRefundType.ValueMember = "RTypeCode"
        ComboToRefundType.SelectedIndex = -1
    End Sub

End Class
