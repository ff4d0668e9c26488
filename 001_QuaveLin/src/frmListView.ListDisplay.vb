' Fills and filters this list form's grid according to the global gListViewName, which selects the
' kind of record shown. DisplayListView calls one loader per record kind. For Category,
' Product/Item, Amphur and Customer it first sets up the combo panels and the check-all box.
' SearchFilterListView asks for a keyword and passes it, with the shared dataset ds, to the
' matching business object's filter method. Customer is the exception: it is reloaded through
' LoadCustomerData instead. Both methods finish by writing the grid's row count, minus the first
' row, into xpcTotalRecord.
Imports System.Windows.Forms
Imports System.Threading.Thread
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Data.SqlClient


Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbCombo2 As System.Windows.Forms.Label
    Friend WithEvents lbCombo1 As System.Windows.Forms.Label
    Friend WithEvents pnlCombo1 As System.Windows.Forms.Panel
    Friend WithEvents chkbHolding As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBranch As System.Windows.Forms.Panel
    Friend WithEvents pnlCombo2 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Business objects used by the search dispatch. Of these fields, only CustBO is created in
    ''' this file, so the matching object must be assigned before a search reaches its Case.
    ''' </summary>
    Dim ClassBO_Obj As ProductClassBO
    Dim BranchBO_Obj As BranchBO
    Dim CategoryBO_Obj As CategoryBO
    Dim UnitBO_Obj As UnitBO
    Dim ProdBO As ProductBO
    Dim SupBO As SupervisorBO
    Dim SalesBO_Obj As SalesBO
    Dim VanBO_Obj As VanBO
    Dim ProvBO As ProvinceBO
    Dim AmphurBO_Obj As AmphurBO
    Dim ShopBO As ShopTypeBO
    Dim CustGroupBO As CustomerGroupBO
    Dim CustBO As CustomerBO
    Dim RTypeBO As RefundTypeBO
    Dim ReasonBO_Obj As ReasonBO
    Dim BankBO_Obj As BankBO
    Dim TripGroupBO_Obj As TripGroupBO
    Dim RewardBO_Obj As RewardBO
    Dim PromGroupBO_Obj As PromGroupBO
    Dim ActBO_Obj As ActivityBO
    Dim CouponBO_Obj As CouponBO
    Dim PositionBO_Obj As PositionBO
    Dim EmployeeBO_Obj As EmployeeBO
    Dim RegionBO_Obj As RegionBO
    Dim AreaBO_Obj As AreaBO
    Dim SupplierBO_Obj As SupplierBO
    Dim BudgetBO_Obj As BudgetBO
    Dim AttrBO_Obj As AttributeBO

    Dim CompAccBO_Obj As CompanyAccountBO
    Dim IssueBO_Obj As IssueBO

    Dim ProductGroupBO_Obj As ProductGroupBO
    Dim ShopTypeObj As New ShopType
    Dim TripGroupObj As New TripGroup
    Dim BranchObj As New Branch

    ''' <summary>
    ''' Set to True only by a search with a non-empty keyword.
    ''' </summary>
    Dim IsNotRefreshData As Boolean  'ใช้สำหรับ Check ว่า อนุญาตให้ Refresh Data เมื่อปิดหน้าสำหรับ Print

    Dim MenuObj As New Menu
    ''' <summary>
    ''' Filled from menu "175" visibility each time the Product or Item list is displayed.
    ''' </summary>
    Dim SuperSKU_Visibled As Boolean

    ''' <summary>
    ''' With Searching True, the user is prompted for a keyword. With False, there is no prompt and
    ''' the current list is filtered with an empty keyword.
    ''' </summary>
    Public Sub SearchFilterListView(ByVal Searching As Boolean)
        Dim searchtext As String = ""
        If Searching = True Then
            Dim PromptText As String = LanguageRM.Get_Language("Please enter keyword to search.")
            searchtext = InputBox(PromptText, LanguageRM.Get_Language("Search"), , -1, -1)
        End If

        ' InputBox returns an empty string when cancelled or left blank, so a prompted search with
        ' no keyword does nothing at all, not even a count refresh.
        If searchtext.Length > 0 Or Searching = False Then
            ' Names with no Case here, such as "Route", "SalesArea", "BankBranch" or "Issue Type",
            ' skip filtering, but the record count below is still rewritten.
            Select Case gListViewName
                Case "Coupon" : CouponBO_Obj.FilterData(ds, searchtext)
                Case "Issue Master" : IssueBO_Obj.Filter_IssueMaster_Data(ds, searchtext)
                Case "Group of Product" : PromGroupBO_Obj.FilterData(ds, searchtext)
                Case "Supervisor" : SupBO.FilterData(ds, searchtext)
                Case "Sales", "Sales Document" : SalesBO_Obj.FilterData(ds, searchtext)
                Case "Van", "Warehouse" : VanBO_Obj.FilterData(ds, searchtext)
                Case "Branch" : BranchBO_Obj.FilterData(ds, searchtext)
                Case "Class" : ClassBO_Obj.FilterData(ds, searchtext)
                Case "Category" : CategoryBO_Obj.FilterData(ds, searchtext)
                Case "Product Group for Promotion" : PromGroupBO_Obj.FilterData(ds, searchtext)
                Case "Unit" : UnitBO_Obj.FilterData(ds, searchtext)

                Case "Product", "Item" : ProdBO.FilterData(ds, searchtext)
                Case "Province" : ProvBO.FilterData(ds, searchtext)
                Case "Amphur" : AmphurBO_Obj.FilterData(ds, searchtext)
                Case "ShopType" : ShopBO.FilterData(ds, searchtext)
                Case "CustomerGroup" : CustGroupBO.FilterData(ds, searchtext)
                Case "Customer Folder", "Trip Group" : TripGroupBO_Obj.FilterData(ds, searchtext)
                ' Customer does not filter ds. It reloads the data, passing the holding check box
                ' state together with the keyword.
                Case "Customer"
                    If chkbHolding.Checked = True Then
                        LoadCustomerData(True, searchtext)
                    Else
                        LoadCustomerData(False, searchtext)
                    End If

                Case "TripGroup" : TripGroupBO_Obj.FilterData(ds, searchtext)
                Case "RefundType", "ReturnType" : RTypeBO.FilterData(ds, searchtext)
                Case "Reason" : ReasonBO_Obj.FilterData(ds, searchtext)
                Case "Bank" : BankBO_Obj.FilterData(ds, searchtext)
                Case "Reward" : RewardBO_Obj.FilterData(ds, searchtext)
                Case "Activity" : ActBO_Obj.FilterData(ds, searchtext)
                Case "Region" : RegionBO_Obj.FilterData(ds, searchtext)
                Case "Area" : AreaBO_Obj.FilterData(ds, searchtext)
                Case "Position" : PositionBO_Obj.FilterData(ds, searchtext)
                Case "Employee", "Sales Position" : EmployeeBO_Obj.FilterData(ds, searchtext)
                Case "Company Bank Account" : CompAccBO_Obj.FilterData(ds, searchtext)
                Case "Supplier" : SupplierBO_Obj.FilterData(ds, searchtext)

                Case "Attribute" : AttrBO_Obj.Filter_Data(ds, searchtext)
                Case "Reason To Non-Visit" : ReasonBO_Obj.FilterData(ds, searchtext)
                Case "Reason To not selling the Must Sell Product" : ReasonBO_Obj.FilterData(ds, searchtext)
                Case "Budget" : BudgetBO_Obj.Filter_Data(ds, searchtext)

                Case "GroupSalesProduct", "Group Sales Product"
                    ProductGroupBO_Obj.Filter_Data(ds, searchtext)
            End Select

            ' The first grid row is not counted. For example, 11 rows display as "Total  10
            ' Record(s).", and "###0" prints no thousands separator.
            If ViewGrid.Rows.Count > 0 Then
                xpcTotalRecord.Text = LanguageRM.Get_Language("Total") + "  " + (ViewGrid.Rows.Count - 1).ToString("###0") + "  " + LanguageRM.Get_Language("Record(s).")
            Else
                xpcTotalRecord.Text = LanguageRM.Get_Language("Total") + "  0  " + LanguageRM.Get_Language("Record(s).")
            End If

            ' A Searching False call leaves both the flag and CheckBoxAll as they were.
            If searchtext.Length > 0 Then
                IsNotRefreshData = True
                CheckBoxAll.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps row 0 and removes everything after it, so a 5-row grid is left with 1 row.
    ''' </summary>
    Private Sub ClearViewGrid()
        ViewGrid.Rows.RemoveRange(1, ViewGrid.Rows.Count - 1)
    End Sub
    ''' <summary>
    ''' Picks the loader from gListViewName in an If chain. A name that matches nothing, and
    ''' "Barcode" or "GroupPrice", loads no data, but the count and check-box steps at the end still
    ''' run.
    ''' </summary>
    Private Sub DisplayListView()

        If gListViewName = "Supervisor" Then
            LoadSupervisorData()
        ElseIf gListViewName = "Sales" OrElse gListViewName = "Sales Document" Then
            LoadSalesData()
        ElseIf gListViewName = "Van" Then
            LoadVanData()
        ElseIf gListViewName = "Route" Then
            LoadRouteData()
        ElseIf gListViewName = "Branch" Then
            LoadBranchData()
        ElseIf gListViewName = "Class" Then
            LoadClassData()
        ElseIf gListViewName = "Category" Then

            ' Category shows the first combo panel but disabled, so it is visible and cannot be
            ' changed.
            pnlCombo1.Visible = True
            pnlCombo1.Enabled = False

            CheckBoxAll.Visible = True

            LoadCategoryData()

        ElseIf gListViewName = "Group of Product" Then
            LoadPromGroupData()

        ElseIf gListViewName = "Unit" Then
            LoadUnitData()

        ElseIf gListViewName = "Product" OrElse gListViewName = "Item" Then
            pnlCombo2.Visible = True
            pnlCombo2.Enabled = False

            pnlCombo1.Visible = True
            pnlCombo1.Enabled = False

            CheckBoxAll.Visible = True

            ' Must be read before LoadProductData runs.
            SuperSKU_Visibled = MenuObj.Get_Menu_Visible("175")

            LoadProductData()

        ElseIf gListViewName = "Province" Then
            LoadProvinceData()
        ElseIf gListViewName = "Amphur" Then

            pnlCombo1.Visible = True
            pnlCombo1.Enabled = False

            CheckBoxAll.Visible = True

            LoadAmphurData()
        ElseIf gListViewName = "ShopType" Then
            LoadShopTypeData()
        ElseIf gListViewName = "SalesArea" Then
            LoadSalesAreaData()
        ElseIf gListViewName = "CustomerGroup" Then
            LoadCustomerGroupData()
        ElseIf gListViewName = "Customer" Then
            ' Customer hides the check-all box and shows the holding check box instead. The end of
            ' this method skips CheckBoxAll for Customer, so it stays hidden.
            CheckBoxAll.Visible = False
            chkbHolding.Visible = True

            ' The default filter labels are Shop Type for combo 2. lbCombo1 is only relabelled
            ' when the configuration chooses Province.
            lbCombo2.Text = "Shop Type"

            pnlCombo1.Visible = True
            pnlCombo2.Visible = True

            ' A new CustomerBO is created on every Customer display, so any earlier instance is
            ' replaced.
            CustBO = New CustomerBO

            pnlBranch.Enabled = True
            pnlBranch.Visible = True

            Load_Branch()

            ' When this configuration value is "Province", the combos filter by Province and
            ' Amphur instead of Shop Type and Trip Group.
            If SysConfObj.Get_SystemConfig_Value1_Encypt_Check("CustomerListviewFilterBy") = "Province" Then
                lbCombo2.Text = "Province"
                lbCombo1.Text = "Amphur"
            End If

            ' The choice of combo loaders follows the label text set just above, so the labels and
            ' the combo contents always agree.
            If lbCombo2.Text = "Province" Then
                LoadDataProvinceToCombo()
                LoadDataAmphurToCombo()
            Else
                LoadDataShopTypeToCombo()
                LoadDataTripGroupToCombo()
            End If

            ' The customer grid is built only after the branch and filter combos are loaded.
            CustomerGrid()
        ElseIf gListViewName = "Customer Folder" OrElse gListViewName = "Trip Group" OrElse gListViewName = "TripGroup" Then
            LoadTripGroupData()
        ElseIf gListViewName = "RefundType" OrElse gListViewName = "ReturnType" Then
            LoadReturnTypeData()
        ElseIf gListViewName = "Reason" Then
            LoadReasonData()

        ElseIf gListViewName = "Reason To Non-Visit" Then
            LoadReasonNonVisitData()
        ElseIf gListViewName = "Reason To not selling the Must Sell Product" Then
            LoadReasonMustSellData()

        ElseIf gListViewName = "Bank" Then
            LoadBankData()
        ElseIf gListViewName = "BankBranch" Then
            LoadBankBranchData()
        ElseIf gListViewName = "Reward" Then
            LoadRewardData()
        ElseIf gListViewName = "Barcode" OrElse gListViewName = "GroupPrice" Then
        ElseIf gListViewName = "Activity" Then
            LoadActivityData()

        ElseIf gListViewName = "Coupon" Then
            LoadCouponData()

        ElseIf gListViewName = "Position" Then
            LoadPositionData()

        ElseIf gListViewName = "Employee" OrElse gListViewName = "Sales Position" Then
            LoadEmployeeData()
        ElseIf gListViewName = "Region" Then
            LoadRegionData()
        ElseIf gListViewName = "Area" Then
            LoadAreaData()
        ElseIf gListViewName = "Supplier" Then
            LoadSupplierData()
        ElseIf gListViewName = "Warehouse" Then
            LoadWarehouseData()
        ElseIf gListViewName = "Budget" Then
            Load_BudgetData()
        ElseIf gListViewName = "Attribute" Then
            Load_AttributeData()

        ElseIf gListViewName = "Company Bank Account" Then
            LoadCompanyAccData()

        ElseIf gListViewName = "Issue Type" Then
            Load_IssueTypeData()
        ElseIf gListViewName = "Issue Master" Then
            Load_IssueMasterData()
        ElseIf gListViewName = "Group Sales Product" OrElse gListViewName = "GroupSalesProduct" Then
            Load_GroupSalesProductData()
        End If

        ' Same count rule as in SearchFilterListView: rows minus one, or 0 for an empty grid.
        If ViewGrid.Rows.Count > 0 Then
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") + "  " + (ViewGrid.Rows.Count - 1).ToString("###0") + "  " + LanguageRM.Get_Language("Record(s).")
        Else
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") + "  0  " + LanguageRM.Get_Language("Record(s).")
        End If

        ' Every list except Customer ends with the check-all box visible, including lists whose
        ' branch above did not show it.
        If gListViewName <> "Customer" Then
            CheckBoxAll.Visible = True
        End If
    End Sub


End Class
