' Manages the salesman setup form: lookups fill the sales, van and warehouse fields, Enter
' handlers keep each masked document-number box in step with its format text, and btnSave_Click
' validates and then writes. Saving runs one way: btnSave_Click checks sales number, manager,
' branch, van or warehouse, password, duplicate van, checking_Empty_Document and the salesman
' licence count in that order, then calls Save_SalesData, which copies the controls into SalesRec
' and adds or edits depending on _newrow. Save_EmployeeData runs only after a successful sales
' save and writes company and branch onto EmpRec. IsModified is set by the lookups and check boxes
' and cleared after a save, while gUpdateStatus and DialogResult report to the opener whether the
' record was saved or the form was cancelled.
Imports System.Windows.Forms.VisualStyles
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Object

Partial Public Class frmEntrySales_new
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the form's fields into the shared SalesRec and writes it, adding when _newrow is set
    ''' and editing otherwise. Exceptions are caught and shown here, so the caller only ever sees
    ''' False on failure, never the exception itself.
    ''' </summary>
    Private Function Save_SalesData() As Boolean
        Dim result As Boolean
        Try
            With SalesRec
                .SalesNo = txtSalesNo.Text
                .SalesName = lblSalesName.Text
                ' A sales number beginning with "X" is its own supervisor, e.g. "X015" gives SupNo
                ' "X015"; any other number takes the manager number already held in EmpRec.
                If .SalesNo.StartsWith("X") Then
                    .SupNo = .SalesNo
                Else
                    .SupNo = EmpRec.ManagerNo
                End If

                .CompanyID = lblCompanyID.Text
                .BranchCode = lblBranchCode.Text

                ' With no van the van number is stored as the fixed "000"; the warehouse code
                ' comes from txtWHCode in both branches, filled either by the warehouse lookup or
                ' from the chosen van.
                If chbNoVan.Checked Then
                    .VanNo = "000"
                    .WhsCode = txtWHCode.Text
                Else
                    .VanNo = txtVanNo.Text
                    .WhsCode = txtWHCode.Text
                End If

                .PaymentCode = txtPaymentCode.Text
                ' The order type is stored as the combo's displayed text, not a bound value.
                .OrderType = ComboOrderType.Text

                ' Only txtPassword is stored; btnSave_Click has already checked that it matches
                ' the confirmation box after trimming.
                .Passwd = txtPassword.Text

                .OrderFormat = txtOrderFormat.Text
                .OrderNo = ctxtOrderNo.Text

                .RefundFormat = txtRefundFormat.Text
                .RefundNo = ctxtRefundNo.Text

                .ReqFormat = txtReqFormat.Text
                .ReqNo = ctxtReqNo.Text

                .CountFormat = txtCountFormat.Text
                .CountNo = ctxtCountNo.Text

                .RewardFormat = txtRewardFormat.Text
                .RewardNo = ctxtRewardNo.Text

                .PaymentFormat = txtPaymentFormat.Text
                .PaymentNo = ctxtPaymentNo.Text
                .POrderFormat = txtPOrderFormat.Text
                .POrderNo = ctxtPOrderNo.Text

                .BuyBottleFormat = txtBuyBottleFormat.Text
                .BuyBottleNo = ctxtBuyBottleNo.Text

                .CaseInsuranceFormat = txtCaseInsuranceFormat.Text
                .CaseInsuranceNo = ctxtCaseInsuranceNo.Text

                .CaseRefundFormat = txtCaseRefundFormat.Text
                .CaseRefundNo = ctxtCaseRefundNo.Text

                .TempInvFormat = txtTempInvFormat.Text
                .TempInvNo = ctxtTempInvNo.Text
                ' From the transfer fields on, format and number texts are trimmed before saving,
                ' while the fields above are stored exactly as typed.
                .TransferFormat = txtTransferFormat.Text.Trim
                .TransferNo = ctxtTransferNo.Text.Trim

                .ItemDisc = CV.Bit(chkItemDisc.Checked)

                .GroupDisc = CV.Bit(chkGroupDisc.Checked)
                .CustDisc = CV.Bit(chkCustDisc.Checked)
                .ShopTypeDisc = CV.Bit(chkShopTypeDisc.Checked)

                .UseGPS = CV.Bit(chkUseGPS.Checked)
                .UseRePrint = CV.Bit(chbUseRePrint.Checked)
                ' The Sales table has no re-print column: ItemDisc holds it, and Sales reads
                ' UseRePrint back from ItemDisc.
                .ItemDisc = .UseRePrint

                .InvoiceTBFormat = txtInvoiceTBFormat.Text.Trim
                .InvoiceTBNo = ctxtInvoiceTBNo.Text.Trim

                .InvCRTBFormat = txtInvCRTBFormat.Text.Trim
                .InvCRTBNo = ctxtInvCRTBNo.Text.Trim

                .ReturnTBFormat = txtReturnTBFormat.Text.Trim
                .ReturnTBNo = ctxtReturnTBNo.Text.Trim

                .ExchangeFormat = txtExchangeFormat.Text.Trim
                .ExchangeNo = ctxtExchangeNo.Text.Trim

                .CustStockFormat = txtCustStockFormat.Text.Trim
                .CustStockNo = ctxtCustStockNo.Text.Trim

                .SurveyFormat = txtSurveyFormat.Text.Trim
                .SurveyNo = ctxtSurveyNo.Text.Trim

                .PaymentTBFormat = txtPaymentTBFormat.Text.Trim
                .PaymentTBNo = ctxtPaymentTBNo.Text.Trim

                .BillingFormat = txtBillingFormat.Text.Trim
                .BillingNo = ctxtBillingNo.Text.Trim
                .BillingTBFormat = txtBillingTBFormat.Text.Trim
                .BillingTBNo = ctxtBillingTBNo.Text.Trim

                .SalesInvoiceFormat = txtSalesInvoiceFormat.Text.Trim
                .SalesInvoiceNo = ctxtSalesInvoiceNo.Text.Trim
                .PriceRequest = CV.Bit(chbPriceRequest.Checked)

                .Active = CV.Bit(chbActive.Checked)

                ' Index 0 is treated as no product group and stored as an empty string; any other
                ' selection stores the bound SelectedValue as text.
                If cboProductGroup.SelectedIndex <> 0 Then
                    .GroupCode = cboProductGroup.SelectedValue.ToString
                Else
                    .GroupCode = ""
                End If
                .GPSAutoApproved = CV.Bit(chbGPSAutoApproved.Checked)

                ' The add or edit is taken as successful when the call returns above 0. A 0 or -1
                ' return or any exception yields False.
                If _newrow Then
                    result = (SalesObj.AddSales(SalesRec) > 0)
                Else
                    result = (SalesObj.EditSales(SalesRec) > 0)
                End If
            End With

        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Save_SalesData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Only the company and branch shown on the form are copied onto EmpRec. For a new row nothing
    ''' is written and True is returned; for an existing row the result of Update_Employee is
    ''' returned. On an exception the message is shown and result keeps its default False.
    ''' </summary>
    Private Function Save_EmployeeData() As Boolean
        Dim result As Boolean
        Try
            With EmpRec
                .CompanyID = lblCompanyID.Text
                .BranchCode = lblBranchCode.Text
            End With

            If _newrow Then
                result = True
            Else
                result = EmployeeObj.Update_Employee(EmpRec)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_EmployeeData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Creates a placeholder one-time customer tied to the salesman, named "New", with cash pay
    ''' type and blank address, contact, tax and location fields.
    ''' </summary>
    Private Function Save_Customer_OneTime() As Boolean
        Dim result As Boolean = False

        Dim nLen As Integer
        Dim s_cust_No As String = ""

        Try
            Dim cust As New Customer
            Dim rec As New Customer.CustomerType

            ' Returns False without saving when a one-time customer already exists for the trimmed
            ' sales number; the second check below does the same for the derived customer number.
            If cust.Exist_Customer_OneTime(txtSalesNo.Text.Trim) Then Exit Function
            nLen = cust.GetMaximumCustNo

            ' The customer number is the untrimmed sales number cut or padded to the length from
            ' GetMaximumCustNo. With nLen 4, "S12345" becomes "S123"; with nLen 5, "S12" becomes
            ' "S1200", the loop running for i = 3 and 4 to append two zeros.
            If nLen <= Len(txtSalesNo.Text) Then
                s_cust_No = txtSalesNo.Text.ToString.Substring(0, nLen)
            Else
                s_cust_No = txtSalesNo.Text
                For i As Integer = txtSalesNo.Text.Length To nLen - 1
                    s_cust_No &= "0"
                Next
            End If
            If cust.Exist_Customer_OneTime(s_cust_No) Then Exit Function

            With rec
                .CustNo = s_cust_No
                .CustName = "New"
                ' The group code is the trimmed sales number followed by "01", e.g. "S12" gives
                ' "S1201".
                .GroupCode = txtSalesNo.Text.Trim & "01"
                .ShopTypeCode = cust.Get_ShopTypeCode_1()
                .Addr1 = ""
                .Addr2 = ""
                .Tumbol = ""
                .AmphurCode = ""
                .ProvCode = ""
                .Postcode = ""
                .Phone = ""
                .Contact1 = ""
                .Contact2 = ""
                .PayType = "CA"
                .BusinessType = "VS"
                .Value1 = ""
                .Value2 = ""
                .Value3 = ""
                .CompanyID = lblCompanyID.Text.Trim
                .BranchCode = lblBranchCode.Text.Trim
                .TaxID = ""
                .TaxBranchID = ""
                .Latitude = ""
                .Longtitude = ""
                .Status = "1"
                .OneTime = 1

                result = cust.Save_Customer_OneTime(rec)
            End With

        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Save_Customer_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Opens the employee picker limited to sales staff at position level 1; on OK both _salesno
    ''' and the sales number box take the chosen code.
    ''' </summary>
    Private Sub btnBrowseSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseSales.Click
        Try
            Dim positiontype As Short = 1
            Dim LookupSales As New frmSelectEmployee
            LookupSales.ForSales = True
            LookupSales.PositionLevel = positiontype

            If LookupSales.ShowDialog = Windows.Forms.DialogResult.OK Then
                _salesno = LookupSales.EmployeeCode
                txtSalesNo.Text = LookupSales.EmployeeCode
                ' The name is looked up only for a non-blank code, but Show_EmployeeData runs in
                ' either case.
                If txtSalesNo.Text.Trim <> "" Then
                    lblSalesName.Text = EmployeeObj.Get_EmployeeName(txtSalesNo.Text)
                End If
                Show_EmployeeData()
            End If

            ' The picker is disposed whichever button closed it.
            LookupSales.Dispose()
            LookupSales.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnVanLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVanLookup.Click
        Try
            ' The van picker is filtered to the branch shown on the form.
            Dim LookupWH As New frmLookupVan(True)
            LookupWH.BranchCodeFilter = lblBranchCode.Text
            If LookupWH.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtVanNo.Text = LookupWH.VanNo

                If txtVanNo.TextLength > 0 Then
                    lblVanDesc.Text = VanObj.GetVanDesc(txtVanNo.Text)
                    ' The warehouse code is taken from the chosen van, and its description is read
                    ' through the same GetVanDesc call used for the van. The Tab sent by SendKeys
                    ' moves focus on as if the user had pressed it.
                    txtWHCode.Text = VanObj.Get_WarehouseCode_ByVan(txtVanNo.Text)
                    lblWHDesc.Text = VanObj.GetVanDesc(txtWHCode.Text)
                    SendKeys.Send("{TAB}")
                End If
                ' IsModified is set on any OK result, even when the returned van number is empty.
                IsModified = True
            End If
            LookupWH.Dispose()
            LookupWH.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnVanLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtVanNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVanNo.KeyDown
        ' F2 opens the same van lookup as the button; setting Handled keeps the key from being
        ' processed further by the text box.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnVanLookup_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtVanNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVanNo.KeyPress
        ' Character code 13 is Enter. The van's branch is compared with the form's branch ignoring
        ' case; on a mismatch the box is cleared and refocused, otherwise only the van description
        ' is refreshed, not the warehouse fields.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If txtVanNo.TextLength > 0 Then
                If (VanObj.GetBranchCodeByVanNO(txtVanNo.Text).ToUpper <> lblBranchCode.Text.ToUpper) Then
                    Dim msg As String = "The van no. is not correct, or it is not in this branch."
                    MessageAlert.Show_NoHeader(Get_Language(msg), "VanNo", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    txtVanNo.Text = ""
                    txtVanNo.Focus()
                Else
                    lblVanDesc.Text = VanObj.GetVanDesc(txtVanNo.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each masked number box takes its edit mask from its format text box when it gets focus. If
    ''' the format has changed since the mask was last set, the mask is replaced and the value
    ''' cleared, so a number typed under the old format is discarded; with an unchanged format the
    ''' value is kept. The Enter handlers below follow the same pattern for their own pairs.
    ''' </summary>
    Private Sub ctxtOrderNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtOrderNo.Enter
        If txtOrderFormat.Text <> ctxtOrderNo.EditMask Then
            ctxtOrderNo.EditMask = txtOrderFormat.Text
            ctxtOrderNo.Value = ""
        End If
    End Sub

    Private Sub ctxtRefundNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtRefundNo.Enter
        If txtRefundFormat.Text <> ctxtRefundNo.EditMask Then
            ctxtRefundNo.EditMask = txtRefundFormat.Text
            ctxtRefundNo.Value = ""
        End If
    End Sub

    Private Sub ctxtReqNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtReqNo.Enter
        If txtReqFormat.Text <> ctxtReqNo.EditMask Then
            ctxtReqNo.EditMask = txtReqFormat.Text
            ctxtReqNo.Value = ""
        End If
    End Sub
    Private Sub ctxtCountNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCountNo.Enter
        If txtCountFormat.Text <> ctxtCountNo.EditMask Then
            ctxtCountNo.EditMask = txtCountFormat.Text
            ctxtCountNo.Value = ""
        End If
    End Sub
    Private Sub ctxtRewardNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtRewardNo.Enter
        If txtRewardFormat.Text <> ctxtRewardNo.EditMask Then
            ctxtRewardNo.EditMask = txtRewardFormat.Text
            ctxtRewardNo.Value = ""
        End If
    End Sub
    Private Sub ctxtPaymentNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtPaymentNo.Enter
        If txtPaymentFormat.Text <> ctxtPaymentNo.EditMask Then
            ctxtPaymentNo.EditMask = txtPaymentFormat.Text
            ctxtPaymentNo.Value = ""
        End If
    End Sub
    Private Sub ctxtPOrderNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtPOrderNo.Enter
        If txtPOrderFormat.Text <> ctxtPOrderNo.EditMask Then
            ctxtPOrderNo.EditMask = txtPOrderFormat.Text
            ctxtPOrderNo.Value = ""
        End If
    End Sub
    Private Sub ctxtBuyBottleNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtBuyBottleNo.Enter
        If txtBuyBottleFormat.Text <> ctxtBuyBottleNo.EditMask Then
            ctxtBuyBottleNo.EditMask = txtBuyBottleFormat.Text
            ctxtBuyBottleNo.Value = ""
        End If
    End Sub
    Private Sub ctxtCaseInsuranceNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCaseInsuranceNo.Enter
        If txtCaseInsuranceFormat.Text <> ctxtCaseInsuranceNo.EditMask Then
            ctxtCaseInsuranceNo.EditMask = txtCaseInsuranceFormat.Text
            ctxtCaseInsuranceNo.Value = ""
        End If
    End Sub
    Private Sub ctxtCaseRefundNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCaseRefundNo.Enter
        If txtCaseRefundFormat.Text <> ctxtCaseRefundNo.EditMask Then
            ctxtCaseRefundNo.EditMask = txtCaseRefundFormat.Text
            ctxtCaseRefundNo.Value = ""
        End If
    End Sub
    Private Sub ctxtTempInvNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtTempInvNo.Enter
        If txtTempInvFormat.Text <> ctxtTempInvNo.EditMask Then
            ctxtTempInvNo.EditMask = txtTempInvFormat.Text
            ctxtTempInvNo.Value = ""
        End If
    End Sub
    ''' <summary>
    ''' Same mask sync for the transfer pair; Save_SalesData stores both of these trimmed, but the
    ''' comparison here uses the untrimmed format text.
    ''' </summary>
    Private Sub ctxtTransferNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtTransferNo.Enter
        If txtTransferFormat.Text <> ctxtTransferNo.EditMask Then
            ctxtTransferNo.EditMask = txtTransferFormat.Text
            ctxtTransferNo.Value = ""
        End If
    End Sub
    Private Sub ctxtPaymentTBNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtPaymentTBNo.Enter
        If txtPaymentTBFormat.Text <> ctxtPaymentTBNo.EditMask Then
            ctxtPaymentTBNo.EditMask = txtPaymentTBFormat.Text
            ctxtPaymentTBNo.Value = ""
        End If
    End Sub
    Private Sub ctxtBillingNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtBillingNo.Enter
        If txtBillingFormat.Text <> ctxtBillingNo.EditMask Then
            ctxtBillingNo.EditMask = txtBillingFormat.Text
            ctxtBillingNo.Value = ""
        End If
    End Sub

    Private Sub ctxtBillingTBNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtBillingTBNo.Enter
        If txtBillingTBFormat.Text <> ctxtBillingTBNo.EditMask Then
            ctxtBillingTBNo.EditMask = txtBillingTBFormat.Text
            ctxtBillingTBNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Validates in a fixed order and stops at the first failure, each failure showing its own
    ''' message; the write runs only after every check passes and checking_Empty_Document returns
    ''' True, otherwise this method ends without saving.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim b_Over_License As Boolean
        Dim ErrMsg As String

        ' The sales, manager and branch checks each need both a code and a displayed name; they
        ' show the same message, with a caption naming the failing field.
        If txtSalesNo.Text = "" OrElse lblSalesName.Text = "" Then
            ErrMsg = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(ErrMsg), "SalesNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
        Else
            If lblManagerNo.Text = "" OrElse lblManagerName.Text = "" Then
                ErrMsg = "Invalid data."
                MessageAlert.Show_NoHeader(Get_Language(ErrMsg), "Manager", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Else
                If lblBranchCode.Text = "" OrElse lblBranchName.Text = "" Then
                    ErrMsg = "Invalid data."
                    MessageAlert.Show_NoHeader(Get_Language(ErrMsg), "Branch", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Else
                    ' With no van only a warehouse code is required; with a van, the number must
                    ' be non-empty and, unless it is "000", pass IsVanNo_Match_Branch.
                    If chbNoVan.Checked = True Then
                        If txtWHCode.Text.Trim = "" Then
                            ErrMsg = "Invalid data."
                            MessageAlert.Show_NoHeader(Get_Language(ErrMsg), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    Else
                        If txtVanNo.Text.Trim = "" Then
                            ErrMsg = "Invalid data."
                            MessageAlert.Show_NoHeader(Get_Language(ErrMsg), "Van", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        Else
                            If txtVanNo.Text <> "000" Then
                                If Not SalesObj.IsVanNo_Match_Branch(txtVanNo.Text, lblBranchCode.Text) Then
                                    ErrMsg = "Invalid data."
                                    MessageAlert.Show_NoHeader(Get_Language(ErrMsg), "Van", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                    Exit Sub
                                End If
                            End If
                        End If

                        ' This case-insensitive branch comparison runs for every van number, "000"
                        ' included, so "000" passes only when GetBranchCodeByVanNO returns the
                        ' form's branch for it.
                        If VanObj.GetBranchCodeByVanNO(txtVanNo.Text.Trim).ToUpper <> lblBranchCode.Text.ToUpper Then
                            ErrMsg = "The van no. is not correct, or it is not in this branch."
                            MessageAlert.Show_NoHeader(Get_Language_ExactData(ErrMsg), "VanNo", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            txtVanNo.Focus()
                            Exit Sub
                        End If
                    End If

                    ' Password and confirmation are compared after trimming both, so values that
                    ' differ only in surrounding spaces count as matching.
                    If txtPassword.Text.Trim <> txtConfirmPassword.Text.Trim Then
                        ErrMsg = "Invalid data."
                        MessageAlert.Show_NoHeader(Get_Language(ErrMsg), "Password", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Else
                        ' For a real van (not "000"), IsDuplicate_Van gets both the van and the
                        ' current sales number, and any count above 0 blocks the save.
                        If chbNoVan.Checked = False AndAlso txtVanNo.TextLength > 0 And txtVanNo.Text <> "000" Then
                            If SalesObj.IsDuplicate_Van(txtVanNo.Text, txtSalesNo.Text) > 0 Then
                                ErrMsg = "This VanNo was selected by other salesman"
                                MessageAlert.Show_NoHeader(Get_Language_ExactData(ErrMsg) + vbNewLine + Get_Language("Please change."), "VanNo", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                txtVanNo.Focus()
                                Exit Sub
                            End If
                        End If

                        If checking_Empty_Document() Then
                            ' The licence test counts this salesman as one more: with a count of 9
                            ' and Use_Salesman_License 10, 9 + 1 = 10 is not over; with a count of
                            ' 10, 11 > 10 sets b_Over_License.
                            If (SalesObj.Get_Count_Sales_License(txtSalesNo.Text.Trim()) + 1) > LANRERO.Use_Salesman_License Then b_Over_License = True

                            ' Over the licence, an active salesman cannot be saved, while an
                            ' inactive one only gets a warning and the save continues.
                            If chbActive.Checked Then
                                If b_Over_License Then
                                    ErrMsg = "The number of active salesman is over the license."

                                    MessageAlert.Show_NoHeader(Get_Language_ExactData(ErrMsg), "Stop", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                    Exit Sub
                                End If
                            Else
                                If b_Over_License Then
                                    ErrMsg = "The number of active salesman is over the license."
                                    MessageAlert.Show_NoHeader(Get_Language_ExactData(ErrMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                End If
                            End If

                            Try
                                ' Save_EmployeeData runs only after the sales save succeeds, and
                                ' its result is not used; the success message and closing depend
                                ' only on Save_SalesData.
                                Dim result As Boolean = Save_SalesData()
                                If result = True Then
                                    Save_EmployeeData()

                                End If
                                If result = True Then
                                    ' On success the sales number is published through _salesno
                                    ' and gCriteria, gUpdateStatus is set to COMPLETE, and setting
                                    ' DialogResult to OK closes the form when it was opened with
                                    ' ShowDialog.
                                    _salesno = txtSalesNo.Text
                                    gCriteria = txtSalesNo.Text
                                    gUpdateStatus = UpdateRecord.COMPLETE
                                    ErrMsg = "The data have been successfully saved."
                                    MessageAlert.Show_NoHeader(Get_Language_ExactData(ErrMsg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                    IsModified = False
                                    Me.DialogResult = Windows.Forms.DialogResult.OK
                                Else
                                    txtSalesNo.Focus()
                                End If

                            Catch ex As Exception
                                ' Failures inside Save_SalesData are already shown there and
                                ' arrive as a False result; focus returns to the sales number in
                                ' both failure paths.
                                MessageBox.Show("Could not save sales!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                txtSalesNo.Focus()
                            End Try
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancelling sets gUpdateStatus to CANCEL and DialogResult to Cancel, which closes a modal
        ' form without saving.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub ctxtPaymentNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtPaymentNo.TextChanged

    End Sub


    ''' <summary>
    ''' Same mask sync as ctxtOrderNo_Enter, for the invoice TB pair.
    ''' </summary>
    Private Sub ctxtInvoiceTBNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtInvoiceTBNo.Enter
        If txtInvoiceTBFormat.Text <> ctxtInvoiceTBNo.EditMask Then
            ctxtInvoiceTBNo.EditMask = txtInvoiceTBFormat.Text
            ctxtInvoiceTBNo.Value = ""
        End If
    End Sub

    Private Sub ctxtInvCRTBNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtInvCRTBNo.Enter
        If txtInvCRTBFormat.Text <> ctxtInvCRTBNo.EditMask Then
            ctxtInvCRTBNo.EditMask = txtInvCRTBFormat.Text
            ctxtInvCRTBNo.Value = ""
        End If
    End Sub

    Private Sub ctxtReturnTBNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtReturnTBNo.Enter
        If txtReturnTBFormat.Text <> ctxtReturnTBNo.EditMask Then
            ctxtReturnTBNo.EditMask = txtReturnTBFormat.Text
            ctxtReturnTBNo.Value = ""
        End If
    End Sub

    Private Sub ctxtExchangeNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtExchangeNo.Enter
        If txtExchangeFormat.Text <> ctxtExchangeNo.EditMask Then
            ctxtExchangeNo.EditMask = txtExchangeFormat.Text
            ctxtExchangeNo.Value = ""
        End If
    End Sub

    Private Sub ComboOrderType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboOrderType.SelectedIndexChanged
        ' Changing the order type marks the form modified.
        IsModified = True
    End Sub

    ''' <summary>
    ''' One handler for eight check boxes marks the form modified; chbNoVan and chbGPSAutoApproved
    ''' are not among them.
    ''' </summary>
    Private Sub chkUseGPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItemDisc.CheckedChanged, chkGroupDisc.CheckedChanged, chkCustDisc.CheckedChanged, chkShopTypeDisc.CheckedChanged, chkUseGPS.CheckedChanged, chbUseRePrint.CheckedChanged, chbPriceRequest.CheckedChanged, chbActive.CheckedChanged
        IsModified = True
    End Sub

    Private Sub ctxtCustStockNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCustStockNo.Enter
        If txtCustStockFormat.Text <> ctxtCustStockNo.EditMask Then
            ctxtCustStockNo.EditMask = txtCustStockFormat.Text
            ctxtCustStockNo.Value = ""
        End If
    End Sub
    Private Sub ctxtCustStockNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCustStockNo.TextChanged

    End Sub

    Private Sub ctxtSurveyNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtSurveyNo.Enter
        If txtSurveyFormat.Text <> ctxtSurveyNo.EditMask Then
            ctxtSurveyNo.EditMask = txtSurveyFormat.Text
            ctxtSurveyNo.Value = ""
        End If
    End Sub

    Private Sub ctxtSurveyNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtSurveyNo.TextChanged

    End Sub

    Private Sub chbNoVan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbNoVan.CheckedChanged

    End Sub

    ''' <summary>
    ''' The panels are toggled on Click, which is raised by user clicks but not when Checked is set
    ''' from code. The van and warehouse panels are enabled opposite each other; checking clears the
    ''' van, warehouse and both descriptions, while unchecking leaves them as they are. Exceptions
    ''' here are ignored.
    ''' </summary>
    Private Sub chbNoVan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbNoVan.Click
        Try
            pnlVan.Enabled = Not chbNoVan.Checked
            pnlWH.Enabled = chbNoVan.Checked
            If chbNoVan.Checked = True Then
                txtVanNo.Text = ""
                lblVanDesc.Text = ""
                txtWHCode.Text = ""
                lblWHDesc.Text = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same picker as the van lookup; with no van it is switched to warehouse selection,
    ''' and the chosen code is read from its VanNo property into txtWHCode.
    ''' </summary>
    Private Sub btnWHLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWHLookup.Click
        Try
            Dim LookupWH As New frmLookupVan(True)
            LookupWH.BranchCodeFilter = lblBranchCode.Text
            If chbNoVan.Checked = True Then
                LookupWH.Select_Warehouse = True
            End If
            If LookupWH.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtWHCode.Text = LookupWH.VanNo

                If txtWHCode.TextLength > 0 Then
                    lblWHDesc.Text = VanObj.GetVanDesc(txtWHCode.Text)
                    SendKeys.Send("{TAB}")
                End If
                IsModified = True
            End If
            LookupWH.Dispose()
            LookupWH.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnWHLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkUseGPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseGPS.Click

    End Sub

    Private Sub ctxtSalesInvoiceNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtSalesInvoiceNo.TextChanged

    End Sub

    ''' <summary>
    ''' Same mask sync for the sales invoice pair, whose number Save_SalesData stores trimmed as
    ''' SalesInvoiceNo.
    ''' </summary>
    Private Sub ctxtSalesInvoiceNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtSalesInvoiceNo.Enter
        If txtSalesInvoiceFormat.Text <> ctxtSalesInvoiceNo.EditMask Then
            ctxtSalesInvoiceNo.EditMask = txtSalesInvoiceFormat.Text
            ctxtSalesInvoiceNo.Value = ""
        End If
    End Sub
End Class
