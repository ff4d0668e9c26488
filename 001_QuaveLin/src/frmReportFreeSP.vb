''' <summary>
''' A form for choosing a date range and a target code, then showing a report built from them. The
''' report file is picked by the name set through ReportName. The lookup button fills in the target
''' code and its description from a dialog. Preview and print both call Print_Report, which loads
''' the report, sets its formula fields and connection, and then previews it. Preview needs a target
''' code that isn't blank, but print does not check for one.
''' </summary>
Public Class frmReportFreeSP

    Private _reportname As String = ""

    ''' <summary>
    ''' Set this before Print_Report runs. Only "FREESPECIAL_BY_DATE" (any letter case, because of
    ''' ToUpper) loads a report file.
    ''' </summary>
    Friend WriteOnly Property ReportName() As String
        Set(ByVal value As String)
            _reportname = value
        End Set
    End Property

    Private ReportUTLObj As New ReportUtility
    Private FreeSPTargetObj As New FreeSPTarget

    Private Sub frmReportFreeSP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Trim makes a code of only spaces count as blank, so the warning shows and no report is
        ' built.
        If txtPromTargetCode.Text.Trim = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid target."), "TargetCode", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The button stays disabled while the report is built, and Finally turns it back on even
        ' if an exception is thrown.
        btnPreview.Enabled = False

        Try
            Call Print_Report(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPreview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnPreview.Enabled = True
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        btnPreview.Enabled = False
        Try
            Call Print_Report(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPrint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnPreview.Enabled = True
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        btnPreview.Enabled = False
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cancel_Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnPreview.Enabled = True
        End Try
    End Sub

    Private Function Print_Report(ByVal xPreview As Boolean) As Boolean
        Dim SQLStr As String = ""

        Try
            With ReportUTLObj
                ' Closing first releases the report loaded by an earlier call, so each run starts
                ' from the file again.
                .Report.Close()

                ' For any other name no file is loaded after Close, but the formula and connection
                ' steps below still run.
                Select Case _reportname.ToUpper

                    Case "FREESPECIAL_BY_DATE"
                        .Report.Load(Application.StartupPath & "\REPORT\FreeSP\FreeSPByDate.rpt")

                End Select

                ' Each date is formatted by DataModule, then passed through mFunction.CSQ, before
                ' it becomes the text of a formula field.
                SQLStr = DataModule.ConvertDateFormat(DTPFromDate.Value)
                .Report.DataDefinition.FormulaFields("FromDate").Text = mFunction.CSQ(SQLStr)
                SQLStr = DataModule.ConvertDateFormat(DTPToDate.Value)
                .Report.DataDefinition.FormulaFields("ToDate").Text = mFunction.CSQ(SQLStr)
                .Report.DataDefinition.FormulaFields("TargetCode").Text = mFunction.CSQ(txtPromTargetCode.Text.Trim)
                .Report.DataDefinition.FormulaFields("GetTitle").Text = mFunction.CSQ(XpCaption1.Text)

                ' The connection uses the report server and database settings from LANRERO. It is
                ' set after the formulas and before the preview.
                .SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, _
                               LANRERO.DB_UID, LANRERO.DB_PWD)
                .PreviewReport()
            End With

            ' The click handlers ignore this result, because errors are already shown in the Catch
            ' below.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub btnLookupTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupTarget.Click
        Try
            Dim frm As New frmLookupFreeSPTarget

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtPromTargetCode.Text = frm.TargetCode
                ' The description is looked up again by the chosen code, not taken from the
                ' dialog.
                lblPromTargetDesc.Text = FreeSPTargetObj.Get_TargetDesc(frm.TargetCode)

                txtPromTargetCode.Focus()
            End If

            ' The dialog is released only after its TargetCode has been read above.
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
