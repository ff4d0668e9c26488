' Resets and fills the salesperson setup form. It can clear the form to defaults, load a
' salesperson's record (or, when none exists, the matching employee's record), bind the product
' group list, check that every document number setting is filled in, and read a salesman licence
' value from system configuration. Each document type is shown as a pair of controls: a format
' text box, whose text becomes the edit mask of a masked control that holds the running number.
' Show_SalesData and Show_EmployeeData both look up the shared _salesno key. Every routine catches
' its own errors and shows them in a message box titled with the routine's name, so callers never
' see an exception.
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class frmEntrySales_new
    Inherits System.Windows.Forms.Form




#Region "Public Function"
    ''' <summary>
    ''' Puts every control back to its blank or default state, ready for a new entry. Each document
    ''' number control ends up with the default mask and an empty value.
    ''' </summary>
    Private Sub Clear_Screen()
        ' The comparison ignores case, so any casing of this user ID keeps both password fields
        ' masked. For other users the mask is left as it is.
        If Login_Account.UserID.ToLower.Equals("melvero") Then
            txtPassword.PasswordChar = "*"c
            txtConfirmPassword.PasswordChar = "*"c
        End If

        ' A new entry starts as active.
        chbActive.Checked = True

        txtSalesNo.Text = ""
        lblSalesName.Text = ""

        lblManagerNo.Text = ""
        lblManagerName.Text = ""

        lblCompanyID.Text = ""
        lblCompanyName.Text = ""

        lblBranchCode.Text = ""
        lblBranchName.Text = ""

        ' The no-van option starts ticked, so the van panel is disabled and the van number and
        ' description are cleared.
        chbNoVan.Checked = True
        pnlVan.Enabled = Not chbNoVan.Checked

        txtVanNo.Text = ""
        lblVanDesc.Text = ""

        txtWHCode.Text = ""
        lblWHDesc.Text = ""

        txtPaymentCode.Text = ""

        ' The order type is set directly as combo text, so "VS" is the starting value whether or
        ' not it is one of the list items.
        ComboOrderType.Text = "VS"

        txtPassword.Text = ""
        txtConfirmPassword.Text = ""


        'Document Running Number 
        txtOrderFormat.Text = format_Default
        ' The mask is copied from the format box before the value is cleared, so the running
        ' number control always matches the format shown beside it.
        ctxtOrderNo.EditMask = txtOrderFormat.Text
        ctxtOrderNo.Value = ""

        txtRefundFormat.Text = format_Default
        ctxtRefundNo.EditMask = txtRefundFormat.Text
        ctxtRefundNo.Value = ""

        txtReqFormat.Text = format_Default
        ctxtReqNo.EditMask = txtReqFormat.Text
        ctxtReqNo.Value = ""

        txtCountFormat.Text = format_Default
        ctxtCountNo.EditMask = txtCountFormat.Text
        ctxtCountNo.Value = ""

        txtRewardFormat.Text = format_Default
        ctxtRewardNo.EditMask = txtRewardFormat.Text
        ctxtRewardNo.Value = ""

        txtPaymentFormat.Text = format_Default
        ctxtPaymentNo.EditMask = txtPaymentFormat.Text
        ctxtPaymentNo.Value = ""

        txtPOrderFormat.Text = format_Default
        ctxtPOrderNo.EditMask = txtPOrderFormat.Text
        ctxtPOrderNo.Value = ""

        txtBuyBottleFormat.Text = format_Default
        ctxtBuyBottleNo.EditMask = txtBuyBottleFormat.Text
        ctxtBuyBottleNo.Value = ""

        txtCaseInsuranceFormat.Text = format_Default
        ctxtCaseInsuranceNo.EditMask = txtCaseInsuranceFormat.Text
        ctxtCaseInsuranceNo.Value = ""

        txtCaseRefundFormat.Text = format_Default
        ctxtCaseRefundNo.EditMask = txtCaseRefundFormat.Text
        ctxtCaseRefundNo.Value = ""

        'Promotion

        txtTempInvFormat.Text = format_Default
        ctxtTempInvNo.EditMask = txtTempInvFormat.Text
        ctxtTempInvNo.Value = ""

        txtTransferFormat.Text = format_Default
        ctxtTransferNo.EditMask = txtTransferFormat.Text
        ctxtTransferNo.Value = ""

        'SalesDoc: Tablet
        txtInvoiceTBFormat.Text = format_Default
        ctxtInvoiceTBNo.EditMask = txtInvoiceTBFormat.Text
        ctxtInvoiceTBNo.Value = ""

        txtInvCRTBFormat.Text = format_Default
        ctxtInvCRTBNo.EditMask = txtInvCRTBFormat.Text
        ctxtInvCRTBNo.Value = ""

        txtReturnTBFormat.Text = format_Default
        ctxtReturnTBNo.EditMask = txtReturnTBFormat.Text
        ctxtReturnTBNo.Value = ""

        txtExchangeFormat.Text = format_Default
        ctxtExchangeNo.EditMask = txtExchangeFormat.Text
        ctxtExchangeNo.Value = ""

        txtCustStockFormat.Text = format_Default
        ctxtCustStockNo.EditMask = txtCustStockFormat.Text
        ctxtCustStockNo.Value = ""

        txtSurveyFormat.Text = format_Default
        ctxtSurveyNo.EditMask = txtSurveyFormat.Text
        ctxtSurveyNo.Value = ""

        txtPaymentTBFormat.Text = format_Default
        ctxtPaymentTBNo.EditMask = txtPaymentTBFormat.Text
        ctxtPaymentTBNo.Value = ""

        txtBillingFormat.Text = format_Default
        ctxtBillingNo.EditMask = txtBillingFormat.Text
        ctxtBillingNo.Value = ""

        txtBillingTBFormat.Text = format_Default
        ctxtBillingTBNo.EditMask = txtBillingTBFormat.Text
        ctxtBillingTBNo.Value = ""

        txtSalesInvoiceFormat.Text = format_Default
        ctxtSalesInvoiceNo.EditMask = txtSalesInvoiceFormat.Text
        ctxtSalesInvoiceNo.Value = ""

        ' Discount and GPS flags start unticked, and the auto-approve box is disabled because it
        ' follows chkUseGPS.
        chkItemDisc.Checked = False
        chkGroupDisc.Checked = False
        chkCustDisc.Checked = False
        chkShopTypeDisc.Checked = False
        chkUseGPS.Checked = False
        chbGPSAutoApproved.Enabled = chkUseGPS.Checked

    End Sub

    ''' <summary>
    ''' Takes Object, so the .Text and .Focus calls are late-bound at run time and work for both
    ''' plain text boxes and the masked number controls. On empty text it shows the
    ''' required-document message, moves focus to that control and leaves with the function's
    ''' default Boolean value, False. Only a non-empty Text returns True.
    ''' </summary>
    Public Function Checking_Empty_TextBox(ByVal _textbox As Object) As Boolean
        Try
            If _textbox.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The document is required"), "Document", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                _textbox.Focus()
                Exit Function
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Checking_Empty_TextBox")
        End Try
    End Function

    ''' <summary>
    ''' Checks each format/number pair in turn and stops at the first empty one, so the user sees
    ''' one message and the focus lands on the first missing field. It returns True only when every
    ''' check passes, and False if any is empty or an exception occurs.
    ''' </summary>
    Public Function checking_Empty_Document() As Boolean
        Try
            If Checking_Empty_TextBox(txtOrderFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtOrderNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtRefundFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtRefundNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtReqFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtReqNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtCountFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtCountNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtRewardFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtRewardNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtPaymentFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtPaymentNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtPOrderFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtPOrderNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtBuyBottleFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtBuyBottleNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtCaseInsuranceFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtCaseInsuranceNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtCaseRefundFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtCaseRefundNo) = False Then Exit Function

            'promotion 
            If Checking_Empty_TextBox(txtTempInvFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtTempInvNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtTransferFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtTransferNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtInvoiceTBFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtInvoiceTBNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtInvCRTBFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtInvCRTBNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtReturnTBFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtReturnTBNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtExchangeFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtExchangeNo) = False Then Exit Function
            If Checking_Empty_TextBox(txtCustStockFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtCustStockNo) = False Then Exit Function
            If Checking_Empty_TextBox(txtSurveyFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtSurveyNo) = False Then Exit Function
            If Checking_Empty_TextBox(txtPaymentTBFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtPaymentTBNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtBillingFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtBillingNo) = False Then Exit Function

            If Checking_Empty_TextBox(txtBillingTBFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtBillingTBNo) = False Then Exit Function
            If Checking_Empty_TextBox(txtSalesInvoiceFormat) = False Then Exit Function
            If Checking_Empty_TextBox(ctxtSalesInvoiceNo) = False Then Exit Function


            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "checking_Empty_Document")
        End Try
    End Function

    ''' <summary>
    ''' Fills the identity fields from the employee record for _salesno. The manager, company and
    ''' branch names come from separate lookups by their codes. When there is no record, the same
    ''' fields are blanked so nothing from an earlier record stays on screen.
    ''' </summary>
    Private Sub Show_EmployeeData()
        Try
            EmpRec = EmployeeObj.Get_Employee(_salesno)
            With EmpRec
                If .IsRecord = True Then
                    txtSalesNo.Text = .EmpCode
                    lblSalesName.Text = .EmpName
                    lblManagerNo.Text = .ManagerNo
                    ' The manager name is looked up as an employee using the record's ManagerNo.
                    lblManagerName.Text = EmployeeObj.Get_EmployeeName(.ManagerNo)
                    lblCompanyID.Text = .CompanyID
                    lblCompanyName.Text = CompanyObj.Get_CompanyName(.CompanyID)
                    lblBranchCode.Text = .BranchCode
                    lblBranchName.Text = BranchObj.GetBranchName(.BranchCode)

                Else
                    txtSalesNo.Text = ""
                    lblSalesName.Text = ""
                    lblManagerNo.Text = ""
                    lblManagerName.Text = ""
                    lblCompanyID.Text = ""
                    lblCompanyName.Text = ""
                    lblBranchCode.Text = ""
                    lblBranchName.Text = ""

                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_EmployeeData", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub Show_UserAccount()

    End Sub

    ''' <summary>
    ''' Loads the full salesperson record for _salesno into the form. The flow goes identity, then
    ''' van or warehouse, then payment and password, then each document format and number, then
    ''' flags and product group. When no sales record exists, it falls back to the employee data and
    ''' resets the option flags.
    ''' </summary>
    Private Sub Show_SalesData()
        Try
            SalesRec = SalesObj.Get_Sales(_salesno)
            With SalesRec
                If .IsRecord = True Then

                    txtSalesNo.Text = .SalesNo
                    lblSalesName.Text = .SalesName

                    lblManagerNo.Text = .SupNo
                    lblManagerName.Text = EmployeeObj.Get_EmployeeName(.SupNo)

                    lblCompanyID.Text = .CompanyID
                    lblCompanyName.Text = CompanyObj.Get_CompanyName(.CompanyID)

                    lblBranchCode.Text = .BranchCode
                    lblBranchName.Text = BranchObj.GetBranchName(.BranchCode)

                    ' After trimming, a van number of "000" means the salesperson has no van. For
                    ' example, " 000 " is treated the same way. In that case the warehouse comes
                    ' straight from the record's WhsCode, and only the warehouse panel can be
                    ' edited.
                    If .VanNo.Trim = "000" Then
                        chbNoVan.Checked = True
                        pnlVan.Enabled = False
                        pnlWH.Enabled = True

                        txtVanNo.Text = ""
                        lblVanDesc.Text = ""

                        txtWHCode.Text = .WhsCode
                        lblWHDesc.Text = VanObj.Get_WarehouseName(.WhsCode)

                    Else
                        chbNoVan.Checked = False
                        pnlVan.Enabled = True
                        pnlWH.Enabled = False

                        txtVanNo.Text = .VanNo
                        lblVanDesc.Text = VanObj.GetVanDesc(.VanNo)

                        ' With a van, the warehouse is derived from the van, not from the record.
                        ' Its name is then looked up from that derived code, so this line must run
                        ' before the next one.
                        txtWHCode.Text = VanObj.Get_WarehouseCode_ByVan(.VanNo)
                        lblWHDesc.Text = VanObj.Get_WarehouseName(txtWHCode.Text)
                    End If

                    txtPaymentCode.Text = .PaymentCode
                    ComboOrderType.Text = .OrderType

                    ' Both password boxes get the stored value, so the confirmation matches until
                    ' the user edits one of them.
                    txtPassword.Text = .Passwd
                    txtConfirmPassword.Text = .Passwd

                    'Document Running Number 
                    txtOrderFormat.Text = IIf(.OrderFormat.Equals(""), format_Default, .OrderFormat)
                    ctxtOrderNo.EditMask = txtOrderFormat.Text
                    ctxtOrderNo.Value = .OrderNo

                    txtRefundFormat.Text = IIf(.RefundFormat.Equals(""), format_Default, .RefundFormat)
                    ctxtRefundNo.EditMask = txtRefundFormat.Text
                    ctxtRefundNo.Value = .RefundNo

                    txtReqFormat.Text = IIf(.ReqFormat.Equals(""), format_Default, .ReqFormat)
                    ctxtReqNo.EditMask = txtReqFormat.Text
                    ctxtReqNo.Value = .ReqNo

                    txtCountFormat.Text = IIf(.CountFormat.Equals(""), format_Default, .CountFormat)
                    ctxtCountNo.EditMask = txtCountFormat.Text
                    ctxtCountNo.Value = .CountNo

                    txtRewardFormat.Text = IIf(.RewardFormat.Equals(""), format_Default, .RewardFormat)
                    ctxtRewardNo.EditMask = txtRewardFormat.Text
                    ctxtRewardNo.Value = .RewardNo

                    txtPaymentFormat.Text = IIf(.PaymentFormat.Equals(""), format_Default, .PaymentFormat)
                    ctxtPaymentNo.EditMask = txtPaymentFormat.Text
                    ctxtPaymentNo.Value = .PaymentNo

                    txtPOrderFormat.Text = IIf(.POrderFormat.Equals(""), format_Default, .POrderFormat)
                    ctxtPOrderNo.EditMask = txtPOrderFormat.Text
                    ctxtPOrderNo.Value = .POrderNo

                    txtBuyBottleFormat.Text = IIf(.BuyBottleFormat.Equals(""), format_Default, .BuyBottleFormat)
                    ctxtBuyBottleNo.EditMask = txtBuyBottleFormat.Text
                    ctxtBuyBottleNo.Value = .BuyBottleNo

                    txtCaseInsuranceFormat.Text = IIf(.CaseInsuranceFormat.Equals(""), format_Default, .CaseInsuranceFormat)
                    ctxtCaseInsuranceNo.EditMask = txtCaseInsuranceFormat.Text
                    ctxtCaseInsuranceNo.Value = .CaseInsuranceNo

                    txtCaseRefundFormat.Text = IIf(.CaseRefundFormat.Equals(""), format_Default, .CaseRefundFormat)
                    ctxtCaseRefundNo.EditMask = txtCaseRefundFormat.Text
                    ctxtCaseRefundNo.Value = .CaseRefundNo

                    'Promotion
                    txtTempInvFormat.Text = IIf(.TempInvFormat.Equals(""), format_Default, .TempInvFormat)
                    ctxtTempInvNo.EditMask = txtTempInvFormat.Text
                    ctxtTempInvNo.Value = .TempInvNo


                    txtTransferFormat.Text = IIf(.TransferFormat.Equals(""), format_Default, .TransferFormat)
                    ctxtTransferNo.EditMask = txtTransferFormat.Text
                    ctxtTransferNo.Value = .TransferNo

                    ' CBool turns each stored flag into a check state. For numeric flags, any
                    ' non-zero value gives a ticked box.
                    chkItemDisc.Checked = CBool(.ItemDisc)
                    chkGroupDisc.Checked = CBool(.GroupDisc)
                    chkCustDisc.Checked = CBool(.CustDisc)
                    chkShopTypeDisc.Checked = CBool(.ShopTypeDisc)
                    chkUseGPS.Checked = CBool(.UseGPS)
                    chbUseRePrint.Checked = CBool(.UseRePrint)


                    'SALESDOC:Tablet
                    txtCustStockFormat.Text = IIf(.CustStockFormat.Equals(""), format_Default, .CustStockFormat)
                    ctxtCustStockNo.EditMask = txtCustStockFormat.Text
                    ctxtCustStockNo.Value = .CustStockNo

                    txtSurveyFormat.Text = IIf(.SurveyFormat.Equals(""), format_Default, .SurveyFormat)
                    ctxtSurveyNo.EditMask = txtSurveyFormat.Text
                    ctxtSurveyNo.Value = .SurveyNo


                    txtInvoiceTBFormat.Text = IIf(.InvoiceTBFormat.Equals(""), format_Default, .InvoiceTBFormat)
                    ctxtInvoiceTBNo.EditMask = txtInvoiceTBFormat.Text
                    ctxtInvoiceTBNo.Value = .InvoiceTBNo

                    txtInvCRTBFormat.Text = IIf(.InvCRTBFormat.Equals(""), format_Default, .InvCRTBFormat)
                    ctxtInvCRTBNo.EditMask = txtInvCRTBFormat.Text
                    ctxtInvCRTBNo.Value = .InvCRTBNo

                    txtReturnTBFormat.Text = IIf(.ReturnTBFormat.Equals(""), format_Default, .ReturnTBFormat)
                    ctxtReturnTBNo.EditMask = txtReturnTBFormat.Text
                    ctxtReturnTBNo.Value = .ReturnTBNo

                    txtExchangeFormat.Text = IIf(.ExchangeFormat.Equals(""), format_Default, .ExchangeFormat)
                    ctxtExchangeNo.EditMask = txtExchangeFormat.Text
                    ctxtExchangeNo.Value = .ExchangeNo


                    txtPaymentTBFormat.Text = IIf(.PaymentTBFormat.Equals(""), format_Default, .PaymentTBFormat)
                    ctxtPaymentTBNo.EditMask = txtPaymentTBFormat.Text
                    ctxtPaymentTBNo.Value = .PaymentTBNo

                    txtBillingFormat.Text = IIf(.BillingFormat.Equals(""), format_Default, .BillingFormat)
                    ctxtBillingNo.EditMask = txtBillingFormat.Text
                    ctxtBillingNo.Value = .BillingNo

                    txtBillingTBFormat.Text = IIf(.BillingTBFormat.Equals(""), format_Default, .BillingTBFormat)
                    ctxtBillingTBNo.EditMask = txtBillingTBFormat.Text
                    ctxtBillingTBNo.Value = .BillingTBNo

                    txtSalesInvoiceFormat.Text = IIf(.SalesInvoiceFormat.Equals(""), format_Default, .SalesInvoiceFormat)
                    ctxtSalesInvoiceNo.EditMask = txtSalesInvoiceFormat.Text
                    ctxtSalesInvoiceNo.Value = .SalesInvoiceNo

                    ' The price request and active flags are loaded from the record as well, using
                    ' the same CBool conversion.
                    chbPriceRequest.Checked = CBool(.PriceRequest)

                    chbActive.Checked = CBool(.Active)


                    ' A non-blank group code selects the matching row by value. A blank code
                    ' selects the first row. Both depend on cboProductGroup already being bound by
                    ' Show_ProductGroup; index 0 on an empty list throws and ends up in the Catch.
                    If .GroupCode.Trim <> "" Then
                        cboProductGroup.SelectedValue = .GroupCode
                    Else
                        cboProductGroup.SelectedIndex = 0
                    End If

                    ' Auto-approval is loaded, and then it is editable only while GPS use is
                    ' ticked. That is why chkUseGPS must be set before this line.
                    chbGPSAutoApproved.Checked = .GPSAutoApproved
                    chbGPSAutoApproved.Enabled = chkUseGPS.Checked


                Else
                    ' With no sales record, the identity fields come from the employee table
                    ' instead. The option flags are cleared so that ticks from a previously shown
                    ' salesperson do not carry over.
                    Call Show_EmployeeData()
                    chkItemDisc.Checked = False
                    chkGroupDisc.Checked = False
                    chkCustDisc.Checked = False
                    chkShopTypeDisc.Checked = False
                    chkUseGPS.Checked = False
                    chbUseRePrint.Checked = False
                    chbPriceRequest.Checked = False
                    chbGPSAutoApproved.Enabled = chkUseGPS.Checked


                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesData", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fresh DataSet on each call, fills it through the product group object, and binds
    ''' the "ProductGroup" table's default view. GroupDesc is displayed and GroupCode is used as the
    ''' value that Show_SalesData selects.
    ''' </summary>
    Private Sub Show_ProductGroup()
        Try
            dsProductGroup = New Data.DataSet
            ProductGroupObj.Select_ProductGroup_Combobox_Select(dsProductGroup)

            With cboProductGroup
                .DisplayMember = "GroupDesc"
                .ValueMember = "GroupCode"
                .DataSource = dsProductGroup.Tables("ProductGroup").DefaultView
                ' Setting the index to -1 before 0 makes choosing the first row a real change of
                ' index, even if binding had already selected it. Any handler on that change
                ' therefore runs.
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_ProductGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the salesman licence value from system configuration into
    ''' LANRERO.Use_Salesman_License. A stored value of 0 is replaced by 5, so the field is never
    ''' left at 0 after a successful read.
    ''' </summary>
    Private Sub Load_SystemConf()
        Try
            LANRERO.Use_Salesman_License = mDeclaration.SysConfObj.Get_SystemConfig_Value1(PropertyName_Salesman_License)

            If LANRERO.Use_Salesman_License = 0 Then
                LANRERO.Use_Salesman_License = 5
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_SystemConf", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
