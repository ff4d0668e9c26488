' Lets the user pick an optional range of product codes and a date range, then loads the
' goods-received-from-supplier report file and passes those choices into its formula fields and
' parameters. It then connects the report to the report database and shows a preview. The lookup
' buttons and the Enter key in each code box fill the matching description label from ProdObj.
' Emptying a code box clears its label. ReportObj keeps its report document between runs, so each
' run closes the previous document before loading again.
Imports System.Data.SqlClient

Public Class frmRptGoodsRecvFromSupplier

    Private PoObj As New PurchaseOrder
    Private ProdObj As New Product
    Private ReportObj As New ReportUtility
    Private _rptname As String
    Private dsData As DataSet

    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
#Region " Windows Form Designer generated code "

    Private Sub frmRptGoodsRecvFromSupplier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)

        ClearScreen()

        Cursor.Current = Cursors.Default
    End Sub
#End Region

    ''' <summary>
    ''' Called on load so both ends of the range start empty, which the report treats as "ALL".
    ''' </summary>
    Private Sub ClearScreen()
        txtFromItemCode.Text = ""
        lbFromItemDesc.Text = ""
        txtToItemCode.Text = ""
        lbToItemDesc.Text = ""
    End Sub
    Private Sub btnFromItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromItemLookup.Click
        Dim lookup As New frmLookupProduct
        lookup.Tag = "Product"
        lookup.LookupFor = txtFromItemCode.Text
        If lookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFromItemCode.Text = lookup.LookupSelected
            ' The lookup can return an empty selection, so the product name is fetched only for a
            ' non-empty code.
            If txtFromItemCode.TextLength > 0 Then
                lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
            End If
            ' Moves focus on to the next control once a product has been chosen.
            SendKeys.Send("{TAB}")
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' whether or not OK was pressed.
        lookup.Dispose()
    End Sub

    Private Sub btnToItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToItemLookup.Click
        Dim lookup As New frmLookupProduct
        lookup.Tag = "Product"
        lookup.LookupFor = txtToItemCode.Text
        If lookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtToItemCode.Text = lookup.LookupSelected
            If txtToItemCode.TextLength > 0 Then
                lbToItemDesc.Text = ProdObj.GetProductName(txtToItemCode.Text)
            End If
            SendKeys.Send("{TAB}")
        End If
        lookup.Dispose()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub PrintGoodsReceiveRpt(ByVal Preview As Boolean)
        Try
            ' Closing first lets the same ReportObj reload the report file on every preview.
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\Report_New\PurchaseOrder\rptGoodsReceiveSupplier.rpt")

            ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = mFunction.CSQ(XpCaption1.Text)
            Dim strDTStart As String = DataModule.ConvertDateFormat(dtpFromDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = mFunction.CSQ(strDTStart)
            Dim strDTEnd As String = DataModule.ConvertDateFormat(dtpToDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = mFunction.CSQ(strDTEnd)

            ' An empty From code shows "ALL", sets strChkAll to "Y" and leaves FromItemCode unset.
            ' For example, From "A100" with an empty To gives strChkAll "N", strChkAll2 "Y", and a
            ' display of "A100" to "ALL".
            If txtFromItemCode.Text <> "" Then
                ReportObj.Report.DataDefinition.FormulaFields("GetFromItemCode_Display").Text = mFunction.CSQ(txtFromItemCode.Text)
                ReportObj.Report.DataDefinition.FormulaFields("FromItemCode").Text = mFunction.CSQ(txtFromItemCode.Text)
                ReportObj.Report.SetParameterValue("strChkAll", "N")
            Else
                ReportObj.Report.DataDefinition.FormulaFields("GetFromItemCode_Display").Text = mFunction.CSQ("ALL")
                ReportObj.Report.SetParameterValue("strChkAll", "Y")
            End If
            ' The To end follows the same rule through GetToItemCode_Display, ToItemCode and
            ' strChkAll2.
            If txtToItemCode.Text <> "" Then
                ReportObj.Report.DataDefinition.FormulaFields("GetToItemCode_Display").Text = mFunction.CSQ(txtToItemCode.Text)
                ReportObj.Report.DataDefinition.FormulaFields("ToItemCode").Text = mFunction.CSQ(txtToItemCode.Text)
                ReportObj.Report.SetParameterValue("strChkAll2", "N")
            Else
                ReportObj.Report.DataDefinition.FormulaFields("GetToItemCode_Display").Text = mFunction.CSQ("ALL")
                ReportObj.Report.SetParameterValue("strChkAll2", "Y")
            End If

            ' The connection is set after all formulas and parameters are filled and just before
            ' the preview, using the module-level report server, database and credentials.
            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintGoodsReceiveRpt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call PrintGoodsReceiveRpt(True)
    End Sub

    Private Sub txtFromItemCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromItemCode.KeyPress
        ' Only Enter fetches the description, so the label is not looked up on every typed
        ' character.
        If Asc(e.KeyChar) = Keys.Enter Then
            If txtFromItemCode.TextLength > 0 Then
                lbFromItemDesc.Text = ProdObj.GetProductName(txtFromItemCode.Text)
            Else
                lbFromItemDesc.Text = ""
            End If
        End If
    End Sub

    Private Sub txtFromItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromItemCode.TextChanged
        ' Clears the label when the code is erased, so a stale description does not stay next to
        ' an empty box.
        If txtFromItemCode.Text = "" Then
            lbFromItemDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The To box uses the same Enter handling as the From box.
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

    Private Sub txtToItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToItemCode.TextChanged
        ' Keeps the To label in step with its box, as for the From side.
        If txtToItemCode.Text = "" Then
            lbToItemDesc.Text = ""
        End If
    End Sub
End Class
