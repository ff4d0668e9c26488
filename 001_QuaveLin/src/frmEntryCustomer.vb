Imports System.ComponentModel

Partial Public Class frmEntryCustomer
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Dim at class level declares a Private field. Single keeps about seven significant digits.
	''' Whole values above 16,777,216 are not all exact: 16,777,217 is held as 16,777,216. Decimal
	''' fractions such as 0.1 are held only approximately.
	''' </summary>
	Dim tmpLimit As Single
	Dim tmpBalance As Single

	''' <summary>
	''' These references are Nothing until assigned. Any member call on one before it is created
	''' throws NullReferenceException.
	''' </summary>
	Private CustObj As Customer
    Private CustAddrObj As CustomerAddress
    Private ProvObj As Province
	Private AmphurObj As Amphur
    Private CreditObj As Credit
    Private ShopTypeObj As ShopType
	Private PromObj As Promotion
    Private PriceListObj As PriceList
    Private TripGroupObj As TripGroup
    Private AreaObj As Area
    Private RegionObj As Region
    Private ds As DataSet
    ''' <summary>
    ''' Boolean fields start as False. That covers FirstLoad, Result, Loaded, IsModified,
    ''' _LoadedAmphur, Found_Image, _newrow and _createfromonetime.
    ''' </summary>
    Private FirstLoad As Boolean
    Private Result As Boolean
    Private dsAddress As DataSet
    Private _LoadedAmphur As Boolean
    Private dsCustPromotion As DataSet
    Private Loaded As Boolean

    Private IsModified As Boolean
    ''' <summary>
    ''' String fields start as Nothing. With the VB = operator, Nothing compares equal to "".
    ''' Calling a member such as Trim or Length on Nothing throws.
    ''' </summary>
    Private Customer_Auto_Run_CustNo_byKey As String

    Private Use_PriceList_From As String

    Private TripGroup_OLD As String
    Private VATTYPE As String
    Private Found_Image As Boolean
    Private PhotoPath_BackOffice As String
    Private PhotoPath_BackOffice_value3 As String

    Private components As System.ComponentModel.IContainer

    Private _newrow As Boolean
    Private _custno As String
	Private _branchno As String
    Private _createfromonetime As Boolean

    Private _salesno As String
    Private _docno As String
    Private _new_custno As String
    Private _ref_custno As String

#Region "Non-UI Code"

    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Public Property CustNo() As String
        Get
            Return _custno
        End Get
        Set(ByVal value As String)
            _custno = value
        End Set
    End Property

    Public WriteOnly Property CreateFromOneTime() As Boolean
        Set(ByVal value As Boolean)
            _createfromonetime = value
        End Set
    End Property

    Public WriteOnly Property SalesNo() As String
        Set(ByVal value As String)
            _salesno = value
        End Set
    End Property

    Public WriteOnly Property DocNo() As String
        Set(ByVal value As String)
            _docno = value
        End Set
    End Property

    Public ReadOnly Property New_CustNo() As String
        Get
            Return _new_custno
        End Get
    End Property

    Public ReadOnly Property Ref_CustNo() As String
        Get
            Return _ref_custno
        End Get
    End Property

    ''' <summary>
    ''' Fills one promotion slot's description, dates and always box from the promotion header of
    ''' that type and number. An empty number or one not found clears the slot's labels.
    ''' </summary>
    Private Sub GetPromInfo(ByVal iPromType As String, ByVal iPromNo As String, ByRef refLabelDesc As Label, ByRef reflbDate As Label, ByRef refChkAlway As CheckBox)
        refLabelDesc.Text = "" : reflbDate.Text = "" : refChkAlway.Checked = False
        If iPromNo Is Nothing OrElse iPromNo.Trim = "" Then Return
        Dim dsProm As DataSet = PromObj.GetPromHeaderByTypeByPromNo(iPromType, iPromNo.Trim)
        If dsProm.Tables.Count > 0 AndAlso dsProm.Tables(0).Rows.Count > 0 Then
            With dsProm.Tables(0).Rows(0)
                refLabelDesc.Text = CV.String(.Item("PromDesc"))
                reflbDate.Text = FormatDateToDDMMYY(CV.String(.Item("StartDate"))) & " - " & FormatDateToDDMMYY(CV.String(.Item("EndDate")))
                refChkAlway.Checked = CV.Bit(.Item("Alway")) = 1
            End With
        End If
    End Sub

    Private Sub ShowPromInfo(ByRef refTxtPromNo As TextBox, ByRef refLabelDesc As Label, ByRef reflbDate As Label, ByRef refChkAlway As CheckBox, ByVal iPromType As String)
        GetPromInfo(iPromType, refTxtPromNo.Text, refLabelDesc, reflbDate, refChkAlway)
        IsModified = True
    End Sub

    Private Sub LookupProm(ByRef refTxtPromNo As TextBox, ByRef refLabelDesc As Label, ByRef reflbDate As Label, ByRef refChkAlway As CheckBox, ByVal iPromType As String)
        Dim f As New frmLookupProm
        f.PromotionType = iPromType
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            With f
                refTxtPromNo.Text = CStr(.PromGrid(.PromGrid.Row, "colPromNo"))
                ShowPromInfo(refTxtPromNo, refLabelDesc, reflbDate, refChkAlway, iPromType)
                refTxtPromNo.Focus()
            End With
        End If
        f.Dispose()
    End Sub

    Private Sub ShowShippingAddress()
        Try
            Dim dsShip As New DataSet
            CustAddrObj.SelectCustomerAddress_Show(dsShip, _custno)
            If dsShip.Tables.Count > 0 Then
                dgShippingAddress.DataSource = dsShip.Tables(0).DefaultView
            Else
                dgShippingAddress.DataSource = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowShippingAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Company()
        Try
            CompanyObj.Select_Company_Show(dsComBranch)
            With cboCompany
                .DisplayMember = "CompanyName"
                .ValueMember = "CompanyID"
                .DataSource = dsComBranch.Tables("Company").DefaultView
                ' Row 0 is the "Select Company" prompt: the first company is taken.
                If .Items.Count > 1 Then .SelectedIndex = 1
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Company", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Branch(ByVal iCompanyID As String)
        Try
            dsComBranch.Tables("Branch").Clear()
        Catch ex As Exception
        End Try
        Try
            ' Unbound while the table refills, so no branch change runs a query meanwhile.
            cboBranch.DataSource = Nothing
            BranchObj.Select_Branch_Combobox_Select(dsComBranch, iCompanyID)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsComBranch.Tables("Branch").DefaultView
                If .Items.Count > 1 Then .SelectedIndex = 1
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Province()
        Try
            ProvObj.Select_Province_Combobox_Select(dsAddress)
            With cmbProv
                .DisplayMember = "ProvDesc"
                .ValueMember = "ProvCode"
                .DataSource = dsAddress.Tables("Province").DefaultView
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Amphur(ByVal iProvCode As String)
        Try
            dsAddress.Tables("Amphur").Clear()
        Catch ex As Exception
        End Try
        _LoadedAmphur = False
        Try
            AmphurObj.Select_Amphur_Combobox_Select(dsAddress, iProvCode)
            With cmbAmphur
                .DisplayMember = "AmphurDesc"
                .ValueMember = "AmphurCode"
                .DataSource = dsAddress.Tables("Amphur").DefaultView
            End With
            _LoadedAmphur = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_CreditTerm()
        Dim dsTerm As DataSet = CreditObj.GetCreditAll()
        If dsTerm Is Nothing Then Return
        With cmbTerm
            .DisplayMember = "CreditTerm"
            .ValueMember = "CreditTerm"
            .DataSource = dsTerm.Tables("CreditTerm")
        End With
    End Sub

    ''' <summary>
    ''' Fills the fixed lists: status, pay type and the visit-pattern day lists.
    ''' </summary>
    Private Sub Show_FixedLists()
        Dim dtStatus As New DataTable
        dtStatus.Columns.Add("Code") : dtStatus.Columns.Add("Desc")
        dtStatus.Rows.Add("1", "1 - Active") : dtStatus.Rows.Add("2", "2 - Active (2)") : dtStatus.Rows.Add("0", "0 - Holding")
        cmbStatus.DisplayMember = "Desc" : cmbStatus.ValueMember = "Code" : cmbStatus.DataSource = dtStatus
        Dim dtPay As New DataTable
        dtPay.Columns.Add("Code") : dtPay.Columns.Add("Desc")
        dtPay.Rows.Add("CA", "CA - Cash") : dtPay.Rows.Add("CR", "CR - Credit") : dtPay.Rows.Add("CQ", "CQ - Cheque")
        ComboPayType.DisplayMember = "Desc" : ComboPayType.ValueMember = "Code" : ComboPayType.DataSource = dtPay
        For i As Integer = 1 To 31
            ComboDayOfMonth.Items.Add(i.ToString)
            ComboDayOfTrip.Items.Add(i.ToString)
        Next
        ComboDaySeq.Items.AddRange(New Object() {"First", "Second", "Third", "Fourth", "Last"})
        ComboDay.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        ComboDayOfMonth.SelectedIndex = 0 : ComboDayOfTrip.SelectedIndex = 0 : ComboDaySeq.SelectedIndex = 0 : ComboDay.SelectedIndex = 0
    End Sub

    Private Sub GetCustomerRecord(ByVal iCustNo As String)
        Dim dsCust As DataSet = CustObj.GetCustomerByCustNo(iCustNo)
        If dsCust.Tables.Count = 0 OrElse dsCust.Tables(0).Rows.Count = 0 Then Return
        With dsCust.Tables(0).Rows(0)
            txtCode.Text = CV.String(.Item("CustNo"))
            txtDesc.Text = CV.String(.Item("CustName"))
            txtGroupCode.Text = CV.String(.Item("GroupCode"))
            lbGroupName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
            TripGroup_OLD = txtGroupCode.Text
            txtShopType.Text = CV.String(.Item("ShopTypeCode"))
            lbShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtShopType.Text)
            txtContact1.Text = CV.String(.Item("Contact1"))
            txtContact2.Text = CV.String(.Item("Contact2"))
            txtAddress1.Text = CV.String(.Item("Addr1"))
            txtAddress2.Text = CV.String(.Item("Addr2"))
            txtTumbol.Text = CV.String(.Item("Tumbol"))
            cmbProv.SelectedValue = CV.String(.Item("ProvCode"))
            Show_Amphur(CV.String(.Item("ProvCode")))
            cmbAmphur.SelectedValue = CV.String(.Item("AmphurCode"))
            txtPostCode.Text = CV.String(.Item("Postcode"))
            txtPhone.Text = CV.String(.Item("Phone"))
            cmbStatus.SelectedValue = CV.String(.Item("Status"))
            ComboPayType.SelectedValue = CV.String(.Item("PayType"))
            cmbTerm.SelectedValue = CV.Short(.Item("Term"))
            txtLimit.Text = CV.Double(.Item("Limit")).ToString("0.00")
            txtBalance.Text = CV.Double(.Item("Balance")).ToString("0.00")
            tmpLimit = CV.Double(.Item("Limit")) : tmpBalance = CV.Double(.Item("Balance"))
            lbAvgSale.Text = CV.Double(.Item("AvgSale")).ToString("#,##0.00")
            lbAvgItem.Text = CV.String(.Item("AvgItem"))
            chkOneTime.Checked = CV.Integer(.Item("OneTime")) = 1
            txtEmail.Text = CV.String(.Item("Email"))
            txtLatitude.Text = CV.String(.Item("Latitude"))
            txtLongtitude.Text = CV.String(.Item("Longtitude"))
            rdoOB.Checked = CV.String(.Item("BusinessType")) = "OB"
            rdoVS.Checked = Not rdoOB.Checked
            rdoPrintoutFormatExcludeVat.Checked = CV.String(.Item("Value1")) = "1"
            rdoPrintoutFormatIncludeVat.Checked = Not rdoPrintoutFormatExcludeVat.Checked
            txtAreaCode.Text = CV.String(.Item("AreaCode"))
            lblAreaDesc.Text = AreaObj.GetAreaDesc(txtAreaCode.Text)
            txtRegionCode.Text = CV.String(.Item("RegionCode"))
            lblRegionDesc.Text = RegionObj.GetRegionDesc(txtRegionCode.Text)
            chbTempBill.Checked = CV.Integer(.Item("TemporaryBill")) = 1
            cboCompany.SelectedValue = CV.String(.Item("CompanyID"))
            Show_Branch(CV.String(.Item("CompanyID")))
            cboBranch.SelectedValue = CV.String(.Item("BranchCode"))
            txtTaxID.Text = CV.String(.Item("TaxID"))
            txtTaxBranchID.Text = CV.String(.Item("TaxBranchID"))
        End With
        Show_VisitPattern(New CustomerRoute().Get_CustomerRoute(iCustNo))
    End Sub

    Private Function Checking_Running_CustNo() As String
        Dim RefCustString As String = CustObj.Get_CustNo_AutoRun(Customer_Auto_Run_CustNo_byKey)
        Dim RefCustPrefix As String = ""
        Dim RefCustNumber As String
        If RefCustString = "" Then
            MessageBox.Show("Error with 'CustNo Running' last number.", "CustNo Auto Running", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return ""
        End If
        If Customer_Auto_Run_CustNo_byKey <> "1" Then RefCustPrefix = Customer_Auto_Run_CustNo_byKey
        RefCustNumber = RefCustString.Substring(RefCustPrefix.Length)
        Return RefCustPrefix & Format(CV.Integer(RefCustNumber) + 1, StrDup(RefCustNumber.Length, "0"))
    End Function

    ''' <summary>
    ''' The visit pattern as the screen shows it: N no use, D daily, W weekly, M monthly. Daily
    ''' visits every OftenNum days or every work day; weekly every OftenNum weeks on the ticked
    ''' days; monthly on day OftenNum of the month, on the VisitDaySeq-th VisitDayOfWeek (1 is
    ''' Sunday, VisitDaySeq 5 is the last), or on day OftenNum of the trip.
    ''' </summary>
    Friend Function Get_VisitPattern() As CustomerRoute.CustRouteType
        Dim r As New CustomerRoute.CustRouteType
        r.CustNo = txtCode.Text.Trim
        r.RouteNo = txtGroupCode.Text.Trim
        r.OftenPattern = ""
        If RadioDaily.Checked Then
            r.VisitPattern = "D"
            If RadioEveryWorkDays.Checked Then
                r.OftenPattern = "EveryWorkDays"
                r.Monday = 1 : r.Tuesday = 1 : r.Wednesday = 1 : r.Thursday = 1 : r.Friday = 1
            Else
                r.OftenPattern = "EveryDays"
                r.OftenNum = CV.Short(txtEveryDays.Text)
            End If
        ElseIf RadioWeekly.Checked Then
            r.VisitPattern = "W"
            r.OftenNum = CV.Short(txtEveryWeeks.Text)
            r.Sunday = CShort(IIf(chkSunday.Checked, 1, 0)) : r.Monday = CShort(IIf(chkMonday.Checked, 1, 0))
            r.Tuesday = CShort(IIf(chkTuesday.Checked, 1, 0)) : r.Wednesday = CShort(IIf(chkWednesday.Checked, 1, 0))
            r.Thursday = CShort(IIf(chkThursday.Checked, 1, 0)) : r.Friday = CShort(IIf(chkFriday.Checked, 1, 0))
            r.Saturday = CShort(IIf(chkSaturday.Checked, 1, 0))
        ElseIf RadioMonthly.Checked Then
            r.VisitPattern = "M"
            If RadioDayOfWeek.Checked Then
                r.OftenPattern = "DayOfWeek"
                r.VisitDaySeq = CShort(ComboDaySeq.SelectedIndex + 1)
                r.VisitDayOfWeek = CShort(ComboDay.SelectedIndex + 1)
            ElseIf RadioDayOfTrip.Checked Then
                r.OftenPattern = "DayOfTrip"
                r.OftenNum = CShort(ComboDayOfTrip.SelectedIndex + 1)
            Else
                r.OftenPattern = "DayOfMonth"
                r.OftenNum = CShort(ComboDayOfMonth.SelectedIndex + 1)
            End If
        Else
            r.VisitPattern = "N"
        End If
        Return r
    End Function

    ''' <summary>
    ''' Returns the message of the first rule the pattern breaks, or "" when it may be saved.
    ''' </summary>
    Friend Function Check_VisitPattern(ByVal r As CustomerRoute.CustRouteType) As String
        Select Case r.VisitPattern
            Case "D"
                If r.OftenPattern = "EveryDays" AndAlso r.OftenNum < 1 Then Return "Invalid data."
            Case "W"
                If r.OftenNum < 1 Then Return "Invalid data."
                If r.Sunday + r.Monday + r.Tuesday + r.Wednesday + r.Thursday + r.Friday + r.Saturday = 0 Then Return "Please select a day."
        End Select
        Return ""
    End Function

    Private Sub Show_VisitPattern(ByVal r As CustomerRoute.CustRouteType)
        Select Case r.VisitPattern
            Case "D"
                RadioDaily.Checked = True
                RadioEveryWorkDays.Checked = (r.OftenPattern = "EveryWorkDays")
                RadioEveryDays.Checked = Not RadioEveryWorkDays.Checked
                If RadioEveryDays.Checked Then txtEveryDays.Text = r.OftenNum.ToString
            Case "W"
                RadioWeekly.Checked = True
                txtEveryWeeks.Text = r.OftenNum.ToString
                chkSunday.Checked = r.Sunday = 1 : chkMonday.Checked = r.Monday = 1 : chkTuesday.Checked = r.Tuesday = 1
                chkWednesday.Checked = r.Wednesday = 1 : chkThursday.Checked = r.Thursday = 1
                chkFriday.Checked = r.Friday = 1 : chkSaturday.Checked = r.Saturday = 1
            Case "M"
                RadioMonthly.Checked = True
                Select Case r.OftenPattern
                    Case "DayOfWeek"
                        RadioDayOfWeek.Checked = True
                        ComboDaySeq.SelectedIndex = Math.Max(r.VisitDaySeq - 1, 0)
                        ComboDay.SelectedIndex = Math.Max(r.VisitDayOfWeek - 1, 0)
                    Case "DayOfTrip"
                        RadioDayOfTrip.Checked = True
                        ComboDayOfTrip.SelectedIndex = Math.Max(r.OftenNum - 1, 0)
                    Case Else
                        RadioDayOfMonth.Checked = True
                        ComboDayOfMonth.SelectedIndex = Math.Max(r.OftenNum - 1, 0)
                End Select
            Case Else
                RadioNoUse.Checked = True
        End Select
        Set_VisitPattern_Panel()
    End Sub

    Private Sub Set_VisitPattern_Panel()
        PanelDaily.Visible = RadioDaily.Checked
        PanelWeekly.Visible = RadioWeekly.Checked
        PanelMonthly.Visible = RadioMonthly.Checked
        ComboDayOfMonth.Enabled = RadioDayOfMonth.Checked
        ComboDaySeq.Enabled = RadioDayOfWeek.Checked
        ComboDay.Enabled = RadioDayOfWeek.Checked
        ComboDayOfTrip.Enabled = RadioDayOfTrip.Checked
    End Sub

    ''' <summary>
    ''' Writes the customer, its promotions, properties, trip group membership and visit pattern.
    ''' Returns False when the customer row could not be written.
    ''' </summary>
    Friend Function Save_Customer() As Boolean
        Dim iCust As New Customer.CustomerType
        iCust.CustNo = txtCode.Text.Trim
        iCust.CustName = txtDesc.Text
        iCust.GroupCode = txtGroupCode.Text.Trim
        iCust.ShopTypeCode = txtShopType.Text.Trim
        iCust.Contact1 = txtContact1.Text
        iCust.Contact2 = txtContact2.Text
        iCust.Addr1 = txtAddress1.Text
        iCust.Addr2 = txtAddress2.Text
        iCust.Postcode = txtPostCode.Text.Trim
        iCust.Tumbol = txtTumbol.Text
        iCust.AmphurCode = CV.String(cmbAmphur.SelectedValue)
        iCust.ProvCode = CV.String(cmbProv.SelectedValue)
        iCust.Phone = txtPhone.Text
        iCust.Status = CV.String(cmbStatus.SelectedValue)
        iCust.PayType = CV.String(ComboPayType.SelectedValue)
        iCust.Term = CV.Short(cmbTerm.SelectedValue)
        iCust.Limit = CV.Double(txtLimit.Text)
        iCust.Balance = CV.Double(txtBalance.Text)
        iCust.AvgSale = CV.Double(lbAvgSale.Text)
        iCust.AvgItem = CV.Short(lbAvgItem.Text)
        iCust.OneTime = CShort(IIf(chkOneTime.Checked, 1, 0))
        iCust.Email = txtEmail.Text
        iCust.Latitude = txtLatitude.Text.Trim
        iCust.Longtitude = txtLongtitude.Text.Trim
        iCust.BusinessType = CStr(IIf(rdoOB.Checked, "OB", "VS"))
        iCust.Value1 = CStr(IIf(rdoPrintoutFormatExcludeVat.Checked, "1", "0"))
        iCust.Value2 = "1"
        iCust.Value3 = ""
        iCust.AreaCode = txtAreaCode.Text.Trim
        iCust.RegionCode = txtRegionCode.Text.Trim
        iCust.TemporaryBill = CShort(IIf(chbTempBill.Checked, 1, 0))
        iCust.CompanyID = CV.String(cboCompany.SelectedValue)
        iCust.BranchCode = CV.String(cboBranch.SelectedValue)
        iCust.TaxID = txtTaxID.Text.Trim
        iCust.TaxBranchID = txtTaxBranchID.Text.Trim
        iCust.IsImage = CShort(IIf(Found_Image, 1, 0))
        If _newrow Then
            If CustObj.AddCustomer(iCust) <= 0 Then Return False
        Else
            If CustObj.EditCustomer(iCust) <= 0 Then Return False
        End If
        _custno = iCust.CustNo

        Dim cp As Customer.CustomerPromotion = CustObj.GetCustomerPromotion(_custno)
        Dim isRecord As Boolean = cp.IsRecord
        cp.CustNo = _custno
        cp.PriceListNo = CStr(IIf(chkDefault.Checked, "", CV.String(cmbPriceList.SelectedValue)))
        cp.DiscItem1 = txtPromotion1.Text.Trim : cp.DiscItem2 = txtPromotion2.Text.Trim : cp.DiscItem3 = txtPromotion3.Text.Trim
        cp.DiscGroup1 = txtGroupProm1.Text.Trim : cp.DiscGroup2 = txtGroupProm2.Text.Trim : cp.DiscGroup3 = txtGroupProm3.Text.Trim
        cp.FreeItem1 = txtFreePromByItemNo1.Text.Trim : cp.FreeItem2 = txtFreePromByItemNo2.Text.Trim : cp.FreeItem3 = txtFreePromByItemNo3.Text.Trim
        cp.FreeGroup1 = txtFreePromByGroupNo1.Text.Trim : cp.FreeGroup2 = txtFreePromByGroupNo2.Text.Trim : cp.FreeGroup3 = txtFreePromByGroupNo3.Text.Trim
        cp.DirectShipItem1 = txtDirectShipPromByItemNo1.Text.Trim : cp.DirectShipItem2 = txtDirectShipPromByItemNo2.Text.Trim : cp.DirectShipItem3 = txtDirectShipPromByItemNo3.Text.Trim
        cp.DirectShipGroup1 = txtDirectShipPromByGroupNo1.Text.Trim : cp.DirectShipGroup2 = txtDirectShipPromByGroupNo2.Text.Trim : cp.DirectShipGroup3 = txtDirectShipPromByGroupNo3.Text.Trim
        If isRecord Then
            CustObj.UpdateCustomerPromotion(cp)
        Else
            CustObj.SaveCustomerPromotion(cp)
        End If

        Save_CustomerAttribute()

        Dim TripGroupMemberObj As New TripGroupMember
        Dim xMember As TripGroupMember.TripGroupMemberType
        If TripGroup_OLD <> "" AndAlso TripGroup_OLD <> iCust.GroupCode Then TripGroupMemberObj.Delete_TripGroupMember(TripGroup_OLD, _custno)
        TripGroupMemberObj.Get_TripGroupMember(xMember, iCust.GroupCode, _custno)
        If xMember.IsRecord = False Then xMember.SeqNo = TripGroupMemberObj.Get_Max_Member(iCust.GroupCode)
        xMember.GroupCode = iCust.GroupCode
        xMember.CustNo = _custno
        TripGroupMemberObj.Save_TripGroupMember(xMember)
        TripGroup_OLD = iCust.GroupCode

        Dim RouteObj As New CustomerRoute
        RouteObj.DeleteCustomerRouteByCust(_custno)
        Dim rRoute As CustomerRoute.CustRouteType = Get_VisitPattern()
        If rRoute.VisitPattern <> "N" Then RouteObj.AddCustomerRoute(rRoute)
        Return True
    End Function

#End Region

#Region "Windows UI"

    Private Sub frmEntryCustomer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        Try
            LanguageRM.Set_Language(Me)
            Dim SysConfObj As New SysConf
            SysConfObj.Get_SystemConfig_Value1_String("PhotoPath_BackOffice", PhotoPath_BackOffice)
            SysConfObj.Get_SystemConfig_Value3_String("PhotoPath_BackOffice", PhotoPath_BackOffice_value3)
            Use_PriceList_From = CV.String(SysConfObj.Get_SystemConfig_Value1_NoEncypt("Use_PriceList_From"))
            Show_FixedLists()
            Show_Province()
            Show_Amphur("")
            Show_CreditTerm()
            Dim dsPrice As DataSet = PriceListObj.GetPriceListAll()
            If dsPrice.Tables.Count > 0 Then
                cmbPriceList.DisplayMember = "PriceListDesc" : cmbPriceList.ValueMember = "PriceListNo" : cmbPriceList.DataSource = dsPrice.Tables(0)
            End If
            Show_Company()
            Show_Branch(CV.String(cboCompany.SelectedValue))
            txtCode.Tag = ""
            btnLookupCustomerForOneTime.Visible = _createfromonetime
            If _newrow Then
                Me.Text = "Customer - New"
                chkDefault.Checked = True
                cmbPriceList.Enabled = False
                txtLimit.Text = "0.00" : txtBalance.Text = "0.00"
                If _createfromonetime Then
                    Dim rOneTime As CustomerAddress.AddrType = CustAddrObj.GetCustomerAddress_OneTime(_salesno, _docno)
                    txtDesc.Text = rOneTime.CustName
                    txtAddress1.Text = rOneTime.Addr1 : txtAddress2.Text = rOneTime.Addr2 : txtTumbol.Text = rOneTime.Tumbol
                    cmbProv.SelectedValue = CV.String(rOneTime.ProvCode)
                    Show_Amphur(CV.String(rOneTime.ProvCode))
                    cmbAmphur.SelectedValue = CV.String(rOneTime.AmphurCode)
                    txtPostCode.Text = rOneTime.Postcode : txtPhone.Text = rOneTime.Phone
                    txtTaxID.Text = rOneTime.TaxID : txtTaxBranchID.Text = rOneTime.TaxBranchID
                    Show_Picture_CustomerPhoto()
                End If
                RadioNoUse.Checked = True
                Set_VisitPattern_Panel()
                TabShippingAddress.Enabled = False
                Loaded = True
                cboBranch_SelectedIndexChanged(cboBranch, EventArgs.Empty)
            Else
                Me.Text = "Customer - Edit"
                ' The branch of a numbered customer stays: a branch change would number it anew.
                cboBranch.Enabled = False
                GetCustomerRecord(_custno)
                txtCode.Enabled = False
                ShowShippingAddress()
                If Use_PriceList_From.ToUpper = "CustomerPromotion".ToUpper Then
                    ShowCustomerPromotion()
                Else
                    Show_PriceList_Attribute()
                    cmbPriceList.Enabled = False
                    chkDefault.Enabled = False
                End If
                Show_Attribute()
                Show_CustomerPromotion()
                Show_Maps()
                Show_Picture()
                Show_CustomerPromotion_Attribute_New()
                Loaded = True
            End If
            xpcFormName.Text = Me.Text
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmEntryCustomer_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            IsModified = False
        End Try
    End Sub

    Private Sub frmEntryCustomer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        dsAddress.Dispose()
        dsCustPromotion.Dispose()
    End Sub

    Private Sub frmEntryCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 27 Then
            btnClose.PerformClick()
        ElseIf Asc(e.KeyChar) <> 13 Then
            IsModified = True
        End If
    End Sub

#End Region

#Region "Event Handle"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim msg As String = ""
        Dim focusTo As Control = Nothing
        If txtCode.Text.Trim = "" Then
            msg = "Invalid data." : focusTo = txtCode
        ElseIf _newrow AndAlso CustObj.Exist_Customer(txtCode.Text.Trim) Then
            msg = "Duplicate data." : focusTo = txtCode
        ElseIf txtDesc.Text.Trim = "" Then
            msg = "Invalid data." : focusTo = txtDesc
        ElseIf txtGroupCode.Text.Trim = "" Or lbGroupName.Text.Trim = "" Then
            msg = "Invalid data." : focusTo = txtGroupCode
        ElseIf txtShopType.Text.Trim = "" Then
            msg = "Invalid data." : focusTo = txtShopType
        ElseIf txtTaxID.Text.Trim.Length > 0 AndAlso txtTaxID.Text.Trim.Length <> 13 Then
            msg = "Tax ID must be 13 digit." : focusTo = txtTaxID
        Else
            msg = Check_VisitPattern(Get_VisitPattern())
            If msg <> "" Then focusTo = RadioNoUse
        End If
        If msg <> "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Customer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            focusTo.Focus()
            Return
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            If Save_Customer() = False Then Return
            Upload_Image()
            _new_custno = _custno
            _ref_custno = _custno
            IsModified = False
            gUpdateStatus = UpdateRecord.COMPLETE
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim Form As New frmEntryCustomerAddress
        Form.NewRow = True
        Form.CustNo = _custno
        Form.BranchNo = ""
        Form.ShowDialog()
        Form.Dispose()
        ShowShippingAddress()
    End Sub

    Private Sub btnAddCreditTerm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCreditTerm.Click
        Dim sTerm As String = InputBox(LanguageRM.Get_Language("Credit Term"), "Credit Term")
        If sTerm.Trim = "" Then Return
        If Not IsNumeric(sTerm) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Credit Term", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        Dim rCredit As New Credit.CreditType
        rCredit.CreditTerm = CShort(sTerm)
        rCredit.Discount = 0
        If CreditObj.GetCreditByCreditTerm(rCredit.CreditTerm.ToString).Tables(0).Rows.Count = 0 Then CreditObj.AddCreditTerm(rCredit)
        Show_CreditTerm()
        cmbTerm.SelectedValue = rCredit.CreditTerm
        IsModified = True
    End Sub

    Private Sub ComboPayType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPayType.SelectedIndexChanged
        ' Cash customers have no credit term or limit.
        Dim isCredit As Boolean = CV.String(ComboPayType.SelectedValue) <> "CA"
        cmbTerm.Enabled = isCredit
        btnAddCreditTerm.Enabled = isCredit
        txtLimit.Enabled = isCredit
        IsModified = True
    End Sub

    Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        cmbPriceList.Enabled = Not chkDefault.Checked
        IsModified = True
    End Sub

    Private Sub cmbProv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProv.SelectedIndexChanged
        If _LoadedAmphur Then
            Try
                If cmbProv.Text <> "" Then Show_Amphur(cmbProv.SelectedValue.ToString)
                IsModified = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cmbProv", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub RadioPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioNoUse.Click, RadioDaily.Click, RadioWeekly.Click, RadioMonthly.Click, RadioDayOfMonth.Click, RadioDayOfWeek.Click, RadioDayOfTrip.Click
        Set_VisitPattern_Panel()
        IsModified = True
    End Sub

    Private Sub btnAreaLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAreaLookup.Click
        Dim f As New frmLookup
        f.Tag = "Area"
        f.LookupFor = txtAreaCode.Text
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtAreaCode.Text = f.LookupSelected
            If txtAreaCode.TextLength > 0 Then lblAreaDesc.Text = AreaObj.GetAreaDesc(txtAreaCode.Text)
            IsModified = True
        End If
        f.Dispose()
    End Sub

    Private Sub btnShopTypeLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShopTypeLookup.Click
        Dim f As New frmLookup
        f.Tag = "ShopType"
        f.LookupFor = txtShopType.Text
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtShopType.Text = f.LookupSelected
            lbShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtShopType.Text)
            IsModified = True
        End If
        f.Dispose()
    End Sub

    Private Sub btnTripGroupLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTripGroupLookup.Click
        Dim f As New frmLookupTripGroup
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtGroupCode.Text = f.GroupCode
            lbGroupName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
            IsModified = True
        End If
        f.Dispose()
    End Sub

    Private Sub txtLookup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAreaCode.KeyDown, txtShopType.KeyDown, txtGroupCode.KeyDown, txtPromotion1.KeyDown, txtPromotion2.KeyDown, txtPromotion3.KeyDown, txtGroupProm1.KeyDown, txtGroupProm2.KeyDown, txtGroupProm3.KeyDown
        ' F2 opens the lookup of the box, as its button does.
        If e.KeyCode <> Keys.F2 Then Return
        e.Handled = True
        Select Case CType(sender, Control).Name
            Case "txtAreaCode" : btnAreaLookup.PerformClick()
            Case "txtShopType" : btnShopTypeLookup.PerformClick()
            Case "txtGroupCode" : btnTripGroupLookup.PerformClick()
            Case "txtPromotion1" : btnLookupProm1.PerformClick()
            Case "txtPromotion2" : btnLookupProm2.PerformClick()
            Case "txtPromotion3" : btnLookupProm3.PerformClick()
            Case "txtGroupProm1" : btnLookupGroupProm1.PerformClick()
            Case "txtGroupProm2" : btnLookupGroupProm2.PerformClick()
            Case "txtGroupProm3" : btnLookupGroupProm3.PerformClick()
        End Select
    End Sub

    Private Sub txtLookup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAreaCode.KeyPress, txtShopType.KeyPress, txtGroupCode.KeyPress, txtPromotion1.KeyPress, txtPromotion2.KeyPress, txtPromotion3.KeyPress, txtGroupProm1.KeyPress, txtGroupProm2.KeyPress, txtGroupProm3.KeyPress
        ' Enter shows the description of the typed code.
        If Asc(e.KeyChar) <> 13 Then Return
        e.Handled = True
        Select Case CType(sender, Control).Name
            Case "txtAreaCode" : lblAreaDesc.Text = AreaObj.GetAreaDesc(txtAreaCode.Text)
            Case "txtShopType" : lbShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtShopType.Text)
            Case "txtGroupCode" : lbGroupName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
            Case "txtPromotion1" : ShowPromInfo(txtPromotion1, lbProm1Desc, lbProm1Date, chkPromItem1Alway, "DCI")
            Case "txtPromotion2" : ShowPromInfo(txtPromotion2, lbProm2Desc, lbProm2Date, chkPromItem2Alway, "DCI")
            Case "txtPromotion3" : ShowPromInfo(txtPromotion3, lbProm3Desc, lbProm3Date, chkPromItem3Alway, "DCI")
            Case "txtGroupProm1" : ShowPromInfo(txtGroupProm1, lbGroupPromDesc1, lbGroupProm1Date, chkPromGroup1Alway, "DCG")
            Case "txtGroupProm2" : ShowPromInfo(txtGroupProm2, lbGroupPromDesc2, lbGroupProm2Date, chkPromGroup2Alway, "DCG")
            Case "txtGroupProm3" : ShowPromInfo(txtGroupProm3, lbGroupPromDesc3, lbGroupProm3Date, chkPromGroup3Alway, "DCG")
        End Select
    End Sub

    Private Sub btnLookupProm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupProm1.Click
        LookupProm(txtPromotion1, lbProm1Desc, lbProm1Date, chkPromItem1Alway, "DCI")
    End Sub
    Private Sub btnLookupProm2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupProm2.Click
        LookupProm(txtPromotion2, lbProm2Desc, lbProm2Date, chkPromItem2Alway, "DCI")
    End Sub
    Private Sub btnLookupProm3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupProm3.Click
        LookupProm(txtPromotion3, lbProm3Desc, lbProm3Date, chkPromItem3Alway, "DCI")
    End Sub
    Private Sub btnLookupGroupProm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupGroupProm1.Click
        LookupProm(txtGroupProm1, lbGroupPromDesc1, lbGroupProm1Date, chkPromGroup1Alway, "DCG")
    End Sub
    Private Sub btnLookupGroupProm2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupGroupProm2.Click
        LookupProm(txtGroupProm2, lbGroupPromDesc2, lbGroupProm2Date, chkPromGroup2Alway, "DCG")
    End Sub
    Private Sub btnLookupGroupProm3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupGroupProm3.Click
        LookupProm(txtGroupProm3, lbGroupPromDesc3, lbGroupProm3Date, chkPromGroup3Alway, "DCG")
    End Sub

    Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddress1.KeyPress, txtAddress2.KeyPress
        ' Not allow the ' | ' character
        Select Case Asc(e.KeyChar)
            Case 0, 124
                e.Handled = True
        End Select
    End Sub

    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimit.KeyPress, txtBalance.KeyPress
        ' Digits, one point, minus and backspace only.
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "."c OrElse e.KeyChar = "-"c OrElse Asc(e.KeyChar) = 8 OrElse Asc(e.KeyChar) = 13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtLimit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimit.Leave
        ' A limit that is no number, or below zero, is refused and the last good value comes back.
        If Not IsNumeric(txtLimit.Text) OrElse CDbl(txtLimit.Text) < 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Credit Limit", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtLimit.Text = tmpLimit.ToString("0.00")
            txtLimit.Focus()
        Else
            tmpLimit = CSng(txtLimit.Text)
            txtLimit.Text = CDbl(txtLimit.Text).ToString("0.00")
        End If
    End Sub

    Private Sub txtBalance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBalance.Leave
        ' A balance that is no number is refused and the last good value comes back.
        If Not IsNumeric(txtBalance.Text) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Balance", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtBalance.Text = tmpBalance.ToString("0.00")
            txtBalance.Focus()
        Else
            tmpBalance = CSng(txtBalance.Text)
            txtBalance.Text = CDbl(txtBalance.Text).ToString("0.00")
        End If
    End Sub

#End Region

End Class
