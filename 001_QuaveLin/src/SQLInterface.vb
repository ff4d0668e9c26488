Option Explicit On
Option Strict On

Imports System.Data.SqlClient

''' <summary>
''' Wraps the helpers inherited from QuaveLin.SQLServer with one method per statement. A Select_
''' method puts its SQL into the inherited cmdText and calls Fill_DataSet with a table name, and the
''' caller reads the rows from dsData.Tables under that name. A write method builds its statement in
''' cmdText, runs Execute_NonQuery into the inherited record and reports True only when at least one
''' row was affected. Every query method overwrites the same cmdText, so calls on one instance must
''' not overlap.
''' </summary>
Public Class SQLInterface
    Inherits QuaveLin.SQLServer
    ''' <summary>
    ''' Holds the message of the last exception caught by a Save_, Update_ or Get_InvoiceNo call. It
    ''' is written only inside Catch blocks and nothing here clears it, so after a later success it
    ''' still holds the older message. Check the Boolean result first, and read ERR only when that
    ''' result is False.
    ''' </summary>
    Private _ERR As String

    ''' <summary>
    ''' Passes the inherited Connection and Command to Initial_Connection once, at construction.
    ''' None of the methods below set them up themselves, so they depend on this call.
    ''' </summary>
    Public Sub New()
        Call Initial_Connection(Connection, Command)
    End Sub

    ''' <summary>
    ''' Read-only view of _ERR for callers of the Save_ and Update_ methods. Failures in Select_ and
    ''' Process_Stamp methods never reach it, because those methods report through a MessageBox
    ''' instead.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            ERR = _ERR
        End Get
    End Property

    ''' <summary>
    ''' Loads company rows into the "Company" table of dsData: the IASCMP rows whose trimmed Type is
    ''' 'Co' and whose Status is not U or u. Fill_DataSet takes no SQL argument, so the query
    ''' reaches it only through cmdText, which must be set first. dsData is both filled in place and
    ''' returned, so the ByRef argument and the result are the same DataSet. On an exception a
    ''' MessageBox titled with the method name appears, and dsData is returned as Fill_DataSet left
    ''' it.
    ''' </summary>
    Friend Function Select_Company(ByRef dsData As DataSet) As DataSet
        Try
            ' RTRIM lets padded values such as 'Co  ' or 'U ' still match. The Status filter is
            ' the counterpart of the Process_Stamp methods, which set Status to 'U'. Once a table
            ' has been stamped, its rows drop out of this select until a row's Status is set to
            ' something else.
            cmdText = " SELECT CompanyID,BranchCode,Type,CompanyName,Addr1,Addr2,Tel,Fax,Website,TaxID " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASCMP WHERE RTRIM(Status) NOT IN ('U','u') AND RTRIM(Type) = 'Co' ORDER BY CompanyID"
            Call Fill_DataSet(dsData, "Company")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Company")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Reads the same table as Select_Company but keeps only rows with Type 'Br'. Ordering by
    ''' CompanyID then BranchCode keeps each company's branches together in the "Branch" table.
    ''' </summary>
    Friend Function Select_Branch(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,Type,CompanyName,Addr1,Addr2,Tel,Fax,Website,TaxID " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASCMP WHERE RTRIM(Status) NOT IN ('U','u') AND RTRIM(Type) = 'Br' ORDER BY CompanyID,BranchCode"
            Call Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped region codes into the "Region" table. The order is by RegionCode alone, so
    ''' rows of different CompanyIDs that share a code end up next to each other.
    ''' </summary>
    Friend Function Select_Region(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,RegionCode,RegionDesc " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASRGC WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY RegionCode"
            Call Fill_DataSet(dsData, "Region")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Region")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped area codes into the "Area" table, ordered by AreaCode only, in the same way
    ''' as Select_Region.
    ''' </summary>
    Friend Function Select_Area(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,AreaCode,AreaDesc " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASARC WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY AreaCode"
            Call Fill_DataSet(dsData, "Area")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Area")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped province codes into the "Province" table, ordered by ProvCode. Select_Amphur
    ''' rows refer back to these codes through their own ProvCode column.
    ''' </summary>
    Friend Function Select_Province(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,ProvCode,ProvDesc " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASSAC WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY ProvCode"
            Call Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Province")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads Amphur rows into the "Amphur" table. Sorting by CompanyID, ProvCode and then
    ''' AmphurCode places all entries for one province in a block, so a caller can scan one province
    ''' without a filter.
    ''' </summary>
    Friend Function Select_Amphur(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,ProvCode,AmphurCode,AmphurDesc " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASCWC WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,ProvCode,AmphurCode"
            Call Fill_DataSet(dsData, "Amphur")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Amphur")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped customers into the "Customer" table, ordered by CompanyID then CustNo. Many
    ''' columns are codes that match the other master tables: GroupCode, ShopTypeCode, AmphurCode,
    ''' ProvCode, AreaCode, RegionCode, PriceListNo and TripGroup. Column names are used exactly as
    ''' the database spells them, for example Longtitude, so code that reads this DataTable must use
    ''' the same spelling.
    ''' </summary>
    Friend Function Select_Customer(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,CustNo,CustName,GroupCode,ShopTypeCode,Contact1,Contact2,Addr1,Addr2,PostCode " & _
                      ",Tumbol,AmphurCode,ProvCode,AreaCode,RegionCode " & _
                      ",Phone,CustStatus,PayType,Term,Limit,Balance,BusinessType,OneTime " & _
                      ",PriceListNo ,Latitude,Longtitude,TripGroup " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASCM1 WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,CustNo"
            Call Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped shop types into the "ShopType" table. ShopTypeCode is also the column
    ''' Select_Customer returns for each customer.
    ''' </summary>
    Friend Function Select_ShopType(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,ShopTypeCode,ShopTypeName " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASCTY WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,ShopTypeCode"
            Call Fill_DataSet(dsData, "ShopType")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ShopType")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads customer addresses into the "CustomerAddress" table. The order CompanyID, CustNo,
    ''' BranchNo allows several address rows per customer, each with its own BranchNo.
    ''' </summary>
    Friend Function Select_CustomerAddress(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,CustNo,BranchNo,BranchName " & _
                      ",Addr1,Addr2,PostCode,Tumbol,AmphurCode,ProvCode,Phone " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASSTO WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,CustNo,BranchNo"
            Call Fill_DataSet(dsData, "CustomerAddress")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_CustomerAddress")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped item classes into the "Class" table, ordered by CompanyID then ClassCode.
    ''' </summary>
    Friend Function Select_Class(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,ClassCode,ClassName " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASITC WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,ClassCode"
            Call Fill_DataSet(dsData, "Class")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Class")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads categories into the "Category" table. The rows are ordered by ClassCode before
    ''' CategoryCode because each category is listed under a ClassCode.
    ''' </summary>
    Friend Function Select_Category(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,ClassCode,CategoryCode,CategoryName " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASIMC WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,ClassCode,CategoryCode"
            Call Fill_DataSet(dsData, "Category")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped items into the "Item" table, together with their ClassCode, CategoryCode and
    ''' size and weight columns, ordered by CompanyID then ItemCode.
    ''' </summary>
    Friend Function Select_Item(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,ItemCode,ItemDesc,ClassCode,CategoryCode,IsCancel,VatStatus " & _
                      ",Weight,Width,Long,Height,Volume,Point,Iscase " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASPM1 WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,ItemCode"
            Call Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Item")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped unit codes and names into the "Unit" table.
    ''' </summary>
    Friend Function Select_Unit(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,UnitCode,UnitName " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASUNT WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,UnitCode"
            Call Fill_DataSet(dsData, "Unit")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Unit")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads the per-item unit rows into the "UnitOfItem" table, one row per ItemCode and UnitCode
    ''' with its UnitFactor, UnitPrice and UnitCost. Sorting by ItemCode first keeps each item's
    ''' units together.
    ''' </summary>
    Friend Function Select_UnitOfItem(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,ItemCode,UnitCode,UnitFactor,UnitPrice,UnitCost " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASUOM WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,ItemCode,UnitCode"
            Call Fill_DataSet(dsData, "UnitOfItem")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_UnitOfItem")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped vans into the "Van" table, ordered by company, branch and VanNo. VanWhs and
    ''' CenterWhs are read here as plain columns.
    ''' </summary>
    Friend Function Select_Van(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,VanNo,VanDesc,CarLicense " & _
                      ",PrefixCode ,VanWhs,CenterWhs " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASWHT WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,BranchCode,VanNo"
            Call Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Van")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads directors into the "Director" table. This table name has no LANRERO. prefix, so the
    ''' server resolves it by its own name rules, unlike the prefixed tables.
    ''' </summary>
    Friend Function Select_Director(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT DirectorNo,DirectorName " & _
                      ",Status,TimeIn,TimeOut FROM Director WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY DirectorNo"
            Call Fill_DataSet(dsData, "Director")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Director")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads managers into the "Manager" table. Each row carries the DirectorNo it belongs to,
    ''' linking back to Select_Director.
    ''' </summary>
    Friend Function Select_Manager(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT ManagerNo,ManagerName,DirectorNo " & _
                      ",Status,TimeIn,TimeOut FROM Manager WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY ManagerNo"
            Call Fill_DataSet(dsData, "Manager")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Manager")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads supervisors into the "Supervisor" table. Each row carries the ManagerNo it belongs to,
    ''' linking back to Select_Manager.
    ''' </summary>
    Friend Function Select_Supervisor(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT SupNo,SupName,ManagerNo " & _
                      ",Status,TimeIn,TimeOut FROM Supervisor WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY SupNo"
            Call Fill_DataSet(dsData, "Supervisor")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Supervisor")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads sales staff into the "Sales" table, ordered by company, branch and SalesNo. SupNo
    ''' links each row to Select_Supervisor and VanNo links it to Select_Van.
    ''' </summary>
    Friend Function Select_Sales(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,SalesNo,SalesName,Passwd,SupNo,VanNo,Paymentcode " & _
                      ",PrefixCode " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASEMP WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,BranchCode,SalesNo"
            Call Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped trip groups into the "TripGroup" table, ordered by GroupCode.
    ''' </summary>
    Friend Function Select_TripGroup(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT GroupCode,GroupName " & _
                      ",Status,TimeIn,TimeOut FROM TripGroup WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY GroupCode"
            Call Fill_DataSet(dsData, "TripGroup")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TripGroup")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads trip group membership, one row per GroupCode and CustNo, into the "TripGroupMember"
    ''' table. The order is by GroupCode only, so the customer order within a group is left to the
    ''' server.
    ''' </summary>
    Friend Function Select_TripGroupMember(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT GroupCode,CustNo " & _
                      ",Status,TimeIn,TimeOut FROM TripGroupMember WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY GroupCode"
            Call Fill_DataSet(dsData, "TripGroupMember")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TripGroupMember")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads the trip schedule into the "TripSchedule" table. Ordering by SalesNo, GroupCode and
    ''' then VisitDate gives each salesperson's visits per group in date order.
    ''' </summary>
    Friend Function Select_TripSchedule(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT SalesNo,GroupCode,VisitDate " & _
                      ",Status,TimeIn,TimeOut FROM TripSchedule WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY SalesNo,GroupCode,VisitDate"
            Call Fill_DataSet(dsData, "TripSchedule")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TripSchedule")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads price list headers into the "GroupPrice" table, ordered by PriceListNo.
    ''' </summary>
    Friend Function Select_GroupPrice(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,PriceListNo,PriceListDesc " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASPT0 WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY PriceListNo"
            Call Fill_DataSet(dsData, "GroupPrice")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GroupPrice")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads price list lines into the "GroupPriceList" table. The order is by PriceListNo only, so
    ''' the order of ItemCode and UnitCode within one list is left to the server.
    ''' </summary>
    Friend Function Select_GroupPriceList(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,PriceListNo,ItemCode,UnitCode,UnitFactor,UnitPrice " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASPT2 WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY PriceListNo"
            Call Fill_DataSet(dsData, "GroupPriceList")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_GroupPriceList")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads customer promotion links into the "CustomerPromotion" table. Unlike the master-data
    ''' selects above, the filter is IN ('U','u'), so this returns only rows whose Status is U or u.
    ''' Those are the rows a Process_Stamp call would already have marked.
    ''' </summary>
    Friend Function Select_CustomerPromotion(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CustNo,DiscSeq,PriceListNo " & _
                      ",Status,TimeIn,TimeOut FROM CustomerPromotion WHERE RTRIM(Status) IN ('U','u') ORDER BY CustNo"
            Call Fill_DataSet(dsData, "CustomerPromotion")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_CustomerPromotion")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads promotion headers into the "PromHeader" table with the same IN ('U','u') filter as
    ''' Select_CustomerPromotion, ordered by PromType then PromNo.
    ''' </summary>
    Friend Function Select_PromHeader(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note " & _
                      ",Status,TimeIn,TimeOut FROM PromHeader WHERE RTRIM(Status) IN ('U','u') ORDER BY PromType,PromNo"
            Call Fill_DataSet(dsData, "PromHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromHeader")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads promotion item rows into the "PromItem" table. Each row sits under a PromType and
    ''' PromNo, the key of a PromHeader row, and adds its own PromCode.
    ''' </summary>
    Friend Function Select_PromItem(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT PromType,PromNo,PromCode,BreakBy,DiscFor,PerPC " & _
                      ",Status,TimeIn,TimeOut FROM PromItem WHERE RTRIM(Status) IN ('U','u') ORDER BY PromType,PromNo,PromCode"
            Call Fill_DataSet(dsData, "PromItem")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromItem")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads promotion break steps into the "PromStep" table. Ordering by the PromItem key and then
    ''' Step puts each item's steps in step order, each with its break quantity or amount, discounts
    ''' and free item. The filter is IN ('U','u'), as in the other Prom selects.
    ''' </summary>
    Friend Function Select_PromStep(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT PromType,PromNo,PromCode,Step,BreakQty,BreakUnitCode,BreakUnitFactor,BreakAmt " & _
                      ",DiscPerLevel1,DiscPerLevel2,DiscPerLevel3,DiscBaht " & _
                      ",FreeItemCode1,FreeQty1,FreeUnitCode1,FreeUnitFactor1,Point,GLAccount1 " & _
                      ",Status,TimeIn,TimeOut FROM PromStep WHERE RTRIM(Status) IN ('U','u') ORDER BY PromType,PromNo,PromCode,Step"
            Call Fill_DataSet(dsData, "PromStep")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromStep")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads promotion groups into the "PromGroup" table, with MinimumSKU, BigUnit and
    ''' EqualPackSize, using the IN ('U','u') filter.
    ''' </summary>
    Friend Function Select_PromGroup(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT GroupCode,GroupDesc,MinimumSKU,BigUnit,EqualPackSize " & _
                      ",Status,TimeIn,TimeOut FROM PromGroup WHERE RTRIM(Status) IN ('U','u') ORDER BY GroupCode"
            Call Fill_DataSet(dsData, "PromGroup")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromGroup")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads the items of each promotion group into the "PromGroupItem" table, each with its
    ''' MinimumOrder, ordered by GroupCode then ItemCode.
    ''' </summary>
    Friend Function Select_PromGroupItem(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT GroupCode,ItemCode,MinimumOrder " & _
                      ",Status,TimeIn,TimeOut FROM PromGroupItem WHERE RTRIM(Status) IN ('U','u') ORDER BY GroupCode,ItemCode"
            Call Fill_DataSet(dsData, "PromGroupItem")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromGroupItem")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads sales document headers into the "ARHeader" table. The order uses the five-part key
    ''' CompanyID, BranchCode, DocCode, DocNo, TransacType, the same key that Update_TransacHeader
    ''' uses to match its rows.
    ''' </summary>
    Friend Function Select_ARHeader(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,DocCode,DocNo,TransacType,DocDate,DocTime,ShipDate,SalesNo,CustNo " & _
                      ",RefNo,RefDate,VatType,TotalBeforeDisc,CustDisc,ShopTypeDisc,TotalAfterDisc,VatTotal,NetTotal " & _
                      ",DocStatus,OrderType " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASAM2 WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,BranchCode,DocCode,DocNo,TransacType"
            Call Fill_DataSet(dsData, "ARHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ARHeader")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads sales document lines into the "ARDetail" table. The order extends the ARHeader key
    ''' with Seq, ItemCode and IsFree, so one line number can hold both a charged row and a free row
    ''' of the same item.
    ''' </summary>
    Friend Function Select_ARDetail(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,DocCode,DocNo,TransacType,Seq,ItemCode,IsFree,Qty,UnitCode,UnitFactor " & _
                      ",Price,Amount,ItemDisc,AvgGroupDisc,AvgCustDisc,AvgShopTypeDisc,NetAmount,VatAmount " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASSM3 WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,BranchCode,DocCode,DocNo,TransacType,Seq,ItemCode,IsFree"
            Call Fill_DataSet(dsData, "ARDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ARDetail")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped coupons into the "Coupon" table. The column is spelled CuponCode in the
    ''' database, and Save_TransacDetailCoupon writes its CouponCode value into that same column.
    ''' </summary>
    Friend Function Select_Coupon(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,CuponCode,CuponDesc,Value,StartDate,EndDate " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASCUP WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,CuponCode"
            Call Fill_DataSet(dsData, "Coupon")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Coupon")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads unstamped bank codes and names into the "Bank" table, ordered by CompanyID then
    ''' BankCode.
    ''' </summary>
    Friend Function Select_Bank(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BankCode,BankName " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASBNK WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,BankCode"
            Call Fill_DataSet(dsData, "Bank")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Bank")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads every unstamped IASIM0 header, of any DocType, into the "ToVanHeader" table, with a
    ''' single VanNo column.
    ''' </summary>
    Friend Function Select_ToVanHeader(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,DocCode,DocNo,DocType,DocDate,SalesNo,VanNo,NetTotal " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASIM0 WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,BranchCode,DocCode,DocNo,DocType"
            Call Fill_DataSet(dsData, "ToVanHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ToVanHeader")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads every unstamped IASIM2 line, of any DocType, into the "ToVanDetail" table, ordered by
    ''' the header key.
    ''' </summary>
    Friend Function Select_ToVanDetail(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,DocCode,DocNo,DocType,Seq,ItemCode,Qty,UnitCode,UnitFactor,Price,Amount " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASIM2 WHERE RTRIM(Status) NOT IN ('U','u') ORDER BY CompanyID,BranchCode,DocCode,DocNo,DocType"
            Call Fill_DataSet(dsData, "ToVanDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ToVanDetail")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Overload that loads only the lines of one document, matched by DocNo and DocType. It fills
    ''' the same "ToVanDetail" table name as the unfiltered version.
    ''' </summary>
    Friend Function Select_ToVanDetail(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            ' Both sides are trimmed, so a stored DocNo of 'A01   ' matches an input of ' A01 '.
            ' Only DocNo and DocType are matched, so documents with the same number under other
            ' companies or branches are included.
            cmdText = " SELECT CompanyID,BranchCode,DocCode,DocNo,DocType,Seq,ItemCode,Qty,UnitCode,UnitFactor,Price,Amount " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASIM2 WHERE RTRIM(Status) NOT IN ('U','u') AND RTRIM(DocNo) = " & CSQ(iDocNo.Trim) & " AND RTRIM(DocType) = " & CSQ(iDocType.Trim) & " ORDER BY CompanyID,BranchCode,DocCode,DocNo,TransacType"
            Call Fill_DataSet(dsData, "ToVanDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ToVanDetail")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Like Select_ToVanHeader, but keeps only DocType '1' or '2' and reads FromVanNo, ToVanNo,
    ''' FromWhs and ToWhs instead of VanNo. The result goes to the same "ToVanHeader" table name, so
    ''' callers read either variant through one name, but the columns differ.
    ''' </summary>
    Friend Function Select_ToVanHeader_NEW(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,DocCode,DocNo,DocType,DocDate,SalesNo,FromVanNo,ToVanNo,FromWhs,ToWhs,NetTotal " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASIM0 WHERE RTRIM(Status) NOT IN ('U','u') AND RTRIM(DocType) IN ('1','2') ORDER BY CompanyID,BranchCode,DocCode,DocNo,DocType"
            Call Fill_DataSet(dsData, "ToVanHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ToVanHeader")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads the lines of DocType '1' or '2' into the "ToVanDetail" table, using the same DocType
    ''' filter as Select_ToVanHeader_NEW so that headers and lines correspond.
    ''' </summary>
    Friend Function Select_ToVanDetail_NEW(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT CompanyID,BranchCode,DocCode,DocNo,DocType,Seq,ItemCode,Qty,UnitCode,UnitFactor,Price,Amount " & _
                      ",Status,TimeIn,TimeOut FROM LANRERO.IASIM2 WHERE RTRIM(Status) NOT IN ('U','u') AND RTRIM(DocType) IN ('1','2') ORDER BY CompanyID,BranchCode,DocCode,DocNo,DocType"
            Call Fill_DataSet(dsData, "ToVanDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ToVanDetail")
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Marks every unstamped row of the named table as taken. It sets Status to 'U', TimeOut to the
    ''' server's current time and UidOut to the logged-in user. After this call, the NOT IN
    ''' ('U','u') selects no longer return those rows.
    ''' </summary>
    Friend Function Process_Stamp(ByVal iTableName As String) As Boolean
        Try
            ' iTableName is placed into the statement as given, so it must be a table name exactly
            ' as the selects use it, such as LANRERO.IASCMP or Director.
            cmdText = " UPDATE " & iTableName & " SET Status ='U' ,TimeOut = GETDATE() ,UidOut = " & CSQ(mDeclaration.Login_Account.UserID) & " WHERE RTRIM(Status) NOT IN ('U','u')"
            record = Execute_NonQuery()
            ' For example, 3 unstamped rows give record 3 and True. A table that is already fully
            ' stamped gives 0 and False without any exception, so False does not by itself mean a
            ' failure.
            If record > 0 Then
                Process_Stamp = True
            Else
                Process_Stamp = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Process_Stamp")
            Process_Stamp = False
        End Try
    End Function

    ''' <summary>
    ''' Stamps only rows with Type 'Co'. Branch rows in the same table keep their Status and stay
    ''' visible to Select_Branch. This pairs with Select_Company.
    ''' </summary>
    Friend Function Process_Stamp_Company(ByVal iTableName As String) As Boolean
        Try
            cmdText = " UPDATE " & iTableName & " SET Status ='U' ,TimeOut = GETDATE() ,UidOut = " & CSQ(mDeclaration.Login_Account.UserID) & " WHERE RTRIM(Status) NOT IN ('U','u') AND RTRIM(Type) = 'Co'"
            record = Execute_NonQuery()
            If record > 0 Then
                Process_Stamp_Company = True
            Else
                Process_Stamp_Company = False
            End If
        Catch ex As Exception
            ' The MessageBox title is "Process_Stamp" in all four stamp methods, so the title does
            ' not show which variant failed.
            MessageBox.Show(ex.Message, "Process_Stamp")
            Process_Stamp_Company = False
        End Try
    End Function

    ''' <summary>
    ''' Stamps only rows with Type 'Br', leaving company rows for Process_Stamp_Company. This pairs
    ''' with Select_Branch.
    ''' </summary>
    Friend Function Process_Stamp_Branch(ByVal iTableName As String) As Boolean
        Try
            cmdText = " UPDATE " & iTableName & " SET Status ='U' ,TimeOut = GETDATE() ,UidOut = " & CSQ(mDeclaration.Login_Account.UserID) & " WHERE RTRIM(Status) NOT IN ('U','u') AND RTRIM(Type) = 'Br'"
            record = Execute_NonQuery()
            If record > 0 Then
                Process_Stamp_Branch = True
            Else
                Process_Stamp_Branch = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Process_Stamp")
            Process_Stamp_Branch = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the same UPDATE as Process_Stamp, with no extra condition, for the table it is given.
    ''' </summary>
    Friend Function Process_Stamp_Sales(ByVal iTableName As String) As Boolean
        Try
            cmdText = " UPDATE " & iTableName & " SET Status ='U' ,TimeOut = GETDATE() ,UidOut = " & CSQ(mDeclaration.Login_Account.UserID) & " WHERE RTRIM(Status) NOT IN ('U','u')"
            record = Execute_NonQuery()
            If record > 0 Then
                Process_Stamp_Sales = True
            Else
                Process_Stamp_Sales = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Process_Stamp")
            Process_Stamp_Sales = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one sales document header into RBSAM2. Strings go through CSQ and numbers through
    ''' CStr. TimeIn is the server's GETDATE(), UidIn is the logged-in user, and TimeOut and UidOut
    ''' are left NULL; these are the columns a stamp fills in. Failures are not shown to the user;
    ''' they go to _ERR and the method returns False.
    ''' </summary>
    Friend Function Save_TransacHeader(ByVal rTransacHeader As Transac.TransacHeaderType) As Boolean
        Try
            ' VALUES is positional, so the value list must keep exactly the column order above.
            ' For example, CustName receives OnetimeName, SateliteTime receives SatelliteTime, and
            ' the last five values feed CNDisc, ShopType, TripGroup, UidIn and UidOut. Adding a
            ' column means adding its value at the same position.
            cmdText = " INSERT INTO LANRERO.RBSAM2 (CompanyID,BranchCode,DocCode,DocNo,TransacType,DocDate,DocTime,ShipDate,SalesNo,VanNo,CustNo " & _
                      ",RefNo,RefDate,VatType,TotalBeforeDisc,CustDisc,ShopTypeDisc,TotalAfterDisc,VatTotal,NetTotal " & _
                      ",DocStatus,Note,Latitude,Longtitude,SateliteTime,ShipAddr,OrderType " & _
                      ",CustName,Addr1,Tumbol,AmphurCode,ProvCode,PostCode,phone " & _
                      ",TotalCoupon ,PrefixCode " & _
                      ",Status,TimeIn,TimeOut " & _
                      ",CNDisc,ShopType,TripGroup " & _
                      ",UidIn,UidOut) VALUES( " & _
                      CSQ(rTransacHeader.CompanyID.Trim) & "," & _
                      CSQ(rTransacHeader.BranchCode.Trim) & "," & _
                      CSQ(rTransacHeader.DocCode.Trim) & "," & _
                      CSQ(rTransacHeader.DocNo.Trim) & "," & _
                      CSQ(rTransacHeader.TransacType.Trim) & "," & _
                      CSQ(rTransacHeader.DocDate) & "," & _
                      CSQ(rTransacHeader.DocTime) & "," & _
                      CSQ(rTransacHeader.ShipDate) & "," & _
                      CSQ(rTransacHeader.SalesNo) & "," & _
                      CSQ(rTransacHeader.VanNo) & "," & _
                      CSQ(rTransacHeader.CustNo) & "," & _
                      CSQ(rTransacHeader.RefNo) & "," & _
                      CSQ(rTransacHeader.RefDate) & "," & _
                      CSQ(rTransacHeader.VatType) & "," & _
                      CStr(rTransacHeader.TotalBeforeDisc) & "," & _
                      CStr(rTransacHeader.CustDisc) & "," & _
                      CStr(rTransacHeader.ShopTypeDisc) & "," & _
                      CStr(rTransacHeader.TotalAfterDisc) & "," & _
                      CStr(rTransacHeader.VatTotal) & "," & _
                      CStr(rTransacHeader.NetTotal) & "," & _
                      CSQ(rTransacHeader.DocStatus) & "," & _
                      CSQ(rTransacHeader.Note) & "," & _
                      CSQ(rTransacHeader.Latitude) & "," & _
                      CSQ(rTransacHeader.Longtitude) & "," & _
                      CSQ(rTransacHeader.SatelliteTime) & "," & _
                      CSQ(rTransacHeader.ShipAddr) & "," & _
                      CSQ(rTransacHeader.OrderType) & "," & _
                      CSQ(rTransacHeader.OnetimeName) & "," & _
                      CSQ(rTransacHeader.Addr1) & "," & _
                      CSQ(rTransacHeader.Tumbol) & "," & _
                      CSQ(rTransacHeader.AmphurCode) & "," & _
                      CSQ(rTransacHeader.ProvCode) & "," & _
                      CSQ(rTransacHeader.PostCode) & "," & _
                      CSQ(rTransacHeader.Phone) & "," & _
                      CStr(rTransacHeader.TotalCoupon) & "," & _
                      CSQ(rTransacHeader.PrefixCode) & "," & _
                      CSQ(rTransacHeader.Status) & "," & _
                      "GETDATE()," & _
                      "NULL," & _
                     CStr(rTransacHeader.CNDisc) & "," & _
                     CSQ(rTransacHeader.ShopTypeCode) & "," & _
                     CSQ(rTransacHeader.TripGroupCode) & "," & _
                      CSQ(mDeclaration.Login_Account.UserID) & "," & _
                      "NULL)"
            ' A successful single-row insert gives record 1, so the method returns True.
            record = Execute_NonQuery()
            If record > 0 Then
                Save_TransacHeader = True
            Else
                Save_TransacHeader = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_TransacHeader = False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites a header found by the five-part key CompanyID, BranchCode, DocCode, DocNo,
    ''' TransacType, compared after trimming on both sides. The key columns are not in the SET list,
    ''' so this method cannot change them. CNDisc, ShopType, TripGroup and UidIn are not in the SET
    ''' list either, so they keep the values written by Save_TransacHeader.
    ''' </summary>
    Friend Function Update_TransacHeader(ByVal rTransacHeader As Transac.TransacHeaderType) As Boolean
        Try
            ' TimeIn is reset to the current time and TimeOut to NULL, so an edited header carries
            ' the edit time instead of its original insert time.
            cmdText = " UPDATE LANRERO.RBSAM2 " & _
                      "SET DocDate = " & CSQ(rTransacHeader.DocDate) & _
                      ",DocTime = " & CSQ(rTransacHeader.DocTime) & _
                      ",ShipDate = " & CSQ(rTransacHeader.ShipDate) & _
                      ",SalesNo = " & CSQ(rTransacHeader.SalesNo) & _
                      ",VanNo = " & CSQ(rTransacHeader.VanNo) & _
                      ",CustNo = " & CSQ(rTransacHeader.CustNo) & _
                      ",RefNo = " & CSQ(rTransacHeader.RefNo) & _
                      ",RefDate = " & CSQ(rTransacHeader.RefDate) & _
                      ",VatType = " & CSQ(rTransacHeader.VatType) & _
                      ",TotalBeforeDisc = " & CStr(rTransacHeader.TotalBeforeDisc) & _
                      ",CustDisc = " & CStr(rTransacHeader.CustDisc) & _
                      ",ShopTypeDisc = " & CStr(rTransacHeader.ShopTypeDisc) & _
                      ",TotalAfterDisc = " & CStr(rTransacHeader.TotalAfterDisc) & _
                      ",VatTotal = " & CStr(rTransacHeader.VatTotal) & _
                      ",NetTotal = " & CStr(rTransacHeader.NetTotal) & _
                      ",DocStatus = " & CSQ(rTransacHeader.DocStatus) & _
                      ",Note = " & CSQ(rTransacHeader.Note) & _
                      ",Latitude = " & CSQ(rTransacHeader.Latitude) & _
                      ",Longtitude = " & CSQ(rTransacHeader.Longtitude) & _
                      ",SateliteTime = " & CSQ(rTransacHeader.SatelliteTime) & _
                      ",ShipAddr = " & CSQ(rTransacHeader.ShipAddr) & _
                      ",OrderType = " & CSQ(rTransacHeader.OrderType) & _
                      ",CustName = " & CSQ(rTransacHeader.OnetimeName) & _
                      ",Addr1 = " & CSQ(rTransacHeader.Addr1) & _
                      ",Tumbol = " & CSQ(rTransacHeader.Tumbol) & _
                      ",AmphurCode = " & CSQ(rTransacHeader.AmphurCode) & _
                      ",ProvCode = " & CSQ(rTransacHeader.ProvCode) & _
                      ",PostCode = " & CSQ(rTransacHeader.PostCode) & _
                      ",phone = " & CSQ(rTransacHeader.Phone) & _
                      ",TotalCoupon = " & CStr(rTransacHeader.TotalCoupon) & _
                      ",PrefixCode = " & CSQ(rTransacHeader.PrefixCode) & _
                      ",Status = " & CSQ(rTransacHeader.Status) & _
                      ",TimeIn = GETDATE()" & _
                      ",TimeOut = NULL " & _
                      "WHERE RTRIM(CompanyID) = " & CSQ(rTransacHeader.CompanyID.Trim) & _
                      " AND RTRIM(BranchCode) = " & CSQ(rTransacHeader.BranchCode.Trim) & _
                      " AND RTRIM(DocCode) = " & CSQ(rTransacHeader.DocCode.Trim) & _
                      " AND RTRIM(DocNo) = " & CSQ(rTransacHeader.DocNo.Trim) & _
                      " AND RTRIM(TransacType) = " & CSQ(rTransacHeader.TransacType.Trim)
            ' If no row matches the key, record is 0 and the method returns False without an
            ' exception. In that case _ERR is not updated and may still hold an older message.
            record = Execute_NonQuery()
            If record > 0 Then
                Update_TransacHeader = True
            Else
                Update_TransacHeader = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_TransacHeader = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one sales line into RBSSM3 under the same header key, plus Seq, ItemCode and IsFree.
    ''' IsFree and the amount and discount values are written with CStr. Free lines record their
    ''' source promotion in FreeByPromType, FreeByPromNo and FreeByPromCode. As with the header, the
    ''' VALUES order must match the column list.
    ''' </summary>
    Friend Function Save_TransacDetail(ByVal rTransacDetail As Transac.TransacDetailType) As Boolean
        Try
            ' TransacType is inserted without Trim here. Update_TransacDetail still finds the row
            ' because it compares RTRIM(TransacType) with a trimmed value.
            cmdText = " INSERT INTO LANRERO.RBSSM3 (CompanyID,BranchCode,DocCode,DocNo,TransacType,Seq,ItemCode,IsFree,Qty,UnitCode,UnitFactor " & _
                    ",Price,Amount,ItemDisc,DiscLevel1,DiscLevel2,DiscLevel3,ItemDiscPerAmt,ItemDiscBaht " & _
                    ",AvgGroupDisc,GroupDiscLevel1,GroupDiscLevel2,GroupDiscLevel3,GroupDiscPerAmt,GroupDiscBaht " & _
                    ",AvgCustDisc,AvgShopTypeDisc,NetAmount,VatAmount " & _
                    ",RTypeCode,InvNumber,InvDate,FlagFree,FreeByPromType,FreeByPromNo,FreeByPromCode,GLAccount " & _
                    ",Status,TimeIn,TimeOut " & _
                    ",UidIn,UidOut) VALUES( " & _
                    CSQ(rTransacDetail.CompanyID.Trim) & "," & _
                    CSQ(rTransacDetail.BranchCode.Trim) & "," & _
                    CSQ(rTransacDetail.DocCode.Trim) & "," & _
                    CSQ(rTransacDetail.DocNo.Trim) & "," & _
                    CSQ(rTransacDetail.TransacType) & "," & _
                    CStr(rTransacDetail.Seq) & "," & _
                    CSQ(rTransacDetail.ItemCode.Trim) & "," & _
                    CStr(rTransacDetail.IsFree) & "," & _
                    CStr(rTransacDetail.Qty) & "," & _
                    CSQ(rTransacDetail.UnitCode) & "," & _
                    CStr(rTransacDetail.UnitFactor) & "," & _
                    CStr(rTransacDetail.Price) & "," & _
                    CStr(rTransacDetail.Amount) & "," & _
                    CStr(rTransacDetail.ItemDisc) & "," & _
                    CStr(rTransacDetail.DiscLevel1) & "," & _
                    CStr(rTransacDetail.DiscLevel2) & "," & _
                    CStr(rTransacDetail.DiscLevel3) & "," & _
                    CStr(rTransacDetail.ItemDiscPerAmt) & "," & _
                    CStr(rTransacDetail.ItemDiscBaht) & "," & _
                    CStr(rTransacDetail.AvgGroupDisc) & "," & _
                    CStr(rTransacDetail.GroupDiscLevel1) & "," & _
                    CStr(rTransacDetail.GroupDiscLevel2) & "," & _
                    CStr(rTransacDetail.GroupDiscLevel3) & "," & _
                    CStr(rTransacDetail.GroupDiscPerAmt) & "," & _
                    CStr(rTransacDetail.GroupDiscBaht) & "," & _
                    CStr(rTransacDetail.AvgCustDisc) & "," & _
                    CStr(rTransacDetail.AvgShopTypeDisc) & "," & _
                    CStr(rTransacDetail.NetAmount) & "," & _
                    CStr(rTransacDetail.VatAmount) & "," & _
                    CSQ(rTransacDetail.RTypeCode) & "," & _
                    CSQ(rTransacDetail.InvNumber) & "," & _
                    CSQ(rTransacDetail.InvDate) & "," & _
                    CSQ(rTransacDetail.FlagFree) & "," & _
                    CSQ(rTransacDetail.FreeByPromType) & "," & _
                    CSQ(rTransacDetail.FreeByPromNo) & "," & _
                    CSQ(rTransacDetail.FreeByPromCode) & "," & _
                    CSQ(rTransacDetail.GLAccount) & "," & _
                    CSQ(rTransacDetail.Status) & "," & _
                    "GETDATE()," & _
                    "NULL," & _
                    CSQ(mDeclaration.Login_Account.UserID) & "," & _
                    "NULL)"

            record = Execute_NonQuery()
            If record > 0 Then
                Save_TransacDetail = True
            Else
                Save_TransacDetail = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_TransacDetail = False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites one sales line found by the header key plus Seq, ItemCode and IsFree. ItemCode and
    ''' IsFree are part of the match, so this method cannot move a line to another item or switch it
    ''' between charged and free. Every quantity, price, discount and promotion column is replaced
    ''' with the record's values.
    ''' </summary>
    Friend Function Update_TransacDetail(ByVal rTransacDetail As Transac.TransacDetailType) As Boolean
        Try
            cmdText = " UPDATE LANRERO.RBSSM3 SET Qty = " & CStr(rTransacDetail.Qty) & _
                      ",UnitCode = " & CSQ(rTransacDetail.UnitCode) & _
                      ",UnitFactor = " & CStr(rTransacDetail.UnitFactor) & _
                      ",Price = " & CStr(rTransacDetail.Price) & _
                      ",Amount = " & CStr(rTransacDetail.Amount) & _
                      ",ItemDisc = " & CStr(rTransacDetail.ItemDisc) & _
                      ",DiscLevel1 = " & CStr(rTransacDetail.DiscLevel1) & _
                      ",DiscLevel2 = " & CStr(rTransacDetail.DiscLevel2) & _
                      ",DiscLevel3 = " & CStr(rTransacDetail.DiscLevel3) & _
                      ",ItemDiscPerAmt = " & CStr(rTransacDetail.ItemDiscPerAmt) & _
                      ",ItemDiscBaht = " & CStr(rTransacDetail.ItemDiscBaht) & _
                      ",AvgGroupDisc = " & CStr(rTransacDetail.AvgGroupDisc) & _
                      ",GroupDiscLevel1 = " & CStr(rTransacDetail.GroupDiscLevel1) & _
                      ",GroupDiscLevel2 = " & CStr(rTransacDetail.GroupDiscLevel2) & _
                      ",GroupDiscLevel3 = " & CStr(rTransacDetail.GroupDiscLevel3) & _
                      ",GroupDiscPerAmt = " & CStr(rTransacDetail.GroupDiscPerAmt) & _
                      ",GroupDiscBaht = " & CStr(rTransacDetail.GroupDiscBaht) & _
                      ",AvgCustDisc = " & CStr(rTransacDetail.AvgCustDisc) & _
                      ",AvgShopTypeDisc = " & CStr(rTransacDetail.AvgShopTypeDisc) & _
                      ",NetAmount = " & CStr(rTransacDetail.NetAmount) & _
                      ",VatAmount = " & CStr(rTransacDetail.VatAmount) & _
                      ",RTypeCode = " & CSQ(rTransacDetail.RTypeCode) & _
                      ",InvNumber = " & CSQ(rTransacDetail.InvNumber) & _
                      ",InvDate = " & CSQ(rTransacDetail.InvDate) & _
                      ",FlagFree = " & CSQ(rTransacDetail.FlagFree) & _
                      ",FreeByPromType = " & CSQ(rTransacDetail.FreeByPromType) & _
                      ",FreeByPromNo = " & CSQ(rTransacDetail.FreeByPromNo) & _
                      ",FreeByPromCode = " & CSQ(rTransacDetail.FreeByPromCode) & _
                      ",GLAccount = " & CSQ(rTransacDetail.GLAccount) & _
                      ",Status = " & CSQ(rTransacDetail.Status) & _
                      ",TimeIn = GETDATE()" & _
                      ",TimeOut = NULL" & _
                      " WHERE RTRIM(CompanyID) = " & CSQ(rTransacDetail.CompanyID.Trim) & _
                      " AND RTRIM(BranchCode) = " & CSQ(rTransacDetail.BranchCode.Trim) & _
                      " AND RTRIM(DocCode) = " & CSQ(rTransacDetail.DocCode.Trim) & _
                      " AND RTRIM(DocNo) = " & CSQ(rTransacDetail.DocNo.Trim) & _
                      " AND RTRIM(TransacType) = " & CSQ(rTransacDetail.TransacType.Trim) & _
                      " AND Seq = " & CStr(rTransacDetail.Seq) & _
                      " AND RTRIM(ItemCode) = " & CSQ(rTransacDetail.ItemCode.Trim) & _
                      " AND IsFree = " & CStr(rTransacDetail.IsFree)
            ' If the line is not found, the result is False with no exception. Status and TimeIn,
            ' however, come from the passed record.
            record = Execute_NonQuery()
            If record > 0 Then
                Update_TransacDetail = True
            Else
                Update_TransacDetail = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_TransacDetail = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one coupon line into RBSOER, keyed by CompanyID, BranchCode, DocCode, DocNo and Seq.
    ''' CouponCode is written to CuponCode, CouponQty to Qty and Value to Price. TransacType is not
    ''' part of this table's key.
    ''' </summary>
    Friend Function Save_TransacDetailCoupon(ByVal rTransDetailCoupon As Transac.TransacDetailCouponType) As Boolean
        Try
            cmdText = " INSERT INTO LANRERO.RBSOER (CompanyID,BranchCode,DocCode,DocNo,Seq,CuponCode,Qty,Price,Amount " & _
                      ",Status,TimeIn,TimeOut " & _
                      ",UidIn,UidOut) VALUES( " & _
                      CSQ(rTransDetailCoupon.CompanyID.Trim) & "," & _
                      CSQ(rTransDetailCoupon.BranchCode.Trim) & "," & _
                      CSQ(rTransDetailCoupon.DocCode.Trim) & "," & _
                      CSQ(rTransDetailCoupon.DocNo.Trim) & "," & _
                      CStr(rTransDetailCoupon.Seq) & "," & _
                      CSQ(rTransDetailCoupon.CouponCode) & "," & _
                      CStr(rTransDetailCoupon.CouponQty) & "," & _
                      CStr(rTransDetailCoupon.Value) & "," & _
                      CStr(rTransDetailCoupon.Amount) & "," & _
                      CSQ(rTransDetailCoupon.Status) & "," & _
                      "GETDATE()," & _
                      "NULL," & _
                      CSQ(mDeclaration.Login_Account.UserID) & "," & _
                      "NULL)"
            record = Execute_NonQuery()
            If record > 0 Then
                Save_TransacDetailCoupon = True
            Else
                Save_TransacDetailCoupon = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_TransacDetailCoupon = False
        End Try
    End Function

    ''' <summary>
    ''' Updates the coupon line found by document key plus Seq. Unlike Update_TransacDetail, the
    ''' code itself (CuponCode) is in the SET list and not in the match, so the coupon on a line can
    ''' be replaced.
    ''' </summary>
    Friend Function Update_TransacDetailCoupon(ByVal rTransDetailCoupon As Transac.TransacDetailCouponType) As Boolean
        Try
            cmdText = " UPDATE LANRERO.RBSOER SET CuponCode = " & CSQ(rTransDetailCoupon.CouponCode) & _
                      ",Qty = " & CStr(rTransDetailCoupon.CouponQty) & _
                      ",Price = " & CStr(rTransDetailCoupon.Value) & _
                      ",Amount = " & CStr(rTransDetailCoupon.Amount) & _
                      ",Status = " & CSQ(rTransDetailCoupon.Status) & _
                      ",TimeIn = GETDATE()" & _
                      ",TimeOut = NULL " & _
                      "WHERE RTRIM(CompanyID) = " & CSQ(rTransDetailCoupon.CompanyID.Trim) & _
                      " AND RTRIM(BranchCode) = " & CSQ(rTransDetailCoupon.BranchCode.Trim) & _
                      " AND RTRIM(DocCode) = " & CSQ(rTransDetailCoupon.DocCode.Trim) & _
                      " AND RTRIM(DocNo) = " & CSQ(rTransDetailCoupon.DocNo.Trim) & _
                      " AND Seq = " & CStr(rTransDetailCoupon.Seq)
            record = Execute_NonQuery()
            If record > 0 Then
                Update_TransacDetailCoupon = True
            Else
                Update_TransacDetailCoupon = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_TransacDetailCoupon = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest DocNo starting with 'VST' in RBSAM2, or "" if the query throws. MAX
    ''' compares strings, not numbers, so it only gives the latest number while numbers have equal
    ''' width. For example, 'VST0100' ranks above 'VST0099', but 'VST99' ranks above 'VST100'.
    ''' </summary>
    Friend Function Get_LastDocNo_VST() As String
        Dim dLastDocNo As String = ""
        Try
            cmdText = " SELECT MAX(DocNo) FROM LANRERO.RBSAM2 WHERE DocNo LIKE 'VST%'"
            dLastDocNo = Execute_Scalar_String()
        Catch ex As Exception
            ' The empty result on failure is indistinguishable from an empty result when no VST
            ' document exists. This method does not set _ERR.
            dLastDocNo = ""
        End Try
        Get_LastDocNo_VST = dLastDocNo
    End Function

    ''' <summary>
    ''' Inserts one van stock count header into RBSPC1, keyed by CompanyID, BranchCode and CountNo,
    ''' with the usual TimeIn, UidIn and NULL stamp columns.
    ''' </summary>
    Friend Function Save_CountStkHeader(ByVal rCountStkHeader As CountStockOnVan.HEADER) As Boolean
        Try
            cmdText = " INSERT INTO LANRERO.RBSPC1 (CompanyID,BranchCode,CountNo,CountDate,SalesNo,VanNo,CountStatus " & _
                      ",Status,TimeIn,TimeOut " & _
                      ",UidIn,UidOut) VALUES( " & _
                      CSQ(rCountStkHeader.CompanyID.Trim) & "," & _
                      CSQ(rCountStkHeader.BranchCode.Trim) & "," & _
                      CSQ(rCountStkHeader.CountNo.Trim) & "," & _
                      CSQ(rCountStkHeader.CountDate) & "," & _
                      CSQ(rCountStkHeader.SalesNo) & "," & _
                      CSQ(rCountStkHeader.VanNo) & "," & _
                      CSQ(rCountStkHeader.CountStatus) & "," & _
                      CSQ(rCountStkHeader.Status) & "," & _
                      "GETDATE()," & _
                      "NULL," & _
                      CSQ(mDeclaration.Login_Account.UserID) & "," & _
                      "NULL)"

            record = Execute_NonQuery()
            If record > 0 Then
                Save_CountStkHeader = True
            Else
                Save_CountStkHeader = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_CountStkHeader = False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the count header found by CompanyID, BranchCode and CountNo. CountDate, SalesNo,
    ''' VanNo, CountStatus and Status come from the record, and TimeIn is reset to the current time.
    ''' </summary>
    Friend Function Update_CountStkHeader(ByVal rCountStkHeader As CountStockOnVan.HEADER) As Boolean
        Try
            cmdText = " UPDATE LANRERO.RBSPC1 " & _
                      "SET CountDate = " & CSQ(rCountStkHeader.CountDate) & _
                      " ,SalesNo = " & CSQ(rCountStkHeader.SalesNo) & _
                      " ,VanNo = " & CSQ(rCountStkHeader.VanNo) & _
                      " ,CountStatus = " & CSQ(rCountStkHeader.CountStatus) & _
                      " ,Status = " & CSQ(rCountStkHeader.Status) & _
                      " ,TimeIn = GETDATE()" & _
                      " ,TimeOut = NULL" & _
                      " WHERE RTRIM(CompanyID) = " & CSQ(rCountStkHeader.CompanyID.Trim) & _
                      " AND RTRIM(BranchCode) = " & CSQ(rCountStkHeader.BranchCode.Trim) & _
                      " AND RTRIM(CountNo) = " & CSQ(rCountStkHeader.CountNo.Trim)
            record = Execute_NonQuery()
            If record > 0 Then
                Update_CountStkHeader = True
            Else
                Update_CountStkHeader = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_CountStkHeader = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one counted item into RBSPC2 under a count header. DiffQty is stored exactly as
    ''' passed and is not computed here from OnhandQty and CountQty. If OnhandQty is 10 and CountQty
    ''' is 8, the caller must supply DiffQty itself, for example -2 or 2, following its own sign
    ''' rule.
    ''' </summary>
    Friend Function Save_CountStkDetail(ByVal rCountStkDetail As CountStockOnVan.DETAIL) As Boolean
        Try
            cmdText = " INSERT INTO LANRERO.RBSPC2 (CompanyID,BranchCode,CountNo,ItemCode,OnhandQty,CountQty,DIffQty " & _
                      ",Status,TimeIn,TimeOut " & _
                      ",UidIn,UidOut) VALUES( " & _
                      CSQ(rCountStkDetail.CompanyID.Trim) & "," & _
                      CSQ(rCountStkDetail.BranchCode.Trim) & "," & _
                      CSQ(rCountStkDetail.CountNo.Trim) & "," & _
                      CSQ(rCountStkDetail.ItemCode.Trim) & "," & _
                      CStr(rCountStkDetail.OnhandQty) & "," & _
                      CStr(rCountStkDetail.CountQty) & "," & _
                      CStr(rCountStkDetail.DiffQty) & "," & _
                      CSQ(rCountStkDetail.Status) & "," & _
                      "GETDATE()," & _
                      "NULL," & _
                      CSQ(mDeclaration.Login_Account.UserID) & "," & _
                      "NULL)"

            record = Execute_NonQuery()
            If record > 0 Then
                Save_CountStkDetail = True
            Else
                Save_CountStkDetail = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_CountStkDetail = False
        End Try
    End Function

    ''' <summary>
    ''' Updates the quantities of one counted item, found by count key plus ItemCode. As with the
    ''' insert, DiffQty is copied from the record rather than recalculated.
    ''' </summary>
    Friend Function Update_CountStkDetail(ByVal rCountStkDetail As CountStockOnVan.DETAIL) As Boolean
        Try
            cmdText = " UPDATE LANRERO.RBSPC2 SET OnhandQty = " & CStr(rCountStkDetail.OnhandQty) & _
                      " ,CountQty = " & CStr(rCountStkDetail.CountQty) & _
                      " ,DIffQty = " & CStr(rCountStkDetail.DiffQty) & _
                      " ,Status = " & CSQ(rCountStkDetail.Status) & _
                      " ,TimeIn = GETDATE()" & _
                      " ,TimeOut = NULL" & _
                      " WHERE RTRIM(CompanyID) = " & CSQ(rCountStkDetail.CompanyID.Trim) & _
                      " AND RTRIM(BranchCode) = " & CSQ(rCountStkDetail.BranchCode.Trim) & _
                      " AND RTRIM(CountNo) = " & CSQ(rCountStkDetail.CountNo.Trim) & _
                      " AND RTRIM(ItemCode) = " & CSQ(rCountStkDetail.ItemCode.Trim)
            record = Execute_NonQuery()
            If record > 0 Then
                Update_CountStkDetail = True
            Else
                Update_CountStkDetail = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_CountStkDetail = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts a money transfer header into JALNOREX75H. Its only key is DocNo, with no CompanyID
    ''' or BranchCode, so DocNo alone identifies the row for Update_TransMoneyHeader.
    ''' </summary>
    Friend Function Save_TransMoneyHeader(ByVal rTransMoneyHeader As TransferMoney.HEADER) As Boolean
        Try
            cmdText = " INSERT INTO LANRERO.JALNOREX75H (DocNo,DocDate,SalesNo,TransferNo,TransferDate,BankCode,NetTotal,TransferTotal,DocStatus " & _
                      ",Status,TimeIn,TimeOut " & _
                      ",UidIn,UidOut) VALUES( " & _
                      CSQ(rTransMoneyHeader.DocNo.Trim) & "," & _
                      CSQ(rTransMoneyHeader.DocDate) & "," & _
                      CSQ(rTransMoneyHeader.SalesNo) & "," & _
                      CSQ(rTransMoneyHeader.TransferNo) & "," & _
                      CSQ(rTransMoneyHeader.TransferDate) & "," & _
                      CSQ(rTransMoneyHeader.BankCode) & "," & _
                      CStr(rTransMoneyHeader.NetTotal) & "," & _
                      CStr(rTransMoneyHeader.TransferTotal) & "," & _
                      CSQ(rTransMoneyHeader.DocStatus) & "," & _
                      CSQ(rTransMoneyHeader.Status) & "," & _
                      "GETDATE()," & _
                      "NULL," & _
                      CSQ(mDeclaration.Login_Account.UserID) & "," & _
                      "NULL)"
            record = Execute_NonQuery()
            If record > 0 Then
                Save_TransMoneyHeader = True
            Else
                Save_TransMoneyHeader = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_TransMoneyHeader = False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites every non-key field of the transfer header whose trimmed DocNo matches, and resets
    ''' TimeIn to the current time and TimeOut to NULL.
    ''' </summary>
    Friend Function Update_TransMoneyHeader(ByVal rTransMoneyHeader As TransferMoney.HEADER) As Boolean
        Try
            cmdText = " UPDATE LANRERO.JALNOREX75H SET DocDate = " & CSQ(rTransMoneyHeader.DocDate) & _
                      " ,SalesNo = " & CSQ(rTransMoneyHeader.SalesNo) & _
                      " ,TransferNo = " & CSQ(rTransMoneyHeader.TransferNo) & _
                      " ,TransferDate = " & CSQ(rTransMoneyHeader.TransferDate) & _
                      " ,BankCode = " & CSQ(rTransMoneyHeader.BankCode) & _
                      " ,NetTotal = " & CStr(rTransMoneyHeader.NetTotal) & _
                      " ,TransferTotal = " & CStr(rTransMoneyHeader.TransferTotal) & _
                      " ,DocStatus = " & CSQ(rTransMoneyHeader.DocStatus) & _
                      " ,Status = " & CSQ(rTransMoneyHeader.Status) & _
                      " ,TimeIn = GETDATE()" & _
                      " ,TimeOut = NULL" & _
                      " WHERE RTRIM(DocNo) = " & CSQ(rTransMoneyHeader.DocNo.Trim)
            record = Execute_NonQuery()
            If record > 0 Then
                Update_TransMoneyHeader = True
            Else
                Update_TransMoneyHeader = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_TransMoneyHeader = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one invoice line of a money transfer into JALNOREX74D. The row is keyed by DocNo and
    ''' Seq and stores the invoice's NetAmt next to the TransferAmt applied to it.
    ''' </summary>
    Friend Function Save_TransMoneyDetail(ByVal rTransMoneyDetail As TransferMoney.DETAIL) As Boolean
        Try
            cmdText = " INSERT INTO LANRERO.JALNOREX74D (DocNo,Seq,InvNo,InvDate,NetAmt,TransferAmt " & _
                      ",Status,TimeIn,TimeOut " & _
                      ",UidIn,UidOut) VALUES( " & _
                      CSQ(rTransMoneyDetail.DocNo.Trim) & "," & _
                      CStr(rTransMoneyDetail.Seq) & "," & _
                      CSQ(rTransMoneyDetail.InvNo) & "," & _
                      CSQ(rTransMoneyDetail.InvDate) & "," & _
                      CStr(rTransMoneyDetail.NetAmt) & "," & _
                      CStr(rTransMoneyDetail.TransferAmt) & "," & _
                      CSQ(rTransMoneyDetail.Status) & "," & _
                      "GETDATE()," & _
                      "NULL," & _
                      CSQ(mDeclaration.Login_Account.UserID) & "," & _
                      "NULL)"
            record = Execute_NonQuery()
            If record > 0 Then
                Save_TransMoneyDetail = True
            Else
                Save_TransMoneyDetail = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_TransMoneyDetail = False
        End Try
    End Function

    ''' <summary>
    ''' Updates one transfer line found by trimmed DocNo and Seq. InvNo and InvDate are in the SET
    ''' list, so the invoice a line points to can be changed.
    ''' </summary>
    Friend Function Update_TransMoneyDetail(ByVal rTransMoneyDetail As TransferMoney.DETAIL) As Boolean
        Try
            cmdText = " UPDATE LANRERO.JALNOREX74D SET InvNo = " & CSQ(rTransMoneyDetail.InvNo) & _
                      " ,InvDate = " & CSQ(rTransMoneyDetail.InvDate) & _
                      " ,NetAmt = " & CStr(rTransMoneyDetail.NetAmt) & _
                      " ,TransferAmt = " & CStr(rTransMoneyDetail.TransferAmt) & _
                      " ,Status = " & CSQ(rTransMoneyDetail.Status) & _
                      " ,TimeIn = GETDATE()" & _
                      " ,TimeOut = NULL" & _
                      " WHERE RTRIM(DocNo) = " & CSQ(rTransMoneyDetail.DocNo.Trim) & _
                      " AND Seq = " & CStr(rTransMoneyDetail.Seq)
            record = Execute_NonQuery()
            If record > 0 Then
                Update_TransMoneyDetail = True
            Else
                Update_TransMoneyDetail = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_TransMoneyDetail = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts a payment header into RBSAMR. The PaymentNo column is filled from New_PaymentNo, and
    ''' the two detail methods below use that same number, so headers and details stay linked as
    ''' long as all three receive the same New_PaymentNo.
    ''' </summary>
    Friend Function Save_PaymentHeader(ByVal rPaymentHeader As Payment.HEADER) As Boolean
        Try
            cmdText = " INSERT INTO LANRERO.RBSAMR (CompanyID,BranchCode,PaymentCode,PaymentNo,PaymentDate,SalesNo,VanNo,CustNo " & _
                      ",TotalPayment,TotalInvoice,TotalDisc,PaymentStatus " & _
                      ",Status,TimeIn,TimeOut " & _
                      ",UidIn,UidOut) VALUES( " & _
                      CSQ(rPaymentHeader.CompanyID.Trim) & "," & _
                      CSQ(rPaymentHeader.BranchCode.Trim) & "," & _
                      CSQ(rPaymentHeader.PaymentCode) & "," & _
                      CSQ(rPaymentHeader.New_PaymentNo.Trim) & "," & _
                      CSQ(rPaymentHeader.PaymentDate) & "," & _
                      CSQ(rPaymentHeader.SalesNo) & "," & _
                      CSQ(rPaymentHeader.VanNo) & "," & _
                      CSQ(rPaymentHeader.CustNo) & "," & _
                      CStr(rPaymentHeader.TotalPayment) & "," & _
                      CStr(rPaymentHeader.TotalInvoice) & "," & _
                      CStr(rPaymentHeader.TotalDisc) & "," & _
                      CSQ(rPaymentHeader.PaymentStatus) & "," & _
                      CSQ(rPaymentHeader.Status) & "," & _
                      "GETDATE()," & _
                      "NULL," & _
                      CSQ(mDeclaration.Login_Account.UserID) & "," & _
                      "NULL)"
            record = Execute_NonQuery()
            If record > 0 Then
                Save_PaymentHeader = True
            Else
                Save_PaymentHeader = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_PaymentHeader = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one invoice settled by a payment into RBSAM4. InvNo is stored in the DocNo column
    ''' and InvAmt in PaymentAmt. Seq orders the invoices within one PaymentNo.
    ''' </summary>
    Friend Function Save_PaymentDetail_Inv(ByVal rPaymentDetailInv As Payment.DETAIL_INV) As Boolean
        Try
            cmdText = " INSERT INTO LANRERO.RBSAM4 (CompanyID,BranchCode,PaymentCode,PaymentNo,Seq,DocCode,DocNo,PaymentAmt " & _
                      ",Status,TimeIn,TimeOut " & _
                      ",UidIn,UidOut) VALUES( " & _
                      CSQ(rPaymentDetailInv.CompanyID.Trim) & "," & _
                      CSQ(rPaymentDetailInv.BranchCode.Trim) & "," & _
                      CSQ(rPaymentDetailInv.PaymentCode) & "," & _
                      CSQ(rPaymentDetailInv.New_PaymentNo.Trim) & "," & _
                      CStr(rPaymentDetailInv.Seq) & "," & _
                      CSQ(rPaymentDetailInv.DocCode) & "," & _
                      CSQ(rPaymentDetailInv.InvNo) & "," & _
                      CStr(rPaymentDetailInv.InvAmt) & "," & _
                      CSQ(rPaymentDetailInv.Status) & "," & _
                      "GETDATE()," & _
                      "NULL," & _
                      CSQ(mDeclaration.Login_Account.UserID) & "," & _
                      "NULL)"

            record = Execute_NonQuery()
            If record > 0 Then
                Save_PaymentDetail_Inv = True
            Else
                Save_PaymentDetail_Inv = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_PaymentDetail_Inv = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one payment method line into RBSAM3. The statement is built in three parts because
    ''' the CheqDate value depends on the payment type.
    ''' </summary>
    Friend Function Save_PaymentDetail_Pay(ByVal rPaymentDetailPay As Payment.DETAIL_PAY) As Boolean
        Try
            cmdText = " INSERT INTO LANRERO.RBSAM3 (CompanyID,BranchCode,PaymentCode,PaymentNo,Seq,PaymentType " & _
                        ",CheqBank,CheqNo,CheqDate,PayinBank,PaymentAmt " & _
                        ",Status,TimeIn,TimeOut " & _
                        ",UidIn,UidOut) VALUES( " & _
                        CSQ(rPaymentDetailPay.CompanyID.Trim) & "," & _
                        CSQ(rPaymentDetailPay.BranchCode.Trim) & "," & _
                        CSQ(rPaymentDetailPay.PaymentCode) & "," & _
                        CSQ(rPaymentDetailPay.New_PaymentNo.Trim) & "," & _
                        CStr(rPaymentDetailPay.Seq) & "," & _
                        CSQ(rPaymentDetailPay.PaymentType) & "," & _
                        CSQ(rPaymentDetailPay.CheqBank) & "," & _
                        CSQ(rPaymentDetailPay.CheqNo)
            ' ToUpper makes the match case-insensitive, so 'cq' counts as 'CQ'. For CQ, DR or TR
            ' the cheque date is written; for any other type, such as 'CA', CheqDate is stored as
            ' NULL. If PaymentType is Nothing, ToUpper throws and the method returns False with
            ' the message in _ERR.
            Select Case rPaymentDetailPay.PaymentType.ToUpper
                Case "CQ", "DR", "TR"
                    cmdText += "," & CSQ(rPaymentDetailPay.CheqDate)
                Case Else
                    cmdText += ",NULL"
            End Select

            ' The remaining values continue straight after CheqDate in column order: PayinBank,
            ' PaymentAmt, Status, TimeIn, TimeOut, UidIn and UidOut.
            cmdText += "," & CSQ(rPaymentDetailPay.PayInBank) & "," & _
                       CStr(rPaymentDetailPay.PaymentAmt) & "," & _
                       CSQ(rPaymentDetailPay.Status) & "," & _
                       "GETDATE()," & _
                       "NULL," & _
                       CSQ(mDeclaration.Login_Account.UserID) & "," & _
                       "NULL)"

            record = Execute_NonQuery()
            If record > 0 Then
                Save_PaymentDetail_Pay = True
            Else
                Save_PaymentDetail_Pay = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_PaymentDetail_Pay = False
        End Try
    End Function

    ''' <summary>
    ''' Renames a payment from iPaymentNo to iDocNo, changing only the header rows in RBSAMR. RBSAM3
    ''' and RBSAM4 rows written under the old number are not changed by this method. It returns True
    ''' if at least one header was renamed.
    ''' </summary>
    Friend Function Update_PaymentNo(ByVal iPaymentNo As String, ByVal iDocNo As String) As Boolean
        Try
            cmdText = " UPDATE LANRERO.RBSAMR SET PaymentNo = " & CSQ(iDocNo.Trim) & _
                      " WHERE RTRIM(PaymentNo) = " & CSQ(iPaymentNo.Trim)
            record = Execute_NonQuery()
            If record > 0 Then
                Update_PaymentNo = True
            Else
                Update_PaymentNo = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_PaymentNo = False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the invoice number stored in the PaymentDetail table for a payment number and
    ''' returns it as a string. If the query throws, the message goes to _ERR and the payment number
    ''' itself is returned. A caller therefore cannot tell that fallback from a real invoice number
    ''' equal to the payment number without checking ERR.
    ''' </summary>
    Friend Function Get_InvoiceNo(ByVal iPaymentNo As String) As String
        Dim dInvoiceNo As String = ""
        Try
            cmdText = " SELECT DISTINCT InvNo FROM PaymentDetail WHERE RTRIM(PaymentNo) = " & CSQ(iPaymentNo.Trim)
            dInvoiceNo = Execute_Scalar_String()
        Catch ex As Exception
            _ERR = ex.Message
            dInvoiceNo = iPaymentNo
        End Try
        Get_InvoiceNo = dInvoiceNo
    End Function

End Class
