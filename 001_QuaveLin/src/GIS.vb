Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO

Public Class GIS
    Inherits Database
    ''' <summary>
    ''' Every method below assigns a complete statement here before calling a helper. The value
    ''' stays in sSqlCmdText until the next assignment replaces it.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Reads all rows of vGISCustomer, ordered by area and then by customer. Its coordinate columns
    ''' are spelled Lagitude and Longitude, while the Customer-based queries return Latitude and
    ''' Longtitude. Callers must read the spelling of the source they asked for. On failure the
    ''' error is shown and dsData is returned as it was passed in.
    ''' </summary>
    Friend Function Select_GIS_Customer(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT CustNo,CustName,NetSales,Lagitude,Longitude,AreaCode,AreaName FROM vGISCustomer ORDER BY AreaCode,CustNo"
            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Lists, per customer, the summed invoice totals and the summed order totals for the chosen
    ''' areas and date range. Both sums are kept inside the FromNetSales to ToNetSales band.
    ''' </summary>
    Friend Function Select_View(ByRef dsData As DataSet, ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String, ByVal FromNetSales As Double, ByVal ToNetSales As Double) As DataSet
        Try
            ' iAreaCode goes into IN(...) as is, so the caller passes a ready list such as
            ' '01','02'. The dates go through CSQ. Each branch groups by customer and uses HAVING
            ' to keep sums within the band, bounds included. The ByHeader literal differs between
            ' branches, so UNION keeps both rows for a customer who has invoices and orders.
            ' Example: invoices 300, orders 200, band 100–250 returns only the OrderHeader row.
            sSQL = "SELECT c.AreaCode,a.AreaDesc,c.CustNo,c.CustName,SUM(h.NetTotal)AS NetTotal,c.Latitude,c.Longtitude,'Transac_Header' AS ByHeader FROM Customer c INNER JOIN Area a ON c.AreaCode = a.AreaCode INNER JOIN Transac_Header h  ON c.CustNo = h.CustNo WHERE c.AreaCode IN (" & iAreaCode & ") and h.DocDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate) & " GROUP BY c.AreaCode,c.CustNo,c.CustName,a.AreaDesc,c.Latitude,c.Longtitude HAVING SUM(h.NetTotal) between " & FromNetSales & " and " & ToNetSales & " UNION SELECT c.AreaCode,a.AreaDesc,c.CustNo,c.CustName,SUM(h.NetTotal)AS NetTotal,c.Latitude,c.Longtitude ,'OrderHeader' AS ByHeader FROM Customer c INNER JOIN Area a ON c.AreaCode = a.AreaCode INNER JOIN OrderHeader h  ON c.CustNo = h.CustNo  WHERE c.AreaCode IN (" & iAreaCode & ") and h.OrderDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate) & " GROUP BY c.AreaCode,c.CustNo,c.CustName,a.AreaDesc,c.Latitude,c.Longtitude HAVING SUM(h.NetTotal) between " & FromNetSales & " and " & ToNetSales & " ORDER BY AreaCode,CustNo"
            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Reads View_CustomerVolume, so AlterCustomerVolume must have built the view first. Every
    ''' selected column, NetTotal included, is in GROUP BY. So SUM(NetTotal) in HAVING adds up only
    ''' rows that are identical: two identical rows of 50 count as 100. A single row is tested
    ''' against the band on its own value.
    ''' </summary>
    Friend Function Select_Comp_View(ByRef dsData As DataSet, ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String, ByVal FromNetSales As Double, ByVal ToNetSales As Double) As DataSet
        Try
            sSQL = " SELECT *  FROM View_CustomerVolume  GROUP BY AreaCode,CustNo,CustName,AreaDesc,Latitude,Longtitude,NetTotal,ByHeader  HAVING SUM(NetTotal) between " & FromNetSales & " and " & ToNetSales & " ORDER BY AreaCode,CustNo"
            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Appends one SELECT to strQuery, which is passed ByRef and is the real output; the function
    ''' itself returns nothing. Each appended piece starts with a space, so it does not run into
    ''' text the caller already holds. The string is meant to be passed to AlterCustomerVolume.
    ''' </summary>
    Friend Function Query_CustView(ByRef strQuery As String, ByVal strDBName As String, ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String, ByVal FromNetSales As Double, ByVal ToNetSales As Double)
        Try

            ' The column names produced here (AreaCode, AreaDesc, CustNo, CustName, NetTotal,
            ' Latitude, Longtitude, ByHeader) become the columns of View_CustomerVolume.
            ' Select_Comp_View and SelectViewMax/MinCustomerVolume read those columns by name.
            strQuery &= " SELECT  c.AreaCode,a.AreaDesc,c.CustNo,c.CustName,SUM(h.NetTotal)AS NetTotal,c.Latitude,c.Longtitude, 'Transac_Header' AS ByHeader "
            ' strDBName prefixes each table, for example giving SomeDb.Customer, so the view can
            ' draw on a database other than the current one.
            strQuery &= " FROM    " & strDBName & ".Customer c INNER JOIN "
            strQuery &= "      " & strDBName & ".Area a ON c.AreaCode = a.AreaCode INNER JOIN "
            strQuery &= "      " & strDBName & ".Transac_Header h  ON c.CustNo = h.CustNo "
            strQuery &= " WHERE h.DocDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate)
            ' An empty iAreaCode adds no area filter, so all areas are included. If iAreaCode is
            ' Nothing, .Length throws. The Catch then shows a message, and strQuery keeps the text
            ' appended up to that point.
            If iAreaCode.Length > 0 Then
                strQuery &= " AND c.AreaCode IN (" & iAreaCode & ")"
            End If
            ' There is no HAVING here. Filtering by amount is left to Select_Comp_View, which runs
            ' against the finished view.
            strQuery &= " GROUP BY c.AreaCode,c.CustNo,c.CustName,a.AreaDesc,c.Latitude,c.Longtitude"

        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Creates or replaces View_CustomerVolume using the text from Query_CustView. Replacing the
    ''' view changes the result of every later read of it. On failure a message is shown and Nothing
    ''' is returned.
    ''' </summary>
    Friend Function AlterCustomerVolume(ByVal strQuery As String)

        Try
            sSQL = " CREATE OR REPLACE VIEW View_CustomerVolume"
            sSQL &= " AS "
            sSQL &= strQuery
            Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each View_CustomerVolume row is a per-customer sum, so this returns the largest customer
    ''' total in the view. Example: sums 150 and 120 give 150. The Catch returns 0, the same value a
    ''' caller could get from real data.
    ''' </summary>
    Friend Function SelectViewMaxCustomerVolume() As Double
        Try
            sSQL = " SELECT MAX(NetTotal) AS MaxNetTotal "
            sSQL &= " FROM View_CustomerVolume "

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the smallest per-customer sum in View_CustomerVolume. Example: sums 150 and 120 give
    ''' 120. Any exception is shown and 0 is returned.
    ''' </summary>
    Friend Function SelectViewMinCustomerVolume() As Double
        Try
            sSQL = " SELECT MIN(NetTotal) AS MinNetTotal "
            sSQL &= " FROM View_CustomerVolume "

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Lists customers of one shop type within one region. Province, amphur and trip group narrow
    ''' the result further when they are supplied.
    ''' </summary>
    Friend Function Select_ViewShopType(ByRef dsData As DataSet, ByVal iShopCode As String, ByVal iRegionCode As String, Optional ByVal iProvinceCode As String = "", Optional ByVal iAmphurCode As String = "", Optional ByVal iTripGroup As String = "ALL") As DataSet
        Try
            ' The shop type and region codes go through CSQ as single values. Only the trip group
            ' below goes in as a raw list.
            sSQL = " SELECT c.ShopTypeCode,a.ShopTypeName,c.CustNo,c.CustName,c.Latitude,c.Longtitude,c.RegionCode FROM Customer c INNER JOIN ShopType a ON c.ShopTypeCode = a.ShopTypeCode WHERE c.ShopTypeCode=" & CSQ(iShopCode) & " AND c.RegionCode=" & CSQ(iRegionCode)

            ' Each optional filter is added only when its trimmed value is non-empty. Passing
            ' Nothing for one of them throws at .Trim, and the Catch reports it.
            If iProvinceCode.Trim.Length > 0 Then
                sSQL &= " AND c.ProvCode = " & CSQ(iProvinceCode)
            End If
            If iAmphurCode.Trim.Length > 0 Then
                sSQL &= " AND c.AmphurCode = " & CSQ(iAmphurCode)
            End If
            ' The value is trimmed and upper-cased before the test, so "all", " All " and "ALL"
            ' all skip the filter. Any other value goes into IN(...) as given, for example
            ' "'G1','G2'".
            If iTripGroup.Trim.ToUpper <> "ALL" Then
                sSQL &= " AND c.GroupCode IN (" & iTripGroup & ")"
            End If

            ' Grouping by every selected column works like DISTINCT, so a customer who matches
            ' more than once appears only once.
            sSQL &= " GROUP BY c.RegionCode,c.ShopTypeCode,c.CustNo,c.CustName,a.ShopTypeName,c.Latitude,c.Longtitude ORDER BY c.RegionCode,c.ShopTypeCode,c.CustNo "
            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same result shape as Select_ViewShopType, but both tables are qualified with strDBName and
    ''' only the shop type and region filters are applied.
    ''' </summary>
    Friend Function Select_ViewShopTypeDBName(ByRef dsData As DataSet, ByVal iShopCode As String, ByVal iRegionCode As String, ByVal strDBName As String) As DataSet
        Try
            sSQL = " SELECT c.ShopTypeCode,a.ShopTypeName,c.CustNo,c.CustName,c.Latitude,c.Longtitude,c.RegionCode FROM  " & strDBName & ".Customer c INNER JOIN  " & strDBName & ".ShopType a ON c.ShopTypeCode = a.ShopTypeCode WHERE c.ShopTypeCode=" & CSQ(iShopCode) & " AND c.RegionCode=" & CSQ(iRegionCode) & " GROUP BY c.RegionCode,c.ShopTypeCode,c.CustNo,c.CustName,a.ShopTypeName,c.Latitude,c.Longtitude ORDER BY c.RegionCode,c.ShopTypeCode,c.CustNo "
            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Filters on shop type only, so customers from every region are returned. RegionCode is still
    ''' selected and used as the first sort key, which keeps rows grouped by region.
    ''' </summary>
    Friend Function Select_ViewShopType_DBName(ByRef dsData As DataSet, ByVal iShopCode As String, ByVal iCompID As String, ByVal strDBName As String) As DataSet
        Try
            sSQL = " SELECT c.ShopTypeCode,a.ShopTypeName,c.CustNo,c.CustName,c.Latitude,c.Longtitude,c.RegionCode FROM  " & strDBName & ".Customer c INNER JOIN  " & strDBName & ".ShopType a ON c.ShopTypeCode = a.ShopTypeCode WHERE c.ShopTypeCode=" & CSQ(iShopCode) & " GROUP BY c.RegionCode,c.ShopTypeCode,c.CustNo,c.CustName,a.ShopTypeName,c.Latitude,c.Longtitude ORDER BY c.RegionCode,c.ShopTypeCode,c.CustNo "
            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Appends a SELECT with no WHERE clause to the ByRef strQuery. Filtering by region and shop
    ''' type happens later in Select_ViewCustShopType.
    ''' </summary>
    Friend Function Query_ViewCustShopType(ByRef strQuery As String, ByVal strDBName As String)

        Try
            strQuery &= " SELECT c.ShopTypeCode,a.ShopTypeName,c.CustNo,c.CustName,c.Latitude,c.Longtitude,c.RegionCode"
            strQuery &= " FROM  " & strDBName & ".Customer c"
            strQuery &= " INNER JOIN  " & strDBName & ".ShopType a ON c.ShopTypeCode = a.ShopTypeCode"
            ' The inner join with Region drops customers whose RegionCode has no Region row, even
            ' though no Region column is selected.
            strQuery &= " INNER JOIN " & strDBName & ".Region r ON c.RegionCode = r.RegionCode "

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Creates or replaces View_CustShopType from the text built by Query_ViewCustShopType.
    ''' Select_ViewCustShopType depends on this having run.
    ''' </summary>
    Friend Function AlterCustShopType(ByVal strQuery As String)

        Try
            sSQL = " CREATE  OR REPLACE VIEW View_CustShopType"
            sSQL &= " AS "
            sSQL &= strQuery
            Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Filters View_CustShopType on RegionCode and ShopTypeCode, which the view carries because
    ''' Query_ViewCustShopType selects them. The result is left in dsData under the table name
    ''' vGISCustomer.
    ''' </summary>
    Friend Function Select_ViewCustShopType(ByRef dsData As DataSet, ByVal iShopCode As String, ByVal iRegionCode As String) As DataSet

        Try
            sSQL = " SELECT *  FROM View_CustShopType "
            sSQL &= "  WHERE RegionCode = " & CSQ(iRegionCode)
            sSQL &= " AND ShopTypeCode = " & CSQ(iShopCode)

            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewCustShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Lists equipment whose type matches both the brand and the model given. The rows are sorted
    ''' by brand, model and current customer.
    ''' </summary>
    Friend Function Select_EquipmentType(ByRef dsData As DataSet, ByVal iModelCode As String, ByVal iBrandCode As String) As DataSet
        Try
            sSQL = " SELECT e.EquipNo,e.SerialNo,e.EquipID,e.CustNoCurrent,e.BranchNo,e.PurchasedDate,e.PurchasedPrice "
            sSQL &= ",e.Remark,e.UsingStartDate,e.EndUsingDate,e.FactoryFrom,e.DocNo_Installed,e.CurrentBranchCode,e.LocationType"
            sSQL &= " FROM EquipmentProfile e INNER JOIN EquipmentType a ON e.EquipID = a.EquipID WHERE a.BrandID=" & CSQ(iBrandCode) & " AND a.ModelID=" & CSQ(iModelCode)
            sSQL &= " ORDER BY a.BrandID,a.ModelID,e.CustNoCurrent "
            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Fills the area lookup list, sorted by code, into the table Area.
    ''' </summary>
    Friend Function Select_Area(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT AreaCode,AreaDesc FROM Area ORDER BY AreaCode"
            Fill_DataSet(dsData, "Area")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Area", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Combines the Area tables of two named databases. A DBName column is added to label where
    ''' each row came from. Because DBName differs, the same area code in both databases produces
    ''' two rows; UNION removes only rows that are fully identical.
    ''' </summary>
    Friend Function Select_Cust_Area(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT 'Android_TEST2' as DBName, AreaCode,AreaDesc FROM Android_TEST2.Area "
            sSQL &= "UNION  SELECT 'Android_TEST3' as DBName, AreaCode,AreaDesc FROM Android_TEST3.Area "
            ' The ORDER BY applies to the whole UNION, so rows from both databases are mixed
            ' together in AreaCode order.
            sSQL &= "ORDER BY AreaCode"
            Fill_DataSet(dsData, "Area")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Area", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns the customer's Latitude as text. Any exception is swallowed and "" is returned
    ''' without a message, so "" can mean a failure.
    ''' </summary>
    Friend Function Select_Customerlat(ByVal iCustNo As String) As String
        Try
            sSQL = " SELECT Latitude "
            sSQL &= " FROM Customer "
            sSQL &= " WHERE CustNo = " & CSQ(iCustNo)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Reads the Longtitude column of Customer, spelled as it is in the table. Errors are swallowed
    ''' and "" is returned.
    ''' </summary>
    Friend Function Select_Customerlon(ByVal iCustNo As String) As String
        Try
            sSQL = " SELECT Longtitude FROM Customer WHERE CustNo=" & CSQ(iCustNo)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Reads coordinates from CustomerAddress rather than Customer. Errors return "" without a
    ''' message.
    ''' </summary>
    Friend Function Select_CustomerShiplat(ByVal iCustNo As String) As String
        Try
            sSQL = " SELECT Latitude FROM CustomerAddress WHERE CustNo=" & CSQ(iCustNo)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The CustomerAddress counterpart of Select_CustomerShiplat, reading Longtitude.
    ''' </summary>
    Friend Function Select_CustomerShiplon(ByVal iCustNo As String) As String
        Try
            sSQL = " SELECT Longtitude FROM CustomerAddress WHERE CustNo=" & CSQ(iCustNo)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Lists all regions by code into the table Region. The filtered overload further down writes
    ''' to RegionDesc instead.
    ''' </summary>
    Friend Function Select_Region(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT RegionCode,RegionDesc FROM Region ORDER BY RegionCode"
            Fill_DataSet(dsData, "Region")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Region", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Appends the region SELECT for one database to the ByRef strQuery, ready to pass to
    ''' AlterViewRegion.
    ''' </summary>
    Friend Function Query_ViewRegion(ByRef strQuery As String, ByVal strDBName As String)
        Try
            strQuery &= " SELECT r.RegionCode, r.RegionDesc"
            strQuery &= "   FROM " & strDBName & ".Region AS r  "

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Query_ViewRegion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Creates or replaces View_Region from the text built by Query_ViewRegion. On failure a
    ''' message is shown and Nothing is returned.
    ''' </summary>
    Friend Function AlterViewRegion(ByVal strQuery As String)
        Try
            sSQL = " CREATE OR REPLACE VIEW View_Region "
            sSQL &= " AS "
            sSQL &= strQuery
            Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads every row of View_Region into the table RegionDesc, the same table name the filtered
    ''' Select_Region uses.
    ''' </summary>
    Friend Function Select_ViewRegion(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT *  FROM View_Region "
            Fill_DataSet(dsData, "RegionDesc")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewRegion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Fills the full brand list, sorted by BrandID, into the table Brand.
    ''' </summary>
    Friend Function Select_Brand(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT BrandID,BrandName FROM Brand ORDER BY BrandID"
            Fill_DataSet(dsData, "Brand")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Brand", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Lists only regions that have at least one customer matching the optional province, amphur
    ''' and trip-group filters. The filter rules are the same as in Select_ViewShopType.
    ''' </summary>
    Friend Function Select_Region(ByRef dsData As DataSet, ByVal iRegionCode As String, Optional ByVal iProvinceCode As String = "", Optional ByVal iAmphurCode As String = "", Optional ByVal iTripGroup As String = "ALL") As DataSet
        Try
            ' iRegionCode goes into IN(...) as given, so it must already be a formatted list. The
            ' inner join with customer drops regions that have no customers.
            sSQL = " SELECT r.RegionCode,RegionDesc FROM Region r inner join customer c on r.RegionCode = c.RegionCode WHERE r.RegionCode IN (" & iRegionCode & ")"

            If iProvinceCode.Trim.Length > 0 Then
                sSQL &= " AND c.ProvCode = " & CSQ(iProvinceCode)
            End If
            If iAmphurCode.Trim.Length > 0 Then
                sSQL &= " AND c.AmphurCode = " & CSQ(iAmphurCode)
            End If
            If iTripGroup.Trim.ToUpper <> "ALL" Then
                sSQL &= " AND c.GroupCode IN (" & iTripGroup & ")"
            End If

            ' Grouping by region collapses the one-row-per-customer join into one row per region.
            ' Example: region 01 with 40 matching customers yields a single row.
            sSQL &= " group by r.regionCode"

            Fill_DataSet(dsData, "RegionDesc")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Region", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Fills the brands whose IDs are in the raw list iBrandCode into the table BrandDesc.
    ''' </summary>
    Friend Function Select_Brand(ByRef dsData As DataSet, ByVal iBrandCode As String) As DataSet
        Try
            sSQL = " SELECT BrandID,BrandName FROM Brand WHERE BrandID IN (" & iBrandCode & ")"
            Fill_DataSet(dsData, "BrandDesc")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Brand", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Fills the models whose IDs are in the raw list iModelCode into the table ModelName.
    ''' </summary>
    Friend Function Select_ModelName(ByRef dsData As DataSet, ByVal iModelCode As String) As DataSet
        Try
            sSQL = " SELECT ModelID,ModelName FROM Model WHERE ModelID IN (" & iModelCode & ")"
            Fill_DataSet(dsData, "ModelName")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ModelName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Fills the full shop type list, sorted by code, into the table ShopType.
    ''' </summary>
    Friend Function Select_ShopType(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT ShopTypeCode,ShopTypeName FROM  ShopType ORDER BY ShopTypeCode"
            Fill_DataSet(dsData, "ShopType")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Shoptype", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Unlike the other lookups, this builds and returns a new DataSet on each call. If the query
    ''' fails, that DataSet is returned empty.
    ''' </summary>
    Friend Function Select_ShopTypeByDBName(ByVal strDBName As String) As DataSet
        Dim ret As New DataSet
        Try
            sSQL = " SELECT ShopTypeCode,ShopTypeName FROM " & strDBName & ".ShopType"
            sSQL &= " ORDER BY ShopTypeCode"
            Fill_DataSet(ret, "ShopType")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Shoptype", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' The argument is matched against BrandID, not ModelID. Callers therefore pass brand IDs to
    ''' get the models of those brands.
    ''' </summary>
    Friend Function Select_Model(ByRef dsData As DataSet, ByVal iModelCode As String) As DataSet
        Try
            sSQL = " SELECT ModelID,ModelName FROM Model WHERE BrandID IN(" & iModelCode & ") ORDER BY ModelID"
            Fill_DataSet(dsData, "Model")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Model", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Fills every model, sorted by ModelID, into the table Model.
    ''' </summary>
    Friend Function Select_Model(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT ModelID,ModelName FROM Model ORDER BY ModelID"
            Fill_DataSet(dsData, "Model")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Model", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Fills the shop types whose codes are in the raw list iShopTypeCode into the table
    ''' ShopTypeName.
    ''' </summary>
    Friend Function Select_ShopType(ByRef dsData As DataSet, ByVal iShopTypeCode As String) As DataSet
        Try
            sSQL = " SELECT ShopTypeCode,ShopTypeName FROM ShopType WHERE ShopTypeCode IN (" & iShopTypeCode & ")"
            Fill_DataSet(dsData, "ShopTypeName")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ShopTypeName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' The same lookup as above, run against the ShopType table in the database named by strDBName.
    ''' </summary>
    Friend Function Select_ShopTypeByShopTypeCode(ByRef dsData As DataSet, ByVal iShopTypeCode As String, ByVal strDBName As String) As DataSet
        Try
            sSQL = " SELECT ShopTypeCode,ShopTypeName FROM  " & strDBName & " .ShopType WHERE ShopTypeCode IN (" & iShopTypeCode & ")"
            Fill_DataSet(dsData, "ShopTypeName")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ShopTypeName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Reads View_ShopType, which AlterViewShopType must have built, and keeps only the codes in
    ''' the raw list.
    ''' </summary>
    Friend Function Select_ViewToShopType(ByRef dsData As DataSet, ByVal iShopTypeCode As String) As DataSet
        Try
            sSQL = " SELECT *  FROM View_ShopType "
            sSQL &= " WHERE ShopTypeCode IN (" & iShopTypeCode & ")"
            Fill_DataSet(dsData, "ShopTypeName")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewRegion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' DISTINCT combined with the inner join to Customer lists each shop type once, and only if at
    ''' least one customer uses it.
    ''' </summary>
    Friend Function Query_ViewShopType(ByRef strQuery As String, ByVal strDBName As String)
        Try
            strQuery &= " SELECT  DISTINCT s.ShopTypeCode, s.ShopTypeName"
            strQuery &= " FROM " & strDBName & ".ShopType AS s  "
            strQuery &= " INNER JOIN " & strDBName & " .Customer c ON s.ShopTypeCode = c.ShopTypeCode "

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Query_ViewShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Creates or replaces View_ShopType from the text built by Query_ViewShopType. On failure a
    ''' message is shown and Nothing is returned.
    ''' </summary>
    Friend Function AlterViewShopType(ByVal strQuery As String)

        Try
            sSQL = "  CREATE OR REPLACE VIEW View_ShopType"
            sSQL &= " AS "
            sSQL &= strQuery
            Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not read company data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same as Select_GIS_Customer, but limited to the areas in the raw list iAreaCode.
    ''' </summary>
    Friend Function Select_GIS_CustomerReport(ByRef dsData As DataSet, ByVal iAreaCode As String) As DataSet
        Try
            sSQL = " SELECT CustNo,CustName,NetSales,Lagitude,Longitude,AreaCode,AreaName FROM vGISCustomer WHERE AreaCode IN (" & iAreaCode & ") ORDER BY AreaCode,CustNo"

            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Only reads data. It selects the coordinates of every Transac_Header row whose CustNo exists
    ''' in Customer, with no grouping, so each header gives its own row.
    ''' </summary>
    Friend Function Insert_latlong(ByRef dsData As DataSet, ByVal iAreaCode As String) As DataSet
        Try
            sSQL = " SELECT Latitude,Longtitude"
            sSQL &= " FROM Transac_Header"
            sSQL &= " WHERE CustNo IN ("
            sSQL &= " SELECT CustNo"
            sSQL &= " FROM Customer )"

            Fill_DataSet(dsData, "vGISCustomer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' The inner query sums each customer's invoice headers, and the outer MAX picks the largest of
    ''' those sums. Example: A has 100 and 50, B has 120, so the result is 150. Any error is shown
    ''' and 0 is returned.
    ''' </summary>
    Friend Function Get_MaxNetTotal_Invoice(ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String) As Double
        Try
            sSQL = " SELECT isnull(MAX(t.NetTotal),0) AS SUMNetTotal FROM (SELECT SUM(h.NetTotal) AS NetTotal"
            sSQL &= " FROM Customer c INNER JOIN Area a ON c.AreaCode = a.AreaCode INNER JOIN Transac_Header h  ON c.CustNo = h.CustNo "
            sSQL &= " WHERE c.AreaCode IN (" & iAreaCode & ") and h.DocDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate) & " GROUP BY c.CustNo) t"

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_MaxNetTotal_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Takes the MAX of single Transac_Header rows in the named database, with no per-customer sum.
    ''' Using the same example, the result is 120, not 150.
    ''' </summary>
    Friend Function Get_Comp_MaxNetTotal(ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String, ByVal strDBName As String) As Double
        Try
            sSQL = " SELECT isnull(MAX(h.NetTotal),0) AS SUMNetTotal"
            sSQL &= " FROM " & strDBName & ".Customer c INNER JOIN " & strDBName & ".Area a ON c.AreaCode = a.AreaCode INNER JOIN " & strDBName & ".Transac_Header h  ON c.CustNo = h.CustNo "
            sSQL &= " WHERE c.AreaCode IN (" & iAreaCode & ") and h.DocDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate)

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The OrderHeader counterpart of Get_MaxNetTotal_Invoice. It takes the largest per-customer
    ''' sum of orders dated within the range.
    ''' </summary>
    Friend Function Get_MaxNetTotal_Order(ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String) As Double
        Try
            sSQL = " SELECT isnull(MAX(t.NetTotal),0) AS SUMNetTotal FROM (SELECT SUM(h.NetTotal) AS NetTotal"
            sSQL &= " FROM Customer c INNER JOIN Area a ON c.AreaCode = a.AreaCode INNER JOIN OrderHeader h  ON c.CustNo = h.CustNo "
            sSQL &= " WHERE c.AreaCode IN (" & iAreaCode & ") and h.OrderDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate) & " GROUP BY c.CustNo) t"

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_MaxNetTotal_Order", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The OrderHeader counterpart of Get_Comp_MaxNetTotal. It returns the largest single order in
    ''' the named database, with no per-customer sum.
    ''' </summary>
    Friend Function Get_Comp_MaxNetTotal2(ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String, ByVal strDBName As String) As Double
        Try
            sSQL = " SELECT isnull(MAX(h.NetTotal),0) AS SUMNetTotal"
            sSQL &= " FROM " & strDBName & ".Customer c INNER JOIN " & strDBName & ".Area a ON c.AreaCode = a.AreaCode INNER JOIN " & strDBName & ".OrderHeader h  ON c.CustNo = h.CustNo "
            sSQL &= " WHERE c.AreaCode IN (" & iAreaCode & ") and h.OrderDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate)

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the smallest single invoice header rather than the smallest per-customer sum.
    ''' Example: A has 100 and 50, B has 120, so the result is 50.
    ''' </summary>
    Friend Function Get_MinNetTotal(ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String) As Double
        Try
            sSQL = " SELECT isnull(MIN(h.NetTotal),0) AS SUMNetTotal"
            sSQL &= " FROM Customer c INNER JOIN Area a ON c.AreaCode = a.AreaCode INNER JOIN Transac_Header h  ON c.CustNo = h.CustNo "
            sSQL &= " WHERE c.AreaCode IN (" & iAreaCode & ") and h.DocDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate)

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The same single-header minimum as Get_MinNetTotal, but with every table qualified by
    ''' strDBName.
    ''' </summary>
    Friend Function Get_Comp_MinNetTotal(ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String, ByVal strDBName As String) As Double
        Try
            sSQL = "SELECT isnull(MIN(h.NetTotal),0) AS SUMNetTotal"
            sSQL &= " FROM " & strDBName & ".Customer c INNER JOIN " & strDBName & ".Area a ON c.AreaCode = a.AreaCode INNER JOIN " & strDBName & ".Transac_Header h  ON c.CustNo = h.CustNo "
            sSQL &= " WHERE c.AreaCode IN (" & iAreaCode & ") and h.DocDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate)

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the smallest single OrderHeader total within the date range and areas.
    ''' </summary>
    Friend Function Get_MinNetTotal2(ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String) As Double
        Try
            sSQL = "SELECT isnull(MIN(h.NetTotal),0) AS SUMNetTotal"
            sSQL &= " FROM Customer c INNER JOIN Area a ON c.AreaCode = a.AreaCode INNER JOIN OrderHeader h  ON c.CustNo = h.CustNo "
            sSQL &= " WHERE c.AreaCode IN (" & iAreaCode & ") and h.OrderDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate)

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the smallest single OrderHeader total in the database named by strDBName.
    ''' </summary>
    Friend Function Get_Comp_MinNetTotal2(ByVal iAreaCode As String, ByVal DTPFromDate As String, ByVal DTPToDate As String, ByVal strDBName As String) As Double
        Try
            sSQL = "SELECT isnull(MIN(h.NetTotal),0) AS SUMNetTotal"
            sSQL &= " FROM " & strDBName & ".Customer c INNER JOIN " & strDBName & ".Area a ON c.AreaCode = a.AreaCode INNER JOIN " & strDBName & ".OrderHeader h  ON c.CustNo = h.CustNo "
            sSQL &= " WHERE c.AreaCode IN (" & iAreaCode & ") and h.OrderDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate)

            Return Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GIS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fills the branch list into the table Branch. It is sorted by name rather than by code.
    ''' </summary>
    Friend Function Select_Branch(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT BranchCode,BranchName FROM Branch ORDER BY BranchName "
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Fills every salesperson, sorted by SalesNo, into the table Sales.
    ''' </summary>
    Friend Function Select_Sales(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT SalesNo,SalesName FROM Sales ORDER BY SalesNo "
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' The same as above, limited to one branch. It writes to the same table name, Sales.
    ''' </summary>
    Friend Function Select_Sales(ByRef dsData As DataSet, ByVal iBranchCode As String) As DataSet
        Try
            sSQL = " SELECT SalesNo,SalesName FROM Sales WHERE BranchCode = " & CSQ(iBranchCode) & " ORDER BY SalesNo "
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Lists the coordinates and totals of each Transac_Header row for the listed salespeople
    ''' within the date range. The rows are in visit order: salesperson, then date, then time.
    ''' </summary>
    Friend Function Select_ViewSales(ByRef dsData As DataSet, ByVal iSalesNo As String, ByVal DTPFromDate As String, ByVal DTPToDate As String) As DataSet
        Try
            ' iSalesNo goes into IN(...) as is, so it must already be a formatted list. Unlike the
            ' per-day overload below, this one does not filter on TransacType.
            sSQL = " SELECT SalesNo,DocDate,Doctime,Latitude,Longtitude,NetTotal,CustNo FROM Transac_Header WHERE SalesNo IN (" & iSalesNo & ") and DocDate between " & CSQ(DTPFromDate) & " and " & CSQ(DTPToDate) & " ORDER BY SalesNo,DocDate,Doctime "

            Fill_DataSet(dsData, "vGISSales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Builds a day's timeline for one salesperson from five document sources. Each row is tagged
    ''' with DocType.
    ''' </summary>
    Friend Function Select_ViewSales(ByRef dsData As DataSet, ByVal iSalesNo As String, ByVal iDocDate As String) As DataSet
        Try
            sSQL = " SELECT 'Invoice' AS DocType,DocNo,DocDate,DocTime,SalesNo,VanNo,CustNo,NetTotal,DocStatus "
            ' TransacType '3' is labelled Invoice and '4' is labelled Return. RefundHeader rows
            ' further down are also labelled Return, so that label covers two sources.
            sSQL &= ",Latitude,Longtitude AS Longitude,SatelliteTime,CompanyID,BranchCode FROM Transac_Header WHERE SalesNo = " & CSQ(iSalesNo) & " AND TransacType = '3' AND DocDate = " & CSQ(iDocDate)
            sSQL &= " UNION SELECT 'Return' AS DocType,DocNo,DocDate,DocTime,SalesNo,VanNo,CustNo,NetTotal,DocStatus "
            sSQL &= ",Latitude,Longtitude,SatelliteTime,CompanyID,BranchCode FROM Transac_Header WHERE SalesNo = " & CSQ(iSalesNo) & " AND TransacType = '4' AND DocDate = " & CSQ(iDocDate)
            sSQL &= " UNION SELECT 'Order' AS DocType,OrderNo,OrderDate,OrderTime,SalesNo,VanNo,CustNo,NetTotal,OrderStatus "
            sSQL &= ",Latitude,Longtitude,SatelliteTime,CompanyID,BranchCode FROM OrderHeader WHERE SalesNo = " & CSQ(iSalesNo) & " AND OrderDate = " & CSQ(iDocDate)
            sSQL &= " UNION SELECT 'Return' AS DocType,RefundNo,RefundDate,RefundTime,SalesNo,VanNo,CustNo,NetTotal,RefundStatus "
            sSQL &= ",Latitude,Longitude,SatelliteTime,CompanyID,BranchCode FROM RefundHeader WHERE SalesNo = " & CSQ(iSalesNo) & " AND RefundDate = " & CSQ(iDocDate)
            ' CustStockHeader has no van or amount columns here, so '' and 0 fill those places to
            ' keep the column count the same as the other branches.
            sSQL &= " UNION SELECT 'CallCard' AS DocType,CountNo,CountDate,CountTime,SalesNo,'',CustNo,0,CountStatus "
            sSQL &= ",Latitude,Longitude,SatelliteTime,CompanyID,BranchCode FROM CustStockHeader WHERE SalesNo = " & CSQ(iSalesNo) & " AND CountDate = " & CSQ(iDocDate)
            sSQL &= " ORDER BY SalesNo,DocDate,DocTime"

            Fill_DataSet(dsData, "vGISSales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ViewSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Collects every date on which the salesperson has an invoice or return, an order, a stock
    ''' count or a refund within the range. UNION leaves each date only once, even when it appears
    ''' in several sources.
    ''' </summary>
    Friend Function Select_Date(ByRef dsData As DataSet, ByVal iSalesNo As String, ByVal DTPFromDate As String, ByVal DTPToDate As String) As DataSet
        Try

            sSQL = " SELECT DISTINCT DocDate FROM Transac_Header WHERE SalesNo = " & CSQ(iSalesNo) & " AND DocDate BETWEEN " & CSQ(DTPFromDate) & " AND " & CSQ(DTPToDate) & " AND TransacType IN ('3','4')"
            sSQL &= " UNION SELECT DISTINCT OrderDate FROM OrderHeader WHERE SalesNo = " & CSQ(iSalesNo) & " AND OrderDate BETWEEN " & CSQ(DTPFromDate) & " AND " & CSQ(DTPToDate)
            sSQL &= " UNION SELECT DISTINCT CountDate FROM CustStockHeader WHERE SalesNo = " & CSQ(iSalesNo) & " AND CountDate BETWEEN " & CSQ(DTPFromDate) & " AND " & CSQ(DTPToDate)
            sSQL &= " UNION SELECT DISTINCT RefundDate FROM RefundHeader WHERE SalesNo = " & CSQ(iSalesNo) & " AND RefundDate BETWEEN " & CSQ(DTPFromDate) & " AND " & CSQ(DTPToDate)
            ' The combined column takes the name DocDate from the first SELECT, so sorting by
            ' DocDate covers dates from all four tables.
            sSQL &= " ORDER BY DocDate"
            Fill_DataSet(dsData, "DocDate")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Date", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns the customer's name, or "" if the query throws. No message is shown.
    ''' </summary>
    Friend Function Get_CustomerName(ByVal xCustNo As String) As String
        Dim strCustName As String = ""

        Try
            sSQL = " SELECT CustName FROM Customer WHERE CustNo = " & CSQ(xCustNo)
            strCustName = Execute_Scalar_String()

        Catch ex As Exception
            strCustName = ""
        End Try

        Return strCustName

    End Function

    ''' <summary>
    ''' Lists the distinct customers a salesperson visited on one date in one branch, with the
    ''' coordinates of each visit. The result is reported through a Boolean: True when Fill_DataSet
    ''' returned without error, False after showing the error.
    ''' </summary>
    Friend Function Select_Tracking_Customer(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xSalesNo As String, ByVal xFromDate As String) As Boolean
        Try

            ' The vbCrLf breaks only lay out the SQL text. DISTINCT covers the coordinates too, so
            ' one customer visited at two different positions yields two rows.
            sSQL = "select distinct h.docdate,h.custno,c.custname, " & vbCrLf
            sSQL &= "h.latitude as latitude, h.longtitude as longitude " & vbCrLf
            sSQL &= "from transac_header h " & vbCrLf
            sSQL &= "inner join customer c on h.custno=c.custno " & vbCrLf
            sSQL &= "where h.transactype in ('3','4') " & vbCrLf
            sSQL &= "and h.branchcode = " & CSQ(xBranchCode) & " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xFromDate) & " " & vbCrLf
            sSQL &= "order by h.docdate,h.doctime,h.custno "

            Fill_DataSet(dsData, "Customer")
            Select_Tracking_Customer = True
        Catch ex As Exception
            Select_Tracking_Customer = False
            MessageBox.Show(ex.Message, "Select_Customer_Tracking", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Gives the per-document detail for one customer from the list above, ordered by time and then
    ''' by transaction type. It returns True or False in the same way as Select_Tracking_Customer.
    ''' </summary>
    Friend Function Select_Tracking(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xCustNo As String) As Boolean
        Try

            sSQL = " select h.docno,h.docdate,h.doctime,h.transactype,h.companyid,h.branchcode,h.salesno,h.custno,h.nettotal, " & vbCrLf
            sSQL &= "c.custname, " & vbCrLf
            sSQL &= "h.latitude as latitude, h.longtitude as longitude " & vbCrLf
            sSQL &= "from transac_header h " & vbCrLf
            sSQL &= "inner join customer c on h.custno=c.custno " & vbCrLf
            sSQL &= "where h.transactype in ('3','4') " & vbCrLf
            sSQL &= "and h.branchcode = " & CSQ(xBranchCode) & " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xFromDate) & " and h.custno = " & CSQ(xCustNo) & " " & vbCrLf
            sSQL &= "order by h.docdate,h.doctime,h.transactype "

            Fill_DataSet(dsData, "Tracking")
            Select_Tracking = True
        Catch ex As Exception
            Select_Tracking = False
            MessageBox.Show(ex.Message, "Select_Customer_Tracking", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
