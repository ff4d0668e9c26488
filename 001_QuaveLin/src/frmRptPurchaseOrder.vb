' Lists purchase orders dated within the two date pickers in a grid and previews a status report
' for the order chosen there. Loading the form and each change to either date reload the grid
' through ShowAllDocument, which preselects the first row's order number, status, supplier and
' warehouse into form fields. Clicking a grid row overwrites those fields. PrintPORpt then passes
' them, with the date range and the RptName title, as parameters to a report file loaded from the
' application folder, and previews it.
Imports System.Data

Public Class frmRptPurchaseOrder

    Private PoObj As New PurchaseOrder
    Private dsData As DataSet

    Private ReportObj As New ReportUtility
    Private _rptname As String
    Private strFromDate, strToDate, _PoNo, _Status, _strSuplier As String
    Dim strWhare, _Supplier, _Warehouse As String

    ''' <summary>
    ''' Title text sent to the report as both a parameter and the GetTitle formula, so a caller sets
    ''' it before the form is shown.
    ''' </summary>
    Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal Value As String)
            _rptname = Value
        End Set
    End Property


    Private Sub frmRptPurchaseOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Set_Language(Me)

        ShowAllDocument()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clears the selection fields first, so an empty date range leaves every report parameter as
    ''' an empty string rather than the previous order's values.
    ''' </summary>
    Private Sub ShowAllDocument()
        Try
            _PoNo = ""
            _Status = ""
            _Supplier = ""
            _Warehouse = ""
            strFromDate = ConvertDateFormat(dtpFromDate.Value)
            strToDate = ConvertDateFormat(dtpToDate.Value)

            dsData = New DataSet
            PoObj.GetPODocument(dsData, strFromDate, strToDate)
            ' Preselects the first row so Preview works without a click; with no rows the fields
            ' stay empty.
            If dsData.Tables(0).Rows.Count > 0 Then
                _PoNo = dsData.Tables(0).Rows(0)("PoNo")
                _Status = dsData.Tables(0).Rows(0)("DocStatus")
                _Supplier = dsData.Tables(0).Rows(0)("SuppCode")
                _Warehouse = dsData.Tables(0).Rows(0)("VanNo")
            End If
            dgvPO.DataSource = dsData.Tables(0)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error !!!")
        End Try

    End Sub

    ''' <summary>
    ''' Both pickers share this handler, so changing either date reloads the grid and resets the
    ''' selection.
    ''' </summary>
    Private Sub dtpFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFromDate.ValueChanged, dtpToDate.ValueChanged
        ShowAllDocument()
    End Sub

    Private Sub dgvPO_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvPO.CellMouseUp
        Try
            If e.RowIndex <> -1 Then
                With dgvPO
                    ' These column positions follow the column order of the table from
                    ' GetPODocument; reordering that query shifts which value lands in each field.
                    _PoNo = .Rows(e.RowIndex).Cells(0).Value.ToString
                    _Status = .Rows(e.RowIndex).Cells(2).Value.ToString
                    _Supplier = .Rows(e.RowIndex).Cells(3).Value.ToString
                    _Warehouse = .Rows(e.RowIndex).Cells(4).Value.ToString
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ผิดพลาด...")
        End Try
    End Sub

    Private Sub PrintPORpt(ByVal Preview As Boolean)
        Try

            Dim strDate As String
            ' Known statuses pass through unchanged; any other value, including an empty one,
            ' becomes "Completed" before it reaches the report.
            Select Case _Status
                Case "Normal"
                    _Status = "Normal"
                Case "Approved"
                    _Status = "Approved"
                Case "Pending"
                    _Status = "Pending"
                Case "Canceled"
                    _Status = "Canceled"
                Case "Finished"
                    _Status = "Finished"
                Case Else
                    _Status = "Completed"
            End Select

            ' Closing the report first lets the same report object load the file again on every
            ' preview.
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\Report_New\PurchaseOrder\rptPurchaseOrderStatus.rpt")

            ReportObj.Report.SetParameterValue("strRptName", RptName)
            ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(RptName)

            strDate = ConvertDateFormat(dtpFromDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(strDate)

            strDate = ConvertDateFormat(dtpToDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(strDate)
            ReportObj.Report.SetParameterValue("strPONo", _PoNo)
            ReportObj.Report.SetParameterValue("strDocStatus", _Status)
            ReportObj.Report.SetParameterValue("strSupplier", _Supplier)
            ReportObj.Report.SetParameterValue("strWarehouse", _Warehouse)

            ' The connection is set after the parameters and before the preview, so the report
            ' queries the configured report server with those values.
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportObj.PreviewReport()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintPORpt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        PrintPORpt(True)

    End Sub

    Private Sub dgvPO_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPO.RowLeave
        Try
            ' Only the order number is refreshed here; status, supplier and warehouse keep the
            ' values from the last click.
            If e.RowIndex <> -1 Then
                With dgvPO
                    _PoNo = .Rows(e.RowIndex).Cells(0).Value.ToString
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ผิดพลาด...")
        End Try
    End Sub

    Private Sub dgvPO_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPO.DoubleClick
        ' Double-clicking previews only while the Preview button is enabled.
        If btnPreview.Enabled = True Then btnPreview.PerformClick()
    End Sub


    Private Sub dgvPO_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPO.CellContentClick

    End Sub

    Dim xCol As DataColumn
End Class
