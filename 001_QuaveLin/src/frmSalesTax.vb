''' <summary>
''' Previews a sales tax report for a chosen start date. Preview_SalesTax closes whatever the shared
''' ReportUtility last loaded, loads the report file from the application folder, and sets the
''' FromDate formula. It then sets Chk_CN to "Y", connects to the report database and opens the
''' preview. Formula and parameter values are set only after Load, since loading replaces them. Any
''' failure shows an error box.
''' </summary>
Public Class frmSalesTax
    Dim ReportObj As New ReportUtility


    Private Sub frmSalesTax_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Set_Language(Me)
    End Sub

#Region "BUTTON"
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Preview_SalesTax()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
#End Region
    Private Sub Preview_SalesTax()
        Try
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\" & "SalesTax_New_PCG.rpt")

            Dim V_FromDate As String = ConvertDateFormat(Me.DTPFromDate.Value)

            ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(V_FromDate)

            ReportObj.Report.SetParameterValue("Chk_CN", "Y")
            ReportObj.SetConnection(LANRERO.Use_ReportDatabaseName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Preview_SalesTax", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



End Class
