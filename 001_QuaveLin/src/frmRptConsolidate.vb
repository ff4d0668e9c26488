' Lets the user pick companies, each held in its own database, and preview one combined
' stock-balance report for them. On load, the database list from Select_SP_DBName is joined with
' UNION into one company query, and every resulting grid row is ticked. Preview reads the ticked
' rows of the colSeqComp column and builds a second UNION query over those databases.
' Alter_View_StockBalance writes that query into a view, and the report file is then loaded with
' formula fields set from the form's options. The chkbAll box and the grid ticks are kept in step
' by the click handlers.
Imports System.Data.SqlClient
#Region " frmConsoleteReport "
Public Class frmRptConsolidate
    Inherits System.Windows.Forms.Form
#Region " Global Object "
    Public DocType As Short
    Public IsDisplayEndPeriod As Boolean = True
    Public IsDisplayOptionDisplay As Boolean = False
    ''' <summary>
    ''' Holds the report document that PrintStockBalance closes, reloads, fills and previews on
    ''' every run.
    ''' </summary>
    Dim ReportUTLObj As New ReportUtility()
    Dim FormLookupSales As New frmLookupSales
    Dim dt As New DataTable
    Dim ReportObj As New Report
    Dim ProdObj As New Product()
    Dim CompObj As New Company()
    Dim sALL As String
    Dim CooperateObj As New Cooperate
    ''' <summary>
    ''' Reassigned by Show_CompanyData, so tables filled into an earlier DataSet are not carried
    ''' over.
    ''' </summary>
    Dim dsData As New DataSet
    Private _rptname As String
    ''' <summary>
    ''' Selects the report variant: the item lookup buttons do nothing unless this is
    ''' "STKBAL_COMPANY", and preview passes it to PrintStockBalance.
    ''' </summary>
    Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Fills the company grid from every database named in SP_DBName and ticks each row, so by
    ''' default all companies go into the report.
    ''' </summary>
    Private Sub Show_CompanyData()
        Try
            Dim sSQLCmd As String
            sSQLCmd = ""
            Try
                Dim i = 0
                dsData = New DataSet
                CooperateObj.Select_SP_DBName(dsData)
                For Each dr As DataRow In dsData.Tables("SP_DBName").Rows
                    ' The same sSQLCmd is passed for each database, and the length check below
                    ' relies on these calls having added text to it.
                    CompObj.Query_Company(sSQLCmd, dr("DBName"))
                    i = i + 1
                    ' Adds a UNION between queries but not after the last one. With 3 databases, i
                    ' becomes 1 and 2, both at most 2, so UNION is added twice; at 3 it is not.
                    If i <= dsData.Tables("SP_DBName").Rows.Count - 1 Then
                        sSQLCmd = sSQLCmd & vbNewLine & " UNION"
                    End If
                    ' Keeps the form responsive while the query is built one database at a time.
                    Application.DoEvents()
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Build_Query_Company")
            End Try

            ' If no query text was built, the grid keeps its previous data source.
            If sSQLCmd.Length > 0 Then
                CompObj.Select_Company(dsData, sSQLCmd)
                dgvCompany.DataSource = dsData.Tables("Company")

                For i As Integer = 0 To dgvCompany.Rows.Count - 1
                    dgvCompany.Rows(i).Cells("colSeqComp").Value = True
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CompanyData")
        End Try
    End Sub


#Region " Form Load "
    Private Sub frmRptConsolidate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)

        Call Show_CompanyData()
        ' The item range is locked at start and only ChkAll2 unlocks it.
        GroupBoxItem.Enabled = False

    End Sub
#End Region
#Region " Lookup "

    Private Sub btnFromItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromItemLookup.Click
        If RptName = "STKBAL_COMPANY" Then
            Dim ProdPopup As New frmLookupProduct
            ProdPopup.Tag = "Product"
            ProdPopup.LookupFor = txtFromItemCode.Text
            If ProdPopup.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtFromItemCode.Text = ProdPopup.LookupSelected
                ' The name is looked up only when a code was chosen, so an empty selection keeps
                ' the old description.
                If txtFromItemCode.TextLength > 0 Then
                    lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
                End If
                ' Moves focus to the next control after a pick, as if the user had pressed Tab.
                SendKeys.Send("{TAB}")
            End If
            ProdPopup.Dispose()
        End If
    End Sub

    Private Sub btnToItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToItemLookup.Click
        If RptName = "STKBAL_COMPANY" Then
            Dim ProdPopup As New frmLookupProduct
            ProdPopup.Tag = "Product"
            ProdPopup.LookupFor = txtToItemCode.Text
            If ProdPopup.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtToItemCode.Text = ProdPopup.LookupSelected
                If txtToItemCode.TextLength > 0 Then
                    lbToItemDesc.Text = ProdObj.GetProductName(txtToItemCode.Text)
                End If
                SendKeys.Send("{TAB}")
            End If
            ProdPopup.Dispose()
        End If
    End Sub

#End Region

#Region " Control Click "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The button stays disabled while the report is built. PrintStockBalance calls
        ' Application.DoEvents, and without this a second click could start another run. Finally
        ' re-enables it even after an error.
        If btnPreview.Enabled = True Then
            btnPreview.Enabled = False
            Try
                Call PrintStockBalance(Me.RptName, True)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnPreview_Click")
            Finally
                btnPreview.Enabled = True
            End Try
        End If
    End Sub




#End Region

#Region " Print Report "
    ''' <summary>
    ''' Builds the view and report from the grid's current ticks. The order matters: the view must
    ''' be altered before the report is previewed, because the report reads it through the
    ''' connection set just before preview.
    ''' </summary>
    Private Sub PrintStockBalance(ByVal ReportName As String, ByVal Preview As Boolean)
        Dim i As Integer
        Dim dbName As String
        Dim sSQLCmd As String = ""
        Dim CompanyName As String
        Dim sCompany As String

        Try

            For i = 0 To dgvCompany.Rows.Count - 1
                If dgvCompany.Rows(i).Cells("colSeqComp").Value Then
                    dbName = dgvCompany.Rows(i).Cells("colDBName").Value.ToString
                    CompanyName = dgvCompany.Rows(i).Cells("colCompanyName").Value.ToString

                    CooperateObj.Query_StockBalance(sSQLCmd, dbName)
                    ' A separator follows every ticked company's query. The trailing one is
                    ' removed once the loop ends.
                    sSQLCmd = sSQLCmd & vbNewLine & " UNION "

                    ' Gathers the ticked company names for the report header, with a comma after
                    ' each; the last comma is removed below.
                    sCompany = sCompany & CSQ(CompanyName) & ","

                End If
                Application.DoEvents()
            Next

            If sSQLCmd.EndsWith(" UNION ") Then
                ' " UNION " is 7 characters long, so this removes exactly the separator left after
                ' the last ticked company.
                sSQLCmd = sSQLCmd.Substring(0, sSQLCmd.Length - 7)
            End If

            CooperateObj.Alter_View_StockBalance(sSQLCmd)
            ' When no company is ticked, the name list stays empty and is not trimmed.
            If sCompany <> "" Then
                sCompany = sCompany.Substring(0, sCompany.Length - 1)
            End If

            Dim GetQty, GetSalesValue, GetItemType As String
            ReportUTLObj.Report.Close()
            ReportUTLObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Consolidate\StkBalByVanItemSales_AllCorp.rpt")

            GetQty = "0" : If chkQty.Checked Then GetQty = "1"
            GetSalesValue = "0" : If chkSalesValue.Checked Then GetSalesValue = "1"
            ' Item type is 1 for both kinds, 2 for normal items and 3 for damaged items. It stays
            ' 1 if no radio button is checked.
            GetItemType = "1"
            If rdoBothType.Checked Then
                GetItemType = "1"
            ElseIf rdoNormalItems.Checked Then
                GetItemType = "2"
            ElseIf rdoDamageItems.Checked Then
                GetItemType = "3"
            End If

            ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetDisplayQty").Text = CSQ(GetQty)
            ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetDisplaySalesValues").Text = CSQ(GetSalesValue)
            ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetDisplayType").Text = CSQ(GetItemType)

            ' FromItemCode is only set when a code is entered and all items is not ticked; otherwise
            ' the value stored in the .rpt file is kept, and the display shows [ALL].
            If txtFromItemCode.Text <> "" AndAlso Not ChkAll2.Checked Then
                ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetFromItemCode_Display").Text = CSQ(txtFromItemCode.Text)
                ReportUTLObj.Report.DataDefinition.FormulaFields.Item("FromItemCode").Text = CSQ(txtFromItemCode.Text)
            Else
                ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetFromItemCode_Display").Text = CSQ("[ALL]")
            End If

            If txtToItemCode.Text <> "" AndAlso Not ChkAll2.Checked Then
                ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetToItemCode_Display").Text = CSQ(txtToItemCode.Text)
                ReportUTLObj.Report.DataDefinition.FormulaFields.Item("ToItemCode").Text = CSQ(txtToItemCode.Text)
            Else
                ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetToItemCode_Display").Text = CSQ("[ALL]")
            End If

            ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
            ReportUTLObj.Report.DataDefinition.FormulaFields.Item("GetCompany_Display").Text = CSQ(sCompany)


            ReportUTLObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportUTLObj.PreviewReport()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintStockBalance", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Sets every row's tick to match the header box, so one click selects or clears all companies.
    ''' </summary>
    Private Sub chkbAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbAll.Click
        If chkbAll.Checked Then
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
        If e.RowIndex = -1 Then Exit Sub

        Dim iRow As Integer = e.RowIndex
        ' Used here as a flag that at least one row is left unticked.
        isAll = False

        ' Flips the tick of the row under the mouse, so a click anywhere on the row toggles that
        ' company.
        If CV.Boolean(dgvCompany.Rows(e.RowIndex).Cells(0).Value) = True Then
            dgvCompany.Rows(iRow).Cells("colSeqComp").Value = False
        Else
            dgvCompany.Rows(iRow).Cells("colSeqComp").Value = True
        End If

        Dim i As Integer
        For i = 0 To dgvCompany.Rows.Count - 1
            If Not CV.Boolean(dgvCompany.Rows(i).Cells("colSeqComp").Value) Then
                isAll = True
            End If
        Next

        ' chkbAll ends up checked only when every row is ticked, so it reflects the grid after
        ' each single click.
        If isAll Then
            chkbAll.Checked = False
        Else
            chkbAll.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Ticking ChkAll2 locks the item code range. PrintStockBalance then ignores any codes and
    ''' shows [ALL].
    ''' </summary>
    Private Sub ChkAll2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAll2.Click
        If ChkAll2.Checked Then
            GroupBoxItem.Enabled = False
        Else
            GroupBoxItem.Enabled = True
        End If
    End Sub

End Class
#End Region
