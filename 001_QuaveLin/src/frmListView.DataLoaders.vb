' Fills the form's single shared grid, ViewGrid, with whichever master-data list is requested.
' Most loaders follow the same steps: create a business object, fetch a DataSet into the shared ds
' field, bind one named table to ViewGrid, then call a matching layout routine. Some loaders also
' fill the filter combo boxes. The product, customer and employee loaders add computed expression
' columns, and the product and customer loaders key their table on its code column. Because ds and
' the business-object fields are shared, each load replaces whatever the previous one left.
' Verify_Customer_Image asks a web server whether each customer has a picture and flags those it
' finds.
Imports QuaveLin.ProductUnitBO
Imports QuaveLin.SubPromotionFreeBO
Imports QuaveLin.ProductGroupBO
Imports QuaveLin.LanguageRM
Imports QuaveLin.mDeclaration
Imports QuaveLin.mFunction
Imports QuaveLin.Customer_ApprovedBO
Imports C1.Win.C1FlexGrid
Imports System.Object
Imports QuaveLin.SaleRoomMaster
Imports QuaveLin.LastStockBO
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports QuaveLin.ProductUsedNoVatBO

Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Write-only from outside. The value is only stored in _GroupID, for the form's own code to
    ''' read.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    ''' <summary>
    ''' Same write-only pattern as GroupID. The value is kept in _parent_menu.
    ''' </summary>
    Friend WriteOnly Property Parent_Menu() As String
        Set(ByVal value As String)
            _parent_menu = value
        End Set
    End Property

    Private Sub LoadClassData()
        ClassBO_Obj = New ProductClassBO
        ds = ClassBO_Obj.GetClassData()
        ViewGrid.DataSource = ds.Tables("Class")
        ClassGrid()
    End Sub

    Private Sub LoadCategoryData()
        CategoryBO_Obj = New CategoryBO
        ds = CategoryBO_Obj.GetCategoryData()
        ViewGrid.DataSource = ds.Tables("Category")
        CategoryGrid()
        ' Besides the category list, loads classes into ComboBox1. The arguments follow the same
        ' order as the other AddItemToCombobox calls in this file: table, display column, value
        ' column.
        AddItemToCombobox(ComboBox1, "Class", "ClassName", "ClassCode")
    End Sub

    Private Sub LoadActivityData()
        ActBO_Obj = New ActivityBO
        ds = ActBO_Obj.GetActivityData()
        ViewGrid.DataSource = ds.Tables("Activity")
        ActivityGrid()
    End Sub

    Private Sub LoadBranchData()
        BranchBO_Obj = New BranchBO
        ds = BranchBO_Obj.GetBranchData()
        ViewGrid.DataSource = ds.Tables("Branch")
        BranchGrid()
    End Sub

    Private Sub LoadPromGroupData()
        PromGroupBO_Obj = New PromGroupBO
        ' Runs before GetPromGroupData, so anything this call writes is already there when the
        ' list is read.
        PromGroupBO_Obj.Create_PromGroup_Default()
        ds = PromGroupBO_Obj.GetPromGroupData()
        ViewGrid.DataSource = ds.Tables("PromGroup")
        PromGroupGrid()
    End Sub

    Private Sub LoadUnitData()
        UnitBO_Obj = New UnitBO
        ds = UnitBO_Obj.GetUnitData()
        ViewGrid.DataSource = ds.Tables("Unit")
        UnitGrid()
    End Sub

    Private Sub LoadProductData()
        ProdBO = New ProductBO
        Try
            ds = ProdBO.GetBarcodeData(LANRERO.Search_Barcode_Table)
            ds = ProdBO.GetProductData()
            ViewGrid.DataSource = ds.Tables("Product")

            ' Status is a DataTable expression column, recalculated whenever IsCancel changes. It
            ' shows 'Holding' when IsCancel is '1' and an empty string otherwise.
            Dim dc As New DataColumn
            dc.DataType = GetType(String)
            dc.AllowDBNull = True
            dc.Caption = "Status"
            dc.ColumnName = "Status"
            dc.DefaultValue = ""
            dc.Expression = "IIF(IsCancel = '1','Holding','')"
            ' The table is looked up through DataModule.gListViewName, not "Product". The added
            ' columns and key only reach the bound table when that name equals "Product".
            ds.Tables(DataModule.gListViewName).Columns.Add(dc)

            ' Approved is a Boolean expression column: false when ApprovedStatus is 0, true for
            ' any other value. For example, 2 gives true.
            dc = New DataColumn
            dc.DataType = GetType(Boolean)
            dc.AllowDBNull = True
            dc.Caption = "Approved"
            dc.ColumnName = "Approved"
            dc.DefaultValue = 0
            dc.Expression = "IIF(ApprovedStatus = 0,false,true)"
            ds.Tables(DataModule.gListViewName).Columns.Add(dc)

            ' Keying on ItemCode makes the table reject duplicate item codes and allows lookups
            ' with Rows.Find. If the fetched data already holds a duplicate ItemCode, this throws
            ' and the catch below reports it.
            Dim keys(1) As DataColumn
            keys(0) = ds.Tables(DataModule.gListViewName).Columns("ItemCode")
            ds.Tables(DataModule.gListViewName).PrimaryKey = keys

            ' Runs after the computed columns exist. ProductGrid addresses columns by index, so
            ' the order of columns in the product query decides which caption lands where.
            ProductGrid()
            ' ComboBox2 must be filled before the FilterComboBox call below, because that call
            ' reads ComboBox2's selected class.
            AddItemToCombobox(ComboBox2, "Class", "ClassName", "ClassCode")
            AddItemToCombobox(ComboBox1, "Category", "CategoryName", "CategoryCode")
            ' Narrows the category list in ComboBox1 to the categories whose ClassCode matches the
            ' class now selected in ComboBox2.
            FilterComboBox(ComboBox1, "Category", "CategoryName", "CategoryCode", "ClassCode", CStr(ComboBox2.SelectedValue))
        Catch ex As Exception
            ' A failure in fetching, adding columns or laying out the grid shows its message here.
            ' Whatever binding already happened stays in place.
            MessageBox.Show(ex.Message, "LoadProductData", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub LoadSupervisorData()
        SupBO = New SupervisorBO
        ds = SupBO.GetSupervisorData()
        ViewGrid.DataSource = ds.Tables("Supervisor")
        SupervisorGrid()
    End Sub

    Private Sub LoadSalesData()
        SalesBO_Obj = New SalesBO
        ds = SalesBO_Obj.GetSalesData()
        ViewGrid.DataSource = ds.Tables("Sales")
        SalesGrid()
    End Sub

    Private Sub LoadVanData()
        VanBO_Obj = New VanBO
        ds = VanBO_Obj.GetVanData()
        ViewGrid.DataSource = ds.Tables("Van")
        VanGrid()
    End Sub

    Private Sub LoadRouteData()
    End Sub

    Private Sub LoadProvinceData()
        ProvBO = New ProvinceBO
        ds = ProvBO.GetProvinceData()
        ViewGrid.DataSource = ds.Tables("Province")
        ProvinceGrid()
    End Sub

    Private Sub LoadAmphurData()
        AmphurBO_Obj = New AmphurBO
        ds = AmphurBO_Obj.GetAmphurData()
        ViewGrid.DataSource = ds.Tables("Amphur")
        AmphurGrid()
        AddItemToCombobox(ComboBox1, "Province", "ProvDesc", "ProvCode")
    End Sub

    Private Sub LoadShopTypeData()
        ShopBO = New ShopTypeBO
        ds = ShopBO.GetShopTypeData()
        ViewGrid.DataSource = ds.Tables("ShopType")
        ShopTypeGrid()
    End Sub

    Private Sub LoadSalesAreaData()
    End Sub

    Private Sub LoadCustomerGroupData()
        CustGroupBO = New CustomerGroupBO
        ds = CustGroupBO.GetCustomerGroupData()
        ViewGrid.DataSource = ds.Tables("CustomerGroup")
        CustomerGroupGrid()
    End Sub

    ''' <summary>
    ''' The caption of lbCombo2 decides which query runs. If it reads the localized "Province", the
    ''' two combos are passed to the province/amphur query; otherwise they go to the
    ''' trip-group/shop-type query. When ComboBox1 has no selection, the literal " #1ALL" is passed
    ''' in its place.
    ''' </summary>
    Private Sub LoadCustomerData(ByVal _IsDisplayHolding As Boolean, Optional ByVal xSearchText As String = "")
        Cursor.Current = Cursors.WaitCursor
        CustBO = New CustomerBO
        If lbCombo2.Text = LanguageRM.Get_Language("Province") Then
            ds = CustBO.GetCustomerData_Privince_Amphur(cboBranch.SelectedValue.ToString(), CStr(ComboBox2.SelectedValue), CStr(IIf(ComboBox1.SelectedValue = Nothing, " #1ALL", ComboBox1.SelectedValue)), _IsDisplayHolding, xSearchText)
        Else
            ds = CustBO.GetCustomerData_TripGroup_ShopType(cboBranch.SelectedValue.ToString(), CStr(ComboBox2.SelectedValue), CStr(IIf(ComboBox1.SelectedValue = Nothing, " #1ALL", ComboBox1.SelectedValue)), _IsDisplayHolding, xSearchText)
        End If

        ' The grid is hidden while it is rebound and laid out, and shown again after CustomerGrid
        ' has run.
        ViewGrid.Visible = False
        ' Binds the DefaultView rather than the table itself. The StatusConvert column added next
        ' still appears, because the view follows the table's schema.
        ViewGrid.DataSource = ds.Tables("Customer").DefaultView
        Try
            Dim dc As New DataColumn
            dc.DataType = System.Type.GetType("System.String")
            dc.AllowDBNull = True
            dc.ColumnName = "StatusConvert"
            dc.DefaultValue = ""
            ' '0' maps to 'Holding' and '2' to 'New'. Any other Status, for example '1', shows an
            ' empty string.
            dc.Expression = "IIF(Status = '0','Holding',IIF(Status = '2','New',''))"
            ds.Tables("Customer").Columns.Add(dc)

            ' Keys the table on CustNo. A duplicate CustNo throws, the message box reports it, and
            ' the grid is still laid out below.
            Dim keys(1) As DataColumn
            keys(0) = ds.Tables("Customer").Columns("CustNo")
            ds.Tables("Customer").PrimaryKey = keys
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try

        CustomerGrid()
        ViewGrid.Visible = True

        ' Re-read on every customer load. Only the exact value "1" turns on _Use_Temporary_Bill.
        If mDeclaration.SysConfObj.Get_SystemConfig_Value1("Use_Temporary_Bill") = "1" Then
            _Use_Temporary_Bill = True
        Else
            _Use_Temporary_Bill = False
        End If

        ' The subtraction removes one fixed header row from the count. For example, 51 grid rows
        ' displays "Total 50 Record(s).".
        If ViewGrid.Rows.Count > 0 Then
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & (ViewGrid.Rows.Count - 1).ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")
        Else
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  0  " & LanguageRM.Get_Language("Record(s).")
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps as LoadCustomerData, with these differences: the rows come from a caller-supplied
    ''' filter string, the table is bound directly, the grid is not hidden during layout, the total
    ''' text is not localized, and the temporary-bill setting is not read.
    ''' </summary>
    Private Sub Load_CustomerData_Filter(ByVal strFilter As String)
        Cursor.Current = Cursors.WaitCursor
        CustBO = New CustomerBO
        ds = CustBO.Get_CustomerData_Filter(strFilter)
        ViewGrid.DataSource = ds.Tables("Customer")
        Try
            Dim dc As New DataColumn
            dc.DataType = System.Type.GetType("System.String")
            dc.AllowDBNull = True
            dc.ColumnName = "StatusConvert"
            dc.DefaultValue = ""
            dc.Expression = "IIF(Status = '0','Holding',IIF(Status = '2','New',''))"
            ds.Tables("Customer").Columns.Add(dc)

            Dim keys(1) As DataColumn
            keys(0) = ds.Tables("Customer").Columns("CustNo")
            ds.Tables("Customer").PrimaryKey = keys
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try

        CustomerGrid()
        If ViewGrid.Rows.Count > 0 Then
            xpcTotalRecord.Text = "Total    " & (ViewGrid.Rows.Count - 1).ToString("###0") & "  Record."
        Else
            xpcTotalRecord.Text = "Total    0  Record."
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' For each customer row returned for the branch, tries to download &lt;CustNo&gt;.png and,
    ''' failing that, &lt;CustNo&gt;-1.png. Every customer found is flagged with "1" and added to a
    ''' list, which is shown at the end. Customers with no picture are left unchanged.
    ''' </summary>
    Private Sub Verify_Customer_Image(ByVal xBranchCode As String)
        Cursor.Current = Cursors.WaitCursor
        Dim dsImage As DataSet
        Dim strCustList, strURL As String
        Dim wc As System.Net.WebClient
        Dim strCustNo As String
        Dim bHasImage As Boolean
        Try
            CustBO = New CustomerBO
            dsImage = New DataSet
            CustBO.Select_All_for_IsImage(dsImage, xBranchCode)
            ' The maximum equals the row count, so one step per row ends exactly at the maximum.
            ' With zero rows the loop is skipped and an empty list is shown.
            ProgressBar1.Maximum = dsImage.Tables(0).Rows.Count
            ProgressBar1.Value = 0
            strCustList = ""
            strURL = ""
            wc = New System.Net.WebClient
            bHasImage = False

            For Each dr As DataRow In dsImage.Tables(0).Rows
                strCustNo = CV.[String](dr("CustNo"))
                Try
                    ' The URL is built from the first entry in ServerURL, the database name and
                    ' the trimmed customer number. For example, "C001  " becomes
                    ' ".../customer/C001.png".
                    strURL = LANRERO.ServerURL(0) & "/smartsales/images/" & LANRERO.DB_DATABASE & "/customer/" & strCustNo.Trim() & ".png"
                    ' An empty response counts as no image. A download error, such as a missing
                    ' file, is caught and also counts as no image.
                    If wc.DownloadData(strURL).Length > 0 Then
                        bHasImage = True
                    Else
                        bHasImage = False
                    End If
                Catch ex As Exception
                    bHasImage = False
                End Try

                ' The second name is tried only when the first was not found.
                If Not bHasImage Then
                    Try
                        strURL = LANRERO.ServerURL(0) & "/smartsales/images/" & LANRERO.DB_DATABASE & "/customer/" & strCustNo.Trim() & "-1.png"
                        If wc.DownloadData(strURL).Length > 0 Then
                            bHasImage = True
                        Else
                            bHasImage = False
                        End If
                    Catch ex As Exception
                        bHasImage = False
                    End Try
                End If

                If bHasImage Then
                    ' Each found number is appended with a trailing comma, so the displayed list
                    ' ends with a comma.
                    strCustList = strCustList & mFunction.CSQ(strCustNo) & ","
                    CustBO.Update_Flag_Image(strCustNo, "1")
                End If

                ProgressBar1.Value += 1
                ' Lets the form repaint the progress bar between downloads, which otherwise block
                ' the UI thread.
                Application.DoEvents()
            Next

            MessageBox.Show(strCustList, "verify image successful.")
        Catch ex As Exception
            ' Any error outside the per-download tries ends the loop here. Customers flagged
            ' before the error keep their flag.
            MessageBox.Show(ex.Message, "Verify_Customer_Image", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub LoadReturnTypeData()
        RTypeBO = New RefundTypeBO
        ds = RTypeBO.GetRefundTypeData()
        ViewGrid.DataSource = ds.Tables("RefundType")
        ReturnTypeGrid()
    End Sub

    Private Sub LoadReasonData()
        ReasonBO_Obj = New ReasonBO
        ds = ReasonBO_Obj.GetReasonData()
        ViewGrid.DataSource = ds.Tables("Reason")
        ReasonGrid()
    End Sub

    Private Sub LoadReasonNonVisitData()
        ReasonBO_Obj = New ReasonBO
        ' Same as LoadReasonData but passes the code "V". The result still arrives in the "Reason"
        ' table and shares ReasonGrid.
        ds = ReasonBO_Obj.GetReasonData("V")
        ViewGrid.DataSource = ds.Tables("Reason")
        ReasonGrid()
    End Sub

    Private Sub LoadReasonMustSellData()
        ReasonBO_Obj = New ReasonBO
        ' Passes the code "M"; otherwise identical to LoadReasonNonVisitData.
        ds = ReasonBO_Obj.GetReasonData("M")
        ViewGrid.DataSource = ds.Tables("Reason")
        ReasonGrid()
    End Sub

    Private Sub LoadBankData()
        BankBO_Obj = New BankBO
        ds = BankBO_Obj.GetBankData()
        ViewGrid.DataSource = ds.Tables("Bank")
        BankGrid()
    End Sub

    Private Sub LoadBankBranchData()
    End Sub

    Private Sub LoadTripGroupData()
        TripGroupBO_Obj = New TripGroupBO
        ds = TripGroupBO_Obj.GetTripGroupData()
        ViewGrid.DataSource = ds.Tables("TripGroup")
        TripGroupGrid()
    End Sub

    Private Sub LoadRewardData()
        RewardBO_Obj = New RewardBO
        ds = RewardBO_Obj.GetRewardData()
        ViewGrid.DataSource = ds.Tables("Reward")
        RewardGrid()
    End Sub

    Private Sub LoadCouponData()
        CouponBO_Obj = New CouponBO
        ds = CouponBO_Obj.Get_CouponData()
        ViewGrid.DataSource = ds.Tables("Coupon")
        CouponGrid()
    End Sub

    Private Sub LoadPositionData()
        PositionBO_Obj = New PositionBO
        ds = PositionBO_Obj.Get_PositionData()
        ViewGrid.DataSource = ds.Tables("Position")
        PositionGrid()
    End Sub

    Private Sub LoadEmployeeData()
        EmployeeBO_Obj = New EmployeeBO
        ds = EmployeeBO_Obj.Get_EmployeeData()
        ' Unlike the product and customer loaders, the column is added before binding. If adding
        ' it fails, the exception is dropped and the grid shows without StatusConvert.
        Try
            Dim dc As New DataColumn
            dc.DataType = System.Type.GetType("System.String")
            dc.AllowDBNull = True
            dc.ColumnName = "StatusConvert"
            dc.DefaultValue = ""
            ' 'H' maps to 'Holding'; any other EmpStatus shows 'Normal'.
            dc.Expression = "IIF(EmpStatus = 'H','Holding','Normal')"
            ds.Tables("Employee").Columns.Add(dc)
        Catch ex As Exception
        End Try
        ViewGrid.DataSource = ds.Tables("Employee")
        EmployeeGrid()
    End Sub

    Private Sub LoadRegionData()
        RegionBO_Obj = New RegionBO
        ds = RegionBO_Obj.Get_RegionData()
        ViewGrid.DataSource = ds.Tables("Region")
        RegionGrid()
    End Sub

    Private Sub LoadAreaData()
        AreaBO_Obj = New AreaBO
        ds = AreaBO_Obj.Get_AreaData()
        ViewGrid.DataSource = ds.Tables("Area")
        AreaGrid()
    End Sub

    Private Sub LoadSupplierData()
        SupplierBO_Obj = New SupplierBO
        ds = SupplierBO_Obj.Select_SupplierData()
        ViewGrid.DataSource = ds.Tables("Supplier")
        SupplierGrid()
    End Sub

    Private Sub LoadWarehouseData()
        VanBO_Obj = New VanBO
        ' Warehouses come through VanBO and the "Van" table but get their own layout,
        ' WarehouseGrid.
        ds = VanBO_Obj.Select_WarehouseData()
        ViewGrid.DataSource = ds.Tables("Van")
        WarehouseGrid()
    End Sub

    Private Sub Load_BudgetData()
        BudgetBO_Obj = New BudgetBO
        ds = BudgetBO_Obj.Select_BudgetData()
        ViewGrid.DataSource = ds.Tables("Budget")
        BudgetGrid()
    End Sub

    Private Sub Load_AttributeData()
        AttrBO_Obj = New AttributeBO
        ds = AttrBO_Obj.Select_AttributeData()
        ViewGrid.DataSource = ds.Tables("AttributeTable")
        AttributeGrid()
    End Sub

    Private Sub LoadCompanyAccData()
        CompAccBO_Obj = New CompanyAccountBO
        ds = CompAccBO_Obj.GetCompAccData()
        ViewGrid.DataSource = ds.Tables("CompanyAccount")
        CompAccGrid()
    End Sub

    Private Sub Load_IssueTypeData()
        IssueBO_Obj = New IssueBO
        ds = IssueBO_Obj.Select_IssueType_Data()
        ViewGrid.DataSource = ds.Tables("IssueType")
        IssueTypeGrid()
    End Sub

    Private Sub Load_IssueMasterData()
        IssueBO_Obj = New IssueBO
        ds = IssueBO_Obj.Select_IssueMaster_Data()
        ViewGrid.DataSource = ds.Tables("IssueMaster")
        IssueMasterGrid()
    End Sub

    Private Sub Load_GroupSalesProductData()
        ProductGroupBO_Obj = New ProductGroupBO
        ds = ProductGroupBO_Obj.Select_ProductGroup_ListView()
        ViewGrid.DataSource = ds.Tables("ProductGroup")
        GroupSalesProductGrid()
    End Sub

    ''' <summary>
    ''' Configures the bound product columns by grid index 0 through 20. The product query must
    ''' therefore supply enough columns in the expected order, or Cols(n) fails.
    ''' </summary>
    Private Sub ProductGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Item Code"
                .Width = 110
            End With
            With .Cols(1)
                .Caption = "Description"
                .Width = 300
            End With
            With .Cols(2)
                .Caption = "Short Name"
                .Width = 200
            End With
            With .Cols(3)
                .Caption = "Unit"
                .Width = 100
            End With
            With .Cols(4)
                .Width = 70
                .Caption = "Price"
                ' Shows at least two and up to five decimals, with thousands separators. For
                ' example, 1234.5 displays as "1,234.50" and 0.123456 as "0.12346".
                .Format = "###,##0.00###"
                .TextAlign = TextAlignEnum.RightCenter
                .TextAlignFixed = TextAlignEnum.RightCenter
            End With
            With .Cols(5)
                .Caption = "Class"
                .Width = 110
            End With
            With .Cols(6)
                .Caption = "Category"
                .Width = 110
            End With
            ' Columns 7 and 8 reuse the Class and Category captions but stay hidden; the visible
            ' ones are 5 and 6.
            With .Cols(7)
                .Caption = "Class"
                .Width = 80
                .Visible = False
            End With
            With .Cols(8)
                .Caption = "Category"
                .Width = 80
                .Visible = False
            End With
            With .Cols(9)
                .Caption = "PackSize"
                .TextAlign = TextAlignEnum.RightCenter
                .TextAlignFixed = TextAlignEnum.RightCenter
                .Width = 70
                .Visible = False
            End With
            With .Cols(10)
                .Caption = "Cost"
                ' Cost and the second Price column always show five decimals. For example, 12.5
                ' displays as "12.50000".
                .Format = "###,##0.00000"
                .TextAlign = TextAlignEnum.RightCenter
                .TextAlignFixed = TextAlignEnum.RightCenter
                .Width = 70
                .Visible = False
            End With
            With .Cols(11)
                .Caption = "Price"
                .Format = "###,##0.00000"
                .TextAlign = TextAlignEnum.RightCenter
                .TextAlignFixed = TextAlignEnum.RightCenter
                .Width = 70
                .Visible = False
            End With
            ' Setting DataType to Boolean makes the grid draw this column, and the other Boolean
            ' columns, as check boxes.
            With .Cols(12)
                .Caption = "Free"
                .DataType = GetType(Boolean)
                .TextAlign = TextAlignEnum.CenterCenter
                .TextAlignFixed = TextAlignEnum.CenterCenter
                .Width = 50
            End With
            With .Cols(13)
                .Caption = "Case"
                .DataType = GetType(Boolean)
                .TextAlign = TextAlignEnum.CenterCenter
                .TextAlignFixed = TextAlignEnum.CenterCenter
                .Width = 50
            End With
            With .Cols(14)
                .Caption = "Not for Bill Discount"
                .DataType = GetType(Boolean)
                .TextAlign = TextAlignEnum.CenterCenter
                .TextAlignFixed = TextAlignEnum.CenterCenter
                .Width = 90
            End With
            ' Columns 15 and 18 are hidden without a caption.
            .Cols(15).Visible = False
            With .Cols(16)
                .Caption = "Must Sell"
                .DataType = GetType(Boolean)
                .TextAlign = TextAlignEnum.CenterCenter
                .TextAlignFixed = TextAlignEnum.CenterCenter
                .Width = 80
            End With
            With .Cols(17)
                .Caption = "Super SKU"
                .Width = 100
                ' Visibility follows the SuperSKU_Visibled setting instead of being fixed.
                .Visible = SuperSKU_Visibled
            End With
            .Cols(18).Visible = False
            With .Cols(19)
                .TextAlign = TextAlignEnum.CenterCenter
                .TextAlignFixed = TextAlignEnum.CenterCenter
                .Width = 70
            End With
            ' Column 20 is shown as a Boolean check box but keeps its bound column name as its
            ' caption.
            With .Cols(20)
                .DataType = GetType(Boolean)
                .TextAlign = TextAlignEnum.CenterCenter
                .TextAlignFixed = TextAlignEnum.CenterCenter
                .Width = 70
            End With
        End With
    End Sub

End Class
