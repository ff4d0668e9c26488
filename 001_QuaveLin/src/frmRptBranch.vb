' Builds and previews a sales tax purchase report for a date range, covering one branch or all
' branches. On load the form sets the localized ALL label, builds a quoted comma list of every
' branch code and reads the company address print setting. The branch lookup dialog and the branch
' combo set _LP_Branch_Chk, _BrancCode and Lp_BranchCode. PrintSalesRpt reads that state, together
' with the date pickers, and passes it to the report as parameters and formula text. ReportObj is
' one instance reused for every preview, so each run closes the previous report before loading the
' file again.
Imports QuaveLin.FunctionClass
Public Class frmRptBranch


    Private BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public ClassObj As New ProductClass
    Public CategoryObj As New Category
    Dim dt As New DataTable
    Private dtBranch As New DataTable

    Dim xStatus_Sales As String
    Dim ReportObj As New ReportUtility

    Dim _rptname As String
    Dim O_BranchCode As String
    Dim O_BranchName As String

    Dim _LP_Branch_Chk As Boolean
    Dim _LP_GM_Chk As Boolean
    Dim _LP_MGR_Chk As Boolean
    Dim _LP_SUP_Chk As Boolean
    Dim _LP_SALES_Chk As Boolean
    Dim TotalBranch As String
    Dim sALL As String

    ''' <summary>
    ''' Holds "0" until Load replaces it with the configured value, which is then sent as the
    ''' Sys_Print_CompanyAddress parameter.
    ''' </summary>
    Dim Use_Print_CompanyAddress As String = "0"
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click

        Dim MyPopUp As New frmLookupBranch_New
        ' _BrancCode is cleared before the dialog opens, so a cancelled lookup leaves it empty
        ' while the label keeps its previous text.
        _BrancCode = "" '--reset if load .. 

        If MyPopUp.ShowDialog = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = _BrancCode
            ' Sending TAB moves focus to the next control once a branch is chosen.
            SendKeys.Send("{TAB}")
        End If
        MyPopUp.Dispose()


    End Sub

    Private Sub frmRptSale_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        ' Any language other than "TH" uses the English word, and the same sALL text is later
        ' compared against the label to detect the all-branches case.
        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If
        lbBranchCode.Text = sALL
        LoadBranchShow()

        Use_Print_CompanyAddress = mDeclaration.SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Use_Print_CompanyAddress")


    End Sub

    ''' <summary>
    ''' Builds Lp_BranchCode from every lookup row, with each code passed through CSQ and joined by
    ''' commas. For example, codes 001 and 002 give the two CSQ results separated by a comma, after
    ''' the trailing comma is cut off.
    ''' </summary>
    Private Sub LoadBranchShow()
        Lp_BranchCode = ""
        Dim row As Integer = 0
        dt = BranchObj.Select_BranchLookup

        Dim O_BranchCode As String
        For row = 0 To dt.Rows.Count - 1
            O_BranchCode = CStr(dt.Rows(row)("BranchCode"))
            Lp_BranchCode &= mFunction.CSQ(O_BranchCode) & ","
        Next row
        If mDeclaration.Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If

    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        PrintSalesRpt(True)
    End Sub

    Private Sub PrintSalesRpt(ByVal Preview As Boolean)
        Dim i As Integer
        Dim O_BranchCode, strBranchCode As String
        ' Both of the first two branches run the same code when the label shows sALL, building an
        ' unquoted list such as "001,002". With zero rows, _BrancCode keeps whatever value it
        ' already had.
        If _LP_Branch_Chk = True And lbBranchCode.Text.Trim = sALL Then
            dt = BranchObj.Select_BranchLookup
            For i = 0 To dt.Rows.Count - 1
                O_BranchCode = dt.Rows(i)("BranchCode").ToString
                strBranchCode = strBranchCode & O_BranchCode & ","
            Next i
            If dt.Rows.Count > 0 Then
                strBranchCode = strBranchCode.Substring(0, strBranchCode.Length - 1)
                _BrancCode = strBranchCode
            End If
        ElseIf _LP_Branch_Chk = False And lbBranchCode.Text.Trim = sALL Then
            dt = BranchObj.Select_BranchLookup
            For i = 0 To dt.Rows.Count - 1
                O_BranchCode = dt.Rows(i)("BranchCode").ToString
                strBranchCode = strBranchCode & O_BranchCode & ","
            Next i
            If dt.Rows.Count > 0 Then
                strBranchCode = strBranchCode.Substring(0, strBranchCode.Length - 1)
                _BrancCode = strBranchCode
            End If
        Else
            ' A substring that spans the full length returns the whole string, so _BrancCode
            ' receives the quoted list held in Lp_BranchCode.
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
            _BrancCode = Lp_BranchCode
        End If
        Try

            Dim xFrom, xTo As String

            ' Closing first lets the shared report document be loaded again on a second preview.
            ReportObj.Report.Close()

            ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SalesTax_New_Purchase.rpt")

            ReportObj.Report.SetParameterValue("R_BranchCode", _BrancCode)
            ReportObj.Report.SetParameterValue("R_BranchName", cmbBranch.Text)
            ReportObj.Report.SetParameterValue("Sys_Print_CompanyAddress", Use_Print_CompanyAddress)

            ' The title and dates go in as formula text wrapped by CSQ, and the dates are first
            ' formatted by ConvertDateFormat.
            ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = mFunction.CSQ(XpCaption1.Text)

            xFrom = DataModule.ConvertDateFormat(DTPFromDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = mFunction.CSQ(xFrom)

            xTo = DataModule.ConvertDateFormat(DTPToDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = mFunction.CSQ(xTo)

            ReportObj.Report.DataDefinition.FormulaFields("BranchCode").Text = mFunction.CSQ(_BrancCode)

            ' The connection is applied after the parameters and before the preview, and the same
            ' database name is passed for both of the first two arguments.
            ReportObj.SetConnection(LANRERO.Use_ReportDatabaseName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)

            ReportObj.PreviewReport()


        Catch ex As Exception
            ' Any failure during loading, parameter setting or preview only shows its message, and
            ' no report appears.
            MessageBox.Show(ex.Message, "PrintSalesRpt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBranch.SelectedIndexChanged
        Try
            Dim O_BranchCode, strO_BranchCode, oStr As String
            ' The list built by the branches below is replaced at the end of the Try by the CSQ
            ' form of the selected value alone.
            Lp_BranchCode = ""
            If Me.cmbBranch.SelectedIndex = -1 Then    '--เช็คก่อนคับ หากเป็น -1 จะ Error 
                Lp_BranchCode = "0"
                _BrancCode = Me.TotalBranch
            ElseIf Me.cmbBranch.SelectedValue.ToString = "-1" Or Me.cmbBranch.SelectedIndex = 0 Then
                oStr = CStr(cmbBranch.SelectedValue)
                Me.LoadBranchShow()

                _LP_Branch_Chk = True
                strO_BranchCode = oStr
                Me.O_BranchCode = strO_BranchCode
                Me.O_BranchName = Me.cmbBranch.Text
                SendKeys.Send("{TAB}")
            Else
                ' For a single branch, _BrancCode gets the plain code and Lp_BranchCode gets its
                ' CSQ form.
                O_BranchCode = CStr(cmbBranch.SelectedValue)
                Lp_BranchCode &= mFunction.CSQ(O_BranchCode) & ","
                If mDeclaration.Lp_BranchCode <> "" Then
                    Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
                End If

                Me._LP_Branch_Chk = True
                _BrancCode = O_BranchCode
                Me.O_BranchCode = O_BranchCode
                Me.O_BranchName = Me.cmbBranch.Text
                SendKeys.Send("{TAB}")
            End If
            '----- Add Lock branch ------------
            Lp_BranchCode = mFunction.CSQ(CStr(cmbBranch.SelectedValue))
        Catch ex As Exception
            ' Errors here, for example from reading SelectedValue, are reported in a message box
            ' and do not end the form.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Branch Error ! ")
        End Try
    End Sub
End Class
