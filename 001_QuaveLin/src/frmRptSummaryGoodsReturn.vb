Option Infer On

Public Class frmRptSummaryGoodsReturn

#Region "<< Class Varable Declaration >>"

    ''' <summary>
    ''' BranchObj and EmployeeObj are created with the form but none of the methods here use them.
    ''' </summary>
    Dim BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public ClassObj As New ProductClass
    Public CategoryObj As New Category
    Dim CompObj As New Company
    Dim CooperateObj As New Cooperate
    ''' <summary>
    ''' dt is shared, and each loader and PrintRpt replaces it, so it holds only the last table
    ''' fetched.
    ''' </summary>
    Private dt As New DataTable
    Dim ReportObj As New ReportUtility
    ''' <summary>
    ''' Set by PrintRpt just before it is passed as the report parameter Chk_CN, so it holds "Y" or
    ''' "N" from the last print.
    ''' </summary>
    Dim xStatus_Sales As String
    ''' <summary>
    ''' The localized word for "everything", set once in the Load handler. The class and category
    ''' labels are reset to it, and PrintRpt compares their text against it.
    ''' </summary>
    Dim sALL As String
    Private _rptname As String

#End Region
#Region "Public Property"

    ''' <summary>
    ''' Picks both the category group's visibility on load and the report file PrintRpt opens. The
    ''' two use different sets of values.
    ''' </summary>
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

#End Region

#Region "<< Class Method Declaration >>"

    ''' <summary>
    ''' Builds one UNION query over the companies of every database that Cooperate lists, binds the
    ''' result to dgvCompany, then ticks every row.
    ''' </summary>
    Private Sub ShowCompanyData()

        ' The companies of every database named in SP_DBName, one Query_Company part each.
        Dim Xsql As String = ""
        Dim dsData As New DataSet
        CooperateObj.Select_SP_DBName(dsData)
        For Each dr As DataRow In dsData.Tables("SP_DBName").Rows
            ' " UNION" goes in front of every part after the first. With two databases the text
            ' becomes part1, UNION, part2, and a single database gives one part with no UNION.
            If Xsql <> "" Then Xsql &= vbCrLf & " UNION"
            CompObj.Query_Company(Xsql, dr.Item("DBName"))
        Next
        ' The grid is bound only when at least one database was found and Select_Company reports
        ' success. Otherwise the tick loop below runs over whatever rows the grid already has.
        If Xsql <> "" AndAlso CompObj.Select_Company(dsData, Xsql) Then dgvCompany.DataSource = dsData.Tables("Company")

        For i As Integer = 0 To dgvCompany.Rows.Count - 1

            ' Every company starts ticked, matching chkbAll, which the designer sets to Checked.
            dgvCompany.Rows(i).Cells("colSeqComp").Value = True

        Next

    End Sub

    Private Sub frmRptSummaryGoodsReturn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        LanguageRM.Set_Language(Me)

        ' sALL must equal the text put into lbClass and lbCategory, because PrintRpt compares
        ' those labels with sALL to decide whether every code is wanted.
        If LANRERO.Use_Language = "TH" Then sALL = "ทั้งหมด" Else sALL = "ALL"


        lbClass.Text = sALL
        lbCategory.Text = sALL


        ' Companies and both code lists load after sALL and the labels are set. The code lists do
        ' not depend on the labels.
        Call ShowCompanyData()
        Call LoadClassShow()
        Call LoadCategoryShow()

        ' RptName has to be set before the form loads. Any other value matches neither case and
        ' gbCategory keeps its designer visibility.
        Select Case RptName

            Case "SUMMARYGOODSRETURN_CLASS_CATEGORY"
                gbCategory.Visible = False
            Case "SUMMARYGOODSRETURN_CATEGORY_ITEM"
                gbCategory.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Fills Lp_ClassCode with every class code from the lookup. For codes A and B, it ends as
    ''' CSQ(A),CSQ(B). An empty lookup leaves it empty.
    ''' </summary>
    Private Sub LoadClassShow()

        dt = ClassObj.Select_ClassLookup

        Dim idx As Integer
        Dim str_classcode As String
        Lp_ClassCode = ""

        For idx = 0 To dt.Rows.Count - 1

            str_classcode = dt.Rows(idx).Item("ClassCode")

            ' Each code goes through CSQ and then a comma.
            Lp_ClassCode = Lp_ClassCode & CSQ(str_classcode) & ","

        Next

        If Lp_ClassCode <> "" Then
            ' Drops the trailing comma, so a loop that builds x,y, leaves x,y.
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Works like LoadClassShow for categories. For codes C1 and C2, Lp_CatCode ends as
    ''' CSQ(C1),CSQ(C2).
    ''' </summary>
    Private Sub LoadCategoryShow()

        dt = CategoryObj.Select_LookUpCategory

        Dim idx As Integer
        Dim str_categorycode As String
        Lp_CatCode = ""

        For idx = 0 To dt.Rows.Count - 1

            str_categorycode = dt.Rows(idx).Item("CategoryCode")

            Lp_CatCode = Lp_CatCode & CSQ(str_categorycode) & ","

        Next

        ' When the lookup returns no rows, Lp_CatCode stays empty, and Substring is skipped
        ' because it would be called with length -1.
        If Lp_CatCode <> "" Then
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length - 1)
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.Close()

    End Sub

    Private Sub btnSearchClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchClass.Click
        Dim f As New frmLookupClass_New
        ' _ClassCode is cleared before the dialog opens, so after OK the label shows only what the
        ' lookup wrote into it.
        _ClassCode = ""
        If f.ShowDialog = DialogResult.OK Then
            lbClass.Text = _ClassCode
            ' Moves focus to the next control once a class is chosen.
            SendKeys.Send("{TAB}")

            ' A new class resets the category filter to ALL and reloads the category codes.
            lbCategory.Text = sALL
            LoadCategoryShow()
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is released here whether or
        ' not OK was pressed.
        f.Dispose()
    End Sub

    Private Sub btnSearchCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCat.Click
        Dim f As New frmLookupCategory_New
        ' Works the same way as the class lookup, except that choosing a category leaves the class
        ' filter and code lists alone.
        _CatCode = ""
        If f.ShowDialog = DialogResult.OK Then
            lbCategory.Text = _CatCode
            SendKeys.Send("{TAB}")
        End If
        f.Dispose()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The button stays disabled while PrintRpt runs, so repeated clicks cannot start a second
        ' print. Finally turns it back on even after an error.
        If btnPreview.Enabled Then
            btnPreview.Enabled = False
            Try
                PrintRpt(True)
            Catch ex As Exception
                ' Only errors raised before PrintRpt's own Try reach this point, such as a failing
                ' code lookup.
                MessageBox.Show(ex.Message, "btnPreview_Click")
            Finally
                btnPreview.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Ticks or unticks every company row to match the box. dgvCompany_CellMouseUp unhooks this
    ''' handler when it clears the box, so one unticked row does not untick the rest.
    ''' </summary>
    Private Sub chkbAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbAll.CheckedChanged

        If chkbAll.Checked = True Then

            For i As Integer = 0 To dgvCompany.Rows.Count - 1

                dgvCompany.Rows(i).Cells("colSeqComp").Value = True

            Next
        Else

            For i As Integer = 0 To dgvCompany.Rows.Count - 1

                dgvCompany.Rows(i).Cells("colSeqComp").Value = False

            Next

        End If

    End Sub

    Private Sub dgvCompany_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvCompany.CellMouseUp

        ' A header click has RowIndex -1 and has no row to toggle.
        If e.RowIndex = -1 Then Return

        Dim i As Integer
        Dim row As Integer

        row = e.RowIndex

        ' isAll ends True when at least one row is unticked, and that clears chkbAll.
        isAll = False

        ' Flips the clicked row's tick. Cell 0 is read, but colSeqComp is the cell written.
        If dgvCompany.Rows(e.RowIndex).Cells(0).Value = True Then
            dgvCompany.Rows(row).Cells("colSeqComp").Value = False
        Else
            dgvCompany.Rows(row).Cells("colSeqComp").Value = True
        End If

        For i = 0 To dgvCompany.Rows.Count - 1

            If Not dgvCompany.Rows(i).Cells("colSeqComp").Value = True Then
                isAll = True
            End If

        Next

        If isAll = True Then
            ' Without unhooking, setting Checked to False would run chkbAll_CheckedChanged and
            ' untick every row. With three rows and row 2 unticked, the box clears and rows 1 and
            ' 3 stay ticked.
            RemoveHandler chkbAll.CheckedChanged, AddressOf chkbAll_CheckedChanged
            chkbAll.Checked = False
            AddHandler chkbAll.CheckedChanged, AddressOf chkbAll_CheckedChanged
        Else
            ' Here the handler is still attached, so it ticks every row again. All rows are
            ' already ticked, so nothing changes.
            chkbAll.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' Builds the class and category code strings, loads the report file chosen by RptName, fills
    ''' its formula fields and the Chk_CN parameter, connects it to the report database, then
    ''' previews it. Errors inside the Try show a message box and are not passed back to the caller.
    ''' </summary>
    Private Sub PrintRpt(ByVal Preview As Boolean)

        Dim str_class As String = ""
        Dim str_cat As String = ""
        Dim str_Classcode As String
        Dim str_categorycode As String
        Dim I_ClassCode As Integer
        Dim I_CategoryCode As Integer

        ' With the label at sALL, the codes come from a fresh lookup. Rows X and Y give "X,Y", and
        ' the whole string is later passed through CSQ once, in the ClassCode formula.
        If lbClass.Text.Trim = sALL Then

            dt = ClassObj.Select_ClassLookup

            For I_ClassCode = 0 To dt.Rows.Count - 1
                str_Classcode = dt.Rows.Item(I_ClassCode).Item("ClassCode").ToString

                ' Unlike Lp_ClassCode, these codes are joined without CSQ.
                str_class = str_class & str_Classcode & ","

            Next

            ' With no class rows, str_class is empty and there is no trailing comma to drop.
            If str_class <> "" Then
                str_class = str_class.Substring(0, str_class.Length - 1)
            End If
            _ClassCode = str_class
        Else
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length)
            _ClassCode = Lp_ClassCode
        End If



        If lbCategory.Text.Trim = sALL Then


            dt = CategoryObj.Select_LookUpCategory

            For I_CategoryCode = 0 To dt.Rows.Count - 1
                str_categorycode = dt.Rows.Item(I_CategoryCode).Item("CategoryCode").ToString

                str_cat = str_cat & str_categorycode & ","

            Next
            If str_cat <> "" Then
                str_cat = str_cat.Substring(0, str_cat.Length - 1)
            End If
            _CatCode = str_cat

        Else

            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length)
            _CatCode = Lp_CatCode

        End If

        Try


            ' Closes the previous document before loading again, so each print starts from a
            ' freshly loaded file. A RptName outside 731–737 loads no file here.
            ReportObj.Report.Close()
            Select Case RptName

                Case "731", "737"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummaryGoodsReturnReport\CUSTOM_SummaryDailyRefund_New.rpt")
                    ' 737 is the same document, of temporary bills only.
                    If RptName = "737" Then ReportObj.Report.DataDefinition.FormulaFields.Item("Status_TempBill").Text = CSQ("O")
                Case "732"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummaryGoodsReturnReport\CUSTOM_DailyRefundCR.rpt")
                Case "733"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummaryGoodsReturnReport\CUSTOM_DailyRefundOB.rpt")
                Case "734"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummaryGoodsReturnReport\SumRefundByDateSalesNo1_New.rpt")
                Case "735"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummaryGoodsReturnReport\SumRefundByCateItem_New.rpt")
                Case "736"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummaryGoodsReturnReport\RefundNoGroupByCustNoItem.rpt")

            End Select

            ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
            ' Both dates pass through ConvertDateFormat and then CSQ before they reach the
            ' formulas.
            ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(ConvertDateFormat(DTPFromDate.Value))
            ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(ConvertDateFormat(DTPToDate.Value))
            ReportObj.Report.DataDefinition.FormulaFields.Item("ClassCode").Text = CSQ(_ClassCode)
            ReportObj.Report.DataDefinition.FormulaFields.Item("CategoryCode").Text = CSQ(_CatCode)
            ' "Y" when rdoIncludingCR is checked, otherwise "N".
            xStatus_Sales = If(rdoIncludingCR.Checked, "Y", "N")
            ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)
            ' The connection has to be set after the file is loaded and before the preview, so the
            ' report reads from the configured server and database.
            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintRpt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
