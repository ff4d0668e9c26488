''' <summary>
''' Builds and runs SQL statements for an export and import exchange. On the export side it reads
''' stock-updating transaction documents, payments, billed outstanding invoices and one-time
''' customers into named DataSet tables, then flags those rows as exported. On the import side it
''' inserts or updates items, areas, shop types, vans, salesmen, employees and transaction
''' documents. Every method first writes its statement through the private SQL property and then
''' calls an inherited Fill_DataSet, Execute_NonQuery, Execute_Scalar or Execute_Reader helper, so
''' one instance runs one statement at a time. The three Salesman queries return salesno and docdate
''' pairs, and the header, detail and payment queries each take one such pair. Failures come back as
''' False, an empty string or 0; export-side methods show a dialog, and import-side methods record
''' text in ERR.
''' </summary>
Public Class MAC5_MPN

    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText so each method can build its statement with SQL = and SQL
    ''' &amp;=. The inherited execute helpers are called with no query argument, so whatever this
    ''' holds at call time is what runs, and the next method overwrites it.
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
    ''' Holds the message of the last failed VAT lookup or import call. Nothing clears it when a
    ''' later call succeeds, so read it only right after a call has returned False or an empty
    ''' value.
    ''' </summary>
    Private _err As String

    ''' <summary>
    ''' For product, area, shop type, van and sales imports the message is prefixed with a key field
    ''' of the record and " : ". Employee and transaction imports store the bare exception text.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            ERR = _err
        End Get
    End Property

#Region "SELECT"
    ''' <summary>
    ''' Fills the Salesman table with each distinct salesno and docdate pair among documents of the
    ''' given type that have updatestk true and a docstatus other than C. The pairs are the loop
    ''' keys for Select_Transac_Header, Select_Transac_Detail and the payment queries.
    ''' </summary>
    Friend Function Select_Salesman(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean

        Try

            SQL = " select distinct salesno,docdate from transac_header " & _
            "where updatestk = true and transactype = " & CSQ(xTransacType) & " and docstatus not in ('C')"

            ' Only the prefix of the export type is tested, so "CREDIT_NOTE" takes the CREDIT
            ' branch. CASH keeps documents that have a payment detail whose header paymentdate
            ' equals the document date. CREDIT keeps documents with no such payment. Any other
            ' type adds no payment filter. Because the subquery uses limit 1, only whether a row
            ' exists matters, not which paymenttype it holds.
            If xExportType.StartsWith("CASH") Then
                SQL &= " and (select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = docno and ph.paymentdate = docdate limit 1) is not null"
            ElseIf xExportType.StartsWith("CREDIT") Then
                SQL &= " and (select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = docno and ph.paymentdate = docdate limit 1) is null"
            End If

            ' An empty from or to date switches to incremental mode: every not-yet-exported
            ' document is listed, whatever its date, and the export flag is set later by
            ' Update_Transac_Header_Export. With both dates given, the export flag is ignored and
            ' between includes both end dates.
            If xFromDate.Equals("") OrElse xToDate.Equals("") Then
                SQL &= " and export = false"
            Else
                SQL &= " and docdate between " & CSQ(xFromDate) & " and " & CSQ(xToDate)
            End If

            SQL &= " order by salesno,docdate"

            ' The Salesman table name is also used by Select_Salesman_Payment and
            ' Select_Salesman_Billing. Those queries alias their own dates as docdate, so readers
            ' of this table can treat rows from all three the same way.
            Call Fill_DataSet(dsData, "Salesman")

            Select_Salesman = True
        Catch ex As Exception
            Select_Salesman = False
            ' The caller sees only False. The exception text goes to a blocking dialog and is not
            ' copied into ERR.
            MessageBox.Show(ex.Message, "Select_Salesman_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Loads one salesman's documents for one date into Transac_Header. billdisc is the sum of four
    ''' header discount columns. term comes only from customers whose onetime flag is false, so
    ''' one-time customers get a null term. paymenttype is the first payment type found on a payment
    ''' dated the same day. The branch chosen here must match the one used for
    ''' Select_Transac_Detail, or headers and lines will not correspond.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            ' The CASH, CREDIT and SALES branches return the same columns. CASH and CREDIT differ
            ' only in requiring or excluding a same-day payment, and SALES applies no payment
            ' filter. The order of the tests decides which branch wins when one prefix contains
            ' another.
            If xExportType.StartsWith("CASH") Then
                SQL = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno,h.vanno,h.vattype,h.shipdate,h.refno,h.refdate " & _
                ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal " & _
                ",h.flag1,c.term,h.note,s.salesname " & _
                ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype " & _
                "from transac_header h left join customer c on h.custno = c.custno and c.onetime = false left join sales s on h.salesno = s.salesno " & _
                "where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate) & " " & _
                "and (select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) is not null " & _
                "order by h.salesno,h.docdate,h.docno"
            ElseIf xExportType.StartsWith("CREDIT") Then
                SQL = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno,h.vanno,h.vattype,h.shipdate,h.refno,h.refdate " & _
                ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal " & _
                ",h.flag1,c.term,h.note,s.salesname " & _
                ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype " & _
                "from transac_header h left join customer c on h.custno = c.custno and c.onetime = false left join sales s on h.salesno = s.salesno " & _
                "where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate) & " " & _
                "and (select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) is null " & _
                "order by h.salesno,h.docdate,h.docno"
            ElseIf xExportType.StartsWith("SALES") Then
                SQL = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno,h.vanno,h.vattype,h.shipdate,h.refno,h.refdate " & _
                ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal " & _
                ",h.flag1,c.term,h.note,s.salesname " & _
                ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype " & _
                "from transac_header h left join customer c on h.custno = c.custno and c.onetime = false left join sales s on h.salesno = s.salesno " & _
                "where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate) & " " & _
                "order by h.salesno,h.docdate,h.docno"
            Else
                ' For any export type that starts with none of the three prefixes, refno and
                ' refdate come from invnumber and invdate on the document's first detail line
                ' instead of the header. This branch also adds rtypedesc from refundtype, so code
                ' reading this table must expect an extra column here.
                SQL = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno,h.vanno,h.vattype,h.shipdate " & _
                ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal " & _
                ",(select distinct invnumber from transac_detail where docno = h.docno and transactype = " & CSQ(xTransacType) & " limit 1) As refno " & _
                ",(select distinct invdate from transac_detail where docno = h.docno and transactype = " & CSQ(xTransacType) & " limit 1) as refdate " & _
                ",h.flag1,c.term,h.note,s.salesname " & _
                ",(select distinct rtypedesc from transac_detail d left join refundtype rt on d.rtypecode=rt.rtypecode where d.docno = h.docno and d.transactype = " & CSQ(xTransacType) & " limit 1) as rtypedesc " & _
                ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype " & _
                "from transac_header h left join customer c on h.custno = c.custno and c.onetime = false " & _
                "left join sales s on h.salesno = s.salesno " & _
                "where h.transactype = " & CSQ(xTransacType) & " and h.updatestk = true and h.docstatus not in ('C') " & _
                "and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate) & " " & _
                "order by h.salesno,h.docdate,h.docno"
            End If

            Call Fill_DataSet(dsData, "Transac_Header")

            Select_Transac_Header = True
        Catch ex As Exception
            Select_Transac_Header = False
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Loads the item lines that belong to the headers chosen by the same export type, salesman and
    ''' date. The inner joins to item and unit drop any line whose itemcode or unitcode has no
    ''' master row. Rows are ordered by van, document, item and free flag, so the lines of one
    ''' document are contiguous.
    ''' </summary>
    Friend Function Select_Transac_Detail(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            ' The branches repeat the header filters: CASH requires a same-day payment, CREDIT
            ' excludes one, SALES has no payment test, and the final branch covers every other
            ' export type.
            If xExportType.StartsWith("CASH") Then
                SQL = " select h.vanno,h.docno, d.itemcode,d.isfree,item.itemdesc " & _
                ",d.qty,d.amount,d.netamount,(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc " & _
                ",unit.unitname " & _
                "From transac_detail d inner join transac_header h on d.docno = h.docno and d.transactype = h.transactype " & _
                "inner Join item on d.itemcode = item.itemcode inner Join unit on d.unitcode = unit.unitcode " & _
                "where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') " & _
                "and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate) & " " & _
                "and (select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) is not null " & _
                "order by h.vanno,h.docno,d.itemcode,d.isfree"
            ElseIf xExportType.StartsWith("CREDIT") Then
                SQL = " select h.vanno,h.docno ,d.itemcode,d.isfree,item.itemdesc " & _
                ",d.qty,d.amount,d.netamount,(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc " & _
                ",unit.unitname " & _
                "From transac_detail d inner join transac_header h on d.docno = h.docno and d.transactype = h.transactype " & _
                "inner Join item on d.itemcode = item.itemcode inner Join unit on d.unitcode = unit.unitcode " & _
                "where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') " & _
                "and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate) & " " & _
                "and (select pd.paymenttype from paymentdetail pd inner join paymentheader ph on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) is null " & _
                "order by h.vanno,h.docno,d.itemcode,d.isfree"
            ElseIf xExportType.StartsWith("SALES") Then
                SQL = " select h.vanno,h.docno ,d.itemcode,d.isfree,item.itemdesc " & _
                ",d.qty,d.amount,d.netamount,(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc " & _
                ",unit.unitname " & _
                "From transac_detail d inner join transac_header h on d.docno = h.docno and d.transactype = h.transactype " & _
                "inner Join item on d.itemcode = item.itemcode inner Join unit on d.unitcode = unit.unitcode " & _
                "where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') " & _
                "and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate) & " " & _
                "order by h.vanno,h.docno,d.itemcode,d.isfree"
            Else
                ' The final branch also returns each line's invnumber, invdate and refund type
                ' description. Its refundtype join is a left join, so a line without an rtypecode
                ' is still returned, with a null rtypedesc.
                SQL = " select h.vanno, d.docno,d.itemcode,d.isfree,item.itemdesc " & _
                ",d.qty,d.amount,d.netamount,(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc " & _
                ", d.invnumber,d.invdate " & _
                ",unit.unitname " & _
                ",rt.rtypedesc " & _
                "From transac_detail d inner join transac_header h " & _
                "on d.docno = h.docno and d.transactype = h.transactype " & _
                "inner join item on d.itemcode = item.itemcode " & _
                "inner join unit on d.unitcode = unit.unitcode " & _
                "left join refundtype rt on d.rtypecode = rt.rtypecode " & _
                "where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') " & _
                "and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate) & " " & _
                "order by h.vanno,h.docno,d.itemcode,d.isfree"
            End If

            Call Fill_DataSet(dsData, "Transac_Detail")

            Select_Transac_Detail = True
        Catch ex As Exception
            Select_Transac_Detail = False
            MessageBox.Show(ex.Message, "Select_Transac_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns each payment detail line of type CQ or CR on status P payment headers of one
    ''' salesman and payment date, one row per invoice paid. It writes to the same Payment_Q table
    ''' as Select_Payment_Q.
    ''' </summary>
    Friend Function Select_Payment_Q_For_Sales(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            SQL = " select h.salesno,h.paymentdate,h.paymentno, d.invno,d.paymenttype,d.cheqno,d.cheqdate,d.bankcode,d.paymentamt,d.payinbank " & _
            "from paymentdetail d inner join paymentheader h on d.paymentno = h.paymentno " & _
            "where h.paymentstatus in ('P') and h.salesno = " & CSQ(xSalesNo) & " and h.paymentdate = " & CSQ(xDocDate) & " " & _
            "and d.paymenttype In ('CQ','CR') " & _
            "order by h.salesno,h.paymentdate,h.paymentno"

            Call Fill_DataSet(dsData, "Payment_Q")

            Select_Payment_Q_For_Sales = True
        Catch ex As Exception
            Select_Payment_Q_For_Sales = False
            MessageBox.Show(ex.Message, "Select_Payment_Q_For_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Uses the same filter as Select_Payment_Q_For_Sales but drops invno and sums paymentamt per
    ''' payment and cheque details. For example, one cheque paying two invoices of 300 and 200 gives
    ''' a single row of 500 instead of two rows.
    ''' </summary>
    Friend Function Select_Payment_Q(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            SQL = " select h.salesno,h.paymentdate,h.paymentno " & _
            ",d.paymenttype,d.cheqno,d.cheqdate,d.bankcode,sum(d.paymentamt) as paymentamt,d.payinbank " & _
            "from paymentdetail d inner join paymentheader h on d.paymentno = h.paymentno " & _
            "where h.paymentstatus in ('P') and h.salesno = " & CSQ(xSalesNo) & " and h.paymentdate = " & CSQ(xDocDate) & " " & _
            "and d.paymenttype in ('CQ','CR') " & _
            "group by h.salesno,h.paymentdate,h.paymentno " & _
            ",d.paymenttype,d.cheqno,d.cheqdate,d.bankcode,d.payinbank " & _
            "order by h.salesno,h.paymentdate,h.paymentno"

            Call Fill_DataSet(dsData, "Payment_Q")

            Select_Payment_Q = True
        Catch ex As Exception
            Select_Payment_Q = False
            MessageBox.Show(ex.Message, "Select_Payment_Q", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Lists salesman and payment-date pairs from status P payment headers. paymentdate is aliased
    ''' as docdate so the rows match the Salesman table shape produced by Select_Salesman.
    ''' </summary>
    Friend Function Select_Salesman_Payment(ByRef dsData As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As Boolean

        Try

            SQL = " SELECT distinct h.salesno,h.paymentdate as docdate " & _
                "FROM paymentheader h where h.paymentstatus in ('P')"

            ' Incremental mode tests paymentheader.export, which the Update_PaymentHeader_Export
            ' overloads set. With both dates given, already exported payments are listed again.
            If xFromDate.Equals("") OrElse xToDate.Equals("") Then
                SQL &= " and h.export = false"
            Else
                SQL &= " and h.paymentdate between " & CSQ(xFromDate) & " and " & CSQ(xToDate)
            End If

            SQL &= " order by h.salesno,h.paymentdate"

            Call Fill_DataSet(dsData, "Salesman")

            Select_Salesman_Payment = True
        Catch ex As Exception
            Select_Salesman_Payment = False
            MessageBox.Show(ex.Message, "Select_Salesman_Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Gives one row per payment. totalpay adds the cash, cheque, draft, transfer and discount
    ''' totals of the header. The document totals are signed: transactype 3 adds and any other type
    ''' subtracts. For example, a payment linked to a type 3 document with nettotal 1000 and another
    ''' document with 200 yields nettotal 800. Paid invoices with no transac_header row add nulls,
    ''' which SUM ignores. The inner joins to sales and customer drop payments lacking those master
    ''' rows.
    ''' </summary>
    Friend Function Select_Payment_Header(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            SQL = " select distinct h.paymentno,h.paymentdate,h.salesno,h.custno , s.vanno, (h.totalcash + h.totalcheq + h.totaldraff + h.totaltransfer + h.totaldisc) as totalpay" & _
                  ", c.term, sum(case when h2.transactype ='3' then h2.totalafterdisc else -h2.totalafterdisc end ) as totalafterdisc" & _
                  ", sum(case when h2.transactype ='3' then h2.vattotal else -h2.vattotal end ) as vattotal, sum(case when h2.transactype ='3' then h2.nettotal else -h2.nettotal end ) as nettotal " & _
                  "from paymentheader h " & _
                  "inner join paymentdetail d on h.paymentno = d.paymentno " & _
                  "inner join sales s on h.salesno = s.salesno " & _
                  "inner join customer c on h.custno = c.custno " & _
                  "left join transac_header h2 on d.invno = h2.docno " & _
                  "where h.paymentstatus in ('P') and h.salesno = " & CSQ(xSalesNo) & " and h.paymentdate = " & CSQ(xDocDate) & " " & _
                  "group by h.paymentno, h.paymentdate, h.salesno, h.custno, s.vanno " & _
                  "order by h.salesno,h.paymentdate,h.paymentno"

            Call Fill_DataSet(dsData, "Payment_Header")

            Select_Payment_Header = True
        Catch ex As Exception
            Select_Payment_Header = False
            MessageBox.Show(ex.Message, "Select_Payment_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Sums paymentamt per payment and invoice over types CA, CQ, CR and TR. It attaches the
    ''' invoice's outstanding date, balance and completely flag and its document totals, which are
    ''' unsigned here. The inner join to outstanding drops invoices with no outstanding row whose
    ''' invnumber matches.
    ''' </summary>
    Friend Function Select_Payment_Detail(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            SQL = " select h.salesno,h.paymentdate,h.paymentno, d.invno,sum(d.paymentamt) as paymentamt " & _
            ", o.invdate,o.balance,o.completely " & _
            ", h2.totalafterdisc,h2.vattotal,h2.nettotal " & _
            " from paymentdetail d " & _
            " inner join paymentheader h on d.paymentno = h.paymentno " & _
            " inner Join outstanding o on d.invno = o.invnumber " & _
            " left join transac_header h2 on d.invno = h2.docno " & _
            " where h.paymentstatus in ('P') and d.paymenttype in ('CA','CQ','CR','TR') " & _
            " and h.salesno = " & CSQ(xSalesNo) & " and h.paymentdate = " & CSQ(xDocDate) & _
            " group by h.salesno,h.paymentdate,h.paymentno, d.invno, o.invdate,o.balance,o.completely " & _
            " order by h.salesno,h.paymentdate,h.paymentno,d.invno "

            Call Fill_DataSet(dsData, "Payment_Detail")

            Select_Payment_Detail = True
        Catch ex As Exception
            Select_Payment_Detail = False
            MessageBox.Show(ex.Message, "Select_Payment_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region "UPDATE Export"

    ''' <summary>
    ''' Flags the documents of one salesman, date and type as exported and stamps exporteddate.
    ''' Setting last_modified to its own value keeps it unchanged where the column is declared with
    ''' ON UPDATE CURRENT_TIMESTAMP in MySQL.
    ''' </summary>
    Friend Function Update_Transac_Header_Export(ByVal xExportType As String, ByVal xTransacType As String, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            SQL = " update transac_header set export = true ,exporteddate = now() ,last_modified = last_modified " & _
            "where transactype = " & CSQ(xTransacType) & " and salesno = " & CSQ(xSalesNo) & " and docdate = " & CSQ(xDocDate)

            ' CASH marks only rows with a null flag1 and an ordertype of VSCA or VSCQ. CREDIT
            ' marks rows with flag1 PC or ordertype VSCR. Any other export type marks every
            ' document of that salesman, date and type, including cancelled ones, because no
            ' docstatus test is applied.
            If xExportType.StartsWith("CASH") Then
                SQL &= " and flag1 is null and ordertype in ('VSCA','VSCQ')"
            ElseIf xExportType.StartsWith("CREDIT") Then
                SQL &= " and (flag1 = 'PC' or ordertype = 'VSCR')"
            End If

            recordAffect = Execute_NonQuery(False)

            ' False without a dialog means no row matched. An exception also returns False but
            ' shows a dialog first.
            If recordAffect > 0 Then
                Update_Transac_Header_Export = True
            Else
                Update_Transac_Header_Export = False
            End If

        Catch ex As Exception
            Update_Transac_Header_Export = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Marks every payment header of one salesman and payment date, matching on those two columns
    ''' only, with no paymentstatus test. Returns True when at least one header changed.
    ''' </summary>
    Friend Function Update_PaymentHeader_Export(ByVal xSalesNo As String, ByVal xPaymentDate As String) As Boolean

        Try

            SQL = " update paymentheader set export = true ,exporteddate = now() ,last_modified = last_modified " & _
            "where salesno = " & CSQ(xSalesNo) & " and paymentdate = " & CSQ(xPaymentDate)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_PaymentHeader_Export = True
            Else
                Update_PaymentHeader_Export = False
            End If

        Catch ex As Exception
            Update_PaymentHeader_Export = False
            MessageBox.Show(ex.Message, "Update_PaymentHeader_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Marks a single payment header by its paymentno, for callers that export payments one at a
    ''' time instead of per salesman and date.
    ''' </summary>
    Friend Function Update_PaymentHeader_Export(ByVal xPaymentNo As String) As Boolean

        Try

            SQL = " update paymentheader set export = true ,exporteddate = now() ,last_modified = last_modified " & _
            "where paymentno = " & CSQ(xPaymentNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_PaymentHeader_Export = True
            Else
                Update_PaymentHeader_Export = False
            End If

        Catch ex As Exception
            Update_PaymentHeader_Export = False
            MessageBox.Show(ex.Message, "Update_PaymentHeader_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region "ExportOneTime"
    ''' <summary>
    ''' Loads all custonetime columns with the linked document date and customer number and the
    ''' province and amphur descriptions. The tocustomer = true test sits in the join condition, so
    ''' rows with tocustomer false are still returned, only with null document columns.
    ''' </summary>
    Friend Function Select_Customer_OneTime(ByRef dsData As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try

            SQL = " select c.*, h.docdate,h.custno,p.provdesc,a.amphurdesc from custonetime c left join transac_header h" & _
                  " on c.docno=h.docno and c.salesno=h.salesno and c.tocustomer = true" & _
                  " left Join province p on c.provcode=p.provcode" & _
                  " left join amphur a on c.provcode=a.provcode and c.amphurcode=a.amphurcode"

            ' In date-range mode, rows whose document did not join have a null docdate, which
            ' fails between and drops them. In incremental mode those rows are kept because only
            ' c.export is tested.
            If xFromDate.Equals("") OrElse xToDate.Equals("") Then
                SQL &= " where c.export = false"
            Else
                SQL &= " where h.docdate between " & CSQ(xFromDate) & " and " & CSQ(xToDate)
            End If

            SQL &= " order by c.salesno,h.docdate,c.docno"

            Call Fill_DataSet(dsData, "Customer_OneTime")
            Select_Customer_OneTime = True
        Catch ex As Exception
            Select_Customer_OneTime = False
            MessageBox.Show(ex.Message, "Select_Customer_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Keyed by salesman and document number. Unlike the other export updates, it does not stamp
    ''' exporteddate.
    ''' </summary>
    Friend Function Update_Customer_OneTime_Export(ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean
        Try
            SQL = " update custonetime set export = true ,last_modified = last_modified where salesno = " & CSQ(xSalesNo) & " and docno = " & CSQ(xDocNo)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Customer_OneTime_Export = True
            Else
                Update_Customer_OneTime_Export = False
            End If

        Catch ex As Exception
            Update_Customer_OneTime_Export = False
            MessageBox.Show(ex.Message, "Update_Customer_OneTime_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Billing"

    ''' <summary>
    ''' Lists salesman and billing-date pairs from billed outstanding rows. salesno is taken from
    ''' the linked type 3 or 4 document, and billingdate is aliased as docdate. Because the join is
    ''' a left join, a billing whose invoice has no such document produces a pair with a null
    ''' salesno.
    ''' </summary>
    Friend Function Select_Salesman_Billing(ByRef dsData As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As Boolean

        Try

            SQL = " SELECT distinct h.salesno,o.billingdate as docdate" & vbCrLf & _
                "                FROM outstanding o" & vbCrLf & _
                "                left join transac_header h on h.docno = o.invnumber and h.transactype in ('3','4')" & vbCrLf & _
                "                where o.billingno <> '' "

            ' Incremental mode tests outstanding.export, which Update_Billing_Export sets. A date
            ' range instead selects on billingdate.
            If xFromDate.Equals("") OrElse xToDate.Equals("") Then
                SQL &= " and o.export = false"
            Else
                SQL &= " and o.billingdate between " & CSQ(xFromDate) & " and " & CSQ(xToDate)
            End If

            SQL &= " order by h.salesno,o.billingdate"

            Call Fill_DataSet(dsData, "Salesman")

            Select_Salesman_Billing = True
        Catch ex As Exception
            Select_Salesman_Billing = False
            MessageBox.Show(ex.Message, "Select_Salesman_Billing", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Gives one row per billing number. balancetotal sums the outstanding balances, and the
    ''' document totals are signed as in Select_Payment_Header, with type 3 adding and type 4
    ''' subtracting. The join is a left join, but the h.salesno test in the where clause discards
    ''' outstanding rows that have no matching document. The inner join to customer drops billings
    ''' whose custno has no customer row.
    ''' </summary>
    Friend Function Select_Billing_Header(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            SQL = " select o.billingno,o.billingdate,o.custno,o.istemporary" & _
                ",sum(o.balance) as balancetotal " & _
                ", h.transactype,h.salesno,h.vanno,h.vattype " & _
                ",sum(case when h.transactype='3' then h.totalafterdisc else -h.totalafterdisc end ) as totalafterdisc " & _
                ",sum(case when h.transactype='3' then h.vattotal else -h.vattotal end ) as vattotal " & _
                ",sum(case when h.transactype='3' then h.nettotal else -h.nettotal end ) as nettotal " & _
                ", c.term " & _
                "from outstanding o " & _
                "inner join customer c on o.custno = c.custno " & _
                "left Join transac_header h on h.docno = o.invnumber and h.transactype in ('3','4')  " & _
                "where o.billingno <> '' and h.salesno = " & CSQ(xSalesNo) & " and o.billingdate = " & CSQ(xDocDate) & _
                " group by o.billingno, o.billingdate, o.custno " & _
                "order by h.salesno,o.billingno"

            Call Fill_DataSet(dsData, "Billing_Header")

            Select_Billing_Header = True
        Catch ex As Exception
            Select_Billing_Header = False
            MessageBox.Show(ex.Message, "Select_Billing_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns every outstanding row of the billings for one salesman and billing date, with
    ''' unsigned document totals. Within a billing, rows are ordered by transactype, then invnumber.
    ''' </summary>
    Friend Function Select_Billing_Detail(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            SQL = " select o.* " & _
            ", h.transactype,h.salesno,h.vanno,h.vattype" & _
            ",h.totalafterdisc,h.vattotal,h.nettotal " & _
            "from outstanding o left join transac_header h on h.docno = o.invnumber and h.transactype in ('3','4') " & _
            "where o.billingno <> '' and h.salesno = " & CSQ(xSalesNo) & " and o.billingdate = " & CSQ(xDocDate) & _
            " order by h.salesno,o.billingdate,o.billingno,h.transactype,o.invnumber"

            Call Fill_DataSet(dsData, "Billing_Detail")

            Select_Billing_Detail = True
        Catch ex As Exception
            Select_Billing_Detail = False
            MessageBox.Show(ex.Message, "Select_Billing_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Uses MySQL multi-table UPDATE syntax to flag outstanding rows through their linked
    ''' documents. The date compared here is o.invdate, the invoice date, so the caller must pass
    ''' the date that matches that column.
    ''' </summary>
    Friend Function Update_Billing_Export(ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean

        Try

            SQL = " update outstanding o left join transac_header h On h.docno = o.invnumber And h.transactype In ('3','4') " & _
             "set export = true ,exporteddate = now() ,last_modified = last_modified " & _
             "where o.billingno <> '' and h.salesno = " & CSQ(xSalesNo) & " and o.invdate = " & CSQ(xDocDate)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Billing_Export = True
            Else
                Update_Billing_Export = False
            End If

        Catch ex As Exception
            Update_Billing_Export = False
            MessageBox.Show(ex.Message, "Update_Billing_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region "VAT"

    ''' <summary>
    ''' Reads VATTYPE from the first SysConf row. On failure it returns an empty string, stores the
    ''' message in ERR and shows a dialog.
    ''' </summary>
    Friend Function Get_VATTYPE() As String

        Get_VATTYPE = ""

        Try

            SQL = " select VATTYPE from SysConf limit 1"

            Get_VATTYPE = Execute_Scalar_String()
        Catch ex As Exception
            Get_VATTYPE = ""
            _err = ex.Message
            MessageBox.Show(ex.Message, "Get_VATTYPE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Reads TaxRate from the first SysConf row. On failure it returns 0, so callers cannot tell a
    ''' failure from a configured rate of zero without checking ERR.
    ''' </summary>
    Friend Function Get_VatRate() As Double

        Get_VatRate = 0

        Try

            SQL = " select TaxRate from SysConf limit 1"

            Get_VatRate = Execute_Scalar_Double()
        Catch ex As Exception
            Get_VatRate = 0
            _err = ex.Message
            MessageBox.Show(ex.Message, "Get_VatRate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region "Refund"

    ''' <summary>
    ''' Finds the type 3 or 4 detail lines that carry xInvNumber as their invnumber and totals
    ''' amount, netamount and vatamount per document. It returns the first group through the ByRef
    ''' outputs. The outputs are reset before the query, so a miss still returns True, with an empty
    ''' document number and zero totals.
    ''' </summary>
    Friend Function Get_Return(ByRef Return_DocNo As String, ByRef Return_NetAmount As Double, ByRef Return_VatAmount As Double, ByRef Return_Amount As Double _
    , ByVal xBillingNo As String, ByVal xInvNumber As String) As Boolean

        Return_DocNo = "" : Return_NetAmount = 0 : Return_VatAmount = 0 : Return_Amount = 0
        Try

            SQL = " select docno,transactype,invnumber, sum(amount) as amount, sum(netamount) as netamount, sum(vatamount) as vatamount" & vbCrLf & _
            "from transac_detail " & vbCrLf & _
            "where invnumber=" & CSQ(xInvNumber) & vbCrLf & _
            "and transactype in ('3','4')" & vbCrLf & _
            "group by docno,transactype,invnumber " & vbCrLf & _
            "; "

            Execute_Reader()

            ' Only an ODBC connection type reads the result. For any other Use_Connection_Type
            ' value, the outputs keep their reset values and the method still returns True.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only one row is read. When several documents reference the invoice, the
                    ' query has no order by, so the server's row order decides which group is
                    ' returned.
                    If Odbc_Dr.Read Then
                        Return_DocNo = CV.String(Odbc_Dr("DocNo"))
                        Return_NetAmount = CV.Double(Odbc_Dr("netamount"))
                        Return_VatAmount = CV.Double(Odbc_Dr("vatamount"))
                        Return_Amount = CV.Double(Odbc_Dr("amount"))
                    End If
                    Odbc_Dr.Close()
            End Select

            Get_Return = True
        Catch ex As Exception
            Get_Return = False
            MessageBox.Show(ex.Message, "Get_Return", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Given a document number, returns the invnumber on one of its detail lines. When the lookup
    ''' yields an empty string or throws, Finally returns the input itself, so a document with no
    ''' detail lines maps to its own number.
    ''' </summary>
    Friend Function Get_InvoiceNo_Return(ByVal xInvNumber As String) As String

        Get_InvoiceNo_Return = ""

        Try

            SQL = " select invnumber from transac_detail where docno = " & CSQ(xInvNumber) & " limit 1 "

            Get_InvoiceNo_Return = Execute_Scalar_String()

        Catch ex As Exception
            Get_InvoiceNo_Return = ""
        Finally
            ' Finally also runs after the Catch, so a failed query falls back to xInvNumber
            ' instead of returning an empty string.
            If Get_InvoiceNo_Return.Equals("") Then Get_InvoiceNo_Return = xInvNumber
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Returns the docdate of the given document as a string. On failure it returns an empty
    ''' string, with no dialog and no ERR entry.
    ''' </summary>
    Friend Function Get_DocDate(ByVal xInvNo As String) As String

        Get_DocDate = ""

        Try

            SQL = " select docdate from transac_header where docno=" & CSQ(xInvNo)

            Get_DocDate = Execute_Scalar_String()

        Catch ex As Exception
            Get_DocDate = ""
        End Try

    End Function

#Region "UPDATE Import"
    ''' <summary>
    ''' Overwrites the item's description, class, unit name, cancel flag, VAT status and approval,
    ''' matched on itemcode. False without an exception means no item matched, which a caller can
    ''' use to fall back to Insert_Product_Import. Approved is concatenated without CSQ, so its
    ''' string form goes straight into the statement.
    ''' </summary>
    Friend Function Update_Product_Import(ByVal record As Product.ProductType) As Boolean
        Try
            SQL = " update item set itemdesc = " & CSQ(record.ItemDesc) & ", classcode = " & CSQ(record.ClassCode) & ", unitname = " & CSQ(record.UnitName) & _
                  ", iscancel = " & CSQ(record.IsCancel) & ", vatstatus = " & CSQ(record.VatStatus) & ", approved = " & record.Approved & _
                " where itemcode = " & CSQ(record.ItemCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Product_Import = True
            Else
                Update_Product_Import = False
            End If
        Catch ex As Exception
            _err = record.ItemCode & " : " & ex.Message
            Update_Product_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts a new item, also setting categorycode and packsize, which the update does not touch.
    ''' PackSize and Approved are written through VB string conversion rather than CSQ. A duplicate
    ''' itemcode surfaces as an exception, recorded in ERR with the item code as prefix.
    ''' </summary>
    Friend Function Insert_Product_Import(ByVal record As Product.ProductType) As Boolean

        Try

            SQL = " insert into item (itemcode,itemdesc,classcode,categorycode,unitname,packsize,iscancel,vatstatus,approved) values(" & _
            " " & CSQ(record.ItemCode) & "," & CSQ(record.ItemDesc) & "," & CSQ(record.ClassCode) & "," & CSQ(record.CategoryCode) & "," & CSQ(record.UnitName) & "" & _
            "," & record.PackSize & "," & CSQ(record.IsCancel) & "," & CSQ(record.VatStatus) & "," & record.Approved & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Insert_Product_Import = True
            Else
                Insert_Product_Import = False
            End If

        Catch ex As Exception
            _err = record.ItemCode & " : " & ex.Message
            Insert_Product_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Renames an area by areacode. False without an exception means the code does not exist yet.
    ''' </summary>
    Friend Function Update_Area_Import(ByVal record As Area.AreaType) As Boolean

        Try

            SQL = " update area set areadesc = " & CSQ(record.AreaDesc) & " where areacode = " & CSQ(record.AreaCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Area_Import = True
            Else
                Update_Area_Import = False
            End If
        Catch ex As Exception
            _err = record.AreaCode & " : " & ex.Message
            Update_Area_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts an area with the given code and description. Any insert error, such as a duplicate
    ''' code, comes back as False with the area code prefixed in ERR.
    ''' </summary>
    Friend Function Insert_Area_Import(ByVal record As Area.AreaType) As Boolean

        Try

            SQL = " insert into area (areacode,areadesc) values( " & CSQ(record.AreaCode) & "," & CSQ(record.AreaDesc) & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Insert_Area_Import = True
            Else
                Insert_Area_Import = False
            End If
        Catch ex As Exception
            _err = record.AreaCode & " : " & ex.Message
            Insert_Area_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Renames a shop type by shoptypecode. False without an exception means no row matched.
    ''' </summary>
    Friend Function Update_ShopType_Import(ByVal record As ShopType.ShopTypeType) As Boolean

        Try

            SQL = " update shoptype set shoptypename = " & CSQ(record.ShopTypeName) & " where shoptypecode = " & CSQ(record.ShopTypeCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_ShopType_Import = True
            Else
                Update_ShopType_Import = False
            End If
        Catch ex As Exception
            _err = record.ShopTypeCode & " : " & ex.Message
            Update_ShopType_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts a shop type with its code and name. Any insert error comes back as False with the
    ''' shop type code prefixed in ERR.
    ''' </summary>
    Friend Function Insert_ShopType_Import(ByVal record As ShopType.ShopTypeType) As Boolean

        Try

            SQL = " insert into shoptype (shoptypecode,shoptypename) values(" & _
            " " & CSQ(record.ShopTypeCode) & "," & CSQ(record.ShopTypeName) & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Insert_ShopType_Import = True
            Else
                Insert_ShopType_Import = False
            End If
        Catch ex As Exception
            _err = record.ShopTypeCode & " : " & ex.Message
            Insert_ShopType_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Renames a van by vanno. False without an exception means no row matched.
    ''' </summary>
    Friend Function Update_Van_Import(ByVal record As Van.VanType) As Boolean

        Try

            SQL = " update van set vandesc = " & CSQ(record.VanDesc) & " where vanno = " & CSQ(record.VanNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Van_Import = True
            Else
                Update_Van_Import = False
            End If
        Catch ex As Exception
            _err = record.VanNo & " : " & ex.Message
            Update_Van_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts a van with its number and description. Any insert error comes back as False with the
    ''' van number prefixed in ERR.
    ''' </summary>
    Friend Function Insert_Van_Import(ByVal record As Van.VanType) As Boolean

        Try

            SQL = " insert into van (vanno,vandesc) values( " & CSQ(record.VanNo) & "," & CSQ(record.VanDesc) & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Insert_Van_Import = True
            Else
                Insert_Van_Import = False
            End If
        Catch ex As Exception
            _err = record.VanNo & " : " & ex.Message
            Insert_Van_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Renames a salesman by salesno. companyid and active are not changed here, so they keep their
    ''' inserted values.
    ''' </summary>
    Friend Function Update_Sales_Import(ByVal record As Sales.SalesType) As Boolean

        Try

            SQL = " update sales set salesname = " & CSQ(record.SalesName) & " where salesno = " & CSQ(record.SalesNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Sales_Import = True
            Else
                Update_Sales_Import = False
            End If
        Catch ex As Exception
            _err = record.VanNo & " : " & ex.Message
            Update_Sales_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts a salesman with company and active flag. Active is written without CSQ, as the
    ''' string form of the record's value.
    ''' </summary>
    Friend Function Insert_Sales_Import(ByVal record As Sales.SalesType) As Boolean

        Try

            SQL = " insert into sales (salesno,salesname,companyid,active) values( " & CSQ(record.SalesNo) & "," & CSQ(record.SalesName) & "," & CSQ(record.CompanyID) & "," & record.Active & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Insert_Sales_Import = True
            Else
                Insert_Sales_Import = False
            End If
        Catch ex As Exception
            _err = record.VanNo & " : " & ex.Message
            Insert_Sales_Import = False
        End Try

    End Function

#Region "EMPLOYEE"

    ''' <summary>
    ''' Updates eight employee columns, matched on the trimmed EmpCode. Manager, branch, location,
    ''' email, contacts and birthday keep whatever values the insert wrote.
    ''' </summary>
    Friend Function Update_Employee_Import(ByVal rEmployee As Employee.EmployeeRecord) As Boolean
        Try
            SQL = " UPDATE Employee SET" & _
                  " EmpName = " & CSQ(rEmployee.EmpName) & "," & _
                  "EmpStatus = " & CSQ(rEmployee.EmpStatus) & "," & _
                  "PositionCode = " & CSQ(rEmployee.PositionCode) & "," & _
                  "CompanyID = " & CSQ(rEmployee.CompanyID) & "," & _
                  "PersonelID = " & CSQ(rEmployee.PersonelID) & "," & _
                  "Address1 = " & CSQ(rEmployee.Address1) & "," & _
                  "Address2 = " & CSQ(rEmployee.Address2) & "," & _
                  "Phone = " & CSQ(rEmployee.Phone) & _
                  " WHERE EmpCode = " & CSQ(rEmployee.EmpCode.Trim)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Employee_Import = True
            Else
                Update_Employee_Import = False
            End If
        Catch ex As Exception
            _err = ex.Message
            Update_Employee_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts all nineteen listed employee columns, each value passed through CSQ, with EmpCode
    ''' trimmed first to match the lookups in Exist_Employee and Update_Employee_Import.
    ''' </summary>
    Friend Function Insert_Employee_Import(ByVal rEmployee As Employee.EmployeeRecord) As Boolean

        Try

            SQL = " INSERT INTO Employee(EmpCode,EmpName,EmpStatus,PositionCode,ManagerNo,CompanyID," & _
                  "BranchCode,PersonelID,Address1,Address2,Tumbol,AmphurCode,ProvCode,Postcode,Phone,Email,Contact1,Contact2,BirthDay) VALUES( " & _
                  CSQ(rEmployee.EmpCode.Trim) & "," & CSQ(rEmployee.EmpName) & "," & _
                  CSQ(rEmployee.EmpStatus) & "," & CSQ(rEmployee.PositionCode) & "," & CSQ(rEmployee.ManagerNo) & "," & _
                  CSQ(rEmployee.CompanyID) & "," & CSQ(rEmployee.BranchCode) & "," & _
                  CSQ(rEmployee.PersonelID) & "," & CSQ(rEmployee.Address1) & "," & CSQ(rEmployee.Address2) & "," & _
                  CSQ(rEmployee.Tumbol) & "," & CSQ(rEmployee.AmphurCode) & "," & _
                  CSQ(rEmployee.ProvCode) & "," & CSQ(rEmployee.Postcode) & "," & CSQ(rEmployee.Phone) & "," & _
                  CSQ(rEmployee.Email) & "," & CSQ(rEmployee.Contact1) & "," & CSQ(rEmployee.Contact2) & "," & CSQ(rEmployee.BirthDay) & ")"


            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Insert_Employee_Import = True
            Else
                Insert_Employee_Import = False
            End If
        Catch ex As Exception
            _err = ex.Message
            Insert_Employee_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Compares the right-trimmed stored code with the trimmed input, so an input of "E01  "
    ''' matches a stored "E01 ". Leading spaces in stored codes are not removed. A failed query also
    ''' returns False, the same result as a missing employee. The count is held in the inherited
    ''' recordAffect.
    ''' </summary>
    Friend Function Exist_Employee(ByVal iEmpCode As String) As Boolean

        Try

            SQL = " SELECT COUNT(DISTINCT EmpCode) FROM Employee WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Exist_Employee = True
            Else
                Exist_Employee = False
            End If

        Catch ex As Exception
            Exist_Employee = False
        End Try

    End Function

#End Region

#End Region

#Region "INSERT"

    ''' <summary>
    ''' Inserts one imported document header. The value list is positional and must stay in the same
    ''' order as the column list. Text and date fields go through CSQ, while numeric and boolean
    ''' fields are concatenated as their string form.
    ''' </summary>
    Friend Function Insert_TransacHeader_Import(ByVal record As Transac.TransacHeaderType) As Boolean

        Try

            SQL = "INSERT INTO Transac_Header" & _
            "(DocNo, TransacType, DocDate, DocTime, ShipDate, SalesNo, VanNo, CustNo" & _
            ", RefNo, RefDate, RefInvNo, RefInvDate, PriceListNo, VatType, VisitDate" & _
            ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht" & _
            ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note, OverCredit, CreditLimit" & _
            ", CreditBalance, SumNetTotal, OverCreditAmt, Latitude, Longtitude, SatelliteTime" & _
            ", ShipAddr, UpdateStk, Date1, Date2, OneDay, TotalRequisVolume, TotalCurrentStockVolume" & _
            ", TotalVolume, TotalRequisWeight, TotalCurrentStockWeight, GrandTotalWeight, CompanyID" & _
            ", BranchCode, FromVanNo, Approved, CreatedDate,ApprovedDate,UpdateStkDate,Document_Modified, ImportedDate) " & _
            "VALUES(" & CSQ(record.DocNo) & ", " & CSQ(record.TransacType) & ", " & CSQ(record.DocDate)

            ' DocTime is the server's current time as HH:MM. DATE_FORMAT builds it when DB_DRIVER
            ' is "MySQL ODBC". Otherwise, style 114 of CONVERT gives hh:mi:ss:mmm, and LEFT keeps
            ' the first five characters.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                SQL &= ", DATE_FORMAT(now(),'%H:%i')"
            Else
                SQL &= ", LEFT(CONVERT( VARCHAR(15), GETDATE() , 114 ), 5)"
            End If

            ' The five trailing timestamp columns, CreatedDate through ImportedDate, all receive
            ' GETDATE().
            SQL &= ", " & CSQ(record.ShipDate) & ", " & CSQ(record.SalesNo) & ", " & CSQ(record.VanNo) & ", " & CSQ(record.CustNo) & "" & _
            ", " & CSQ(record.RefNo) & ", " & CSQ(record.RefDate) & ", " & CSQ(record.RefInvNo) & ", " & CSQ(record.RefInvDate) & "" & _
            ", " & CSQ(record.PriceListNo) & ", " & CSQ(record.VatType) & ", " & CSQ(record.VisitDate) & "" & _
            ", " & record.TotalBeforeDisc & ", " & record.CustDisc & ", " & record.ShopTypeDisc & ", " & record.DiscPer & "" & _
            ", " & record.DiscPerAmt & ", " & record.DiscBaht & ", " & record.TotalAfterDisc & ", " & record.VatTotal & "" & _
            ", " & record.NetTotal & ", " & CSQ(record.DocStatus) & ", " & CSQ(record.Note) & ", " & record.OverCredit & ", " & record.CreditLimit & "" & _
            ", " & record.CreditBalance & ", " & record.SumNetTotal & ", " & record.OverCreditAmt & ", " & CSQ(record.Latitude) & "" & _
            ", " & CSQ(record.Longtitude) & ", " & CSQ(record.SatelliteTime) & "" & _
            ", " & CSQ(record.ShipAddr) & ", " & record.UpdateStk & ", " & CSQ(record.Date1) & ", " & CSQ(record.Date2) & "" & _
            ", " & record.OneDay & ", " & record.TotalRequisVolume & ", " & record.TotalCurrentStockVolume & "" & _
            ", " & record.TotalVolume & ", " & record.TotalRequisWeight & ", " & record.TotalCurrentStockWeight & "" & _
            ", " & record.GrandTotalWeight & ", " & CSQ(record.CompanyID) & "" & _
            ", " & CSQ(record.BranchCode) & ", " & CSQ(record.FromVanNo) & ", " & record.Approved & ", GETDATE(), GETDATE(), GETDATE(), GETDATE(), GETDATE())"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Insert_TransacHeader_Import = True
            Else
                Insert_TransacHeader_Import = False
            End If
        Catch ex As Exception
            _err = ex.Message
            Insert_TransacHeader_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts one imported document line, with values in the same positional order as the columns.
    ''' CurrentStock goes through CSQ, while the other quantity, price and discount fields are
    ''' concatenated unquoted.
    ''' </summary>
    Friend Function Insert_TransacDetail_Import(ByVal record As Transac.TransacDetailType) As Boolean

        Try

            SQL = "INSERT INTO Transac_Detail" & _
            "(DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, UnitCode, UnitFactor, RefQty" & _
            ", RefUnitCode, RefUnitFactor, Cost, Price, Amount, ItemDisc, DiscLevel1, DiscLevel2" & _
            ", DiscLevel3, ItemDiscPerAmt, ItemDiscBaht, AvgGroupDisc, AvgCustDisc, AvgShopTypeDisc" & _
            ", AvgDiscPer, AvgDiscBaht, NetAmount, VatAmount, FreeBy, RTypeCode" & _
            ", InvNumber, InvDate, Selected, TranNote, WhsCode, KeyInQty, SuggestQty" & _
            ", RequisVolume, CurrentStock, CurrentStockVolume, TotalVolume " & _
            ", RequisWeight, CurrentStockWeight, TotalWeight ) " & _
            "VALUES(" & CSQ(record.DocNo) & ", " & CSQ(record.TransacType) & ", " & record.Seq & "" & _
            ", " & CSQ(record.ItemCode) & ", " & record.IsFree & ", " & record.PackSize & "" & _
            ", " & record.Qty & ", " & CSQ(record.UnitCode) & ", " & record.UnitFactor & "" & _
            ", " & record.RefQty & ", " & CSQ(record.RefUnitCode) & ", " & record.RefUnitFactor & "" & _
            ", " & record.Cost & ", " & record.Price & ", " & record.Amount & "" & _
            ", " & record.ItemDisc & ", " & record.DiscLevel1 & ", " & record.DiscLevel2 & "" & _
            ", " & record.DiscLevel3 & ", " & record.ItemDiscPerAmt & ", " & record.ItemDiscBaht & "" & _
            ", " & record.AvgGroupDisc & ", " & record.AvgCustDisc & ", " & record.AvgShopTypeDisc & "" & _
            ", " & record.AvgDiscPer & ", " & record.AvgDiscBaht & ", " & record.NetAmount & "" & _
            ", " & record.VatAmount & ", " & CSQ(record.FreeBy) & ", " & CSQ(record.RTypeCode) & "" & _
            ", " & CSQ(record.InvNumber) & ", " & CSQ(record.InvDate) & ", " & record.Selected & "" & _
            ", " & CSQ(record.TranNote) & ", " & CSQ(record.WhsCode) & ", " & record.KeyInQty & "" & _
            ", " & record.SuggestQty & ", " & record.RequisVolume & ", " & CSQ(record.CurrentStock) & "" & _
            ", " & record.CurrentStockVolume & ", " & record.TotalVolume & "" & _
            ", " & record.RequisWeight & ", " & record.CurrentStockWeight & ", " & record.TotalWeight & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Insert_TransacDetail_Import = True
            Else
                Insert_TransacDetail_Import = False
            End If
        Catch ex As Exception
            _err = ex.Message
            Insert_TransacDetail_Import = False
        End Try

    End Function

#End Region

#Region "Update"

    ''' <summary>
    ''' Reassigns only fromVanNo and vanNo on every header row with the given docno. There is no
    ''' transactype test, so documents of different types sharing a number are all changed.
    ''' </summary>
    Friend Function Update_TransacHeader_Import(ByVal record As Transac.TransacHeaderType) As Boolean
        Try
            SQL = " update transac_header set fromVanNo = " & CSQ(record.FromVanNo) & " ,vanNo = " & CSQ(record.VanNo) & " where docno = " & CSQ(record.DocNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_TransacHeader_Import = True
            Else
                Update_TransacHeader_Import = False
            End If
        Catch ex As Exception
            _err = ex.Message
            Update_TransacHeader_Import = False
        End Try
    End Function

#End Region

End Class
