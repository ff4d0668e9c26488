''' <summary>
''' Runs the program's report queries against its sales, stock, unit, transport, payment and staff
''' tables, and hands back scalars, ByRef totals or filled DataSet tables. Each method first writes
''' its SQL into _cmd, which stores it in the inherited sSqlCmdText. It then calls an inherited
''' helper (Execute_Scalar_*, Execute_Reader or Fill_DataSet) that takes no SQL argument, so the
''' text must be set before the call. Methods before Select_Transport_Summary splice values in
''' through mFunction.CSQ. Those from it onward bind '?' markers with Set_Parameters and clear
''' ODBC_Command.Parameters in Finally. Failures become 0, "", False or a message box instead of
''' exceptions.
''' </summary>
Public Class Report
    Inherits Database

    ''' <summary>
    ''' Outcome of the latest call that uses it on this instance. Every method that touches it
    ''' writes it before reading it, so no method depends on a value left by an earlier call.
    ''' Get_TotalSKU and Get_QuantityCS set it but return their counts instead, while Get_Quantity
    ''' returns it.
    ''' </summary>
    Private _result As Boolean

    ''' <summary>
    ''' A short name for the inherited sSqlCmdText. Every query reaches the base class by assignment
    ''' to this property. Text built up with += (as in Get_TotalCustomerVisit) is read back through
    ''' the getter, so the partly built SQL sits in the shared command text until the execute call
    ''' runs.
    ''' </summary>
    Private Property _cmd() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region " **************************  Report_DaySaleSchedule "

    ''' <summary>
    ''' Counts join rows between Customer and TripSchedule for one salesman and shop type within a
    ''' visit-date range. The join is on GroupCode and Count(*) counts rows, so a customer whose
    ''' group has two schedule rows in range adds 2. Schedule rows whose VisitDate is the literal
    ''' 'NONE' are counted whatever the range.
    ''' </summary>
    Friend Function Get_TotalCustomer(ByVal iSalesNo As String, ByVal iShopTypeCode As String, ByVal iFromDate As String, ByVal iToDate As String) As Integer
        Dim TotalCustomer As Integer = 0
        Try
            ' BETWEEN includes both ends and compares against VisitDate in its stored form, so
            ' both bounds must be written the same way VisitDate is. The 'NONE' test is ORed
            ' outside the range test, so those rows bypass it.
            _cmd = " SELECT Count(*) " & _
                    "FROM Customer C INNER JOIN TripSchedule TS ON C.GroupCode = TS.GroupCode " & _
                    " WHERE TS.SalesNo = " & mFunction.CSQ(iSalesNo) & " AND C.ShopTypeCode = " & mFunction.CSQ(iShopTypeCode) & _
                    " AND ((TS.VisitDate BETWEEN " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate) & ") OR (TS.VisitDate = 'NONE'))"
            TotalCustomer = Execute_Scalar_Integer(False)

        Catch ex As Exception
            ' Any failure in building or running the query yields 0, so a caller cannot tell an
            ' error apart from a salesman with no customers.
            TotalCustomer = 0
        End Try

        Return TotalCustomer
    End Function

    ''' <summary>
    ''' Number of distinct documents with TransacType '3' and DocStatus 'P' for the salesman in the
    ''' date range whose customer has the given shop type. COUNT(DISTINCT H.DocNo) keeps each
    ''' document at 1 however many rows the join produces. A document whose CustNo has no Customer
    ''' row is dropped by the inner join.
    ''' </summary>
    Friend Function Get_TotalOrder(ByVal iSalesNo As String, ByVal iShopTypeCode As String, ByVal iFromDate As String, ByVal iToDate As String) As Integer
        Dim TotalOrder As Integer = 0
        Try
            _cmd = " SELECT COUNT(DISTINCT H.DocNo)" & _
                    " FROM Transac_Header H INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                    " WHERE H.TransacType ='3' AND H.DocStatus ='P' AND H.SalesNo = " & mFunction.CSQ(iSalesNo) & _
                    " AND C.ShopTypeCode = " & mFunction.CSQ(iShopTypeCode) & _
                    " AND H.DocDate BETWEEN " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate)
            TotalOrder = Execute_Scalar_Integer(False)

        Catch ex As Exception
            TotalOrder = 0
        End Try

        Return TotalOrder
    End Function

    ''' <summary>
    ''' Sum of header NetTotal under exactly the filters of Get_TotalOrder, so the count and the sum
    ''' cover the same set of documents. With no matching document SUM yields NULL, and the result
    ''' is whatever Execute_Scalar_Double makes of it. An exception gives 0.0.
    ''' </summary>
    Friend Function Get_NetTotal(ByVal iSalesNo As String, ByVal iShopTypeCode As String, ByVal iFromDate As String, ByVal iToDate As String) As Double
        Dim NetTotal As Double = 0.0
        Try
            _cmd = " SELECT SUM(NetTotal)" & _
                    " FROM Transac_Header H INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                    " WHERE H.TransacType ='3' AND H.DocStatus ='P' AND H.SalesNo = " & mFunction.CSQ(iSalesNo) & _
                    " AND C.ShopTypeCode = " & mFunction.CSQ(iShopTypeCode) & _
                    " AND H.DocDate BETWEEN " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate)
            NetTotal = Execute_Scalar_Double()

        Catch ex As Exception
            NetTotal = 0.0
        End Try

        Return NetTotal
    End Function

#End Region

#Region " *************************** Report_DaySaleReport "

    ''' <summary>
    ''' Total quantity of one item in the unit iUnitCode, taken from the salesman's posted type '3'
    ''' documents of one day, with free lines excluded. Each line's Qty is divided by that line's
    ''' own UnitFactor and converted to an integer before the sum. The conversion therefore happens
    ''' per line: lines of 24 and 6 with factor 12 add 2 plus whatever 0.5 converts to, not a
    ''' converted 2.5. Only lines recorded in iUnitCode take part.
    ''' </summary>
    Friend Function Get_SumQty(ByVal iSalesNo As String, ByVal iDocDate As String, ByVal iItemCode As String, ByVal iUnitCode As String) As Integer
        Dim QTY As Integer = 0
        Try
            _cmd = " SELECT SUM(CAST(D.Qty / D.UnitFactor AS INT))" & _
                    " FROM Transac_Header H INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                    " WHERE H.TransacType = '3' AND H.DocStatus = 'P' AND H.SalesNo = " & mFunction.CSQ(iSalesNo) & _
                    " AND H.DocDate = " & mFunction.CSQ(iDocDate) & _
                    " AND D.ItemCode = " & mFunction.CSQ(iItemCode) & _
                    " AND D.UnitCode = " & mFunction.CSQ(iUnitCode) & _
                    " AND D.IsFree = 0"
            QTY = Execute_Scalar_Integer(False)

        Catch ex As Exception
            QTY = 0
        End Try

        Return QTY
    End Function

    ''' <summary>
    ''' Plain sum of Qty for the item on the salesman's posted type '3' documents of one day, with
    ''' no division by any factor and no unit filter. Lines in different units are therefore added
    ''' as their stored Qty figures. Free lines are excluded, as in Get_SumQty.
    ''' </summary>
    Friend Function Get_SumQtyNew(ByVal iSalesNo As String, ByVal iDocDate As String, ByVal iItemCode As String) As Integer
        Dim QTY As Integer = 0
        Try
            _cmd = " SELECT SUM(D.Qty)" & _
                    " FROM Transac_Header H INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                    " WHERE H.TransacType = '3' AND H.DocStatus = 'P' AND H.SalesNo = " & mFunction.CSQ(iSalesNo) & _
                    " AND H.DocDate = " & mFunction.CSQ(iDocDate) & _
                    " AND D.ItemCode = " & mFunction.CSQ(iItemCode) & _
                    " AND D.IsFree = 0"
            QTY = Execute_Scalar_Integer(False)

        Catch ex As Exception
            QTY = 0
        End Try

        Return QTY
    End Function

    ''' <summary>
    ''' Code of the item's unit with the smallest UnitFactor. Every unit of the item is listed in
    ''' ascending factor order, which puts the lowest-factor unit first for the scalar read. For
    ''' units of factor 1, 12 and 24 the factor-1 unit comes first. An error shows a box titled
    ''' "GetSmallest_UnitOfItemCode" and returns "".
    ''' </summary>
    Friend Function Get_UnitSmallest_byItem(ByVal itemCode As String) As String
        Dim unitCode As String = ""

        Try
            _cmd = "select unitcode from unitofitem where Itemcode =" & mFunction.CSQ(itemCode) & " Order by UnitFactor "
            unitCode = Execute_Scalar_String

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSmallest_UnitOfItemCode")
            unitCode = ""
        End Try

        Return unitCode
    End Function

    ''' <summary>
    ''' Works like Get_SumQty, except that every line of the item in any unit is divided by the
    ''' single factor iFactorUnit instead of its own UnitFactor. Pairing it with
    ''' GetUnitFactor_UnitSmallest_byItem, which never returns 0, keeps the divisor non-zero.
    ''' </summary>
    Friend Function Get_SumQty_bySmallestUnit(ByVal iSalesNo As String, ByVal iDocDate As String, ByVal iItemCode As String, ByVal iFactorUnit As Integer) As Integer
        Dim QTY As Integer = 0
        Try
            ' iFactorUnit is an Integer, so it is joined into the text as plain digits without
            ' quotes. For a factor of 12 the text reads "CAST(D.Qty / 12 AS INT)".
            _cmd = " SELECT SUM(CAST(D.Qty / " & iFactorUnit & " AS INT))" & _
                    " FROM Transac_Header H INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                    " WHERE H.TransacType = '3' AND H.DocStatus = 'P' AND H.SalesNo = " & mFunction.CSQ(iSalesNo) & _
                    " AND H.DocDate = " & mFunction.CSQ(iDocDate) & _
                    " AND D.ItemCode = " & mFunction.CSQ(iItemCode) & _
                    " AND D.IsFree = 0"
            QTY = Execute_Scalar_Integer(False)

        Catch ex As Exception
            QTY = 0
        End Try

        Return QTY
    End Function

    ''' <summary>
    ''' Code of the item's unit whose UnitStatus is '2'. The query has no ORDER BY, so if several
    ''' such rows exist, which one the scalar read gets depends on row order. An error shows a
    ''' message box and returns "".
    ''' </summary>
    Friend Function Get_UnitDefault_byItem(ByVal iItemCode As String) As String
        Dim UnitCode As String = ""

        Try
            _cmd = "select UnitCode from unitofitem where UnitStatus='2' and itemCode =" & mFunction.CSQ(iItemCode)
            UnitCode = Execute_Scalar_String

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_UnitDefault_byItem")
            UnitCode = ""
        End Try

        Return UnitCode
    End Function

    ''' <summary>
    ''' Factor of the item's UnitStatus '2' unit, never 0. An error sets 1, and a 0 from the scalar
    ''' is replaced by 1 below, so callers can divide by the result without checking it first.
    ''' </summary>
    Friend Function GetUnitFactor_UnitDefault_byItem(ByVal iItemCode As String) As Integer
        Dim Factor As Integer = 0

        Try
            _cmd = "select UnitFactor from unitofitem where UnitStatus='2' and itemCode =" & mFunction.CSQ(iItemCode)
            Factor = Execute_Scalar_Integer(False)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_UnitDefault_byItem")
            Factor = 1
        End Try

        ' With factor 1 a quantity divided by it comes out unchanged, which keeps a missing or
        ' zero factor from turning into a division by zero further on.
        If Factor = 0 Then
            Factor = 1
        End If
        Return Factor
    End Function

    ''' <summary>
    ''' Same contract as GetUnitFactor_UnitDefault_byItem, but for the smallest factor. Ascending
    ''' order puts the lowest first, so factors 1, 12 and 24 give 1. Errors and a 0 result both
    ''' become 1, which makes the value fit to pass as iFactorUnit to Get_SumQty_bySmallestUnit.
    ''' </summary>
    Friend Function GetUnitFactor_UnitSmallest_byItem(ByVal iItemCode As String) As Integer
        Dim Factor As Integer = 0

        Try
            _cmd = "select UnitFactor from unitofitem where itemCode =" & mFunction.CSQ(iItemCode) & " order by UnitFactor "
            Factor = Execute_Scalar_Integer(False)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_UnitDefault_byItem")
            Factor = 1
        End Try

        If Factor = 0 Then
            Factor = 1
        End If
        Return Factor
    End Function

    ''' <summary>
    ''' Builds the same query as Get_SumQty: one item, one day and one salesman, with only lines
    ''' recorded in iUnitCode, each divided by its own factor before the sum. Passing the code from
    ''' Get_UnitDefault_byItem gives the count in the item's UnitStatus '2' unit.
    ''' </summary>
    Friend Function Get_SumQty_byDefaultUnit(ByVal iSalesNo As String, ByVal iDocDate As String, ByVal iItemCode As String, ByVal iUnitCode As String) As Integer
        Dim QTY As Integer = 0
        Try
            _cmd = " SELECT SUM(CAST(D.Qty / D.UnitFactor AS INT))" & _
                    " FROM Transac_Header H INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                    " WHERE H.TransacType = '3' AND H.DocStatus = 'P' AND H.SalesNo = " & mFunction.CSQ(iSalesNo) & _
                    " AND H.DocDate = " & mFunction.CSQ(iDocDate) & _
                    " AND D.ItemCode = " & mFunction.CSQ(iItemCode) & _
                    " AND D.UnitCode = " & mFunction.CSQ(iUnitCode) & _
                    " AND D.IsFree = 0"
            QTY = Execute_Scalar_Integer(False)

        Catch ex As Exception
            QTY = 0
        End Try

        Return QTY
    End Function

    ''' <summary>
    ''' Net value of the item on the salesman's posted type '3' documents of one day: each non-free
    ''' line's NetAmount less its four average discounts, summed. For example, a line of 1000 with
    ''' discounts of 50, 20, 10 and 0 adds 920. An exception returns 0.
    ''' </summary>
    Friend Function Get_SumNetAmount(ByVal iSalesNo As String, ByVal iDocDate As String, ByVal iItemCode As String) As Double
        Dim Amount As Double = 0
        Try
            _cmd = " SELECT SUM(D.NetAmount - D.AvgCustDisc - D.AvgShopTypeDisc - D.AvgDiscPer - D.AvgDiscBaht)" & _
                    " FROM Transac_Header H INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                    " WHERE H.TransacType = '3' AND H.DocStatus = 'P' AND H.SalesNo = " & mFunction.CSQ(iSalesNo) & _
                    " AND H.DocDate = " & mFunction.CSQ(iDocDate) & _
                    " AND D.ItemCode = " & mFunction.CSQ(iItemCode) & _
                    " AND D.IsFree = 0"
            Amount = Execute_Scalar_Double()

        Catch ex As Exception
            Amount = 0
        End Try

        Return Amount
    End Function

    ''' <summary>
    ''' The latest Period in MonthlyStkBal that is strictly before iCurrentPeriod. Periods are
    ''' compared and sorted as stored, so if they are text, their format must sort in time order, as
    ''' a zero-padded year-first form does. DESC puts the nearest earlier period first for the
    ''' scalar read.
    ''' </summary>
    Friend Function Get_BF_Period(ByVal iCurrentPeriod As String) As String
        Dim BFPeriod As String = ""

        Try
            _cmd = " SELECT DISTINCT Period FROM MonthlyStkBal WHERE Period < " & mFunction.CSQ(iCurrentPeriod) & _
                   " ORDER BY Period DESC"
            BFPeriod = Execute_Scalar_String

        Catch ex As Exception
            ' On error the current period itself is returned. Callers get a usable period rather
            ' than "", but they cannot tell it apart from a real earlier one.
            BFPeriod = iCurrentPeriod
        End Try

        Return BFPeriod
    End Function

    ''' <summary>
    ''' True when MonthlyStkBal holds any row for iCurrentPeriod. COUNT(DISTINCT Period) with an
    ''' equality filter can only be 0 or 1, so the test just checks for a positive value. Errors
    ''' count as the period not existing.
    ''' </summary>
    Friend Function Exists_Period(ByVal iCurrentPeriod As String) As Boolean
        Try
            _cmd = " SELECT COUNT(DISTINCT Period) FROM MonthlyStkBal WHERE Period = " & mFunction.CSQ(iCurrentPeriod)
            ' recordAffect is an inherited field reused here to hold the count, so this call
            ' overwrites any earlier value in it.
            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                _result = True
            Else
                _result = False
            End If
        Catch ex As Exception
            _result = False
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' True when MonthlyStkBal holds at least one period. The latest period is read in DESC order,
    ''' but only whether it is non-empty is returned; the string itself is not passed back. An error
    ''' reports False.
    ''' </summary>
    Friend Function Get_Last_Period() As Boolean
        Dim strPeriod As String = ""
        Try
            _cmd = " SELECT DISTINCT Period FROM MonthlyStkBal ORDER BY Period DESC"
            strPeriod = Execute_Scalar_String

        Catch ex As Exception
            strPeriod = ""
        End Try

        Return strPeriod <> ""
    End Function

    ''' <summary>
    ''' Fills the "Category" table of dsData with every category row in code order. An error shows a
    ''' message box and returns False.
    ''' </summary>
    Friend Function Select_Category(ByRef dsData As DataSet) As Boolean
        Try
            _cmd = " select *  from category order by categorycode"
            Fill_DataSet(dsData, "Category")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Fills "Products" with one row per item whose class target is anything but 999. Each row
    ''' gives the codes of the item's largest-factor and smallest-factor units and those two
    ''' factors. Items with no matching class row are dropped by the inner join.
    ''' </summary>
    Friend Function Select_Products(ByRef dsData As DataSet) As Boolean
        Try
            ' The "c.target is null" arm is needed because "c.target<>999" is NULL rather than
            ' true for a NULL target, so classes with no target would otherwise be left out. Each
            ' unit-code subquery sorts by factor and takes one row, so if two units share the top
            ' or bottom factor, only one of them is shown. The max and min subqueries give NULL
            ' for an item with no units.
            _cmd = " select i.itemcode,i.itemdesc,i.classcode,i.categorycode , (select unitcode from unitofitem where itemcode=i.itemcode order by unitfactor desc limit 1) as Bigest_UnitCode, (select unitcode from unitofitem where itemcode=i.itemcode order by unitfactor limit 1) as Smallest_UnitCode, (select max(unitfactor) from unitofitem where itemcode=i.itemcode limit 1) as Bigest_UnitFactor, (select min(unitfactor) from unitofitem where itemcode=i.itemcode limit 1) as Smallest_UnitFactor from item i inner join class c on c.classcode=i.classcode where (c.target<>999 or c.target is null)  order by i.itemcode"
            Fill_DataSet(dsData, "Products")

            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Products", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Same columns as Select_Products, but with no target filter: every item with a class row is
    ''' listed, including items in classes whose target is 999. It fills the same "Products" table
    ''' name.
    ''' </summary>
    Friend Function Select_Products_All(ByRef dsData As DataSet) As Boolean
        Try
            _cmd = " select i.itemcode,i.itemdesc,i.classcode,i.categorycode , (select unitcode from unitofitem where itemcode=i.itemcode order by unitfactor desc limit 1) as Bigest_UnitCode, (select unitcode from unitofitem where itemcode=i.itemcode order by unitfactor limit 1) as Smallest_UnitCode, (select max(unitfactor) from unitofitem where itemcode=i.itemcode limit 1) as Bigest_UnitFactor, (select min(unitfactor) from unitofitem where itemcode=i.itemcode limit 1) as Smallest_UnitFactor from item i inner join class c on c.classcode=i.classcode  order by i.itemcode"
            Fill_DataSet(dsData, "Products")

            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Products", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Fills "UnitOfItem" with all unit rows of one item, largest factor first. Only one item is
    ''' selected, so the leading itemcode in ORDER BY does not change the order.
    ''' </summary>
    Friend Function Select_UnitOfItem(ByRef dsData As DataSet, ByVal xItemCode As String) As Boolean
        Try
            _cmd = " select * from unitofitem where itemcode = " & mFunction.CSQ(xItemCode) & " order by itemcode,unitfactor desc"
            Fill_DataSet(dsData, "UnitOfItem")
            _result = True

        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_UnitOfItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Fills "Transaction_Date" with the dates in the range on which the branch has a sales-plan
    ''' visit or a salesman's working time. UNION drops duplicates, so a date with both appears
    ''' once. Both halves name their column docdate, so the final ORDER BY sorts the merged list.
    ''' The plan half tests salesplan.branchcode, while the working-time half tests the salesman's
    ''' branch in sales.
    ''' </summary>
    Friend Function Select_Transaction_Date(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            _cmd = " select distinct visitdate as docdate from salesplan where visitdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and branchcode =" & mFunction.CSQ(xBranchCode) & _
                   " union select distinct workdate as docdate from workingtime w inner join sales s on w.salesno=s.salesno where w.workdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and s.branchcode =" & mFunction.CSQ(xBranchCode) & _
                   " order by docdate"
            Fill_DataSet(dsData, "Transaction_Date")

            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Transaction_Date", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Fills "Salesman_Summary" with the branch's salesmen whose active flag is 1, leaving out
    ''' numbers that begin with X, ordered by number.
    ''' </summary>
    Friend Function Select_Salesman_Summary(ByRef dsData As DataSet, ByVal xBranchCode As String) As Boolean
        Try
            _cmd = " select s.salesno, s.salesname from sales s where s.branchcode = " & mFunction.CSQ(xBranchCode) & " and s.salesno not like 'X%' and s.active = 1 order by s.salesno"
            Fill_DataSet(dsData, "Salesman_Summary")

            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Salesman_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Fills the same "Salesman_Summary" table, but without the active test, so salesmen of the
    ''' branch with any active value are listed.
    ''' </summary>
    Friend Function Select_Salesman_Summary(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xDocDate As String, ByVal xFromInvoice As String) As Boolean
        Try
            _cmd = " select s.salesno, s.salesname from sales s where s.branchcode = " & mFunction.CSQ(xBranchCode) & " and s.salesno not like 'X%' order by s.salesno"
            Fill_DataSet(dsData, "Salesman_Summary")

            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Salesman_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Day totals for one salesman: customers on the trip schedule, net sales value and invoice
    ''' count. The totals come back through the ByRef arguments, with True on success. The query
    ''' yields a single row of four scalar subqueries, which is read through Odbc_Dr after
    ''' Execute_Reader.
    ''' </summary>
    Friend Function Get_Data(ByRef total_customer As Integer, ByRef total_salesvalue As Double, ByRef total_invoice As Integer, ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String) As Boolean
        ' The outputs are cleared first, so every failure path, including a throw before the
        ' reader is touched, leaves zeros in them.
        total_customer = 0
        total_salesvalue = 0.0
        total_invoice = 0

        Try
            ' xFromInvoice is matched as a prefix of flag1, and a NULL flag1 is read as 'Tablet'.
            ' An empty xFromInvoice gives the pattern '%', which matches every document; any
            ' prefix of 'Tablet' also picks up the NULL-flag documents. TotalCustomer has no date
            ' filter: it counts the salesman's scheduled non-one-time customers not starting with
            ' X. TotalSalesValue negates type '4' NetTotal, so invoices of 1000 and 500 with a
            ' return of 200 give 1300.
            _cmd = " select  " & _
                    "(select count(distinct c.custno) from customer c inner join tripschedule t on c.groupcode=t.groupcode and c.onetime = 0 where t.salesno=" & mFunction.CSQ(xSalesNo) & " and c.custno not like 'X%')  as TotalCustomer, " & _
                    "(select sum(case when transactype='3' then nettotal else -nettotal end) from transac_header where salesno=" & mFunction.CSQ(xSalesNo) & " and transactype in ('3','4') and docstatus='P' and docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ") as TotalSalesValue, " & _
                    "(select count(docno) from transac_header where salesno=" & mFunction.CSQ(xSalesNo) & " and transactype='3' and docstatus='P' and docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and custno not like 'X%') as TotalInvoice, " & _
                    "(select count(docno) from transac_header where salesno=" & mFunction.CSQ(xSalesNo) & " and transactype='4' and docstatus='P' and docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and custno not like 'X%') as TotalReturn"
            Execute_Reader()

            Try
                ' Only the ODBC connection type is read. Any other type leaves the zeros in place
                ' and still reports True.
                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            total_customer = CV.Integer(Odbc_Dr("TotalCustomer"))
                            total_salesvalue = CV.Double(Odbc_Dr("TotalSalesValue"))
                            ' The invoice count is reduced by the returns: 5 invoices and 1 return
                            ' on the day give 4.
                            total_invoice = CV.Integer(Odbc_Dr("TotalInvoice")) - CV.Integer(Odbc_Dr("TotalReturn"))
                        Else
                            total_customer = 0
                            total_salesvalue = 0.0
                            total_invoice = 0
                        End If
                        Odbc_Dr.Close()

                    Case Else
                        total_customer = 0
                        total_salesvalue = 0.0
                        total_invoice = 0
                End Select
                _result = True
            Catch ex As Exception
                _result = False
                ' A failed read or conversion closes the reader here. Outputs assigned before the
                ' failure keep their values, and the call reports False.
                Odbc_Dr.Close()
            End Try
        Catch ex As Exception
            ' Reached when building the SQL or Execute_Reader throws. The outputs are zeroed again
            ' and the reader is not touched.
            _result = False
            total_customer = 0
            total_salesvalue = 0.0
            total_invoice = 0
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Range form of Get_Data. It returns the same four figures, with docdate between xFromDate and
    ''' xToDate inclusive instead of a single day. TotalCustomer still ignores dates, so it matches
    ''' the one-day overload for the same salesman.
    ''' </summary>
    Friend Function Get_Data(ByRef total_customer As Integer, ByRef total_salesvalue As Double, ByRef total_invoice As Integer, ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Boolean
        total_customer = 0
        total_salesvalue = 0.0
        total_invoice = 0

        Try
            _cmd = " select  " & _
                    "(select count(distinct c.custno) from customer c inner join tripschedule t on c.groupcode=t.groupcode and c.onetime = 0 where t.salesno=" & mFunction.CSQ(xSalesNo) & " and c.custno not like 'X%')  as TotalCustomer, " & _
                    "(select sum(case when transactype='3' then nettotal else -nettotal end) from transac_header where salesno=" & mFunction.CSQ(xSalesNo) & " and transactype in ('3','4') and docstatus='P' and docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ") as TotalSalesValue, " & _
                    "(select count(docno) from transac_header where salesno=" & mFunction.CSQ(xSalesNo) & " and transactype='3' and docstatus='P' and docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and custno not like 'X%') as TotalInvoice, " & _
                    "(select count(docno) from transac_header where salesno=" & mFunction.CSQ(xSalesNo) & " and transactype='4' and docstatus='P' and docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and custno not like 'X%') as TotalReturn"
            Execute_Reader()

            Try
                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            total_customer = CV.Integer(Odbc_Dr("TotalCustomer"))
                            total_salesvalue = CV.Double(Odbc_Dr("TotalSalesValue"))
                            total_invoice = CV.Integer(Odbc_Dr("TotalInvoice")) - CV.Integer(Odbc_Dr("TotalReturn"))
                        Else
                            total_customer = 0
                            total_salesvalue = 0.0
                            total_invoice = 0
                        End If
                        Odbc_Dr.Close()
                    Case Else
                        total_customer = 0
                        total_salesvalue = 0.0
                        total_invoice = 0
                End Select
                _result = True
            Catch ex As Exception
                _result = False
                Odbc_Dr.Close()
            End Try
        Catch ex As Exception
            _result = False
            total_customer = 0
            total_salesvalue = 0.0
            total_invoice = 0
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Number of distinct buyers on the salesman's posted type '3' documents of one day, from the
    ''' given invoice source. Regular customers (onetime = 0) are identified by custno. One-time
    ''' buyers come from custonetime rows whose tocustomer is NULL or '0', and are identified by a
    ''' key built from refcustno, name, addr1, tumbol and amphurcode.
    ''' </summary>
    Friend Function Get_TotalCustomerInvoice(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String) As Integer
        Get_TotalCustomerInvoice = 0
        Try
            _cmd = " select count(distinct custno) as Total from ("
            ' UNION merges the two lists and drops repeated keys, and the outer count(distinct)
            ' counts what remains. A regular customer with three invoices counts 1, and two
            ' one-time invoices with identical name and address details also count 1. The customer
            ' join with onetime=0 keeps one-time customer numbers out of the first arm.
            _cmd += " select h.custno from transac_header h " & vbNewLine & _
                    "inner join customer c on h.custno=c.custno and c.onetime=0 " & vbNewLine & _
                    "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus='P' and h.docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and h.custno not like 'X%' " & vbNewLine & _
                    "union " & vbNewLine & _
                    "select concat(ifnull(c.refcustno,''), '-', c.custname, '-', c.addr1, '-', c.tumbol, '-', c.amphurcode) as custno from transac_header h " & vbNewLine & _
                    "inner join custonetime c On h.docno=c.docno And ifnull(c.tocustomer,'0')='0' " & vbNewLine & _
                    "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus='P' and h.docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and h.custno not like 'X%' "

            _cmd += ") as visit"
            Get_TotalCustomerInvoice = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalCustomerInvoice = 0
        End Try
    End Function

    ''' <summary>
    ''' Category form: counts distinct customer-and-date keys among documents that have at least one
    ''' line whose item is in xCategoryCode. Status here is anything except 'C', not only 'P'.
    ''' Because the key ends with the document date, a customer counts once for the day however many
    ''' matching lines or invoices they have.
    ''' </summary>
    Friend Function Get_TotalCustomerInvoice(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String, ByVal xCategoryCode As String) As Integer
        Get_TotalCustomerInvoice = 0
        Try
            _cmd = " select count(distinct custno) as Total from ("
            ' The detail and item joins produce one row per matching line, but all rows for one
            ' customer and date build the same key, so UNION and count(distinct) collapse them.
            ' One-time keys use only refcustno, name and addr1, so two buyers sharing those three
            ' values on the same day count as one.
            _cmd += " select concat(ifnull(c.refcustno,''), '-', c.custname, '-', c.addr1, '-', h.docdate) as custno from transac_header h " & vbNewLine & _
                    "inner join transac_detail d on h.docno=d.docno and h.transactype=d.transactype" & vbNewLine & _
                    "inner join item i on d.itemcode=i.itemcode" & vbNewLine & _
                    "inner join custonetime c on h.docno=c.docno and ifnull(c.tocustomer,'0')='0'" & vbNewLine & _
                    "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus<>'C' and h.docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and h.custno not like 'X%' " & vbNewLine & _
                    "and i.categorycode = " & mFunction.CSQ(xCategoryCode) & vbNewLine & _
                    "union " & vbNewLine & _
                    "select concat(h.custno, '-', h.docdate) as custno from transac_header h " & vbNewLine & _
                    "inner join transac_detail d on h.docno=d.docno and h.transactype=d.transactype" & vbNewLine & _
                    "inner join item i on d.itemcode=i.itemcode" & vbNewLine & _
                    "inner join customer c on h.custno=c.custno and c.onetime=0" & vbNewLine & _
                    "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus<>'C' and h.docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and h.custno not like 'X%' " & vbNewLine & _
                    "and i.categorycode = " & mFunction.CSQ(xCategoryCode)

            _cmd += ") as visit"
            Get_TotalCustomerInvoice = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalCustomerInvoice = 0
        End Try
    End Function

    ''' <summary>
    ''' Number of distinct posted type '3' documents of the salesman on one day, from the invoice
    ''' source, that carry at least one line of the item. Customer numbers starting with X are
    ''' excluded. Some filters sit in the join condition, which for an inner join works the same as
    ''' putting them in WHERE.
    ''' </summary>
    Friend Function Get_TotalInvoice_Product(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Integer
        Get_TotalInvoice_Product = 0
        Try
            _cmd = " select count( distinct d.docno ) as TotalInvoice from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='3' and h.docstatus='P' and h.custno not like 'X%' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate=" & mFunction.CSQ(xDocDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalInvoice_Product = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalInvoice_Product = 0
        End Try
    End Function

    ''' <summary>
    ''' Same count as Get_TotalInvoice_Product, for posted type '4' documents.
    ''' </summary>
    Friend Function Get_TotalReturn_Product(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Integer
        Get_TotalReturn_Product = 0
        Try
            _cmd = " select count( distinct d.docno ) as TotalReturn from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='4' and h.docstatus='P' and h.custno not like 'X%' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate=" & mFunction.CSQ(xDocDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalReturn_Product = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalReturn_Product = 0
        End Try
    End Function

    ''' <summary>
    ''' Fills the four ByRef outputs for one item, one salesman and one day, and also returns Qty,
    ''' so a caller that needs only the net quantity can use the return value.
    ''' </summary>
    Friend Function Get_TotalQuantity_Product(ByRef Qty As Integer, ByRef Qty_Default As Integer, ByRef Qty_1 As Integer, ByRef NetAmount As Double, ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Integer
        Qty = 0
        Qty_Default = 0
        Qty_1 = 0
        NetAmount = 0

        Try
            ' Qty is the net quantity in the item's smallest unit, with '4' rows negated so they
            ' subtract. Qty_Default is that net divided by the factor of the unitstatus '2' unit
            ' and truncated toward zero. Qty_1 is the leftover after that division. With a net of 27 and a
            ' factor of 12 this gives Qty_Default 2 and Qty_1 3. When more is subtracted than
            ' added, both round toward zero, so a net of -27 gives Qty_Default -2 and Qty_1 -3. If the item has no
            ' unitstatus '2' row, the divisor is NULL and the ifnull turns both split columns into
            ' 0, while Qty still carries the full net.
            _cmd = " select " & _
                   "ifnull( sum(case when d.transactype='4' then -d.qty else d.qty end), 0) as Qty , " & _
                   "ifnull( truncate(sum(case when d.transactype='4' then -d.qty else d.qty end) / (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2' limit 1), 0 ), 0) as Qty_Default , " & _
                   "ifnull( (sum(case when d.transactype='4' then -d.qty else d.qty end) % (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2' limit 1) ), 0) as Qty_1 , " & _
                   "ifnull( (sum(case when d.transactype='4' then -(d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer) else (d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer) end) ), 0) as TotalNetAmount "
            ' Only posted lines of types '3' and '4' count; free lines and lines with an amount of
            ' 0 or less are left out. All four columns are aggregates without GROUP BY, so the
            ' query yields one row even when nothing matches, and ifnull turns that row's NULL
            ' sums into 0.
            _cmd += " from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype in ('3','4') and h.docstatus='P' and d.isfree=0 and d.amount>0 " & _
                            " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate=" & mFunction.CSQ(xDocDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Execute_Reader()

            Try
                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            Qty = CV.Integer(Odbc_Dr("Qty"))
                            Qty_Default = CV.Integer(Odbc_Dr("Qty_Default"))
                            Qty_1 = CV.Integer(Odbc_Dr("Qty_1"))
                            NetAmount = CV.Double(Odbc_Dr("TotalNetAmount"))
                        Else
                            Qty = 0
                            Qty_Default = 0
                            Qty_1 = 0
                            NetAmount = 0
                        End If
                        Odbc_Dr.Close()
                    Case Else
                        Qty = 0
                        Qty_Default = 0
                        Qty_1 = 0
                        NetAmount = 0
                End Select
            Catch ex As Exception
                ' A failure while reading closes the reader. Outputs assigned before the failure
                ' keep their values, and the current Qty is still returned.
                Odbc_Dr.Close()
            End Try
        Catch ex As Exception
            Qty = 0
            Qty_Default = 0
            Qty_1 = 0
            NetAmount = 0
        End Try

        Get_TotalQuantity_Product = Qty
    End Function

    ''' <summary>
    ''' Branch-wide form of the quantity split. It returns the same Qty, Qty_Default and Qty_1
    ''' columns for all documents of the branch on the day, selected by h.branchcode. It has no net
    ''' amount and no amount &gt; 0 line filter, so zero-amount lines are counted here.
    ''' </summary>
    Friend Function Get_TotalQuantity_Product_All(ByRef Qty As Integer, ByRef Qty_Default As Integer, ByRef Qty_1 As Integer, ByVal xBranchCode As String, ByVal xDocDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Integer
        Qty = 0
        Qty_Default = 0
        Qty_1 = 0

        Try
            _cmd = " select " & _
                   "ifnull( sum(case when d.transactype='4' then -d.qty else d.qty end), 0) as Qty , " & _
                   "ifnull( truncate(sum(case when d.transactype='4' then -d.qty else d.qty end) / (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2' limit 1), 0 ), 0) as Qty_Default , " & _
                   "ifnull( (sum(case when d.transactype='4' then -d.qty else d.qty end) % (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2' limit 1) ), 0) as Qty_1 "
            _cmd += " from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype in ('3','4') and h.docstatus='P' and d.isfree=0 " & _
                            " where h.branchcode=" & mFunction.CSQ(xBranchCode) & " and h.docdate=" & mFunction.CSQ(xDocDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Execute_Reader()

            Try
                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            Qty = CV.Integer(Odbc_Dr("Qty"))
                            Qty_Default = CV.Integer(Odbc_Dr("Qty_Default"))
                            Qty_1 = CV.Integer(Odbc_Dr("Qty_1"))
                        Else
                            Qty = 0
                            Qty_Default = 0
                            Qty_1 = 0
                        End If
                        Odbc_Dr.Close()
                    Case Else
                        Qty = 0
                        Qty_Default = 0
                        Qty_1 = 0
                End Select
            Catch ex As Exception
                Odbc_Dr.Close()
            End Try
        Catch ex As Exception
            Qty = 0
            Qty_Default = 0
            Qty_1 = 0
        End Try

        Get_TotalQuantity_Product_All = Qty
    End Function

    ''' <summary>
    ''' Net value of the item on the salesman's type '3' documents of the day: each line's net
    ''' amount less its four average discounts, summed. Status is anything except 'C', which is
    ''' wider than the 'P' used by the count and quantity methods. Customers starting with X are
    ''' excluded, and an error returns 0.0.
    ''' </summary>
    Friend Function Get_TotalNet_Product(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Double
        Get_TotalNet_Product = 0.0
        Try
            _cmd = " select sum( d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer ) as TotalNet from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='3' and h.docstatus <> 'C' and h.custno not like 'X%' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate=" & mFunction.CSQ(xDocDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalNet_Product = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalNet_Product = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Same sum for type '4' lines, returned as a positive figure. Subtracting it from
    ''' Get_TotalNet_Product's value nets the returns out: 5000 sold and 800 returned give 4200.
    ''' </summary>
    Friend Function Get_TotalNet_Product_Return(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Double
        Get_TotalNet_Product_Return = 0.0
        Try
            _cmd = " select sum( d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer ) as TotalNet from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='4' and h.docstatus <> 'C' and h.custno not like 'X%' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate=" & mFunction.CSQ(xDocDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalNet_Product_Return = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalNet_Product_Return = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Name of the item's UnitStatus '2' unit, found through the unit table by unitcode. An error
    ''' returns "".
    ''' </summary>
    Friend Function Get_UnitName_Default(ByVal xItemCode As String) As String
        Get_UnitName_Default = ""
        Try
            _cmd = " select unitname from unitofitem ui inner join unit on ui.unitcode=unit.unitcode " & _
                   " where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2'"
            Get_UnitName_Default = Execute_Scalar_String()
        Catch ex As Exception
            Get_UnitName_Default = ""
        End Try
    End Function

    ''' <summary>
    ''' Name of the item's unit with factor 1. An error returns "". If several units have factor 1,
    ''' the query has no ORDER BY to choose among them.
    ''' </summary>
    Friend Function Get_UnitName_1(ByVal xItemCode As String) As String
        Get_UnitName_1 = ""
        Try
            _cmd = " select unitname from unitofitem ui inner join unit on ui.unitcode=unit.unitcode " & _
                   " where itemcode=" & mFunction.CSQ(xItemCode) & " and unitfactor = 1"
            Get_UnitName_1 = Execute_Scalar_String()
        Catch ex As Exception
            Get_UnitName_1 = ""
        End Try
    End Function

#End Region

#Region " *************************** Report_DaySaleReport_YYYYMM "

    ''' <summary>
    ''' Range form of Get_TotalInvoice_Product. docdate must fall between the two dates inclusive,
    ''' compared in stored form, so both bounds must use the stored date format.
    ''' </summary>
    Friend Function Get_TotalInvoice_Product_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Integer
        Get_TotalInvoice_Product_YYYYMM = 0
        Try
            _cmd = " select count( distinct d.docno ) as TotalInvoice from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='3' and h.docstatus='P' and h.custno not like 'X%' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalInvoice_Product_YYYYMM = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalInvoice_Product_YYYYMM = 0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalReturn_Product, over posted type '4' documents dated in the range.
    ''' </summary>
    Friend Function Get_TotalReturn_Product_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Integer
        Get_TotalReturn_Product_YYYYMM = 0
        Try
            _cmd = " select count( distinct d.docno ) as TotalReturn from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='4' and h.docstatus='P' and h.custno not like 'X%' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalReturn_Product_YYYYMM = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalReturn_Product_YYYYMM = 0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalQuantity_Product, with the same line filters, the same four columns
    ''' and Qty as the return value.
    ''' </summary>
    Friend Function Get_TotalQuantity_Product_YYYYMM(ByRef Qty As Integer, ByRef Qty_Default As Integer, ByRef Qty_1 As Integer, ByRef TotalNetAmount As Double, ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Integer
        Try
            _cmd = " select " & _
                   "ifnull( sum(case when d.transactype='4' then -d.qty else d.qty end), 0) as Qty , " & _
                   "ifnull( truncate(sum(case when d.transactype='4' then -d.qty else d.qty end) / (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2' limit 1), 0 ), 0) as Qty_Default , " & _
                   "ifnull( (sum(case when d.transactype='4' then -d.qty else d.qty end) % (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2' limit 1) ), 0) as Qty_1 , " & _
                   "ifnull( (sum(case when d.transactype='4' then -(d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer) else (d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer) end) ), 0) as TotalNetAmount "
            _cmd += " from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype in ('3','4') and h.docstatus='P' and d.isfree=0 and d.amount>0 " & _
                            " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Execute_Reader()

            Try
                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            Qty = CV.Integer(Odbc_Dr("Qty"))
                            Qty_Default = CV.Integer(Odbc_Dr("Qty_Default"))
                            Qty_1 = CV.Integer(Odbc_Dr("Qty_1"))
                            TotalNetAmount = CV.Double(Odbc_Dr("TotalNetAmount"))
                        Else
                            Qty = 0
                            Qty_Default = 0
                            Qty_1 = 0
                            TotalNetAmount = 0.0
                        End If
                        Odbc_Dr.Close()
                    Case Else
                        Qty = 0
                        Qty_Default = 0
                        Qty_1 = 0
                        TotalNetAmount = 0.0
                End Select
            Catch ex As Exception
                Odbc_Dr.Close()
            End Try
        Catch ex As Exception
            Qty = 0
            Qty_Default = 0
            Qty_1 = 0
            TotalNetAmount = 0.0
        End Try

        Return Qty
    End Function

    ''' <summary>
    ''' Range form of Get_TotalNet_Product: type '3' lines of the item with status other than 'C',
    ''' dated between the two bounds inclusive.
    ''' </summary>
    Friend Function Get_TotalNet_Product_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Double
        Get_TotalNet_Product_YYYYMM = 0.0
        Try
            _cmd = " select sum( d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer ) as TotalNet from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='3' and h.docstatus <> 'C' and h.custno not like 'X%' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalNet_Product_YYYYMM = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalNet_Product_YYYYMM = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalNet_Product_Return, giving the positive net value of the item's type
    ''' '4' lines in the range.
    ''' </summary>
    Friend Function Get_TotalNet_Product_Return_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Double
        Get_TotalNet_Product_Return_YYYYMM = 0.0
        Try
            _cmd = " select sum( d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer ) as TotalNet from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='4' and h.docstatus <> 'C' and h.custno not like 'X%' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalNet_Product_Return_YYYYMM = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalNet_Product_Return_YYYYMM = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Branch-wide range form of the quantity split, with the same filters as
    ''' Get_TotalQuantity_Product_All and docdate between the two bounds.
    ''' </summary>
    Friend Function Get_TotalQuantity_Product_All_YYYYMM(ByRef Qty As Integer, ByRef Qty_Default As Integer, ByRef Qty_1 As Integer, ByVal xBranchCode As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Integer
        Try
            _cmd = " select " & _
                   "ifnull( sum(case when d.transactype='4' then -d.qty else d.qty end), 0) as Qty , " & _
                   "ifnull( truncate(sum(case when d.transactype='4' then -d.qty else d.qty end) / (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2' limit 1), 0 ), 0) as Qty_Default , " & _
                   "ifnull( (sum(case when d.transactype='4' then -d.qty else d.qty end) % (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " and unitstatus ='2' limit 1) ), 0) as Qty_1 "
            _cmd += " from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype in ('3','4') and h.docstatus='P' and d.isfree=0 " & _
                            " where h.branchcode=" & mFunction.CSQ(xBranchCode) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Execute_Reader()

            Try
                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            Qty = CV.Integer(Odbc_Dr("Qty"))
                            Qty_Default = CV.Integer(Odbc_Dr("Qty_Default"))
                            Qty_1 = CV.Integer(Odbc_Dr("Qty_1"))
                        Else
                            Qty = 0
                            Qty_Default = 0
                            Qty_1 = 0
                        End If
                        Odbc_Dr.Close()
                    Case Else
                        Qty = 0
                        Qty_Default = 0
                        Qty_1 = 0
                End Select
            Catch ex As Exception
                Odbc_Dr.Close()
            End Try
        Catch ex As Exception
            Qty = 0
            Qty_Default = 0
            Qty_1 = 0
        End Try

        Return Qty
    End Function

    ''' <summary>
    ''' Quantity of the item the salesman sold on the day, expressed in its largest unit as a
    ''' fraction: the summed Qty is divided by the highest UnitFactor the item has. 30 units with a
    ''' largest factor of 12 give 2.5. Status is anything except 'C'.
    ''' </summary>
    Friend Function Get_TotalQuantity(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Double
        Get_TotalQuantity = 0
        Try
            _cmd = " select (sum(d.qty) / (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " limit 1)) as QtyCS from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype='3' and h.docstatus <> 'C' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate=" & mFunction.CSQ(xDocDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalQuantity = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalQuantity = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Same figure for type '4' lines. Subtracting it from Get_TotalQuantity gives a net count in
    ''' largest units.
    ''' </summary>
    Friend Function Get_TotalQuantity_Return(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Double
        Get_TotalQuantity_Return = 0
        Try
            _cmd = " select (sum(d.qty) / (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " limit 1)) as QtyCS from transac_detail d inner Join transac_header h on d.docno=h.docno And d.transactype='4' and h.docstatus <> 'C' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate=" & mFunction.CSQ(xDocDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalQuantity_Return = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalQuantity_Return = 0.0
        End Try
    End Function

#End Region

#Region "************************** Report_DaySaleReport_YYYYMM_BySalesMan "

    ''' <summary>
    ''' Counts distinct customer-visit keys of the salesman for one day, drawn from five sources:
    ''' planned visits, regular-customer invoices, one-time invoices, one-time orders, and
    ''' custonetime entries made that day. Each key includes the date, so the figure counts visits
    ''' per customer per day.
    ''' </summary>
    Friend Function Get_TotalCustomerVisit(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String) As Integer
        Get_TotalCustomerVisit = 0
        Try
            _cmd = " select count(distinct custno) as TotalVisit from ("
            ' Planned visits and regular-customer invoices both build "custno-normal-date", so a
            ' planned customer who also bought counts once. The salesplan arm has no
            ' invoice-source filter, so planned visits count whatever xFromInvoice holds.
            _cmd += " select distinct concat(custno, '-normal-', visitdate) as custno from salesplan " & vbNewLine & _
                    "where salesno= " & mFunction.CSQ(xSalesNo) & " and visitdate= " & mFunction.CSQ(xDocDate) & vbNewLine & _
                    " and custno in ( select custno from customer where onetime=0 ) " & vbNewLine & _
                    " and custno not like 'X%' "
            _cmd += " union "
            _cmd += " select  distinct concat(h.custno, '-normal-', h.docdate) as custno from transac_header h" & vbNewLine & _
                    "where h.salesno= " & mFunction.CSQ(xSalesNo) & " and h.docdate= " & mFunction.CSQ(xDocDate) & " and h.transactype ='3' and h.docstatus='P' and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & vbNewLine & _
                    " and h.custno in ( select custno from customer where onetime=0 ) " & vbNewLine & _
                    " and h.custno not like 'X%' "
            _cmd += " union "
            ' One-time invoices and one-time orders both build "custno-onetime-date", so one
            ' one-time customer number with both an invoice and an order that day counts once. The
            ' custonetime join keeps only rows whose tocustomer is NULL or '0'.
            _cmd += " select  distinct concat(h.custno, '-onetime-', h.docdate) as custno from transac_header h" & vbNewLine & _
                    "inner join custonetime c on h.docno=c.docno and ifnull(c.tocustomer,'0')='0'" & vbNewLine & _
                    "where h.salesno= " & mFunction.CSQ(xSalesNo) & " and h.docdate= " & mFunction.CSQ(xDocDate) & " and h.transactype ='3' and h.docstatus='P' and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & vbNewLine & _
                    " and h.custno in ( select custno from customer where onetime=1 ) " & vbNewLine & _
                    " and h.custno not like 'X%' "
            _cmd += " union "
            _cmd += " select  distinct concat(h.custno, '-onetime-', h.orderdate) as custno from orderheader h" & vbNewLine & _
                    "inner join custonetime c on h.orderno=c.docno and ifnull(c.tocustomer,'0')='0'" & vbNewLine & _
                    "where h.salesno= " & mFunction.CSQ(xSalesNo) & " and h.orderdate= " & mFunction.CSQ(xDocDate) & " and h.orderstatus='P' " & vbNewLine & _
                    " and h.custno in ( select custno from customer where onetime=1 ) " & vbNewLine & _
                    " and h.custno not like 'X%' "
            _cmd += " union "
            ' Casual entries are matched to the day through their document number. The day with
            ' its slashes removed (a yyyy/MM/dd value becomes yyyyMMdd) is used as the prefix of
            ' c.docno. The first eight characters of docno go into the key, which carries
            ' '-casualref-' and so is counted apart from the keys of the other arms.
            _cmd += " select concat(ifnull(c.refcustno,''), '-', c.custname, '-', '-casualref-', left(c.docno,8))as custno from custonetime c" & vbNewLine & _
                    "where c.salesno=" & mFunction.CSQ(xSalesNo) & " and c.docno like " & mFunction.CSQ(xDocDate.Replace("/", "") & "%") & " and ifnull(c.tocustomer,'0')='0' "
            ' The derived table needs an alias for the outer select. The outer count(distinct
            ' custno) then collapses keys repeated across the arms.
            _cmd += ") as visit"

            Get_TotalCustomerVisit = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalCustomerVisit = 0
        End Try
    End Function

    ''' <summary>
    ''' Sales value of the category on the salesman's type '3' documents of the day, status anything
    ''' but 'C'. It is each line's net amount less avgdiscper and avgdiscbaht only, so shop-type and
    ''' customer average discounts stay in the figure. Customers starting with X are not excluded
    ''' here.
    ''' </summary>
    Friend Function Get_TotalSalesValue(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String, ByVal xCategoryCode As String) As Double
        Get_TotalSalesValue = 0.0
        Try
            _cmd = " select sum(d.netamount-d.avgdiscper-d.avgdiscbaht) from transac_detail d " & _
                    " inner join transac_header h on d.docno=h.docno and d.transactype=h.transactype " & _
                    "inner join item i on d.itemcode=i.itemcode " & _
                    "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus<>'C' and h.docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & _
                    " and i.categorycode= " & mFunction.CSQ(xCategoryCode)
            Get_TotalSalesValue = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalSalesValue = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Same sum for type '4' lines of the category. Subtracting it from Get_TotalSalesValue gives
    ''' the category's net value for the day.
    ''' </summary>
    Friend Function Get_TotalReturnValue(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String, ByVal xCategoryCode As String) As Double
        Get_TotalReturnValue = 0.0
        Try
            _cmd = " select sum(d.netamount-d.avgdiscper-d.avgdiscbaht) from transac_detail d " & _
                    " inner join transac_header h on d.docno=h.docno and d.transactype=h.transactype " & _
                    "inner join item i on d.itemcode=i.itemcode " & _
                    "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='4' and h.docstatus<>'C' and h.docdate=" & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & _
                    " and i.categorycode= " & mFunction.CSQ(xCategoryCode)
            Get_TotalReturnValue = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalReturnValue = 0.0
        End Try
    End Function

    ''' <summary>
    ''' This counts joined rows, not distinct documents. An invoice with three lines of items in the
    ''' category adds 3, and one with no such line adds nothing.
    ''' </summary>
    Friend Function Get_TotalInvoice(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String, ByVal xCategoryCode As String) As Integer
        Get_TotalInvoice = 0
        Try
            _cmd = " select count(h.docno) from transac_header h " & _
                   " inner join transac_detail d on h.docno=d.docno and h.transactype=d.transactype " & _
                   " inner join item i on d.itemcode=i.itemcode " & _
                   " where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus<>'C' and h.docdate= " & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & _
                   " and i.categorycode= " & mFunction.CSQ(xCategoryCode) & " and h.custno not like 'X%'"
            Get_TotalInvoice = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalInvoice = 0
        End Try
    End Function

    ''' <summary>
    ''' Number of the salesman's scheduled regular customers, not starting with X, whose record has
    ''' a name, an address line, a phone of at least 10 characters and isimage = 1. Only customer
    ''' and schedule data are read, with no date, so the figure is the same for any day asked.
    ''' </summary>
    Friend Function Get_TotalSuccessful(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String) As Integer
        Get_TotalSuccessful = 0
        Try
            _cmd = " select count(distinct c.custno) from customer c " & vbNewLine & _
                    "inner join tripschedule t on c.groupcode=t.groupcode and c.onetime=0 " & vbNewLine & _
                    "where t.salesno=" & mFunction.CSQ(xSalesNo) & " and c.custno not like 'X%' " & vbNewLine & _
                    "and c.custname <>'' and c.addr1 <>'' and length(c.phone)>=10 and isimage=1 "

            Get_TotalSuccessful = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalSuccessful = 0
        End Try
    End Function

    ''' <summary>
    ''' Fills "Salesman_Summary" with one row per non-X salesman of the branch and five correlated
    ''' figures over the date range: sales and return NetTotal sums, scheduled customers, invoices
    ''' and returns. A salesman with no documents in range gets NULL sums and 0 counts.
    ''' </summary>
    Friend Function Select_Salesman_Summary_YYYYMM(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Boolean
        Try
            ' In TotalCustomer, the WHERE on t.salesno discards the NULL rows the LEFT JOIN adds,
            ' so only customers with a matching schedule row are counted. The invoice and return
            ' counts use count(custno), which skips documents whose custno is NULL.
            _cmd = " select s.salesno, s.salesname, " & _
                    "(select sum(nettotal) from transac_header where salesno=s.salesno And transactype='3' and docstatus='P' and docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ") as TotalSalesValue, " & _
                    "(select sum(nettotal) from transac_header where salesno=s.salesno And transactype='4' and docstatus='P' and docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ") as TotalReturnValue, " & _
                    "(select count(distinct c.custno) from customer c left join tripschedule t on c.groupcode=t.groupcode and c.onetime = 0 where t.salesno=s.salesno and c.custno not like 'X%') as TotalCustomer, " & _
                    "(select count(custno) from transac_header where salesno=s.salesno and transactype='3' and docstatus='P' and docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and custno not like 'X%') as TotalInvoice, " & _
                    "(select count(custno) from transac_header where salesno=s.salesno and transactype='4' and docstatus='P' and docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and custno not like 'X%') as TotalReturn " & _
                    "from sales s where s.branchcode = " & mFunction.CSQ(xBranchCode) & " and s.salesno not like 'X%' order by s.salesno"
            Fill_DataSet(dsData, "Salesman_Summary")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Salesman_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Range form of Get_TotalQuantity: the summed Qty of type '3' lines in the range, divided by
    ''' the item's largest factor.
    ''' </summary>
    Friend Function Get_TotalQuantity_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Double
        Get_TotalQuantity_YYYYMM = 0
        Try
            _cmd = "select (sum(d.qty) / (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " limit 1)) as QtyCS from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype='3' and h.docstatus <> 'C' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalQuantity_YYYYMM = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalQuantity_YYYYMM = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalQuantity_Return, over type '4' lines with status other than 'C'.
    ''' </summary>
    Friend Function Get_TotalQuantity_Return_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xFromInvoice As String) As Double
        Get_TotalQuantity_Return_YYYYMM = 0
        Try
            _cmd = "select (sum(d.qty) / (select max(unitfactor) from unitofitem where itemcode=" & mFunction.CSQ(xItemCode) & " limit 1)) as QtyCS from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype='4' and h.docstatus <> 'C' " & _
                   " where h.salesno =" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and d.itemcode=" & mFunction.CSQ(xItemCode) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & ""
            Get_TotalQuantity_Return_YYYYMM = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalQuantity_Return_YYYYMM = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalCustomerVisit. Keys still include the date, so a customer visited on
    ''' three days of the range counts 3.
    ''' </summary>
    Friend Function Get_TotalCustomerVisit_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Integer
        Get_TotalCustomerVisit_YYYYMM = 0
        Try
            _cmd = " select count(distinct custno) as TotalVisit from ("
            _cmd += " select distinct concat(custno, '-normal-', visitdate) as custno from salesplan " & vbNewLine & _
                    "where salesno= " & mFunction.CSQ(xSalesNo) & " and visitdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & vbNewLine & _
                    " and custno in ( select custno from customer where onetime=0 ) " & vbNewLine & _
                    " and custno not like 'X%' "
            _cmd += " union "
            _cmd += " select  distinct concat(h.custno, '-normal-', h.docdate) as custno from transac_header h" & vbNewLine & _
                    "where h.salesno= " & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and h.transactype ='3' and h.docstatus='P' and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & vbNewLine & _
                    " and h.custno in ( select custno from customer where onetime=0 ) " & vbNewLine & _
                    " and h.custno not like 'X%' "
            _cmd += " union "
            _cmd += " select  distinct concat(h.custno, '-onetime-', h.docdate) as custno from transac_header h" & vbNewLine & _
                    "inner join custonetime c on h.docno=c.docno and ifnull(c.tocustomer,'0')='0'" & vbNewLine & _
                    "where h.salesno= " & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and h.transactype ='3' and h.docstatus='P' and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & vbNewLine & _
                    " and h.custno in ( select custno from customer where onetime=1 ) " & vbNewLine & _
                    " and h.custno not like 'X%' "
            _cmd += " union "
            _cmd += " select  distinct concat(h.custno, '-onetime-', h.orderdate) as custno from orderheader h" & vbNewLine & _
                    "inner join custonetime c on h.orderno=c.docno and ifnull(c.tocustomer,'0')='0'" & vbNewLine & _
                    "where h.salesno= " & mFunction.CSQ(xSalesNo) & " and h.orderdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and h.orderstatus='P' " & vbNewLine & _
                    " and h.custno in ( select custno from customer where onetime=1 ) " & vbNewLine & _
                    " and h.custno not like 'X%' "
            _cmd += " union "
            ' For casual entries the range is applied to the first eight characters of docno,
            ' compared as text against both bounds with their slashes removed. This holds only
            ' while docno begins with an eight-digit, year-first date.
            _cmd += " select concat(ifnull(c.refcustno,''), '-', c.custname, '-', '-casualref-', left(c.docno,8))as custno from custonetime c" & vbNewLine & _
                    "where c.salesno=" & mFunction.CSQ(xSalesNo) & " and left(c.docno,8) between " & mFunction.CSQ(xFromDate.Replace("/", "")) & " and " & mFunction.CSQ(xToDate.Replace("/", "")) & " and ifnull(c.tocustomer,'0')='0' "
            _cmd += ") as visit"
            Get_TotalCustomerVisit_YYYYMM = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalCustomerVisit_YYYYMM = 0
        End Try
    End Function

    ''' <summary>
    ''' Range form of the three-argument Get_TotalCustomerInvoice. Keys carry no date, so a regular
    ''' customer invoiced on several days of the range counts once.
    ''' </summary>
    Friend Function Get_TotalCustomerInvoice_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Integer
        Get_TotalCustomerInvoice_YYYYMM = 0
        Try
            _cmd = " select count(distinct custno) as Total from ( "
            _cmd += " select h.custno from transac_header h " & vbNewLine & _
                    "inner join customer c on h.custno=c.custno and c.onetime=0 " & vbNewLine & _
                    "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus='P' and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and h.custno not like 'X%' " & vbNewLine & _
                    "union " & vbNewLine & _
                    "select concat(ifnull(c.refcustno,''), '-', c.custname, '-', c.addr1, '-', c.tumbol, '-', c.amphurcode) as custno from transac_header h " & vbNewLine & _
                    "inner join custonetime c on h.docno=c.docno and ifnull(c.tocustomer,'0')='0' " & vbNewLine & _
                    "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus='P' and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and h.custno not like 'X%' "
            _cmd += ") as visit"

            Get_TotalCustomerInvoice_YYYYMM = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalCustomerInvoice_YYYYMM = 0
        End Try
    End Function

    ''' <summary>
    ''' Range form of the category count. Its keys end with left(h.docdate,8), not the full date.
    ''' </summary>
    Friend Function Get_TotalCustomerInvoice_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String, ByVal xCategoryCode As String) As Integer
        Get_TotalCustomerInvoice_YYYYMM = 0
        Try
            _cmd = " select count(distinct custno) as Total from ("
            ' For a date stored as yyyy/MM/dd, the first eight characters are the year, a slash,
            ' the month and a slash. A customer buying in the category on several days of one
            ' month therefore counts once, and again for each further month in the range.
            _cmd += " select concat(ifnull(c.refcustno,''), '-', c.custname, '-', c.addr1, '-', left(h.docdate,8)) as custno from transac_header h " & vbNewLine & _
                   "inner join transac_detail d on h.docno=d.docno and h.transactype=d.transactype" & vbNewLine & _
                   "inner join item i on d.itemcode=i.itemcode" & vbNewLine & _
                   "inner join custonetime c on h.docno=c.docno and ifnull(c.tocustomer,'0')='0'" & vbNewLine & _
                   "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus<>'C' and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and h.custno not like 'X%' " & vbNewLine & _
                   "and i.categorycode = " & mFunction.CSQ(xCategoryCode) & vbNewLine & _
                   "union " & vbNewLine & _
                   "select concat(h.custno, '-', left(h.docdate,8)) as custno from transac_header h " & vbNewLine & _
                   "inner join transac_detail d on h.docno=d.docno and h.transactype=d.transactype" & vbNewLine & _
                   "inner join item i on d.itemcode=i.itemcode" & vbNewLine & _
                   "inner join customer c on h.custno=c.custno and c.onetime=0" & vbNewLine & _
                   "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus<>'C' and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " and h.custno not like 'X%' " & vbNewLine & _
                   "and i.categorycode = " & mFunction.CSQ(xCategoryCode)
            _cmd += ") as visit"

            Get_TotalCustomerInvoice_YYYYMM = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalCustomerInvoice_YYYYMM = 0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalSalesValue, with the same two discounts subtracted per line and
    ''' status anything but 'C'.
    ''' </summary>
    Friend Function Get_TotalSalesValue_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String, ByVal xCategoryCode As String) As Double
        Get_TotalSalesValue_YYYYMM = 0.0
        Try
            _cmd = " select sum(d.netamount-d.avgdiscper-d.avgdiscbaht) from transac_detail d " & _
                   " inner join transac_header h on d.docno=h.docno and d.transactype=h.transactype " & _
                   "inner join item i on d.itemcode=i.itemcode " & _
                   "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus<>'C' and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & _
                   " and i.categorycode= " & mFunction.CSQ(xCategoryCode)

            Get_TotalSalesValue_YYYYMM = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalSalesValue_YYYYMM = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalReturnValue over the category's type '4' lines.
    ''' </summary>
    Friend Function Get_TotalReturnValue_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String, ByVal xCategoryCode As String) As Double
        Get_TotalReturnValue_YYYYMM = 0.0
        Try
            _cmd = " select sum(d.netamount-d.avgdiscper-d.avgdiscbaht) from transac_detail d " & _
                   " inner join transac_header h on d.docno=h.docno and d.transactype=h.transactype " & _
                   "inner join item i on d.itemcode=i.itemcode " & _
                   "where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='4' and h.docstatus<>'C' and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & _
                   " and i.categorycode= " & mFunction.CSQ(xCategoryCode)

            Get_TotalReturnValue_YYYYMM = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalReturnValue_YYYYMM = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalInvoice. It still counts joined rows, so each category line of an
    ''' invoice adds 1.
    ''' </summary>
    Friend Function Get_TotalInvoice_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String, ByVal xCategoryCode As String) As Integer
        Get_TotalInvoice_YYYYMM = 0
        Try
            _cmd = " select count(h.docno) from transac_header h " & _
                   " inner join transac_detail d on h.docno=d.docno and h.transactype=d.transactype " & _
                   " inner join item i on d.itemcode=i.itemcode " & _
                   " where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.transactype='3' and h.docstatus<>'C' and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & _
                   " and i.categorycode= " & mFunction.CSQ(xCategoryCode) & " and h.custno not like 'X%'"
            Get_TotalInvoice_YYYYMM = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalInvoice_YYYYMM = 0
        End Try
    End Function

    ''' <summary>
    ''' Builds the same query as Get_TotalSuccessful; no date takes part, so the range gives the
    ''' same figure as any single day.
    ''' </summary>
    Friend Function Get_TotalSuccessful_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Integer
        Get_TotalSuccessful_YYYYMM = 0
        Try
            _cmd = " select count(distinct c.custno) from customer c " & vbNewLine & _
                    "inner join tripschedule t on c.groupcode=t.groupcode and c.onetime=0 " & vbNewLine & _
                    "where t.salesno=" & mFunction.CSQ(xSalesNo) & " and c.custno not like 'X%' " & vbNewLine & _
                    "and c.custname <>'' and c.addr1 <>'' and length(c.phone)>=10 and isimage=1 "

            Get_TotalSuccessful_YYYYMM = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_TotalSuccessful_YYYYMM = 0
        End Try
    End Function

    ''' <summary>
    ''' Line count for the day: non-free lines of posted type '3' documents minus those of type '4',
    ''' with X customers excluded. Lines are counted, not distinct items, so one item on four
    ''' invoices adds 4.
    ''' </summary>
    Friend Function Get_TotalSKU(ByVal xSalesNo As String, ByVal xDocDate As String, ByVal xFromInvoice As String) As Integer
        Get_TotalSKU = 0
        Try
            _cmd = " select "
            _cmd += "( select count( * ) as TotalSKUInvoice " & _
                    " from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='3' and h.docstatus='P' and h.custno not like 'X%' and d.isfree=0 " & _
                    "  where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.docdate = " & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " ) as TotalSKUInvoice "

            _cmd += ","
            _cmd += "( select count( * ) as TotalSKUReturn " & _
                    " from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='4' and h.docstatus='P' and h.custno not like 'X%' and d.isfree=0 " & _
                    "  where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.docdate = " & mFunction.CSQ(xDocDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " ) as TotalSKUReturn "
            Execute_Reader()

            Dim strType As String
            Try
                strType = LANRERO.Use_Connection_Type.ToUpper
                If strType = "ODBC" Then
                    If Odbc_Dr.Read Then
                        ' Invoice lines minus return lines: 12 and 3 give 9.
                        Get_TotalSKU = CV.Integer(Odbc_Dr("TotalSKUInvoice")) - CV.Integer(Odbc_Dr("TotalSKUReturn"))
                    Else
                        Get_TotalSKU = 0
                    End If
                    Odbc_Dr.Close()
                Else
                    Get_TotalSKU = 0
                End If
                ' _result is set, but the count is what is returned, so callers see 0 for both a
                ' failed read and a true zero.
                _result = True
            Catch ex As Exception
                _result = False
            Finally
                ' Finally closes the reader again even after the close inside Try. That second
                ' close is wrapped so any exception it raises is ignored.
                Try
                    Odbc_Dr.Close()
                Catch ex As Exception
                End Try
            End Try

        Catch ex As Exception
            Get_TotalSKU = 0
        End Try
    End Function

    ''' <summary>
    ''' Range form of Get_TotalSKU: line counts over docdate between the two bounds, invoices minus
    ''' returns.
    ''' </summary>
    Friend Function Get_TotalSKU_YYYYMM(ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Integer
        Get_TotalSKU_YYYYMM = 0
        Try
            _cmd = " select "
            _cmd += "( select count( * ) as TotalSKUInvoice " & _
                    " from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='3' and h.docstatus='P' and h.custno not like 'X%' and d.isfree=0 " & _
                    "  where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " ) as TotalSKUInvoice "
            _cmd += ","
            _cmd += "( select count( * ) as TotalSKUReturn " & _
                    " from transac_detail d inner Join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype='4' and h.docstatus='P' and h.custno not like 'X%' and d.isfree=0 " & _
                    "  where h.salesno=" & mFunction.CSQ(xSalesNo) & " and h.docdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " and ifnull(h.flag1,'Tablet') like " & mFunction.CSQ(xFromInvoice & "%") & " ) as TotalSKUReturn "
            Execute_Reader()

            Dim strType As String
            Try
                strType = LANRERO.Use_Connection_Type.ToUpper
                If strType = "ODBC" Then
                    If Odbc_Dr.Read Then
                        Get_TotalSKU_YYYYMM = CV.Integer(Odbc_Dr("TotalSKUInvoice")) - CV.Integer(Odbc_Dr("TotalSKUReturn"))
                    Else
                        Get_TotalSKU_YYYYMM = 0
                    End If
                    Odbc_Dr.Close()
                Else
                    Get_TotalSKU_YYYYMM = 0
                End If
                _result = True
            Catch ex As Exception
                _result = False
            Finally
                Try
                    Odbc_Dr.Close()
                Catch ex As Exception
                End Try
            End Try

        Catch ex As Exception
            Get_TotalSKU_YYYYMM = 0
        End Try
    End Function

#End Region

#Region "************************** Report_Transport "

    ''' <summary>
    ''' Fills "Transport_Report" with one row per transport-document line and the invoice it
    ''' carries. Each row has transport, car and factory descriptions and the invoice party's
    ''' details. xDocStatus "== All ==", xTransportCode "-1" and xProvDesc "== All ==" switch their
    ''' filters off, and each date range applies only when its from-date is not blank. An error
    ''' shows a message box and _result stays False.
    ''' </summary>
    Friend Function Select_Transport_Report(ByRef dsData As DataSet, ByVal xOrderBy As String, ByVal xDocStatus As String, ByVal xTransportCode As String, ByVal xProvDesc As String, _
                                            ByVal xFromDate_Transport As String, ByVal xToDate_Transport As String, _
                                            ByVal xFromDate_Pickup As String, ByVal xToDate_Pickup As String, _
                                            ByVal xFromDate_Invoice As String, ByVal xToDate_Invoice As String, _
                                            ByVal xFromDate_Ship As String, ByVal xToDate_Ship As String) As Boolean

        _result = False

        Try
            ' Party columns follow one rule: salesno 'WH' takes branch data, a blank custno takes
            ' the employee whose empcode equals salesno, and anything else takes the customer.
            ' Address columns choose differently: a blank or NULL branchno uses the customer or
            ' employee, while a set branchno uses the customeraddress row for that customer and
            ' branch. Left joins keep documents whose lookups find nothing, with NULLs in those
            ' columns.
            _cmd = " select h.* " & vbNewLine & _
                    ", t.description as transportdesc " & vbNewLine & _
                    ", c1.description as car1desc, c2.description as car2desc, c3.description as car3desc " & vbNewLine & _
                    ", f.description as factorydesc " & vbNewLine & _
                    ", d.refdocno,d.shipdate,d.shiptime,d.note as note1 " & vbNewLine & _
                    ", th.docno as th_docno, th.docdate as th_docdate, th.salesno " & vbNewLine & _
                    ", (case when th.salesno='WH' then th.branchcode else (case when th.custno='' then th.salesno else th.custno end) end) as custno " & vbNewLine & _
                    ", (case when th.salesno='WH' then b.branchname else (case when th.custno='' then e.empname else c.custname end) end) as custname " & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then e.tumbol else c.tumbol end) else ca.tumbol end) as tumbol " & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then a1.amphurdesc else a.amphurdesc end) else a2.amphurdesc end) as amphurdesc " & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then p1.provdesc else p.provdesc end) else p2.provdesc end) as provdesc " & vbNewLine & _
                    ", (case when th.salesno='WH' then b.addr2 else (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then e.address1 else c.addr1 end) else ca.addr1 end) end) as addr1 " & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then e.address2 else c.addr2 end) else ca.addr2 end) as addr2 " & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then e.postcode else c.postcode end) else ca.postcode end) as postcode " & vbNewLine & _
                    ", (case when th.salesno='WH' then '' else (case when th.custno='' then e.contact1 else c.contact1 end) end) as contact1 " & vbNewLine & _
                    ", (case when th.salesno='WH' then b.tel else (case when th.custno='' then e.phone else c.phone end) end) as phone " & vbNewLine & _
                    ", (case when th.salesno='WH' then b.taxid else (case when th.custno='' then '' else c.taxid end) end) as taxid " & vbNewLine & _
                    ", (case when th.salesno='WH' then b.taxbranchid else (case when th.custno='' then '' else c.taxbranchid end) end) as taxbranchid " & vbNewLine & _
                    ", (case when th.salesno='WH' then b.addr2 else (case when th.custno='' then concat(e.address1,' ',e.address2,' ',e.tumbol,' ',a1.amphurdesc,' ',p1.provdesc,' ',e.postcode) else concat(c.addr1,' ',c.addr2,' ',c.tumbol,' ',a.amphurdesc,' ',p.provdesc,' ',c.postcode) end) end) as billing " & vbNewLine & _
                    ", c.latitude,c.longtitude as longitude" & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then '' else c.latitude end) else ca.latitude end) as latitude_ship " & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then '' else c.longtitude end) else ca.longitude end) as longitude_ship " & vbNewLine & _
                    "from transportheader h " & vbNewLine & _
                    "left join transport t on t.code=h.transportcode and t.type='T' " & vbNewLine & _
                    "left join transport c1 on c1.code=h.cartype1 and c1.type='C' " & vbNewLine & _
                    "left join transport c2 on c2.code=h.cartype2 and c2.type='C' " & vbNewLine & _
                    "left join transport c3 on c3.code=h.cartype3 and c3.type='C' " & vbNewLine & _
                    "left join transport f on f.code=h.factorycode and f.type='F' " & vbNewLine & _
                    "inner join transportdetail d on d.docno=h.docno " & vbNewLine & _
                    "inner join transac_header th on d.refdocno=th.docno " & vbNewLine & _
                    "left join customer c on th.custno=c.custno " & vbNewLine & _
                    "left join amphur a on c.amphurcode=a.amphurcode " & vbNewLine & _
                    "left join province p on c.provcode=p.provcode " & vbNewLine & _
                    "left join employee e on th.salesno=e.empcode " & vbNewLine & _
                    "left join amphur a1 on e.amphurcode=a1.amphurcode " & vbNewLine & _
                    "left join province p1 on e.provcode=p1.provcode " & vbNewLine & _
                    "left join customeraddress ca on th.custno=ca.custno and th.branchno=ca.branchno " & vbNewLine & _
                    "left join amphur a2 on ca.amphurcode=a2.amphurcode " & vbNewLine & _
                    "left join province p2 on ca.provcode=p2.provcode " & vbNewLine & _
                    "left join branch b on th.branchcode=b.branchcode "

            ' Both branches start the WHERE clause, so every later filter can begin with " and".
            ' "like '%'" matches any non-NULL status, so a NULL docstatus is still left out.
            If xDocStatus.Equals("== All ==") Then
                _cmd += " where h.docstatus like '%'"
            Else
                ' Only the first character of the selection text is used as the status code, so
                ' the code must lead the text the caller passes.
                _cmd += " where h.docstatus = " & mFunction.CSQ(xDocStatus.Substring(0, 1).Trim)
            End If

            ' "-1" is the value that means no transport filter; any other value is matched exactly
            ' against h.transportcode.
            If Not xTransportCode.Equals("-1") Then
                _cmd += " and h.transportcode = " & mFunction.CSQ(xTransportCode)
            End If
            ' The province test repeats the provdesc CASE expression because a select-list alias
            ' cannot be used in WHERE.
            If Not xProvDesc.Equals("== All ==") Then
                _cmd += " and (case when (th.branchno='' or th.branchno is null) then (case when th.custno='' then p1.provdesc else p.provdesc end) else p2.provdesc end) = " & mFunction.CSQ(xProvDesc)
            End If

            ' Only the from-date decides whether a range applies. A non-blank from-date with a
            ' blank to-date compares against the empty string as the upper bound.
            If Not xFromDate_Transport.Equals("") Then
                _cmd += " and h.docdate between " & mFunction.CSQ(xFromDate_Transport) & " and " & mFunction.CSQ(xToDate_Transport)
            End If

            If Not xFromDate_Pickup.Equals("") Then
                _cmd += " and h.pickupdate between " & mFunction.CSQ(xFromDate_Pickup) & " and " & mFunction.CSQ(xToDate_Pickup)
            End If

            If Not xFromDate_Invoice.Equals("") Then
                _cmd += " and th.docdate between " & mFunction.CSQ(xFromDate_Invoice) & " and " & mFunction.CSQ(xToDate_Invoice)
            End If

            If Not xFromDate_Ship.Equals("") Then
                _cmd += " and d.shipdate between " & mFunction.CSQ(xFromDate_Ship) & " and " & mFunction.CSQ(xToDate_Ship)
            End If
            ' "PickUp" sorts by pickup date and time, and any other value sorts by ship date and
            ' time. Both orders end with document date, document number and invoice number, so
            ' lines of one transport document stay together in invoice order.
            If xOrderBy.Equals("PickUp") Then
                _cmd += " order by h.pickupdate,h.pickuptime,h.docdate,h.docno,d.refdocno "
            Else
                _cmd += " order by d.shipdate,d.shiptime,h.docdate,h.docno,d.refdocno "
            End If

            Fill_DataSet(dsData, "Transport_Report")
            _result = True

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Transport_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Fills "Transport_Report" with type '3' invoices marked directship true and flag1 'PC'. Its
    ''' column names follow Select_Transport_Report's, with shiptime given as an empty string.
    ''' Status and the two date ranges filter in the same way.
    ''' </summary>
    Friend Function Select_Transport_Report_Invoice(ByRef dsData As DataSet, ByVal xDocStatus As String, ByVal xFromDate_Invoice As String, ByVal xToDate_Invoice As String, _
                                                    ByVal xFromDate_Ship As String, ByVal xToDate_Ship As String) As Boolean

        _result = False

        Try
            ' Ship-address columns switch to customeraddress when branchno is set, but billing is
            ' always built from the customer's own address, so billing and ship address can
            ' differ. Contact, tax ID and tax branch come from the customer only.
            _cmd = " select th.shipdate,'' as shiptime, th.note " & vbNewLine & _
                    ", th.docno, th.docdate, th.docstatus, th.salesno, th.custno, c.custname  " & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then c.tumbol else ca.tumbol end) as tumbol" & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then a.amphurdesc else a2.amphurdesc end) as amphurdesc" & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then p.provdesc else p2.provdesc end) as provdesc" & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then c.addr1 else ca.addr1 end) as addr1" & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then c.addr2 else ca.addr2 end) as addr2" & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then c.postcode else ca.postcode end) as postcode  " & vbNewLine & _
                    ", (case when (th.branchno='' or th.branchno is null) then c.phone else ca.phone end) as phone " & vbNewLine & _
                    ", c.contact1, c.taxid, c.taxbranchid " & vbNewLine & _
                    ", concat(c.addr1,' ',c.addr2,' ',c.tumbol,' ',a.amphurdesc,' ',p.provdesc,' ',c.postcode)  as billing" & vbNewLine & _
                    "from transac_header th " & vbNewLine & _
                    "left join customer c on th.custno=c.custno " & vbNewLine & _
                    "left join amphur a on c.amphurcode=a.amphurcode " & vbNewLine & _
                    "left join province p on c.provcode=p.provcode   " & vbNewLine & _
                    "left join customeraddress ca on th.custno=ca.custno and th.branchno=ca.branchno" & vbNewLine & _
                    "left join amphur a2 on ca.amphurcode=a2.amphurcode " & vbNewLine & _
                    "left join province p2 on ca.provcode=p2.provcode "
            ' These three conditions start the WHERE, so each optional filter below is appended
            ' with " and".
            _cmd += " where th.transactype = '3' and th.directship = true and th.flag1 = 'PC' "

            If xDocStatus.Equals("== All ==") Then
                _cmd += " and th.docstatus like '%'"
            Else
                _cmd += " and th.docstatus = " & mFunction.CSQ(xDocStatus.Substring(0, 1).Trim)
            End If

            If Not xFromDate_Invoice.Equals("") Then
                _cmd += " and th.docdate between " & mFunction.CSQ(xFromDate_Invoice) & " and " & mFunction.CSQ(xToDate_Invoice)
            End If

            If Not xFromDate_Ship.Equals("") Then
                _cmd += " and th.shipdate between " & mFunction.CSQ(xFromDate_Ship) & " and " & mFunction.CSQ(xToDate_Ship)
            End If
            _cmd += " order by th.shipdate, th.docdate,th.docno "

            Fill_DataSet(dsData, "Transport_Report")
            _result = True

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Transport_Report_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' For one document and item: the total stored Qty, the sum of Qty/UnitFactor converted to a
    ''' whole number, and a unit name, returned through the ByRef arguments. True means the read
    ''' path finished, whether or not lines were found.
    ''' </summary>
    Friend Function Get_Quantity(ByRef Qty As Integer, ByRef QtyCS As Integer, ByRef UnitName As String, ByVal xDocNo As String, ByVal xItemCode As String) As Boolean

        _result = False

        Try
            ' Here the cast is applied after summing, so two lines of 6 with factor 12 make 1.0
            ' before conversion and give 1. Get_QuantityCS instead casts each line before adding.
            _cmd = " select d.itemcode,i.itemdesc,sum(d.qty) as qty,CAST(sum((d.Qty/d.UnitFactor)) AS SIGNED) as qtycs, u.unitname " & vbNewLine & _
                    "from transac_detail d " & vbNewLine & _
                    "inner join item i on d.itemcode=i.itemcode " & vbNewLine & _
                    "inner join unit u on d.unitcode=u.unitcode " & vbNewLine & _
                    "where d.docno = " & mFunction.CSQ(xDocNo) & " and d.itemcode = " & mFunction.CSQ(xItemCode)
            Execute_Reader()

            Try
                Dim strType As String
                strType = LANRERO.Use_Connection_Type.ToUpper
                If strType = "ODBC" Then
                    If Odbc_Dr.Read Then
                        Qty = CV.Integer(Odbc_Dr("Qty"))
                        QtyCS = CV.Integer(Odbc_Dr("QtyCS"))
                        UnitName = CV.String(Odbc_Dr("UnitName"))
                    Else
                        Qty = 0
                        QtyCS = 0
                        UnitName = ""
                    End If
                    Odbc_Dr.Close()
                Else
                    Qty = 0
                    QtyCS = 0
                    UnitName = ""
                End If
                _result = True
            Catch ex As Exception
                _result = False
            Finally
                Try
                    Odbc_Dr.Close()
                Catch ex As Exception
                End Try
            End Try

        Catch ex As Exception
            Qty = 0
            QtyCS = 0
            UnitName = ""
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Whole-unit count of class '1' items on one document, with each line's Qty/UnitFactor
    ''' converted before the sum. An error returns 0.
    ''' </summary>
    Friend Function Get_QuantityCS(ByVal xDocNo As String) As Integer

        _result = False

        Try
            _cmd = " select sum(CAST((d.Qty/d.UnitFactor) AS SIGNED)) as qtycs " & vbNewLine & _
                   "from transac_detail d " & vbNewLine & _
                   "inner join item i on d.itemcode=i.itemcode " & vbNewLine & _
                   "inner join unit u on d.unitcode=u.unitcode " & vbNewLine & _
                   "where d.docno = " & mFunction.CSQ(xDocNo) & " and i.classcode = '1' "
            Get_QuantityCS = Execute_Scalar_Integer(False)

        Catch ex As Exception
            Get_QuantityCS = 0
        End Try
    End Function

    ' Used by frmReportTransportSummary_Month (7O2, 7O3). Values go to the
    ' database as parameters of the shared command. A trip is one transport document; its days
    ' are counted from the document date to the finish date.

    ''' <summary>
    ''' Transport_Summary: one row per transport company of the branch in the month (yyyy/MM):
    ''' TransportCode, Description, Amount (car charges), Qty (cars), Qty_T (trips), Diff_3 and
    ''' Diff_Over3 (trips finished within 3 days or later).
    ''' </summary>
    Friend Function Select_Transport_Summary(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xYYYYMM As String) As Boolean
        Try
            ' Each car's amount and qty is wrapped in ifnull before adding, because one NULL among
            ' the three slots would make that document's total NULL. A trip finishing exactly 3
            ' days after its docdate counts in Diff_3, and one finishing 4 days after counts in
            ' Diff_Over3. A blank or unreadable finishdate makes datediff NULL, the WHEN is not
            ' true, and the trip goes to Diff_Over3.
            _cmd = " select h.transportcode as TransportCode, t.description as Description" & _
                   ", sum(ifnull(h.amount1,0)+ifnull(h.amount2,0)+ifnull(h.amount3,0)) as Amount" & _
                   ", sum(ifnull(h.qty1,0)+ifnull(h.qty2,0)+ifnull(h.qty3,0)) as Qty, count(h.docno) as Qty_T" & _
                   ", sum(case when datediff(str_to_date(h.finishdate,'%Y/%m/%d'),str_to_date(h.docdate,'%Y/%m/%d')) <= 3 then 1 else 0 end) as Diff_3" & _
                   ", sum(case when datediff(str_to_date(h.finishdate,'%Y/%m/%d'),str_to_date(h.docdate,'%Y/%m/%d')) <= 3 then 0 else 1 end) as Diff_Over3" & _
                   " from transportheader h left join transport t on t.code=h.transportcode and t.type='T'" & _
                   " where h.branchcode=? and left(h.docdate,7)=? and h.docstatus<>'C'" & _
                   " group by h.transportcode, t.description order by h.transportcode"
            ' Values bind to the '?' markers by position, so the arguments must follow the text:
            ' branch first, then the month.
            Set_Parameters(xBranchCode, xYYYYMM)
            Fill_DataSet(dsData, "Transport_Summary")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Transport_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Clearing in Finally runs after both success and failure, so the next query on the
            ' shared command starts with no leftover parameters.
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Case count of class '1' items on the invoices that the transport company carried for the
    ''' branch in the month (yyyy/MM). A failed query gives 0.
    ''' </summary>
    Friend Function Get_Detail_Qty_Class1(ByRef Qty As Integer, ByVal xBranchCode As String, ByVal xYYYYMM As String, ByVal xTransportCode As String) As Boolean
        Try
            ' left(h.docdate,7) takes the year, slash and month of a yyyy/MM/dd date. IN over the
            ' refdocno list means an invoice carried on two transport documents of the company is
            ' still counted once.
            _cmd = " select sum(CAST((d.Qty/d.UnitFactor) AS SIGNED)) as qtycs from transac_detail d" & _
                   " inner join item i on d.itemcode=i.itemcode" & _
                   " where i.classcode = '1' and d.docno in (select td.refdocno from transportdetail td" & _
                   " inner join transportheader h on td.docno=h.docno" & _
                   " where h.branchcode=? and left(h.docdate,7)=? and h.transportcode=? and h.docstatus<>'C')"
            ' Values are bound in the order of the markers: branch, month, transport code.
            Set_Parameters(xBranchCode, xYYYYMM, xTransportCode)
            Qty = Execute_Scalar_Integer(False)
            _result = True
        Catch ex As Exception
            Qty = 0
            _result = False
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Products: ItemCode, ItemDesc and UnitFactor_Default (the factor of the unitstatus '2' unit)
    ''' of the class '1' items.
    ''' </summary>
    Friend Function Select_Products_Class1(ByRef dsData As DataSet) As Boolean
        Try
            ' The max() subquery gives NULL for an item with no UnitStatus '2' unit. There are no
            ' markers, so Set_Parameters is called without values.
            _cmd = " select i.ItemCode, i.ItemDesc" & _
                   ", (select max(UnitFactor) from UnitOfItem where ItemCode=i.ItemCode and UnitStatus='2') as UnitFactor_Default" & _
                   " from Item i where i.ClassCode='1' order by i.ItemCode"
            Set_Parameters()
            Fill_DataSet(dsData, "Products")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Products_Class1", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Transport_7O3: one row per invoice carried by a transport document dated in the range:
    ''' th_docno, CustName, amphurdesc, provdesc, ShipDate (asked by the customer), PickupDate,
    ''' FinishDate (the document date), FinishDateCustomer (the finish date), Car1Desc and
    ''' TransportDesc.
    ''' </summary>
    Friend Function Select_Transport_7O3(ByRef dsData As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            ' GROUP BY over every selected column collapses repeated rows, such as an invoice
            ' listed twice on one transport document with the same ship date. An invoice on two
            ' different transport documents still gives two rows.
            _cmd = " select th.docno as th_docno, c.custname as CustName, a.amphurdesc, p.provdesc" & _
                   ", d.shipdate as ShipDate, h.pickupdate as PickupDate, h.docdate as FinishDate, h.finishdate as FinishDateCustomer" & _
                   ", c1.description as Car1Desc, t.description as TransportDesc" & _
                   " from transportheader h" & _
                   " left join transport t on t.code=h.transportcode and t.type='T'" & _
                   " left join transport c1 on c1.code=h.cartype1 and c1.type='C'" & _
                   " inner join transportdetail d on d.docno=h.docno" & _
                   " inner join transac_header th on d.refdocno=th.docno" & _
                   " left join customer c on th.custno=c.custno" & _
                   " left join amphur a on c.amphurcode=a.amphurcode" & _
                   " left join province p on c.provcode=p.provcode" & _
                   " where h.docdate between ? and ? and h.docstatus<>'C'" & _
                   " group by th.docno, c.custname, a.amphurdesc, p.provdesc, d.shipdate, h.pickupdate, h.docdate, h.finishdate, c1.description, t.description" & _
                   " order by h.docdate, th.docno"
            Set_Parameters(xFromDate, xToDate)
            Fill_DataSet(dsData, "Transport_7O3")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Transport_7O3", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

#End Region

#Region "************************** Report_YH (GenerateExcelReport) "

    ' Used by GenerateExcelReport, which reads the returned rows. Values go to the database as
    ' parameters of the shared command; a class list is the caller's ready-quoted list ('2','3').
    ' Sales are type '3' documents and returns type '4', posted ('P'), netted as in the queries
    ' above: quantity and net amount of '4' lines are subtracted.

    Private Const Net_Qty As String = "sum(case when d.transactype='4' then -d.qty else d.qty end)"
    ''' <summary>
    ''' A line's net amount less its four average discounts, negated for type '4': a sale line
    ''' netting 920 and a return line netting 120 sum to 800. Like Net_Qty, it only works in a
    ''' select whose detail alias is d.
    ''' </summary>
    Private Const Net_Amount As String = "sum(case when d.transactype='4' then -(d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer) else (d.netamount-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscBaht-d.AvgDiscPer) end)"
    ''' <summary>
    ''' The fragment starts with " from" and stops before any WHERE, so it must follow the select
    ''' list directly, with extra joins and the WHERE after it. It fixes the aliases d and h that
    ''' Net_Qty and Net_Amount rely on.
    ''' </summary>
    Private Const Posted_Lines As String = " from transac_detail d inner join transac_header h on d.docno=h.docno and d.transactype=h.transactype and d.transactype in ('3','4') and h.docstatus='P' "
    ' The due date of an outstanding invoice: its date plus the customer's term in days.
    Private Const Due_Date As String = "date_format(date_add(str_to_date(o.InvDate,'%Y/%m/%d'), interval ifnull(c.Term,0) day),'%Y/%m/%d')"

    ''' <summary>
    ''' Products: ItemCode, ItemDesc, ShortName and unitprice_1 (the price of the factor-1 unit) of
    ''' the items of the listed classes.
    ''' </summary>
    Friend Function Select_Products_by_ClassCode(ByRef dsData As DataSet, ByVal xClassList As String) As Boolean
        Try
            ' xClassList is pasted into IN ( ) as given, so it must be a non-empty,
            ' comma-separated list of quoted codes. An empty list produces "in ()", the query
            ' fails, a message box shows and False is returned. unitprice_1 is NULL for an item
            ' with no factor-1 unit.
            _cmd = " select i.ItemCode, i.ItemDesc, i.UnitName as ShortName" & _
                   ", (select UnitPrice from UnitOfItem where ItemCode=i.ItemCode and UnitFactor=1 limit 1) as unitprice_1" & _
                   " from Item i where i.ClassCode in (" & xClassList & ") order by i.ItemCode"
            Set_Parameters()
            Fill_DataSet(dsData, "Products")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Products_by_ClassCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' SalesData: one row per branchcode, supno and itemcode with the net qty and netamount of the
    ''' items of the listed classes in the date range.
    ''' </summary>
    Friend Function Select_SalesData_by_SupNo(ByRef dsData As DataSet, ByVal xFromDate As String, ByVal xToDate As String, ByVal xClassList As String) As Boolean
        Try
            ' Rows are grouped by branch, supervisor number and item. supno comes through the
            ' document's salesman, so documents whose salesno has no sales row are left out. The
            ' two dates are bound in that order.
            _cmd = " select h.branchcode, s.supno, d.itemcode, " & Net_Qty & " as qty, " & Net_Amount & " as netamount" & _
                   Posted_Lines & _
                   " inner join sales s on h.salesno=s.salesno inner join item i on d.itemcode=i.itemcode" & _
                   " where h.docdate between ? and ? and i.classcode in (" & xClassList & ")" & _
                   " group by h.branchcode, s.supno, d.itemcode"
            Set_Parameters(xFromDate, xToDate)
            Fill_DataSet(dsData, "SalesData")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_SalesData_by_SupNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Products: ItemCode, ItemDesc, ShortName and UnitFactor_Default (the factor of the unitstatus
    ''' '2' unit) of every item.
    ''' </summary>
    Friend Function Select_Products__All(ByRef dsData As DataSet) As Boolean
        Try
            _cmd = " select i.ItemCode, i.ItemDesc, i.UnitName as ShortName" & _
                   ", (select max(UnitFactor) from UnitOfItem where ItemCode=i.ItemCode and UnitStatus='2') as UnitFactor_Default" & _
                   " from Item i order by i.ItemCode"
            Set_Parameters()
            Fill_DataSet(dsData, "Products")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Products__All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Salesman: SalesNo and SalesName of the branch and supervisor; a blank branch or supervisor
    ''' does not filter.
    ''' </summary>
    Friend Function Select_Salesman_by_Branch_Sup(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xSupNo As String) As Boolean
        Try
            ' Branch and supervisor are each bound twice, once for the blank test and once for the
            ' match, because ODBC markers are positional. A blank branch and a blank supervisor
            ' list every non-X salesman.
            _cmd = " select s.SalesNo, s.SalesName, s.VanNo from sales s" & _
                   " where (?='' or s.branchcode=?) and (?='' or s.supno=?) and s.salesno not like 'X%' order by s.salesno"
            Set_Parameters(xBranchCode, xBranchCode, xSupNo, xSupNo)
            Fill_DataSet(dsData, "Salesman")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Salesman_by_Branch_Sup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' SalesData: one row per salesno and itemcode with the net qty and netamount of the salesmen
    ''' that Select_Salesman_by_Branch_Sup lists, in the date range.
    ''' </summary>
    Friend Function Select_SalesData_by_Branch_Sup(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xSupNo As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            ' The binding order is branch, branch, supervisor, supervisor, from-date, to-date,
            ' following the markers left to right. Grouping by salesman and item gives one row per
            ' item a salesman sold or took back in the range.
            _cmd = " select h.salesno, d.itemcode, " & Net_Qty & " as qty, " & Net_Amount & " as netamount" & _
                   Posted_Lines & _
                   " inner join sales s on h.salesno=s.salesno" & _
                   " where (?='' or s.branchcode=?) and (?='' or s.supno=?) and h.docdate between ? and ?" & _
                   " group by h.salesno, d.itemcode"
            Set_Parameters(xBranchCode, xBranchCode, xSupNo, xSupNo, xFromDate, xToDate)
            Fill_DataSet(dsData, "SalesData")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_SalesData_by_Branch_Sup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Outstanding: the unpaid invoices of the branch's customers dated in the range and due by
    ''' xDueDate, ordered by CustNo. TransacType is that of the invoice's document.
    ''' </summary>
    Friend Function Select_Outstanding(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xDueDate As String) As Boolean
        Try
            ' Due_Date adds the customer's Term days to InvDate (a NULL term counts as 0) and
            ' formats the result as yyyy/MM/dd text. It is compared with the bound due date as
            ' text, which orders correctly for zero-padded year-first dates. With a term of 30 the
            ' due date is 30 days after the invoice date, and the row is kept if that falls on or
            ' before xDueDate. TransacType is NULL when no type '3' or '4' document has the
            ' invoice number.
            _cmd = " select o.CustNo, c.CustName, h.TransacType, o.IsTemporary, o.InvDate, o.InvNumber, " & Due_Date & " as DueDate, o.Balance, o.PayTotal" & _
                   " from outstanding o inner join customer c on o.custno=c.custno" & _
                   " left join transac_header h on h.docno=o.invnumber and h.transactype in ('3','4')" & _
                   " where (?='' or c.branchcode=?) and o.InvDate between ? and ? and o.Completely=0" & _
                   " and " & Due_Date & " <= ?" & _
                   " order by o.CustNo, o.InvDate, o.InvNumber"
            ' Bound in marker order: branch twice, invoice-date range, then the due-date limit.
            Set_Parameters(xBranchCode, xBranchCode, xFromDate, xToDate, xDueDate)
            Fill_DataSet(dsData, "Outstanding")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Outstanding", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Outstanding: the unpaid invoices of the branch's customers that are past due on xDueDate,
    ''' with their salesman, ordered by SalesNo.
    ''' </summary>
    Friend Function Select_Outstanding_by_DueDate(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xDueDate As String) As Boolean
        Try
            ' Here the due date must be strictly before xDueDate, unlike Select_Outstanding's
            ' on-or-before test, and there is no invoice-date range. SalesNo comes from the
            ' matching type '3' document; an invoice with none gets NULL salesman columns but is
            ' still listed.
            _cmd = " select h.SalesNo, s.SalesName, c.Paytype as PayType, t.ShopTypeName, o.CustNo, c.CustName, c.Phone, c.Term" & _
                   ", o.InvDate, " & Due_Date & " as DueDate, o.Balance, o.PayTotal" & _
                   " from outstanding o inner join customer c on o.custno=c.custno" & _
                   " left join transac_header h on h.docno=o.invnumber and h.transactype='3'" & _
                   " left join sales s on h.salesno=s.salesno left join shoptype t on c.shoptypecode=t.shoptypecode" & _
                   " where (?='' or c.branchcode=?) and o.Completely=0 and " & Due_Date & " < ?" & _
                   " order by h.SalesNo, o.CustNo, o.InvDate"
            Set_Parameters(xBranchCode, xBranchCode, xDueDate)
            Fill_DataSet(dsData, "Outstanding")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Outstanding_by_DueDate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' The customer's address on one line: address lines, tumbol, amphur, province and postcode.
    ''' </summary>
    Friend Function Get_Customer_Address(ByVal xCustNo As String) As String
        Dim Address As String = ""
        Try
            ' concat_ws skips NULL parts and puts one space between the rest, so a NULL Addr2 or a
            ' missing amphur match neither doubles a space nor makes the whole address NULL. The
            ' amphur join matches both the amphur code and the province code.
            _cmd = " select concat_ws(' ', c.Addr1, c.Addr2, c.Tumbol, a.AmphurDesc, p.ProvDesc, c.Postcode) from customer c" & _
                   " left join amphur a on c.amphurcode=a.amphurcode and c.provcode=a.provcode left join province p on c.provcode=p.provcode" & _
                   " where c.custno=?"
            Set_Parameters(xCustNo)
            Address = Execute_Scalar_String()
        Catch ex As Exception
            Address = ""
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return Address
    End Function

    ''' <summary>
    ''' Class: ClassCode and ClassName of every class.
    ''' </summary>
    Friend Function Select_Class(ByRef dsData As DataSet) As Boolean
        Try
            _cmd = " select ClassCode, ClassName from class order by ClassCode"
            Set_Parameters()
            Fill_DataSet(dsData, "Class")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Class_SalesData: the net amount per van and class of the branch's documents in the month
    ''' (xYYYYMM is yyyy/MM).
    ''' </summary>
    Friend Function Select_Class_SalesData(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xYYYYMM As String) As Boolean
        Try
            ' The month is matched as a prefix: docdate like 'yyyy/MM%'. A blank branch keeps all
            ' branches, and a blank month gives the pattern '%', which matches every dated
            ' document. Totals are per van number on the document and per class.
            _cmd = " select h.vanno, i.classcode, " & Net_Amount & " as NetAmount" & _
                   Posted_Lines & " inner join item i on d.itemcode=i.itemcode" & _
                   " where (?='' or h.branchcode=?) and h.docdate like concat(?, '%')" & _
                   " group by h.vanno, i.classcode"
            Set_Parameters(xBranchCode, xBranchCode, xYYYYMM)
            Fill_DataSet(dsData, "Class_SalesData")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Class_SalesData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Class_SalesData: the net amount per salesman and class of the supervisor's salesmen in the
    ''' month (xYYYYMM is yyyy/MM).
    ''' </summary>
    Friend Function Select_Class_SalesData_Supervisor(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xYYYYMM As String, ByVal xSupNo As String) As Boolean
        Try
            ' Salesmen are filtered by the sales table's branch and supervisor, not the document's
            ' branch. The binding order is branch twice, supervisor twice, then the month prefix.
            _cmd = " select h.salesno, i.classcode, " & Net_Amount & " as NetAmount" & _
                   Posted_Lines & " inner join item i on d.itemcode=i.itemcode inner join sales s on h.salesno=s.salesno" & _
                   " where (?='' or s.branchcode=?) and (?='' or s.supno=?) and h.docdate like concat(?, '%')" & _
                   " group by h.salesno, i.classcode"
            Set_Parameters(xBranchCode, xBranchCode, xSupNo, xSupNo, xYYYYMM)
            Fill_DataSet(dsData, "Class_SalesData")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Class_SalesData_Supervisor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Salesman: SalesNo, SalesName and VanNo of the supervisor's salesmen in the branch.
    ''' </summary>
    Friend Function Select_Salesman_by_Supervisor(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xSupNo As String) As Boolean
        ' Delegates to Select_Salesman_by_Branch_Sup, so the rows, the X exclusion and the
        ' blank-means-all rule are the same, including every branch being listed when xBranchCode
        ' is blank.
        Return Select_Salesman_by_Branch_Sup(dsData, xBranchCode, xSupNo)
    End Function

    ''' <summary>
    ''' PaymentData: salesno and paytotal (cash, cheque, draft, transfer and discount) of the
    ''' supervisor's salesmen's payments in the month (xYYYYMM is yyyy/MM).
    ''' </summary>
    Friend Function Select_Salesman_PaymentData(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xYYYYMM As String, ByVal xSupNo As String) As Boolean
        Try
            ' Each payment's five totals are added together, then summed per salesman. The month
            ' test is a prefix match on paymentdate, so paymentdate must begin with the same
            ' yyyy/MM form that is passed in.
            _cmd = " select p.salesno, sum(p.totalcash + p.totalcheq + p.totaldraff + p.totaltransfer + p.totaldisc) as paytotal" & _
                   " from paymentheader p inner join sales s on p.salesno=s.salesno" & _
                   " where (?='' or s.branchcode=?) and (?='' or s.supno=?) and p.paymentdate like concat(?, '%')" & _
                   " group by p.salesno"
            Set_Parameters(xBranchCode, xBranchCode, xSupNo, xSupNo, xYYYYMM)
            Fill_DataSet(dsData, "PaymentData")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Salesman_PaymentData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Position: the staff positions in the order of Person.Select_Position, each with Person, the
    ''' rows the work-day sheet keeps for it (one).
    ''' </summary>
    Friend Function Select_Position(ByRef dsData As DataSet) As Boolean
        Try
            ' The rows are built from literals joined by UNION, and no table is read. ORDER BY id
            ' applies to the whole union, giving ids 1 to 8 in order.
            _cmd = " select 1 as id,'Salesman' as Position,1 as Person union select 2,'Spare Salesman',1 union select 3,'Driver',1" & _
                   " union select 4,'Spare Driver',1 union select 5,'Trainer Fix',1 union select 6,'Trainer Rollout',1" & _
                   " union select 7,'Assistance Manager',1 union select 8,'Manager',1 order by id"
            Set_Parameters()
            Fill_DataSet(dsData, "Position")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' The day columns d01 to d31 of person_work put into xFormat and joined, e.g.
    ''' "w.d01 as D01,w.d02 as D02,...".
    ''' </summary>
    Private Function Day_Columns(ByVal xFormat As String, Optional ByVal xSeparator As String = ",") As String
        ' dd.ToString("00") pads to two digits, so day 1 becomes "01" and day 31 stays "31". With
        ' a CASE format and "+" as separator, the result is one sum of 31 CASE terms, which the
        ' person-work count queries use.
        Dim Columns As New System.Collections.Generic.List(Of String)
        For dd As Integer = 1 To 31
            Columns.Add(String.Format(xFormat, dd.ToString("00")))
        Next
        Return String.Join(xSeparator, Columns)
    End Function

    ''' <summary>
    ''' PersonWork: the branch's staff (VCode, Name, Position, SalesNo, VanNo) with their day
    ''' columns D01 to D31 of the period (yyyy-MM).
    ''' </summary>
    Friend Function Select_Person_Work(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xPeriod As String) As Boolean
        Try
            ' The period is bound first because its marker sits in the join condition, before the
            ' branch marker in WHERE. The LEFT JOIN keeps staff who have no person_work row for
            ' the period; their D01 to D31 come back NULL.
            _cmd = " select m.vcode as VCode, m.name as Name, m.position as Position, m.salesno as SalesNo, m.vanno as VanNo, " & _
                   Day_Columns("w.d{0} as D{0}") & _
                   " from person_master m left join person_work w on m.vcode=w.vcode and m.branchcode=w.branchcode and w.period=?" & _
                   " where m.branchcode=? order by m.vcode"
            Set_Parameters(xPeriod, xBranchCode)
            Fill_DataSet(dsData, "PersonWork")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Person_Work", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' PersonWork_Count: per staff member of the period (yyyy-MM), DDD the days worked, and how
    ''' many of them were marked '2' (Count_Work_Only) or '1' (Count_Work_Normal).
    ''' </summary>
    Friend Function Select_Person_Work_Count(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xPeriod As String) As Boolean
        Try
            ' Only counts days whose value starts with '2', so both '2' and longer codes beginning
            ' with 2 count. Normal counts days that are exactly '1'. NULL days become '0' and
            ' count in neither. Days d01 '1', d02 '2', d03 NULL and d04 '1' give Count_Work_Only
            ' 1, Count_Work_Normal 2 and DDD 3.
            Dim Only As String = Day_Columns("(case when ifnull(w.d{0},'0') like '2%' then 1 else 0 end)", "+")
            Dim Normal As String = Day_Columns("(case when ifnull(w.d{0},'0')='1' then 1 else 0 end)", "+")
            ' The query reads person_work alone, so only staff with a row for the period appear.
            ' Each of the two sums is inserted twice in the text, once inside DDD and once as its
            ' own column.
            _cmd = " select w.vcode as VCode, (" & Only & ")+(" & Normal & ") as DDD, " & Only & " as Count_Work_Only, " & Normal & " as Count_Work_Normal" & _
                   " from person_work w where w.branchcode=? and w.period=? order by w.vcode"
            Set_Parameters(xBranchCode, xPeriod)
            Fill_DataSet(dsData, "PersonWork_Count")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Person_Work_Count", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' PersonWork_Only_Count: per staff member of the period (yyyy-MM), count_dd the days marked
    ''' '2'.
    ''' </summary>
    Friend Function Select_Person_Work_Only_Count(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xPeriod As String) As Boolean
        Try
            ' Same '2'-prefix test as Count_Work_Only, returned on its own as count_dd for each
            ' staff member with a row in the period.
            _cmd = " select w.vcode, " & Day_Columns("(case when ifnull(w.d{0},'0') like '2%' then 1 else 0 end)", "+") & " as count_dd" & _
                   " from person_work w where w.branchcode=? and w.period=? order by w.vcode"
            Set_Parameters(xBranchCode, xPeriod)
            Fill_DataSet(dsData, "PersonWork_Only_Count")
            _result = True
        Catch ex As Exception
            _result = False
            MessageBox.Show(ex.Message, "Select_Person_Work_Only_Count", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' The VCode of the staff member in the given position on the van, or "".
    ''' </summary>
    Friend Function Get_VCode(ByVal xPosition As String, ByVal xVanNo As String) As String
        Dim VCode As String = ""
        Try
            ' If several staff hold the position on the van, ORDER BY with LIMIT 1 picks the
            ' lowest vcode. No match or an error gives "".
            _cmd = " select vcode from person_master where position=? and vanno=? order by vcode limit 1"
            Set_Parameters(xPosition, xVanNo)
            VCode = Execute_Scalar_String()
        Catch ex As Exception
            VCode = ""
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return VCode
    End Function

#End Region

End Class
