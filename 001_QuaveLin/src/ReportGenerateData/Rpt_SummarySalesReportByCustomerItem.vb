Imports System.Data.OleDb
Imports System.Data
Imports System.Configuration.ConfigurationManager

Namespace ReportGenerateData
Partial Class Rpt_SummarySalesReportByCustomerItem
    Inherits Database
    ''' <summary>
    ''' SQL wraps sSqlCmdText, which is not declared in this class and so comes from Database. Every
    ''' query method first assigns it with = to drop the previous text, then appends with &amp;=.
    ''' Fill_DataTable takes no query argument, so the text must be complete in SQL before that
    ''' call.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing is set up here; the parameterless Database constructor still runs implicitly before
    ''' this empty body.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Returns the trip groups whose GroupCode and BranchCode fall in caller-built lists. Both
    ''' arguments go inside IN ( ... ) without quoting, so each must already be a comma-separated
    ''' list of quoted literals such as 'G1','G2'. An empty string produces IN (), the query fails
    ''' and the table comes back empty.
    ''' </summary>
    Public Function GetSelectedTripGroup(ByVal inBranchCode As String, ByVal inTripGroup As String)
        ' dt is created before the Try so it is still in scope for the Return after the Catch,
        ' even when the query fails.
        Dim dt As New DataTable
        Try

            SQL = "select * from tripgroup where GroupCode IN (" & inTripGroup & ") and BranchCode IN (" & inBranchCode & ")"
            SQL &= " order by BranchCode,GroupCode"

            ' When anything in the Try throws, the message box shows the error and dt is returned
            ' as it stands, normally with no rows. Callers get an empty table rather than an
            ' exception, and every method in this class follows this pattern.
            Fill_DataTable(dt, "Tripgroup")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSelectedTripGroup")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Lists the customers of one trip group that have no salesplan visit for that group between
    ''' the two dates. The NOT IN subquery gathers the distinct customer numbers visited in the
    ''' window, so a customer is listed only if none of their visits for this group falls within
    ''' iFromDate to iToDate inclusive.
    ''' </summary>
    Public Function GetSelectedCustomer_Not_Visited(ByVal iBranchCode As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iTripGroup As String)
        Dim dt As New DataTable
        Try

            SQL = "select c.*"
            SQL &= ",a.AmphurDesc,p.ProvDesc"
            ' Amphur is joined on both AmphurCode and ProvCode, so an amphur row with the same
            ' code under another province is not picked up. Province is reached through the amphur
            ' row, so a customer with no matching amphur also gets a null ProvDesc.
            SQL &= " from customer c left join Amphur a on c.AmphurCode = a.AmphurCode and c.ProvCode = a.ProvCode "
            SQL &= " left join Province p on a.ProvCode = p.ProvCode"
            SQL &= " where c.GroupCode = " & CSQ(iTripGroup)
            SQL &= " and Not c.CustNo IN "
            ' Dates are compared as text, so the inclusive range holds only when both strings use
            ' the stored VisitDate layout, with fixed-width parts and the largest unit first.
            SQL &= "(SELECT distinct(custno) FROM salesplan where GroupCode = " & CSQ(iTripGroup) & " and VisitDate >= " & CSQ(iFromDate) & " and VisitDate <=" & CSQ(iToDate) & ")"
            SQL &= " order by c.CustNo"

            Fill_DataTable(dt, "NonVisited")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSelectedCustomer_Not_Visited")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Returns the distinct salesman numbers that have, within the dates, at least one document
    ''' carrying one of the listed items. iSales and iItemCode are inserted raw inside IN ( ... ),
    ''' so the caller must pre-quote them, for example 'S01','S02'.
    ''' </summary>
    Public Function GetSalesInTransaction(ByVal iSales As String, ByVal iFromDate As String, ByVal iToDate As String _
                                          , ByVal iItemCode As String, ByVal iStatus_CN As Boolean, ByVal iApproved As Boolean)
        Dim dt As New DataTable
        Try

            SQL = " select distinct(th.salesno) from transac_header th inner join transac_detail td "
            SQL &= " on th.docno = td.docno and th.transactype = td.transactype "
            SQL &= " where salesno in (" & iSales & ")"

            SQL &= " AND (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") "

            ' iStatus_CN widens the document types from '3' alone to '3' and '4'. The same switch
            ' recurs throughout this class and decides whether type-'4' documents are read at all.
            If iStatus_CN Then
                SQL &= " AND th.TransacType IN ('3','4') "
            Else
                SQL &= " AND th.TransacType IN ('3') "
            End If

            ' iApproved chooses between two document populations: approved documents still at
            ' DocStatus 'N', or documents at DocStatus 'P'. The two conditions exclude each other,
            ' so one call sees one population or the other, never both.
            If iApproved Then
                SQL &= " AND th.Approved=1 AND th.DocStatus='N' "
            Else
                SQL &= " AND th.DocStatus='P' "
            End If

            ' The item filter is on the detail alias, so a header qualifies only through a
            ' matching line. DISTINCT collapses the repeated salesman numbers that the
            ' header-to-line join produces.
            SQL &= " and td.itemcode in (" & iItemCode & ")"
            SQL &= " order by th.salesno "

            Fill_DataTable(dt, "GetSalesInTransaction")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesInTransaction")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Builds a visit-and-order log for the given salesmen by stacking four selects with identical
    ''' column lists, each tagged with a customertype code. '11' is registered customers with a
    ''' type-'3' document, '01' is type-'3' documents linked to a custonetime row, '00' is
    ''' custonetime visits with a reason, and '10' is registered-customer visits with a reason.
    ''' </summary>
    Public Function GetSalesInTransaction_IN_Customer(ByVal iSales As String, ByVal iFromDate As String, ByVal iToDate As String)
        Dim dt As New DataTable
        Try

            ' iSales sits between the quotes of ('...'), so a single code works as is, and several
            ' must be joined with ',' (S01','S02 becomes ('S01','S02')). datetime_sortting strips
            ' '/' and ':' and joins the two parts with '|', giving one text key that orders
            ' documents and visits together by date, then time.
            SQL = " select '11' as customertype, 'Old Customer taking order' as customertypedesc, h.salesno, h.custno, c.CustName as CustName, h.transactype, h.docno, h.docdate, h.doctime, c.Addr1, c.Addr2, c.tumbol, c.AmphurCode, c.ProvCode, c.postcode, CONVERT(c.onetime,SIGNED)  as NewCustomer, concat(REPLACE(docdate,'/','') , '|' , REPLACE(doctime,':','')) as datetime_sortting, '' as reasondesc from transac_header h inner join customer c on h.custno = c.custno where TransacType = '3' and c.onetime = 0  and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "
            ' UNION rather than UNION ALL, so identical rows from two branches collapse to one.
            ' The literal customertype and description columns keep rows from different branches
            ' distinct.
            SQL &= " union "
            ' ifnull(oc.ToCustomer,0) <> 1 treats a null ToCustomer as 0, so those one-time
            ' records stay in. Only records with ToCustomer = 1 are dropped from this branch.
            SQL &= " select '01' as customertype, 'New Customer taking order' as customertypedesc, h.salesno, h.custno, oc.CustName as CustName, h.transactype, h.docno, h.docdate, h.doctime, oc.Addr1, oc.Addr2, oc.tumbol, oc.AmphurCode, oc.ProvCode, oc.postcode, CONVERT(1,SIGNED)  as NewCustomer, concat(REPLACE(docdate,'/','') , '|' , REPLACE(doctime,':','')) as datetime_sortting, '' as reasondesc from transac_header h inner join custonetime oc on h.docno = oc.docno where TransacType = '3' and ifnull(oc.ToCustomer,0) <> 1  and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "
            SQL &= " union "
            ' A visit without an order is recognised only by a non-empty reasondesc, so a
            ' salesplan row with an empty reason appears in neither '00' nor '10'. These branches
            ' return empty transactype and docno and use the visit date and time in place of the
            ' document's.
            SQL &= " select '00' as customertype, 'New Customer not order' as customertypedesc, h.salesno, h.custno, oc.CustName as CustName, '' as transactype, '' as docno, h.visitdate as  docdate, h.visittime as doctime, oc.Addr1, oc.Addr2, oc.tumbol, oc.AmphurCode, oc.ProvCode, oc.postcode, 1 as NewCustomer, concat(REPLACE(visitdate,'/','') , '|' , REPLACE(visittime,':','')) as datetime_sortting, h.reasondesc from custonetime oc inner join salesplan h on oc.docno = h.custonetime_docno where h.reasondesc <> ''  and h.salesno in ('" & iSales & "') and h.visitdate >= '" & iFromDate & "' and h.visitdate <= '" & iToDate & "' "
            SQL &= " union "
            ' c.onetime = 0 keeps only registered customers. NewCustomer here and in '11' comes
            ' from CONVERT(c.onetime,SIGNED), so it is 0 in both branches, while '01' and '00' set
            ' it to 1 directly.
            SQL &= " select '10' as customertype, 'Old Customer not order' as customertypedesc, h.salesno, h.custno, c.CustName as CustName, '' as transactype, '' as docno, h.visitdate as docdate, h.visittime as doctime, c.Addr1, c.Addr2, c.tumbol, c.AmphurCode, c.ProvCode, c.postcode, CONVERT(c.onetime,SIGNED)  as NewCustomer, concat(REPLACE(visitdate,'/','') , '|' , REPLACE(visittime,':','')) as datetime_sortting, h.reasondesc as reasondesc from salesplan h inner join customer c on h.custno = c.custno where h.reasondesc <> '' and c.onetime = 0  and h.salesno in ('" & iSales & "') and h.visitdate >= '" & iFromDate & "' and h.visitdate <= '" & iToDate & "' "
            SQL &= " order by datetime_sortting asc "

            Fill_DataTable(dt, "GetSalesInTransaction")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesInTransaction_IN_Customer")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Same log as the overload above, but the document types come from iTransacType. It is pasted
    ''' raw into IN ( ... ) and must be pre-quoted, for example '3','4'. A fifth branch also reports
    ''' one-time customers stored in the customer table itself.
    ''' </summary>
    Public Function GetSalesInTransaction_IN_Customer(ByVal iSales As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iTransacType As String)
        Dim dt As New DataTable
        Try

            SQL = " select '11' as customertype, 'Old Customer taking order' as customertypedesc, h.salesno, h.custno, c.CustName as CustName, h.transactype, h.docno, h.docdate, h.doctime, c.Addr1, c.Addr2, c.tumbol, c.AmphurCode, c.ProvCode, c.postcode, CONVERT(c.onetime,SIGNED)  as NewCustomer, concat(REPLACE(docdate,'/','') , '|' , REPLACE(doctime,':','')) as datetime_sortting, '' as reasondesc from transac_header h inner join customer c on h.custno = c.custno where TransacType in (" & iTransacType & ") and c.onetime = 0  and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "
            SQL &= " union "
            SQL &= " select '01' as customertype, 'New Customer taking order' as customertypedesc, h.salesno, h.custno, oc.CustName as CustName, h.transactype, h.docno, h.docdate, h.doctime, oc.Addr1, oc.Addr2, oc.tumbol, oc.AmphurCode, oc.ProvCode, oc.postcode, CONVERT(1,SIGNED)  as NewCustomer, concat(REPLACE(docdate,'/','') , '|' , REPLACE(doctime,':','')) as datetime_sortting, '' as reasondesc from transac_header h inner join custonetime oc on h.docno = oc.docno where TransacType in (" & iTransacType & ") and ifnull(oc.ToCustomer,0) <> 1  and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "
            SQL &= " union "
            ' Covers customer rows with onetime = 1 whose document has no custonetime row, so
            ' these documents are not reported twice alongside the custonetime-based '01' branch.
            ' The branch still carries customertype '01' and takes NewCustomer from c.onetime,
            ' which is 1 here.
            SQL &= " select '01' as customertype, 'New Customer taking order' as customertypedesc, h.salesno, h.custno, c.CustName as CustName, h.transactype, h.docno, h.docdate, h.doctime, c.Addr1, c.Addr2, c.tumbol, c.AmphurCode, c.ProvCode, c.postcode, CONVERT(c.onetime,SIGNED)  as NewCustomer, concat(REPLACE(docdate,'/','') , '|' , REPLACE(doctime,':','')) as datetime_sortting, '' as reasondesc from transac_header h inner join customer c on h.custno = c.custno where TransacType in (" & iTransacType & ") and c.onetime = 1  and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') and h.docno not in (select docno from custonetime) "
            SQL &= " union "
            SQL &= " select '00' as customertype, 'New Customer not order' as customertypedesc, h.salesno, h.custno, oc.CustName as CustName, '' as transactype, '' as docno, h.visitdate as  docdate, h.visittime as doctime, oc.Addr1, oc.Addr2, oc.tumbol, oc.AmphurCode, oc.ProvCode, oc.postcode, 1 as NewCustomer, concat(REPLACE(visitdate,'/','') , '|' , REPLACE(visittime,':','')) as datetime_sortting, h.reasondesc from custonetime oc inner join salesplan h on oc.docno = h.custonetime_docno where h.reasondesc <> ''  and h.salesno in ('" & iSales & "') and h.visitdate >= '" & iFromDate & "' and h.visitdate <= '" & iToDate & "' "
            SQL &= " union "
            SQL &= " select '10' as customertype, 'Old Customer not order' as customertypedesc, h.salesno, h.custno, c.CustName as CustName, '' as transactype, '' as docno, h.visitdate as docdate, h.visittime as doctime, c.Addr1, c.Addr2, c.tumbol, c.AmphurCode, c.ProvCode, c.postcode, CONVERT(c.onetime,SIGNED)  as NewCustomer, concat(REPLACE(visitdate,'/','') , '|' , REPLACE(visittime,':','')) as datetime_sortting, h.reasondesc as reasondesc from salesplan h inner join customer c on h.custno = c.custno where h.reasondesc <> '' and c.onetime = 0  and h.salesno in ('" & iSales & "') and h.visitdate >= '" & iFromDate & "' and h.visitdate <= '" & iToDate & "' "
            ' transactype breaks ties between equal timestamps. The no-order branches carry an
            ' empty transactype, so they sort ahead of a document with the same key.
            SQL &= " order by datetime_sortting asc, transactype "

            Fill_DataTable(dt, "GetSalesInTransaction")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesInTransaction_IN_Customer")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Per-item totals of type-'3' documents for the given salesmen and dates. Order and free
    ''' quantities come from correlated subqueries split on IsFree 0 and 1, which repeat the
    ''' salesman, date and status filters. Amount is computed in the outer grouped query.
    ''' </summary>
    Public Function GetTransac_SumDetail_72K(iSales As String, iFromDate As String, iToDate As String) As DataTable
        Dim dt As New DataTable
        Try
            SQL = " select d.itemcode, i.itemdesc "
            ' The subquery matches the outer row's TransacType and ItemCode, and the outer WHERE
            ' admits only type '3', so only type-'3' lines are summed. A subquery with no matching
            ' line yields null, not 0.
            SQL &= " , (select sum(Qty) from transac_detail d1 inner join transac_header h1 on h1.docno = d1.docno and h1.transactype = d1.transactype where d1.TransacType = d.TransacType and d1.ItemCode = d.ItemCode and d1.IsFree = 0  and h1.salesno in ('" & iSales & "') and h1.docdate >= '" & iFromDate & "' and h1.docdate <= '" & iToDate & "' and not h1.DocStatus in ('N','C')) as OrderQty "
            SQL &= " , (select sum(Qty) from transac_detail d1 inner join transac_header h1 on h1.docno = d1.docno and h1.transactype = d1.transactype where d1.TransacType = d.TransacType and d1.ItemCode = d.ItemCode and d1.IsFree = 1  and h1.salesno in ('" & iSales & "') and h1.docdate >= '" & iFromDate & "' and h1.docdate <= '" & iToDate & "' and not h1.DocStatus in ('N','C')) as FreeQty "
            ' Each column is summed over the item group before subtracting. For example, amounts
            ' 100 and 50, ItemDisc 10 and 0, and AvgGroupDisc 5 and 5 give 150 - 10 - 10 = 130. If
            ' a column is null on every row of the group, its sum and therefore Amount are null.
            SQL &= " , (sum(d.Amount) -  sum(d.ItemDisc) - sum(d.AvgGroupDisc)) as Amount "
            SQL &= " from transac_header h inner join transac_detail d on h.docno = d.docno and h.transactype = d.transactype "
            SQL &= " inner join item i on d.itemcode = i.itemcode "
            SQL &= " where h.TransacType = '3'  and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "
            SQL &= " group by d.itemCode "
            Fill_DataTable(dt, "SumDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_SumDetail_72L")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Overload taking a type list. Types '3' and '4' both add with a plus sign, so a 90 sale and a
    ''' 30 return of the same item give Amount 120. GetTransac_SumDetail_Total_72K is the signed
    ''' counterpart and would give 60.
    ''' </summary>
    Public Function GetTransac_SumDetail_72K(iSales As String, iFromDate As String, iToDate As String, iTransacType As String) As DataTable
        Dim dt As New DataTable
        Try
            SQL = " select d.itemcode, i.itemdesc  "
            ' Each line's amount is reduced by four discounts, with ifnull turning a missing
            ' discount into 0: 100 - 5 - 3 - 0 - 2 = 90. Lines of any other type fall through the
            ' case to null, and sum ignores them.
            SQL &= ", sum(case when (d.transactype='3') then (d.amount-ifnull(d.itemdisc,0)-ifnull(d.avggroupdisc,0)-ifnull(d.freeitemdisc,0)-ifnull(d.freeavggroupdisc,0)) when (d.transactype='4') then (d.amount-ifnull(d.itemdisc,0)-ifnull(d.avggroupdisc,0)-ifnull(d.freeitemdisc,0)-ifnull(d.freeavggroupdisc,0)) end) as Amount "
            ' Free goods are recognised by a zero line amount, not by IsFree. A line with a
            ' non-null amount lands in exactly one of Qty (amount not 0) or FreeQty (amount 0).
            SQL &= ", sum(case when (d.transactype='3' and d.amount <> 0) then d.qty when (d.transactype='4' and d.amount <> 0) then d.qty end) as Qty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then d.qty when (d.transactype='4' and d.amount = 0) then d.qty end) as FreeQty "
            SQL &= "from transac_header h inner join transac_detail d on h.docno = d.docno and h.transactype = d.transactype "
            SQL &= " inner join item i on d.itemcode = i.itemcode "
            ' iTransacType and the salesman filter follow different quoting rules. The type list
            ' is raw inside IN ( ... ), while iSales sits inside ('...').
            SQL &= " where h.TransacType in (" & iTransacType & ") and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "
            SQL &= " group by d.itemCode "
            Fill_DataTable(dt, "SumDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_SumDetail_72L")
        End Try
        Return dt
    End Function

    Public Function GetTransac_SumDetail_Total_72K(iSales As String, iFromDate As String, iToDate As String, iTransacType As String) As DataTable
        Dim dt As New DataTable
        Try
            SQL = " select d.itemcode, i.itemdesc "
            ' Type-'4' lines are negated, so a sale line netting 90 and a return line netting 30
            ' sum to 60. itemdisc and avggroupdisc are subtracted without ifnull, so a null in
            ' either makes that line's term null and sum skips the whole line.
            SQL &= ", sum(case when (d.transactype='3') then (d.amount-d.itemdisc-d.avggroupdisc-ifnull(d.freeitemdisc,0)-ifnull(d.freeavggroupdisc,0)) when (d.transactype='4') then -(d.amount-d.itemdisc-d.avggroupdisc-ifnull(d.freeitemdisc,0)-ifnull(d.freeavggroupdisc,0)) end) as Amount "
            SQL &= ", sum(case when (d.transactype='3' and d.amount <> 0) then d.qty  when (d.transactype='4' and d.amount <> 0) then -d.qty end) as Qty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then d.qty when (d.transactype='4' and d.amount = 0) then -d.qty end) as FreeQty "
            ' FreeAmount values the free lines at price times qty divided by unitfactor, negated
            ' for type '4'. For example, price 120, qty 24 and unitfactor 12 give 120 * 2 = 240.
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then (d.price * (d.qty / d.unitfactor)) when (d.transactype='4' and d.amount = 0) then -(d.price * (d.qty / d.unitfactor)) end) as FreeAmount "
            SQL &= "from transac_header h inner join transac_detail d on h.docno = d.docno and h.transactype = d.transactype "
            SQL &= " inner join item i on d.itemcode = i.itemcode "
            SQL &= " where h.TransacType in (" & iTransacType & ") and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "
            SQL &= " group by d.itemCode "
            Fill_DataTable(dt, "SumDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_SumDetail_72L")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Per-customer rows grouped by document date and item. The outer query only supplies the
    ''' DocDate and ItemCode keys. The order figures, and the return figures when iStatus_CN is set,
    ''' come from correlated subqueries that re-select that customer's DocStatus 'P' lines for the
    ''' same date and item.
    ''' </summary>
    Public Function GetTransac_Detail_72L(ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iStatus_CN As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            SQL = " select h.SalesNo, h.DocDate, h.TransacType, d.ItemCode,i.ItemDesc "

            '---หาจำนวนออเดอร์จาก  docno + transactype + Itemcode
            SQL &= " , (select sum(d1.Amount) - sum(d1.ItemDisc) - sum(d1.AvgGroupDisc) - sum(d1.FreeItemDisc) - sum(d1.FreeAvgGroupDisc) from transac_detail d1 inner join transac_header h1 on d1.DocNo = h1.DocNo and d1.TransacType = h1.TransacType where d1.TransacType = '3' and d1.ItemCode = d.ItemCode and h1.custno = '" & iCustNo & "' and h1.DocDate = h.DocDate and h1.DocStatus = 'P') as OrderAmount "
            ' OrderAmount subtracts five separately summed discount totals. If any one of them is
            ' null on every matching line, OrderAmount is null for that date and item.
            SQL &= " , (select sum(Qty) from transac_detail d1 inner join transac_header h1 on d1.DocNo = h1.DocNo and d1.TransacType = h1.TransacType where d1.TransacType = '3' and d1.IsFree = 0 and d1.ItemCode = d.ItemCode and h1.custno = '" & iCustNo & "' and h1.DocDate = h.DocDate and h1.DocStatus = 'P') as OrderQty "
            SQL &= " , (select sum(Qty) from transac_detail d1 inner join transac_header h1 on d1.DocNo = h1.DocNo and d1.TransacType = h1.TransacType where d1.TransacType = '3' and d1.IsFree = 1 and d1.ItemCode = d.ItemCode and h1.custno = '" & iCustNo & "' and h1.DocDate = h.DocDate and h1.DocStatus = 'P') as OrderFreeQty "

            '---หาจำนวนคืนจาก  docno + transactype + Itemcode
            If iStatus_CN Then
                ' The three return columns exist only when iStatus_CN is true, so the shape of the
                ' returned table depends on the flag. Report code must not read ReturnAmount,
                ' ReturnQty or ReturnFreeQty when the flag is off.
                SQL &= " , (select sum(d1.Amount) - sum(d1.ItemDisc) - sum(d1.AvgGroupDisc) - sum(d1.FreeItemDisc) - sum(d1.FreeAvgGroupDisc) from transac_detail d1 inner join transac_header h1 on d1.DocNo = h1.DocNo and d1.TransacType = h1.TransacType where d1.TransacType = '4' and d1.ItemCode = d.ItemCode and h1.custno = '" & iCustNo & "' and h1.DocDate = h.DocDate and h1.DocStatus = 'P') as ReturnAmount "
                SQL &= " , (select sum(Qty) from transac_detail d1 inner join transac_header h1 on d1.DocNo = h1.DocNo and d1.TransacType = h1.TransacType where d1.TransacType = '4' and d1.IsFree = 0 and d1.ItemCode = d.ItemCode and h1.custno = '" & iCustNo & "' and h1.DocDate = h.DocDate and h1.DocStatus = 'P') as ReturnQty "
                ' This fragment ends without a trailing space; the FROM fragment that follows
                ' starts with one, which keeps the alias and the keyword apart.
                SQL &= " , (select sum(Qty) from transac_detail d1 inner join transac_header h1 on d1.DocNo = h1.DocNo and d1.TransacType = h1.TransacType where d1.TransacType = '4' and d1.IsFree = 1 and d1.ItemCode = d.ItemCode and h1.custno = '" & iCustNo & "' and h1.DocDate = h.DocDate and h1.DocStatus = 'P') as ReturnFreeQty"
            End If

            SQL &= " from transac_detail d "
            SQL &= " inner join transac_header h on d.DocNo = h.DocNo and d.TransacType = h.TransacType"
            SQL &= " inner join Item i on d.ItemCode = i.ItemCode "
            ' The outer query repeats the customer and status filters, so a date-and-item row
            ' appears only when at least one qualifying line exists. A date with only type-'4'
            ' lines still yields a row when iStatus_CN is set, with null order columns.
            SQL &= " where h.custno = '" & iCustNo & "' and h.docstatus = 'P'"

            If iStatus_CN Then
                SQL &= " and d.TransacType in ('3','4')"
            Else
                SQL &= " and d.TransacType in ('3')"
            End If

            SQL &= " and h.DocDate >= '" & iFromDate & "' and h.DocDate <= '" & iToDate & "'"
            SQL &= " group by h.DocDate, d.ItemCode "
            SQL &= " order by h.DocDate, d.ItemCode"

            Fill_DataTable(dt, "SumDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_Detail_72M")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Same keys as GetTransac_Detail_72L but computed in one pass, with type '4' negated. A day
    ''' with a 90 sale and a 30 return of one item yields Amount 60 instead of separate order and
    ''' return columns. The column set stays the same whatever iStatus_CN is.
    ''' </summary>
    Public Function Get_Detail_72L(ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iStatus_CN As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            SQL = " select h.SalesNo, h.DocDate, h.TransacType, d.ItemCode,i.ItemDesc "
            ' There is no ifnull here, so a null discount field drops that line from Amount while
            ' its quantity is still counted in Qty or FreeQty.
            SQL &= ", sum(case when (d.transactype='3') then (d.amount-d.itemdisc-d.avggroupdisc-d.freeitemdisc-d.freeavggroupdisc) when (d.transactype='4') then -(d.amount-d.itemdisc-d.avggroupdisc-d.freeitemdisc-d.freeavggroupdisc) end) as Amount "
            SQL &= ", sum(case when (d.transactype='3' and d.amount <> 0) then d.qty when (d.transactype='4' and d.amount <> 0) then -d.qty end) as Qty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then d.qty when (d.transactype='4' and d.amount = 0) then -d.qty end) as FreeQty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then (d.price * (d.qty / d.unitfactor)) when (d.transactype='4' and d.amount = 0) then -(d.price * (d.qty / d.unitfactor)) end) as FreeAmount "
            SQL &= "from transac_detail d"
            SQL &= " inner join transac_header h on d.DocNo = h.DocNo and d.TransacType = h.TransacType"
            SQL &= " inner join Item i on d.ItemCode = i.ItemCode"
            SQL &= " where h.custno = " & CSQ(iCustNo) & " and h.docstatus = 'P'"
            If iStatus_CN Then
                SQL &= " and d.TransacType in ('3','4')"
            Else
                SQL &= " and d.TransacType in ('3')"
            End If
            SQL &= " and h.DocDate >= '" & iFromDate & "' and h.DocDate <= '" & iToDate & "' group by h.DocDate, d.ItemCode order by h.DocDate, d.ItemCode"

            Fill_DataTable(dt, "SumDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Detail_72M")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Per-salesman, per-item totals, signed as in Get_Detail_72L, limited to customers of one
    ''' province and optionally one amphur. iSalesNo is a pre-quoted list for IN ( ... ). iProvCode
    ''' and iAmphurCode are single codes, and an empty iAmphurCode means every amphur of the
    ''' province.
    ''' </summary>
    Public Function GetSummary_72L_GroupBy_Province(ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iStatus_CN As Boolean, ByVal iProvCode As String, ByVal iAmphurCode As String) As DataTable
        Dim dt As New DataTable
        Try
            ' The literal "unknown" is replaced by an empty string before the filter is built, so
            ' the word itself is never matched. A Nothing iProvCode makes Equals throw, and the
            ' call ends in the message box with an empty table.
            If iProvCode.Equals("unknown") Then
                iProvCode = ""
            End If
            SQL = " select h.SalesNo, d.ItemCode,i.ItemDesc "
            SQL &= ", sum(case when (d.transactype='3') then (d.amount-d.itemdisc-d.avggroupdisc-d.freeitemdisc-d.freeavggroupdisc) when (d.transactype='4') then -(d.amount-d.itemdisc-d.avggroupdisc-d.freeitemdisc-d.freeavggroupdisc) end) as Amount "
            SQL &= ", sum(case when (d.transactype='3' and d.amount <> 0) then d.qty when (d.transactype='4' and d.amount <> 0) then -d.qty end) as Qty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then d.qty when (d.transactype='4' and d.amount = 0) then -d.qty end) as FreeQty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then (d.price * (d.qty / d.unitfactor)) when (d.transactype='4' and d.amount = 0) then -(d.price * (d.qty / d.unitfactor)) end) as FreeAmount "
            SQL &= "from transac_detail d " 'transac_detail
            SQL &= " inner join transac_header h on d.DocNo = h.DocNo and d.TransacType = h.TransacType"
            SQL &= " inner join Item i on d.ItemCode = i.ItemCode"
            SQL &= " inner join customer c on h.custno = c.custno"
            SQL &= " left Join province p on c.provcode=p.provcode"
            SQL &= " left Join amphur a on c.amphurcode=a.amphurcode and c.provcode=a.provcode"
            SQL &= " where h.salesno in (" & iSalesNo & ") and c.provcode = " & CSQ(iProvCode)
            ' An empty iAmphurCode skips the amphur filter. A Nothing value would throw at .Length
            ' and end in the message box.
            If iAmphurCode.Length > 0 Then
                SQL &= " and c.amphurcode = " & CSQ(iAmphurCode)
            End If
            If iStatus_CN Then
                SQL &= " And d.TransacType in ('3','4')"
            Else
                SQL &= " and d.TransacType in ('3')"
            End If
            ' Status is fixed at 'P' here, and the dates are inclusive text comparisons like
            ' everywhere else in this class.
            SQL &= " and h.DocDate >= '" & iFromDate & "' and h.DocDate <= '" & iToDate & "' and h.DocStatus in ('P')"
            SQL &= " group by h.SalesNo, d.ItemCode order by h.SalesNo, d.ItemCode"

            Fill_DataTable(dt, "SumDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSummary_72M_GroupBy_Province")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Same query as GetSummary_72L_GroupBy_Province, except that "unknown" is also mapped for
    ''' iAmphurCode and the amphur filter is always applied. An empty amphur code therefore still
    ''' filters instead of widening to the whole province.
    ''' </summary>
    Public Function GetSummary_72L_GroupBy_Province_Amphur(ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iStatus_CN As Boolean, ByVal iProvCode As String, ByVal iAmphurCode As String) As DataTable
        Dim dt As New DataTable
        Try
            If iProvCode.Equals("unknown") Then
                iProvCode = ""
            End If
            If iAmphurCode.Equals("unknown") Then
                iAmphurCode = ""
            End If
            SQL = " select h.SalesNo, d.ItemCode,i.ItemDesc "
            SQL &= ", sum(case when (d.transactype='3') then (d.amount-d.itemdisc-d.avggroupdisc-d.freeitemdisc-d.freeavggroupdisc) when (d.transactype='4') then -(d.amount-d.itemdisc-d.avggroupdisc-d.freeitemdisc-d.freeavggroupdisc) end) as Amount "
            SQL &= ", sum(case when (d.transactype='3' and d.amount <> 0) then d.qty when (d.transactype='4' and d.amount <> 0) then -d.qty end) as Qty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then d.qty when (d.transactype='4' and d.amount = 0) then -d.qty end) as FreeQty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then (d.price * (d.qty / d.unitfactor)) when (d.transactype='4' and d.amount = 0) then -(d.price * (d.qty / d.unitfactor)) end) as FreeAmount "
            SQL &= "from transac_detail d " 'transac_detail
            SQL &= " inner join transac_header h on d.DocNo = h.DocNo and d.TransacType = h.TransacType"
            SQL &= " inner join Item i on d.ItemCode = i.ItemCode"
            SQL &= " inner join customer c on h.custno = c.custno"
            SQL &= " left Join province p on c.provcode=p.provcode"
            SQL &= " left Join amphur a on c.amphurcode=a.amphurcode and c.provcode=a.provcode"
            SQL &= " where h.salesno in (" & iSalesNo & ") and c.provcode = " & CSQ(iProvCode) & " And c.amphurcode = " & CSQ(iAmphurCode)
            If iStatus_CN Then
                SQL &= " And d.TransacType in ('3','4')"
            Else
                SQL &= " and d.TransacType in ('3')"
            End If
            SQL &= " and h.DocDate >= '" & iFromDate & "' and h.DocDate <= '" & iToDate & "' and h.DocStatus in ('P')"
            SQL &= " group by h.SalesNo, d.ItemCode order by h.SalesNo, d.ItemCode"

            Fill_DataTable(dt, "SumDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSummary_72M_GroupBy_Province_Amphur")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Header-level counterpart of GetSummary_72L_GroupBy_Province. It returns one row of signed
    ''' totals over all qualifying documents, with type '4' negated: a 1000 invoice and a 200 return
    ''' give sumNetTotal 800. With no matching documents, that single row holds nulls.
    ''' </summary>
    Public Function GetSummaryTotal_72L_GroupBy_Province(ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iStatus_CN As Boolean, ByVal iProvCode As String, ByVal iAmphurCode As String)
        Dim dt As New DataTable
        Try
            If iProvCode.Equals("unknown") Then
                iProvCode = ""
            End If
            If iAmphurCode.Equals("unknown") Then
                iAmphurCode = ""
            End If
            SQL = " select sum(case h.transactype when '3' then TotalBeforeDisc when '4' then -TotalBeforeDisc end) as sumTotalBeforeDisc "
            ' Bill discount is the sum of five header discount fields per document. A null in any
            ' of them makes that document's term null, so it is left out of sumBillDisc while
            ' still counting in the other two totals.
            SQL &= ", sum(case h.transactype when '3' then (CustDisc + ShopTypeDisc + DiscPerAmt + DiscBaht + DiscComboSet) when '4' then -(CustDisc + ShopTypeDisc + DiscPerAmt + DiscBaht + DiscComboSet) end) as sumBillDisc "
            SQL &= ", sum(case h.transactype when '3' then NetTotal when '4' then -NetTotal end) as sumNetTotal "
            SQL &= "from Transac_header h"
            SQL &= " inner join customer c on h.custno = c.custno"
            SQL &= " left Join province p on c.provcode=p.provcode"
            SQL &= " left Join amphur a on c.amphurcode=a.amphurcode and c.provcode=a.provcode"
            SQL &= " where h.salesno in (" & iSalesNo & ") and c.provcode = " & CSQ(iProvCode)
            If iAmphurCode.Length > 0 Then
                SQL &= " and c.AmphurCode = " & CSQ(iAmphurCode)
            End If
            If iStatus_CN Then
                SQL &= " and h.transactype in ('3','4')"
            Else
                SQL &= " and h.transactype in ('3')"
            End If
            SQL &= " and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and h.docstatus in ('P')"

            Fill_DataTable(dt, "SumHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSummaryTotal_72M_GroupBy_Province")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Line totals of one document, grouped by item. Both types keep a plus sign because a call
    ''' reads only one type. ifnull treats missing discounts as 0, free lines are those with amount
    ''' 0, and lines whose ItemCode has no Item row are dropped by the inner join.
    ''' </summary>
    Public Function GetTransac_Detail_72K(ByVal byDocNo As String, ByVal byTransacType As String) As DataTable
        Dim dt As New DataTable
        Try
            SQL = " select d.ItemCode,i.ItemDesc  "
            SQL &= ", sum(case when (d.transactype='3') then (d.amount-ifnull(d.itemdisc,0)-ifnull(d.avggroupdisc,0)-ifnull(d.freeitemdisc,0)-ifnull(d.freeavggroupdisc,0)) when (d.transactype='4') then (d.amount-ifnull(d.itemdisc,0)-ifnull(d.avggroupdisc,0)-ifnull(d.freeitemdisc,0)-ifnull(d.freeavggroupdisc,0)) end) as Amount "
            SQL &= ", sum(case when (d.transactype='3' and d.amount <> 0) then d.qty when (d.transactype='4' and d.amount <> 0) then d.qty end) as Qty "
            SQL &= ", sum(case when (d.transactype='3' and d.amount = 0) then d.qty when (d.transactype='4' and d.amount = 0) then d.qty end) as FreeQty "
            SQL &= "from transac_detail d"
            SQL &= " inner join Item i on d.ItemCode = i.ItemCode "
            SQL &= " where d.docno = " & CSQ(byDocNo) & " and d.TransacType = " & CSQ(byTransacType) & " group by d.ItemCode "
            Fill_DataTable(dt, "Detail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_Detail_72L")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Unsigned header totals of type-'3' documents for the salesmen and dates, excluding statuses
    ''' 'N' and 'C'. iSales uses the ('...') quoting, so several codes are joined with ','. With no
    ''' documents, the single aggregate row holds nulls.
    ''' </summary>
    Public Function GetTransac_SumHeader_72K(iSales As String, iFromDate As String, iToDate As String)
        Dim dt As New DataTable
        Try
            SQL = " select sum(TotalBeforeDisc) as sumTotalBeforeDisc"
            SQL &= ", sum(CustDisc + ShopTypeDisc + DiscPerAmt + DiscBaht + DiscComboSet) as sumBillDisc, sum(NetTotal) as sumNetTotal "
            SQL &= " from Transac_header h "
            SQL &= " where h.TransacType = '3' " '3 = sale invoice
            SQL &= " and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "

            Fill_DataTable(dt, "SumHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_SumHeader_72L")
        End Try
        Return dt

    End Function

    ''' <summary>
    ''' Overload with a type list. Every type adds with a plus sign, so passing '3','4' adds return
    ''' totals to sale totals; GetTransac_SumHeader_Total_72K gives the signed result.
    ''' </summary>
    Public Function GetTransac_SumHeader_72K(iSales As String, iFromDate As String, iToDate As String, iTransacType As String)
        Dim dt As New DataTable
        Try
            SQL = " select sum(TotalBeforeDisc) as sumTotalBeforeDisc"
            SQL &= ", sum(CustDisc + ShopTypeDisc + DiscPerAmt + DiscBaht + DiscComboSet) as sumBillDisc, sum(NetTotal) as sumNetTotal "
            SQL &= " from Transac_header h "
            SQL &= " where h.TransacType in (" & iTransacType & ")"
            SQL &= " And h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C') "

            Fill_DataTable(dt, "SumHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_SumHeader_72L")
        End Try
        Return dt

    End Function

    ''' <summary>
    ''' Signed version: type-'4' totals are subtracted, so NetTotal 500 for type '3' and 150 for
    ''' type '4' gives 350. Any other type in iTransacType falls through each case to null and adds
    ''' nothing.
    ''' </summary>
    Public Function GetTransac_SumHeader_Total_72K(iSales As String, iFromDate As String, iToDate As String, iTransacType As String)
        Dim dt As New DataTable
        Try
            SQL = " select sum(case h.transactype when '3' then TotalBeforeDisc when '4' then -TotalBeforeDisc end) as sumTotalBeforeDisc "
            SQL &= ", sum(case h.transactype when '3' then (CustDisc + ShopTypeDisc + DiscPerAmt + DiscBaht + DiscComboSet) when '4' then -(CustDisc + ShopTypeDisc + DiscPerAmt + DiscBaht + DiscComboSet) end) as sumBillDisc "
            SQL &= ", sum(case h.transactype when '3' then NetTotal when '4' then -NetTotal end) as sumNetTotal "
            SQL &= "from Transac_header h"
            SQL &= " where h.TransacType in (" & iTransacType & ")"
            SQL &= " and h.salesno in ('" & iSales & "') and h.docdate >= '" & iFromDate & "' and h.docdate <= '" & iToDate & "' and not h.DocStatus in ('N','C')"

            Fill_DataTable(dt, "SumHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_SumHeader_72L")
        End Try
        Return dt

    End Function

    ''' <summary>
    ''' Reads the totals of one document without aggregation. The table has a row for each header
    ''' matching DocNo and type, and none when nothing matches.
    ''' </summary>
    Public Function GetTransac_Header_72K(ByVal byDocNo As String, ByVal byTransacType As String)
        Dim dt As New DataTable
        Try
            ' BillDisc adds the same five header discount fields used by the summary queries, so
            ' per-document and summary figures reconcile. A null in any of them makes BillDisc
            ' null for that document.
            SQL = " select TotalBeforeDisc, (CustDisc + ShopTypeDisc + DiscPerAmt + DiscBaht + DiscComboSet) as BillDisc, NetTotal "
            SQL &= " from Transac_header h "
            SQL &= " where h.docno = " & CSQ(byDocNo) & " and h.TransacType = " & CSQ(byTransacType)

            Fill_DataTable(dt, "Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_Header_72L")
        End Try
        Return dt

    End Function

    ''' <summary>
    ''' Per-customer totals for one document type over the dates, counting only DocStatus 'P'. The
    ''' five discounts are added per document before summing, so a document with a null discount
    ''' drops out of BillDisc only.
    ''' </summary>
    Public Function GetTransac_Header_72L(byCustNo As String, byTransacType As String, iFromDate As String, iToDate As String)
        Dim dt As New DataTable
        Try
            SQL = " select sum(TotalBeforeDisc) as TotalBeforeDisc, sum(h.CustDisc + h.ShopTypeDisc + h.DiscPerAmt + h.DiscBaht + h.DiscComboSet) as BillDisc, sum(NetTotal) as NetTotal "
            SQL &= " from Transac_header h "
            SQL &= " where h.custno = " & CSQ(byCustNo) & " and h.TransacType = " & CSQ(byTransacType) & " and h.docstatus = 'P' and (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") "
            Fill_DataTable(dt, "Header")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransac_Header_72M")
        End Try
        Return dt

    End Function

    ''' <summary>
    ''' iShopType is a pre-quoted list for IN ( ... ). An empty string yields IN (), which fails and
    ''' ends with an empty table.
    ''' </summary>
    Public Function GetShopType_byShoptype(ByVal iShopType As String)
        Dim dt As New DataTable
        Try

            SQL = "select s.shoptypecode,s.ShopTypeName from shopType s where s.shoptypecode in (" & iShopType & ")"

            Fill_DataTable(dt, "GetCustomer_bySales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetShopType_byShoptype")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Lists the distinct customers of one salesman who, within the dates, have a qualifying
    ''' document containing a listed item. Shop type, province, amphur and customer filters are
    ''' skipped when their string is empty. iItemCode is required; iShopType and iCustNo are
    ''' pre-quoted lists, while province and amphur are single codes.
    ''' </summary>
    Public Function GetCustomer_bySales(ByVal iSales As String, ByVal iShopType As String, ByVal iProvince As String, iAmphur As String, iFromDate As String, iToDate As String _
                                        , ByVal iCustNo As String, ByVal iItemCode As String, ByVal iStatus_CN As Boolean, ByVal iApproved As Boolean) As DataTable
        Dim dt As New DataTable
        Try

            '---Select By Customer
            SQL = "select Distinct(th.custNo), c.custName, c.Addr1,c.Addr2,c.phone, th.SalesNo from transac_header th inner join Customer c on th.custNo = c.custNo "
            ' Joining detail lines repeats each header once per line. The Distinct at the start of
            ' the select brings the result back to one row per customer.
            SQL &= " inner join transac_detail td on th.docno = td.docno and th.transactype = td.transactype "
            SQL &= " where th.SalesNo = " & CSQ(iSales)

            SQL &= " AND (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") "

            If iStatus_CN Then
                SQL &= " AND th.TransacType IN ('3','4') "
            Else
                SQL &= " AND th.TransacType IN ('3') "
            End If

            If iApproved Then
                SQL &= " AND th.Approved=1 AND th.DocStatus='N' "
            Else
                SQL &= " AND th.DocStatus='P' "
            End If

            ' Unlike the optional filters below, the item list is always applied. An empty
            ' iItemCode produces IN (), the query fails, and the table comes back empty.
            SQL &= " AND td.Itemcode IN (" & iItemCode & ")"

            ' Length checks make these filters optional. A Nothing argument would throw here
            ' instead of skipping the filter.
            If iShopType.Length > 0 Then
                SQL &= " and c.ShopTypeCode IN (" & iShopType & ")"
            End If

            If iProvince.Length > 0 Then
                SQL &= " and c.ProvCode = " & CSQ(iProvince)
            End If

            If iAmphur.Length > 0 Then
                SQL &= " and c.AmphurCode = " & CSQ(iAmphur)
            End If

            If iCustNo.Length > 0 Then
                SQL &= " and c.CustNo IN (" & iCustNo & ")"
            End If

            SQL &= " ORDER BY th.CustNo"

            Fill_DataTable(dt, "GetCustomer_bySales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCustomer_bySales")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Same filters as GetCustomer_bySales, but for a single customer, returning that customer's
    ''' distinct documents and their notes. Here iCustNo is one code passed through CSQ, not a list.
    ''' </summary>
    Public Function GetInvoice_bySales(ByVal iSales As String, ByVal iShopType As String, ByVal iProvince As String, iAmphur As String, iFromDate As String, iToDate As String _
                                       , ByVal iCustNo As String, ByVal iItemCode As String, ByVal iStatus_CN As Boolean, ByVal iApproved As Boolean) As DataTable
        Dim dt As New DataTable
        Try

            '---เพิ่มเงื่อนไขใบลดหนี้ด้วย

            SQL = " select distinct th.DocNo, th.Note from transac_header th inner join Customer c on th.custNo = c.custNo "
            ' The detail join only enforces the item filter. Distinct over DocNo and Note then
            ' collapses the per-line rows back to one per document.
            SQL &= " inner join transac_detail td on th.docno = td.docno and th.transactype = td.transactype "
            SQL &= " where th.SalesNo = " & CSQ(iSales) & " AND th.CustNo = " & CSQ(iCustNo)

            SQL &= " AND (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") "

            If iStatus_CN Then
                SQL &= " AND th.TransacType IN ('3','4') "
            Else
                SQL &= " AND th.TransacType IN ('3') "
            End If

            If iApproved Then
                SQL &= " AND th.Approved=1 AND th.DocStatus='N' "
            Else
                SQL &= " AND th.DocStatus='P' "
            End If

            SQL &= " AND td.Itemcode IN (" & iItemCode & ")"

            If iShopType.Length > 0 Then
                SQL &= " and c.ShopTypeCode IN (" & iShopType & ")"
            End If

            If iProvince.Length > 0 Then
                SQL &= " and c.ProvCode = " & CSQ(iProvince)
            End If

            If iAmphur.Length > 0 Then
                SQL &= " and c.AmphurCode = " & CSQ(iAmphur)
            End If

            SQL &= " ORDER BY th.CustNo"

            Fill_DataTable(dt, "GetInvoice_bySales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetInvoice_bySales")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Customers of several salesmen with province and amphur descriptions, sorted so each province
    ''' and amphur stays contiguous. DocStatus is fixed at 'P'. The left joins keep customers whose
    ''' codes have no province or amphur row, with null descriptions.
    ''' </summary>
    Public Function GetCustomer_bySales_72L(ByVal iSales As String, ByVal iShopType As String, ByVal iProvince As String, iAmphur As String, iFromDate As String, iToDate As String _
                                        , ByVal iCustNo As String, ByVal iItemCode As String, ByVal iStatus_CN As Boolean) As DataTable
        Dim dt As New DataTable
        Try

            ' iSales is inserted raw inside IN ( ... ), so it must be a pre-quoted list.
            ' GetCustomer_bySales, by contrast, takes one salesman through CSQ.
            SQL = "select Distinct(th.custNo), c.custName " _
                  & ", c.provcode,c.amphurcode, p.provdesc,a.amphurdesc" _
                  & " from transac_header th inner join Customer c on th.custNo = c.custNo " _
                  & " left join province p on c.provcode=p.provcode " _
                  & " left join amphur a on c.amphurcode=a.amphurcode and c.provcode=a.provcode " _
                  & " inner join transac_detail td on th.docno = td.docno and th.transactype = td.transactype " _
                  & " where th.SalesNo in (" & iSales & ") AND (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") "

            If iStatus_CN Then
                SQL &= " AND th.TransacType IN ('3','4') AND th.DocStatus='P' "
            Else
                SQL &= " AND th.TransacType IN ('3') AND th.DocStatus='P' "
            End If

            SQL &= " AND td.Itemcode IN (" & iItemCode & ")"

            If iShopType.Length > 0 Then
                SQL &= " and c.ShopTypeCode IN (" & iShopType & ")"
            End If

            If iProvince.Length > 0 Then
                SQL &= " and c.ProvCode = " & CSQ(iProvince)
            End If

            If iAmphur.Length > 0 Then
                SQL &= " and c.AmphurCode = " & CSQ(iAmphur)
            End If

            If iCustNo.Length > 0 Then
                SQL &= " and c.CustNo IN (" & iCustNo & ")"
            End If

            SQL &= " ORDER BY c.provcode,c.amphurcode, th.CustNo"

            Fill_DataTable(dt, "GetCustomer_bySales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCustomer_bySales")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Per-item totals for one salesman and one shop type. The outer query only lists the item
    ''' groups, and correlated subqueries sum across every customer of that shop type. Order
    ''' quantities split on IsFree, return quantities split on whether Amount is zero, and net
    ''' amounts are taken per type.
    ''' </summary>
    Public Function GetSumQty_NetAmount_byShopType(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSales As String, ByVal iShopTypeCode As String, ByVal iItemCode As String, ByVal iStatus_CN As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            SQL = "  SELECT th.SalesNo, cu.ShopTypeCode, td.ItemCode, i.ItemDesc"
            '---Quantity by customer and item
            SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType inner join Customer c on h.CustNo = c.CustNo WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND d.IsFree=0 AND c.ShopTypeCode = cu.ShopTypeCode group by h.SalesNo) AS SumQtyOrder"
            SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType inner join Customer c on h.CustNo = c.CustNo WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND d.Amount<>0 AND c.ShopTypeCode = cu.ShopTypeCode group by h.SalesNo) AS SumQtyReturn"
            SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType inner join Customer c on h.CustNo = c.CustNo WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND d.IsFree=1 AND c.ShopTypeCode = cu.ShopTypeCode group by h.SalesNo) AS SumQtyOrderFree"
            SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType inner join Customer c on h.CustNo = c.CustNo WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND d.Amount=0 AND c.ShopTypeCode = cu.ShopTypeCode group by h.SalesNo) AS SumQtyReturnFree"
            '---Net Amount 
            SQL &= ",(select SUM(d.NetAmount-d.AvgCustDisc-d.AvgShopTypeDisc-d.AvgDiscCoupon-d.AvgDiscProm-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType inner join Customer c on h.CustNo = c.CustNo WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND c.ShopTypeCode = cu.ShopTypeCode group by h.SalesNo) AS SumNetAmountOrder"
            SQL &= ",(select SUM(d.NetAmount-d.AvgCustDisc-d.AvgShopTypeDisc-d.AvgDiscCoupon-d.AvgDiscProm-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType inner join Customer c on h.CustNo = c.CustNo WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND c.ShopTypeCode = cu.ShopTypeCode group by h.SalesNo) AS SumNetAmountReturn"

            ' The scalar subquery must find at most one unitofitem row with UnitStatus 2 for the
            ' item. Several rows make the database reject it and the fill fail; no row leaves
            ' UnitFactorDefault null.
            SQL &= " ,(select UnitFactor from unitofitem ui1 where ui1.ItemCode = td.ItemCode and ui1.UnitStatus = 2) as UnitFactorDefault "

            SQL &= " FROM Transac_Header th INNER JOIN Transac_Detail td ON th.DocNo = td.DocNo AND th.TransacType = td.TransacType "
            SQL &= " INNER JOIN Customer cu ON th.CustNo = cu.CustNo INNER JOIN Item i ON td.ItemCode = i.ItemCode "
            SQL &= " WHERE (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") AND th.SalesNo =" & CSQ(iSales)

            If iStatus_CN Then
                SQL &= " AND th.TransacType IN ('3','4') AND th.DocStatus='P' "
            Else
                SQL &= " AND th.TransacType IN ('3') AND th.DocStatus='P' "
            End If

            ' iShopTypeCode is a single code here, passed through CSQ, while iItemCode below is a
            ' pre-quoted list.
            SQL &= " AND cu.ShopTypeCode =" & CSQ(iShopTypeCode)

            SQL &= " AND td.ItemCode IN (" & iItemCode & ")"
            SQL &= " group by th.SalesNo, cu.ShopTypeCode, td.ItemCode, i.ItemDesc"
            SQL &= " order by td.itemcode"

            ' The derived columns are added after the fill because their expressions name the SQL
            ' aliases. Renaming an alias such as SumQtyReturn makes the matching Columns.Add fail,
            ' and the catch shows the message.
            Fill_DataTable(dt, "GetSumQty_NetAmount")

            Dim C As DataColumn

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Integer)
                .ColumnName = "SumQty2"

                If iStatus_CN Then
                    ' ISNULL substitutes 0 for a missing side: order 12 with no returns gives 12,
                    ' and order 12 with return 3 gives 9. Without iStatus_CN the column just
                    ' mirrors SumQtyOrder and stays null when there is no order.
                    .Expression = "ISNULL(SumQtyOrder, 0) - ISNULL(SumQtyReturn, 0)"
                Else
                    .Expression = "SumQtyOrder"
                End If

            End With

            ' An expression column is computed from each row's other columns rather than filled
            ' from the database, so it follows any later change to those values.
            dt.Columns.Add(C)

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Integer)
                .ColumnName = "SumQtyFree2"

                If iStatus_CN Then
                    .Expression = "ISNULL(SumQtyOrderFree, 0) - ISNULL(SumQtyReturnFree, 0)"
                Else
                    .Expression = "SumQtyOrderFree"
                End If

            End With

            dt.Columns.Add(C)

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Double)
                ' Double keeps money fractions: an order of 1500.50 less a return of 200.25 gives
                ' 1300.25.
                .ColumnName = "SumNetAmount2"

                If iStatus_CN Then
                    .Expression = "ISNULL(SumNetAmountOrder, 0) - ISNULL(SumNetAmountReturn, 0)"
                Else
                    .Expression = "SumNetAmountOrder"
                End If

            End With

            dt.Columns.Add(C)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSumQty_NetAmount")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Per-customer version of GetSumQty_NetAmount_byShopType. iApproved switches every subquery
    ''' and the outer filter together between approved 'N' documents and 'P' documents, so the
    ''' summed lines always come from the same population as the listed rows.
    ''' </summary>
    Public Function GetSumQty_NetAmount(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSales As String, ByVal iCustNo As String, ByVal iItemCode As String, ByVal iStatus_CN As Boolean, ByVal iApproved As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            SQL = "  SELECT th.SalesNo, c.ShopTypeCode, th.CustNo, td.ItemCode, i.ItemDesc"
            '---Quantity by customer and item
            If iApproved Then
                ' Subqueries tie to the outer salesman, customer and item. Their group by on the
                ' already fixed SalesNo and CustNo returns at most one row, and null when nothing
                ' matches.
                SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.Approved=1 AND h.DocStatus='N' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree=0 group by h.SalesNo, h.CustNo) AS SumQtyOrder"
                SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.Approved=1 AND h.DocStatus='N' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.Amount<>0 group by h.SalesNo, h.CustNo) AS SumQtyReturn"
                SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.Approved=1 AND h.DocStatus='N' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree=1 group by h.SalesNo, h.CustNo) AS SumQtyOrderFree"
                SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.Approved=1 AND h.DocStatus='N' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.Amount=0 group by h.SalesNo, h.CustNo) AS SumQtyReturnFree"
                '---Net Amount 
                SQL &= ",(select SUM(d.NetAmount-d.AvgCustDisc-d.AvgShopTypeDisc-d.AvgDiscCoupon-d.AvgDiscProm-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.Approved=1 AND h.DocStatus='N' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumNetAmountOrder"
                SQL &= ",(select SUM(d.NetAmount-d.AvgCustDisc-d.AvgShopTypeDisc-d.AvgDiscCoupon-d.AvgDiscProm-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.Approved=1 AND h.DocStatus='N' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumNetAmountReturn"
            Else
                SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree=0 group by h.SalesNo, h.CustNo) AS SumQtyOrder"
                SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.Amount<>0 group by h.SalesNo, h.CustNo) AS SumQtyReturn"
                SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree=1 group by h.SalesNo, h.CustNo) AS SumQtyOrderFree"
                SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.Amount=0 group by h.SalesNo, h.CustNo) AS SumQtyReturnFree"
                '---Net Amount 
                SQL &= ",(select SUM(d.NetAmount-d.AvgCustDisc-d.AvgShopTypeDisc-d.AvgDiscCoupon-d.AvgDiscProm-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumNetAmountOrder"
                SQL &= ",(select SUM(d.NetAmount-d.AvgCustDisc-d.AvgShopTypeDisc-d.AvgDiscCoupon-d.AvgDiscProm-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumNetAmountReturn"
            End If

            SQL &= " ,(select UnitFactor from unitofitem ui1 where ui1.ItemCode = td.ItemCode and ui1.UnitStatus = 2) as UnitFactorDefault "
            ' UnitFactorMax is the largest factor defined for the item, or null if it has none.
            ' Because max aggregates, it cannot fail on several rows the way UnitFactorDefault
            ' can.
            SQL &= " ,(select max(UnitFactor) from unitofitem ui1 where ui1.ItemCode = td.ItemCode) as UnitFactorMax "

            SQL &= " FROM Transac_Header th INNER JOIN Transac_Detail td ON th.DocNo = td.DocNo AND th.TransacType = td.TransacType "
            SQL &= " INNER JOIN Customer c ON th.CustNo = c.CustNo INNER JOIN Item i ON td.ItemCode = i.ItemCode "
            SQL &= " WHERE (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") AND th.SalesNo =" & CSQ(iSales)
            If iStatus_CN Then
                SQL &= " AND th.TransacType IN ('3','4') "
            Else
                SQL &= " AND th.TransacType IN ('3') "
            End If

            If iApproved Then
                SQL &= " AND th.Approved=1 AND th.DocStatus='N' "
            Else
                SQL &= " AND th.DocStatus='P' "
            End If

            ' iCustNo is a single code passed through CSQ, while iItemCode remains a pre-quoted
            ' list.
            SQL &= " AND th.CustNo =" & CSQ(iCustNo)
            SQL &= " AND td.ItemCode IN (" & iItemCode & ")"
            SQL &= " group by th.SalesNo, c.ShopTypeCode, th.CustNo, td.ItemCode, i.ItemDesc"
            SQL &= " order by td.itemcode"

            ' The derived columns below match those of GetSumQty_NetAmount_byShopType, so both
            ' tables feed the same report fields.
            Fill_DataTable(dt, "GetSumQty_NetAmount")

            Dim C As DataColumn

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Integer)
                .ColumnName = "SumQty2"

                If iStatus_CN Then
                    .Expression = "ISNULL(SumQtyOrder, 0) - ISNULL(SumQtyReturn, 0)"
                Else
                    .Expression = "SumQtyOrder"
                End If

            End With

            dt.Columns.Add(C)

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Integer)
                .ColumnName = "SumQtyFree2"

                If iStatus_CN Then
                    .Expression = "ISNULL(SumQtyOrderFree, 0) - ISNULL(SumQtyReturnFree, 0)"
                Else
                    .Expression = "SumQtyOrderFree"
                End If

            End With

            dt.Columns.Add(C)

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Double)
                .ColumnName = "SumNetAmount2"

                If iStatus_CN Then
                    .Expression = "ISNULL(SumNetAmountOrder, 0) - ISNULL(SumNetAmountReturn, 0)"
                Else
                    .Expression = "SumNetAmountOrder"
                End If

            End With

            dt.Columns.Add(C)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSumQty_NetAmount")
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Variant of GetSumQty_NetAmount without the approval switch, with status fixed at 'P'. Every
    ''' subquery is also tied to th.DocNo, return quantities split on IsFree rather than Amount, net
    ''' amount subtracts only AvgDiscPer and AvgDiscBaht, and no unit factor columns are returned.
    ''' </summary>
    Public Function GetSumQty_NetAmount_20170105(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSales As String, ByVal iCustNo As String, ByVal iItemCode As String, ByVal iStatus_CN As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            SQL = "  SELECT th.SalesNo, c.ShopTypeCode, th.CustNo, td.ItemCode, i.ItemDesc"
            '---Quantity by customer and item
            SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND h.DocNo = th.DocNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree=0 group by h.SalesNo, h.CustNo) AS SumQtyOrder"
            SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND h.DocNo = th.DocNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree=0 group by h.SalesNo, h.CustNo) AS SumQtyReturn"
            SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND h.DocNo = th.DocNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree=1 group by h.SalesNo, h.CustNo) AS SumQtyOrderFree"
            SQL &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND h.DocNo = th.DocNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree=1 group by h.SalesNo, h.CustNo) AS SumQtyReturnFree"
            '---Net Amount 
            SQL &= ",(select SUM(d.NetAmount-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND h.DocNo = th.DocNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumNetAmountOrder"
            ' Only two averaged discounts are subtracted here, so for identical data
            ' SumNetAmountOrder can come out higher than in GetSumQty_NetAmount.
            SQL &= ",(select SUM(d.NetAmount-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND h.DocNo = th.DocNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumNetAmountReturn"

            SQL &= " FROM Transac_Header th INNER JOIN Transac_Detail td ON th.DocNo = td.DocNo AND th.TransacType = td.TransacType "
            SQL &= " INNER JOIN Customer c ON th.CustNo = c.CustNo INNER JOIN Item i ON td.ItemCode = i.ItemCode "
            SQL &= " WHERE (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") AND th.SalesNo =" & CSQ(iSales)
            If iStatus_CN Then
                SQL &= " AND th.TransacType IN ('3','4') AND th.DocStatus='P' "
            Else
                SQL &= " AND th.TransacType IN ('3') AND th.DocStatus='P' "
            End If
            SQL &= " AND th.CustNo =" & CSQ(iCustNo)
            SQL &= " AND td.ItemCode IN (" & iItemCode & ")"
            SQL &= " group by th.SalesNo, c.ShopTypeCode, th.CustNo, td.ItemCode, i.ItemDesc"
            SQL &= " order by td.itemcode"

            ' The three derived columns are added the same way as above, and the same alias names
            ' must stay in the SQL for them to bind.
            Fill_DataTable(dt, "GetSumQty_NetAmount")

            Dim C As DataColumn

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Integer)
                .ColumnName = "SumQty2"

                If iStatus_CN Then
                    .Expression = "ISNULL(SumQtyOrder, 0) - ISNULL(SumQtyReturn, 0)"
                Else
                    .Expression = "SumQtyOrder"
                End If

            End With

            dt.Columns.Add(C)

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Integer)
                .ColumnName = "SumQtyFree2"

                If iStatus_CN Then
                    .Expression = "ISNULL(SumQtyOrderFree, 0) - ISNULL(SumQtyReturnFree, 0)"
                Else
                    .Expression = "SumQtyOrderFree"
                End If

            End With

            dt.Columns.Add(C)

            C = New DataColumn

            With C
                .AllowDBNull = True
                .DataType = GetType(Double)
                .ColumnName = "SumNetAmount2"

                If iStatus_CN Then
                    .Expression = "ISNULL(SumNetAmountOrder, 0) - ISNULL(SumNetAmountReturn, 0)"
                Else
                    .Expression = "SumNetAmountOrder"
                End If

            End With

            dt.Columns.Add(C)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSumQty_NetAmount")
        End Try
        Return dt
    End Function

End Class

End Namespace
