' Drives the transport document screen. Combo-box handlers fill the transport and factory contact
' panels through TransportObj, and three car-type rows lock or unlock their inputs and compute
' quantity × price amounts. The invoice lookup dialog loads the detail and summary grids for the
' chosen document. Save, Print, Finish and Cancel each check a permission in rGroupPermission
' before acting, and Save validates its fields in a fixed order, switching to the tab that holds
' the failing field. Document status moves through single-letter codes: printing turns N into P,
' finishing writes F, and cancelling writes C only from N or P.
Partial Public Class frmTransportView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the record of kind "T" for the code into a fresh Transport.Record, then copies its two
    ''' address lines (joined by one space), first contact and phone into the transport panel. Any
    ''' failure is shown in a message box titled with the method name.
    ''' </summary>
    Private Sub Show_Transport_Info(ByVal xCode As String)
        Try
            Dim iRec As New Transport.Record
            TransportObj.Get_Transport(iRec, "T", xCode)
            txtTransportAddress.Text = iRec.Addr1 & " " & iRec.Addr2
            txtTransportContact.Text = iRec.Contact1
            txtTransportTel.Text = iRec.Tel
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Transport_Info")
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup with kind "F", filling the factory panel. The phone and the tax branch are
    ''' appended only when the contact or tax ID text is non-empty, so a blank contact never shows a
    ''' lone phone label.
    ''' </summary>
    Private Sub Show_Factory_Info(ByVal xCode As String)
        Try
            Dim iRec As New Transport.Record
            TransportObj.Get_Transport(iRec, "F", xCode)
            txtFactoryAddress.Text = iRec.Addr1 & " " & iRec.Addr2
            txtFactoryContact.Text = iRec.Contact1
            If txtFactoryContact.Text.Length > 0 Then
                ' IIf evaluates both branches. An empty Tel adds only the five spaces; otherwise
                ' the phone label and the number follow.
                txtFactoryContact.Text &= "     " & IIf(iRec.Tel.Equals(""), "", "โทร. " & iRec.Tel)
            End If
            txtFactoryTaxID.Text = iRec.TaxID
            If txtFactoryTaxID.Text.Length > 0 Then
                ' A tax branch of "00000" is shown as the head-office label. Any other value, e.g.
                ' "00012", shows as the branch label followed by "00012".
                txtFactoryTaxID.Text &= "     " & IIf(iRec.TaxBranchID.Equals("00000"), "สำนักงานใหญ่", "สาขา " & iRec.TaxBranchID)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Factory_Info")
        End Try
    End Sub
    Private Sub cboTransport_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTransport.SelectedIndexChanged
        ' Selection changes are ignored until Loaded_ComboBox is True. A Nothing SelectedValue
        ' makes ToString throw, and the empty Catch leaves the panel unchanged.
        If Loaded_ComboBox = False Then Exit Sub
        Try
            Show_Transport_Info(cboTransport.SelectedValue.ToString)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 counts as no car type, so its quantity and price boxes are locked, and any other
    ''' choice unlocks them. cboCarType2 and cboCarType3 apply the same rule to their own rows.
    ''' </summary>
    Private Sub cboCarType1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCarType1.SelectedIndexChanged
        If Loaded_ComboBox = False Then Exit Sub
        Try
            ' Locking does not clear the existing quantity and price, so a previously computed
            ' amount stays displayed.
            If cboCarType1.SelectedIndex = 0 Then
                txtQty1.ReadOnly = True
                txtPrice1.ReadOnly = True
            Else
                txtQty1.ReadOnly = False
                txtPrice1.ReadOnly = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cboCarType2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCarType2.SelectedIndexChanged
        If Loaded_ComboBox = False Then Exit Sub
        Try
            If cboCarType2.SelectedIndex = 0 Then
                txtQty2.ReadOnly = True
                txtPrice2.ReadOnly = True
            Else
                txtQty2.ReadOnly = False
                txtPrice2.ReadOnly = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboCarType3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCarType3.SelectedIndexChanged
        If Loaded_ComboBox = False Then Exit Sub
        Try
            If cboCarType3.SelectedIndex = 0 Then
                txtQty3.ReadOnly = True
                txtPrice3.ReadOnly = True
            Else
                txtQty3.ReadOnly = False
                txtPrice3.ReadOnly = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgvDetail_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellClick
        Try
            ' Clicking a header cell gives RowIndex -1, which makes Item throw, and the empty
            ' Catch then skips both updates. The detail lookup uses the clicked row, while
            ' Show_Invoice_Info receives CurrentRow.
            Show_InvoiceDetail(dgvDetail.Item("ColDocNo", e.RowIndex).Value)
            Show_Invoice_Info(dgvDetail.CurrentRow)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgvDetail_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick

    End Sub
    Private Sub btnLookupInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        ' Index 0 of cboBranch counts as no branch, and the lookup dialog is given the branch
        ' code, so a branch must be chosen first.
        If cboBranch.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cboBranch.Focus()
            Exit Sub
        End If
        Try
            'Open Lookup invoice screen
            Dim frm As New frmLookupTransport
            ' Browse_Invoice and BranchCode are set before ShowDialog so the dialog has them when
            ' it opens.
            frm.Browse_Invoice = True
            frm.BranchCode = cboBranch.SelectedValue.ToString
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                'Refresh Data Grid
                Show_TransportDetail("3", frm.Selected_DocNo)
                Show_InvoiceDetail_Summary(frm.Selected_DocNo)
                TabControl1.SelectedIndex = 1
                System.Threading.Thread.Sleep(500)
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
        Finally
            ' Finally always returns to the first tab, whether the dialog was accepted, cancelled
            ' or raised an error.
            TabControl1.SelectedIndex = 0
        End Try
    End Sub
    Private Sub cboFactory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFactory.SelectedIndexChanged
        If Loaded_ComboBox = False Then Exit Sub
        Try
            ' Same Loaded_ComboBox gate as the transport combo; a Nothing SelectedValue throws and
            ' is swallowed.
            Show_Factory_Info(cboFactory.SelectedValue.ToString)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Ship time is required; an empty or all-space value sends focus back to the first tab.
        If String.IsNullOrEmpty(txtShipTime.Text.Trim) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            TabControl1.SelectedIndex = 0
            txtShipTime.Focus()
            Exit Sub
        End If
        Try
            ' Rows whose ColDocNo reads "Invoice" get only the note and ship time. Other rows also
            ' get the dtShipDate value passed through CV.StringDateEN.
            If dgvDetail.Item("ColDocNo", dgvDetail.CurrentRow.Index).Value.ToString.Equals("Invoice") Then
                With dgvDetail
                    .Rows(.CurrentRow.Index).Cells("ColNote").Value = Me.txtDetailNote.Text
                    .Rows(.CurrentRow.Index).Cells("ColShipTime").Value = Me.txtShipTime.Text
                End With
                ' The summary grid is written at dgvDetail's current row index, so both grids must
                ' list the same rows in the same order. A shorter summary grid makes Rows throw,
                ' and the empty Catch drops the rest of the update.
                With dgvDetailSummary
                    .Rows(dgvDetail.CurrentRow.Index).Cells("ColNote2").Value = Me.txtDetailNote.Text
                    .Rows(dgvDetail.CurrentRow.Index).Cells("ColShipTime2").Value = Me.txtShipTime.Text
                End With
            Else
                With dgvDetail
                    .Rows(.CurrentRow.Index).Cells("ColNote").Value = Me.txtDetailNote.Text
                    .Rows(.CurrentRow.Index).Cells("ColShipDate").Value = CV.StringDateEN(Me.dtShipDate.Value)
                    .Rows(.CurrentRow.Index).Cells("ColShipTime").Value = Me.txtShipTime.Text
                End With
                With dgvDetailSummary
                    .Rows(dgvDetail.CurrentRow.Index).Cells("ColNote2").Value = Me.txtDetailNote.Text
                    .Rows(dgvDetail.CurrentRow.Index).Cells("ColShipDate2").Value = CV.StringDateEN(Me.dtShipDate.Value)
                    .Rows(dgvDetail.CurrentRow.Index).Cells("ColShipTime2").Value = Me.txtShipTime.Text
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles TextChanged of both the quantity and the price box, so the amount is recomputed when
    ''' either changes. Example: values of 3 and 1250.5 give 3751.5, shown as "3,751.50" by the
    ''' "#,##0.00" format. The other two rows repeat this with their own boxes.
    ''' </summary>
    Private Sub txtQty1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty1.TextChanged, txtPrice1.TextChanged
        Try
            Dim xAmount As Double = 0
            xAmount = CV.Double(txtQty1.Text) * CV.Double(txtPrice1.Text)
            txtAmount1.Text = xAmount.ToString("#,##0.00")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtQty2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty2.TextChanged, txtPrice2.TextChanged
        Try
            Dim xAmount As Double = 0
            xAmount = CV.Double(txtQty2.Text) * CV.Double(txtPrice2.Text)
            txtAmount2.Text = xAmount.ToString("#,##0.00")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtQty3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty3.TextChanged, txtPrice3.TextChanged
        Try
            Dim xAmount As Double = 0
            xAmount = CV.Double(txtQty3.Text) * CV.Double(txtPrice3.Text)
            txtAmount3.Text = xAmount.ToString("#,##0.00")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Uses And, so saving is blocked only when neither Created nor Modified is allowed; either
        ' permission alone is enough.
        If Me.rGroupPermission.Created <> RecordPermission.Allow And Me.rGroupPermission.Modified <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        ' Checks stop at the first failure and switch to the tab holding the offending control:
        ' tab 2 for transport and car type, tab 0 for the detail grid and shipping, and tab 1 for
        ' factory and pickup time.
        If cboBranch.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cboBranch.Focus()
            Exit Sub
        End If
        If cboTransport.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            TabControl1.SelectedIndex = 2
            cboTransport.Focus()
            Exit Sub
        End If
        ' Only the first car type is mandatory; rows 2 and 3 may stay at index 0.
        If cboCarType1.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            TabControl1.SelectedIndex = 2
            cboCarType1.Focus()
            Exit Sub
        End If
        If dgvDetail.Rows.Count = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            TabControl1.SelectedIndex = 0
            Exit Sub
        End If
        ' A False result from Check_Pass_Shipping gets a distinct message and returns to the first
        ' tab.
        If Check_Pass_Shipping() = False Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid shipping data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            TabControl1.SelectedIndex = 0
            Exit Sub
        End If
        'Check Factory 
        If cboFactory.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            TabControl1.SelectedIndex = 1
            cboFactory.Focus()
            Exit Sub
        End If
        'Check Pickup Time
        If String.IsNullOrEmpty(txtPickupTime.Text) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            TabControl1.SelectedIndex = 1
            txtPickupTime.Focus()
            Exit Sub
        End If
        Try
            ' Answering No exits silently, and the screen keeps its unsaved edits.
            If MessageBox.Show("Do you want to save this document?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            ' On success, DocumentNo is taken from txtDocNo before Clear_Screen runs. Permissions,
            ' screen and header are then refreshed in that order.
            If Update_Transaction() = True Then
                New_Document = False
                DocumentNo = txtDocNo.Text
                Set_Permission()
                Clear_Screen()
                Show_TransportHeader()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the summary table, then refills it with the lookup query for a new document or the
    ''' stored query otherwise. It renumbers the seq column 1, 2, 3… in row order and binds the
    ''' table's DefaultView to the grid.
    ''' </summary>
    Private Sub Show_InvoiceDetail_Summary(ByVal xSelected_DocNo As String)
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Clear sits in its own Try so that a missing table, which makes Tables return
            ' Nothing, does not stop the fill.
            Try : dsData.Tables("InvoiceDetail_Summary").Clear() : Catch ex As Exception : End Try
            If Me.New_Document = True Then
                TransportObj.Select_InvoiceDetail_Summary_Lookup(dsData, xSelected_DocNo)
            Else
                TransportObj.Select_InvoiceDetail_Summary(dsData, xSelected_DocNo)
            End If
            Dim rowIndex As Integer = 1
            For Each dr As DataRow In dsData.Tables("InvoiceDetail_Summary").Rows
                dr("seq") = rowIndex : rowIndex += 1
                ' DoEvents on each row lets the window process messages while the wait cursor
                ' shows.
                Application.DoEvents()
            Next
            dgvInvoiceDetailSummary.DataSource = dsData.Tables("InvoiceDetail_Summary").DefaultView

        Catch ex As Exception
        Finally
            ' Restores the cursor even when the query fails.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Me.rGroupPermission.Printed <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If

        ' Printing needs the document already stored, checked by number through Exist_Document.
        If TransportObj.Exist_Document(txtDocNo.Text) = False Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please save the data before printing."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If MessageBox.Show("Do you want to print this document?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        'Update doc status 
        If rHeader.DocStatus.StartsWith("N") Then
            TransportObj.Update_Header_Status(DocumentNo, "P")
            Set_Permission()
            Clear_Screen()
            Show_TransportHeader()
        End If

        Dim rpt As New ReportUtility
        Try
            rpt.Report.Close()
            ' The report file is read from Report_New\Transport under the startup folder. The two
            ' sys_ parameters receive the Use_ flags, and the DocNo formula receives txtDocNo.Text
            ' passed through CSQ.
            rpt.Report.Load(Application.StartupPath & "\Report_New\Transport\Transport.rpt")
            rpt.Report.SetParameterValue("sys_Use_Print_Amphur_Province", Use_Print_Amphur_Province)
            rpt.Report.SetParameterValue("sys_Use_PrintPrefixAddress", Use_PrintPrefixAddress)

            rpt.Report.DataDefinition.FormulaFields("DocNo").Text = CSQ(txtDocNo.Text)
            rpt.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            rpt.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub btnFinished_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinished.Click
        ' Finishing needs the Approved permission and a finish time. The finish date and time are
        ' written before the status becomes F, and the form then closes.
        If Me.rGroupPermission.Approved <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        If String.IsNullOrEmpty(Me.txtFinishTime.Text) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtFinishTime.Focus()
            Exit Sub
        End If
        Try
            If MessageBox.Show("Do you want to finish this document?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            TransportObj.Update_Header_Finish(DocumentNo, CV.StringDateEN(dtFinishDate.Value), txtFinishTime.Text)
            TransportObj.Update_Header_Status(DocumentNo, "F")
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Finish_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Me.rGroupPermission.Deleted <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        Try
            ' Cancel is offered only for status N or P. Any other status, such as F or C, makes
            ' the click do nothing and shows no message.
            If rHeader.DocStatus.StartsWith("N") Or rHeader.DocStatus.StartsWith("P") Then
                If MessageBox.Show("Do you want to cancel this document?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                TransportObj.Update_Header_Status(DocumentNo, "C")
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps C, F and P to their labels; every other code, including N or an empty string, shows
    ''' "Normal". A Nothing code throws on Equals and is reported in a message box.
    ''' </summary>
    Private Sub Show_DocStatus(ByRef textboxDocStatus As TextBox, ByVal xDocStatus As String)
        Try
            If xDocStatus.Equals("C") Then
                textboxDocStatus.Text = "Cancel"
            ElseIf xDocStatus.Equals("F") Then
                textboxDocStatus.Text = "Finish"
            ElseIf xDocStatus.Equals("P") Then
                textboxDocStatus.Text = "Print"
            Else
                textboxDocStatus.Text = "Normal"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_DocStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_Customer_Address(ByRef textboxAddress As TextBox, ByVal xCustNo As String)
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Customer_Address", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

End Class
