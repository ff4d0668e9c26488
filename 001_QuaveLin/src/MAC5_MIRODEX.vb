''' <summary>
''' Reads the VAT type and tax rate from SysConf and loads sales documents into caller-supplied
''' DataSets, grouped by salesman and document date. Each method writes its whole SELECT into
''' sqlText and then calls an inherited Fill_DataSet or Execute_Scalar_* method that takes no query
''' argument, so the text must be complete just before that call. Select_Salesman returns distinct
''' salesno/docdate pairs, and each pair can then be passed to Select_Transac_Header and
''' Select_Transac_Detail. The export type is matched by its prefix, and the CASH and CREDIT filters
''' are the same in all three methods. On failure a method shows a message box and returns "", 0 or
''' False instead of throwing.
''' </summary>
Public Class MAC5_MIRODEX : Inherits Database
    ''' <summary>
    ''' Writes straight through to the inherited sSqlCmdText field, so assigning here replaces the
    ''' command text that the next inherited execute or fill call will run.
    ''' </summary>
    Private Property sqlText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Only Get_VATTYPE and Get_VatRate set this, and a later successful call does not clear it, so
    ''' ERR holds the last failure of those two methods rather than the result of the latest call.
    ''' </summary>
    Private _err As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _err
        End Get
    End Property
    ''' <summary>
    ''' Reads only the first SysConf row. On error it shows a message box and returns "".
    ''' </summary>
    Friend Function Get_VATTYPE() As String
        Dim VATType As String = ""
        Try
            ' There is no ORDER BY, so if SysConf has several rows the database decides which row
            ' LIMIT 1 returns.
            sqlText = " select VATTYPE from SysConf limit 1"
            VATType = Execute_Scalar_String()
        Catch ex As Exception
            VATType = ""
            _err = ex.Message
            MessageBox.Show(ex.Message, "Get_VATTYPE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return VATType
    End Function
    ''' <summary>
    ''' On error it shows a message box and returns 0.
    ''' </summary>
    Friend Function Get_VatRate() As Double
        Dim VatRate As Double = 0
        Try
            sqlText = " select TaxRate from SysConf limit 1"
            ' Zero is returned both for a configured rate of 0 and for a failed read, so callers
            ' can tell the two apart only through ERR.
            VatRate = Execute_Scalar_Double()
        Catch ex As Exception
            VatRate = 0
            _err = ex.Message
            MessageBox.Show(ex.Message, "Get_VatRate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return VatRate
    End Function
    ''' <summary>
    ''' Fills table "Salesman" with one row per distinct salesno and docdate pair. For example,
    ''' three qualifying documents by the same salesman on the same date give a single row.
    ''' </summary>
    Friend Function Select_Salesman(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            sqlText = " select distinct salesno,docdate"
            sqlText &= " from transac_header"
            ' The base filter used by every branch keeps only documents that update stock, have
            ' the requested transactype, and whose docstatus is not 'C'.
            sqlText &= " where updatestk = true and transactype = " & CSQ(xTransacType) & " and docstatus not in ('C')"
            ' The match is on a prefix, so a value such as "CASH_X" takes this branch. Any type
            ' that starts with neither CASH nor CREDIT, including SALES and RETURN, adds no
            ' order-type filter here.
            If xExportType.StartsWith("CASH") Then
                sqlText &= " and flag1 is null and ordertype in ('VSCA','VSCQ')"
            ElseIf xExportType.StartsWith("CREDIT") Then
                ' The parentheses keep the OR inside this condition, so it cannot bypass the
                ' earlier AND filters.
                sqlText &= " and (flag1 = 'PC' or ordertype = 'VSCR')"
            End If
            ' If either date is blank, the range is dropped and only rows with export = false are
            ' returned. For example, a from-date with an empty to-date ignores both dates. A
            ' Nothing argument throws here, and the Catch turns that into a False result.
            If xFromDate.Equals("") Or xToDate.Equals("") Then
                sqlText &= " and export = false"
            Else
                ' BETWEEN includes both ends, so documents dated on xFromDate and on xToDate are
                ' both returned.
                sqlText &= " and docdate between " & CSQ(xFromDate) & " and " & CSQ(xToDate)
            End If
            sqlText &= " order by salesno,docdate"
            Fill_DataSet(dsData, "Salesman")
            Return True
        Catch ex As Exception
            ' The only sign of failure is the False result after the message box, so callers
            ' should check it before reading the "Salesman" table.
            Select_Salesman = False
            MessageBox.Show(ex.Message, "Select_Salesman_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Fills table "Transac_Header" for one salesno and docdate pair. All five branches select the
    ''' same columns and differ only in their WHERE clauses, so any change to the column list must
    ''' be made in every branch.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean
        Try
            If xExportType.StartsWith("CASH") Then
                sqlText = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno"
                sqlText &= ",h.vanno,h.vattype,h.shipdate,h.refno,h.refdate "
                ' billdisc adds four header discount columns. For example, 10 + 5 + 0 + 2 gives
                ' 17. Under SQL arithmetic, a NULL in any of the four makes the whole sum NULL.
                sqlText &= ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal "
                sqlText &= ",h.shipaddr,h.flag1,c.term,h.note,s.salesname "
                ' This correlated subquery picks a payment type from payment lines for this
                ' invoice whose payment header date equals the document date. There is no ORDER
                ' BY, so when several lines match, which one is returned is not fixed, and no
                ' match yields NULL.
                sqlText &= ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph"
                sqlText &= " on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype"
                sqlText &= " from transac_header h"
                ' The onetime = false condition sits in the join, so headers for one-time
                ' customers are still returned, with term as NULL.
                sqlText &= " left join customer c on h.custno = c.custno and c.onetime = false"
                sqlText &= " left join sales s on h.salesno = s.salesno"
                ' This filter matches the CASH filter in Select_Salesman, so each salesman and
                ' date pair found there returns its documents here.
                sqlText &= " where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') and h.flag1 is null and h.ordertype in ('VSCA','VSCQ')"
                sqlText &= " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate)
                sqlText &= " order by h.salesno,h.docdate,h.docno"
            ElseIf xExportType.StartsWith("CREDIT") Then
                sqlText = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno"
                sqlText &= ",h.vanno,h.vattype,h.shipdate,h.refno,h.refdate "
                sqlText &= ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal "
                sqlText &= ",h.shipaddr,h.flag1,c.term,h.note,s.salesname "
                sqlText &= ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph"
                sqlText &= " on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype"
                sqlText &= " from transac_header h"
                sqlText &= " left join customer c on h.custno = c.custno and c.onetime = false"
                sqlText &= " left join sales s on h.salesno = s.salesno"
                sqlText &= " where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') and (h.flag1 = 'PC' or h.ordertype = 'VSCR')"
                sqlText &= " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate)
                sqlText &= " order by h.salesno,h.docdate,h.docno"
            ElseIf xExportType.StartsWith("SALES") Then
                sqlText = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno"
                sqlText &= ",h.vanno,h.vattype,h.shipdate,h.refno,h.refdate "
                sqlText &= ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal "
                sqlText &= ",h.shipaddr,h.flag1,c.term,h.note,s.salesname "
                sqlText &= ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph"
                sqlText &= " on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype"
                sqlText &= " from transac_header h"
                sqlText &= " left join customer c on h.custno = c.custno and c.onetime = false"
                sqlText &= " left join sales s on h.salesno = s.salesno"
                sqlText &= " where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C')"
                sqlText &= " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate)
                sqlText &= " order by h.salesno,h.docdate,h.docno"
            ElseIf xExportType.StartsWith("RETURN") Then
                sqlText = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno"
                sqlText &= ",h.vanno,h.vattype,h.shipdate,h.refno,h.refdate "
                sqlText &= ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal "
                sqlText &= ",h.shipaddr,h.flag1,c.term,h.note,s.salesname "
                sqlText &= ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph"
                sqlText &= " on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype"
                sqlText &= " from transac_header h"
                sqlText &= " left join customer c on h.custno = c.custno and c.onetime = false"
                sqlText &= " left join sales s on h.salesno = s.salesno"
                ' RETURN ignores xTransacType and returns type '3' documents whose docno is used
                ' as refno by a posted ('P') type '4' document. The salesman and date filter
                ' applies to those type '4' documents, so the returned headers may carry a
                ' different salesno or docdate.
                sqlText &= " where h.updatestk = true and h.transactype = '3' and h.docstatus not in ('C')"
                sqlText &= " and h.docno in ( select distinct refno from transac_header where transactype='4' and docstatus='P'"
                sqlText &= " and salesno = " & CSQ(xSalesNo) & " and docdate = " & CSQ(xDocDate) & ") "
                sqlText &= " order by h.salesno,h.docdate,h.docno"
            Else
                ' Any unrecognised prefix gets the same query as SALES.
                sqlText = " select h.salesno,h.docdate,h.docno,h.custno,h.fromvanno"
                sqlText &= ",h.vanno,h.vattype,h.shipdate,h.refno,h.refdate "
                sqlText &= ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal "
                sqlText &= ",h.shipaddr,h.flag1,c.term,h.note,s.salesname "
                sqlText &= ",(select pd.paymenttype from paymentdetail pd inner join paymentheader ph"
                sqlText &= " on pd.paymentno = ph.paymentno where pd.invno = h.docno and ph.paymentdate = h.docdate limit 1) as paymenttype"
                sqlText &= " from transac_header h"
                sqlText &= " left join customer c on h.custno = c.custno and c.onetime = false"
                sqlText &= " left join sales s on h.salesno = s.salesno"
                sqlText &= " where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C')"
                sqlText &= " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate)
                sqlText &= " order by h.salesno,h.docdate,h.docno"
            End If
            Fill_DataSet(dsData, "Transac_Header")
            Return True
        Catch ex As Exception
            Select_Transac_Header = False
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Fills table "Transac_Detail" using the same branch filters as Select_Transac_Header, so
    ''' detail rows line up with those headers. The inner joins to item and unit drop any detail
    ''' line whose itemcode or unitcode has no matching row.
    ''' </summary>
    Friend Function Select_Transac_Detail(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean
        Try
            If xExportType.StartsWith("CASH") Then
                sqlText = " select h.vanno,h.docno, d.itemcode,d.isfree,item.itemdesc "
                sqlText &= ",d.qty,d.unitfactor,d.price,d.amount,d.netamount,d.vatamount"
                ' billdisc is this line's share of the four bill-level discounts, and detaildisc
                ' adds the item, group and free-item discounts. A NULL in any term makes that sum
                ' NULL.
                sqlText &= ",(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc "
                sqlText &= ",(d.itemdisc+d.avggroupdisc+d.freeitemdisc+d.freeavggroupdisc) as detaildisc "
                ' The join uses transactype as well as docno, so detail lines of another
                ' transaction type that share the same docno are not picked up.
                sqlText &= ",unit.unitname From transac_detail d inner join transac_header h on d.docno = h.docno and d.transactype = h.transactype"
                sqlText &= " inner Join item on d.itemcode = item.itemcode inner Join unit on d.unitcode = unit.unitcode"
                sqlText &= " where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') and h.flag1 is null and h.ordertype in ('VSCA','VSCQ')"
                sqlText &= " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate)
                ' Lines are ordered by van, then document, then item, so a free line (isfree)
                ' sorts beside the paid line of the same item.
                sqlText &= " order by h.vanno,h.docno,d.itemcode,d.isfree"
            ElseIf xExportType.StartsWith("CREDIT") Then
                sqlText = " select h.vanno,h.docno ,d.itemcode,d.isfree,item.itemdesc "
                sqlText &= ",d.qty,d.unitfactor,d.price,d.amount,d.netamount,d.vatamount"
                sqlText &= ",(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc "
                sqlText &= ",(d.itemdisc+d.avggroupdisc+d.freeitemdisc+d.freeavggroupdisc) as detaildisc "
                sqlText &= ",unit.unitname From transac_detail d inner join transac_header h on d.docno = h.docno and d.transactype = h.transactype"
                sqlText &= " inner Join item on d.itemcode = item.itemcode inner Join unit on d.unitcode = unit.unitcode"
                sqlText &= " where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C') and (h.flag1 = 'PC' or h.ordertype = 'VSCR')"
                sqlText &= " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate)
                sqlText &= " order by h.vanno,h.docno,d.itemcode,d.isfree"
            ElseIf xExportType.StartsWith("SALES") Then
                sqlText = " select h.vanno,h.docno ,d.itemcode,d.isfree,item.itemdesc "
                sqlText &= ",d.qty,d.unitfactor,d.price,d.amount,d.netamount,d.vatamount"
                sqlText &= ",(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc "
                sqlText &= ",(d.itemdisc+d.avggroupdisc+d.freeitemdisc+d.freeavggroupdisc) as detaildisc "
                sqlText &= ",unit.unitname From transac_detail d inner join transac_header h on d.docno = h.docno and d.transactype = h.transactype"
                sqlText &= " inner Join item on d.itemcode = item.itemcode inner Join unit on d.unitcode = unit.unitcode"
                sqlText &= " where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C')"
                sqlText &= " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate)
                sqlText &= " order by h.vanno,h.docno,d.itemcode,d.isfree"
            ElseIf xExportType.StartsWith("RETURN") Then
                sqlText = " select h.vanno,h.docno, d.itemcode,d.isfree,item.itemdesc "
                sqlText &= ",d.qty,d.unitfactor,d.price,d.amount,d.netamount,d.vatamount"
                sqlText &= ",(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc "
                sqlText &= ",(d.itemdisc+d.avggroupdisc+d.freeitemdisc+d.freeavggroupdisc) as detaildisc "
                sqlText &= ",unit.unitname From transac_detail d inner join transac_header h on d.docno = h.docno and d.transactype = h.transactype"
                sqlText &= " inner Join item on d.itemcode = item.itemcode inner Join unit on d.unitcode = unit.unitcode"
                ' As in the RETURN branch for headers, this returns lines of type '3' documents
                ' referenced by posted type '4' documents of the given salesman and date.
                sqlText &= " where h.updatestk = true and h.transactype = '3' and h.docstatus not in ('C')"
                sqlText &= " and h.docno in ( select distinct refno from transac_header where transactype='4' and docstatus='P'"
                sqlText &= " and salesno = " & CSQ(xSalesNo) & " and docdate = " & CSQ(xDocDate) & ") "
                sqlText &= " order by h.vanno,h.docno,d.itemcode,d.isfree"
            Else
                sqlText = " select h.vanno,h.docno, d.itemcode,d.isfree,item.itemdesc "
                sqlText &= ",d.qty,d.unitfactor,d.price,d.amount,d.netamount,d.vatamount"
                sqlText &= ",(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc "
                sqlText &= ",(d.itemdisc+d.avggroupdisc+d.freeitemdisc+d.freeavggroupdisc) as detaildisc "
                sqlText &= ",unit.unitname From transac_detail d inner join transac_header h on d.docno = h.docno and d.transactype = h.transactype"
                sqlText &= " inner Join item on d.itemcode = item.itemcode inner Join unit on d.unitcode = unit.unitcode"
                sqlText &= " where h.updatestk = true and h.transactype = " & CSQ(xTransacType) & " and h.docstatus not in ('C')"
                sqlText &= " and h.salesno = " & CSQ(xSalesNo) & " and h.docdate = " & CSQ(xDocDate)
                sqlText &= " order by h.vanno,h.docno,d.itemcode,d.isfree"
            End If
            ' The table name "Transac_Detail" is how callers find these rows in dsData.
            Fill_DataSet(dsData, "Transac_Detail")
            Return True
        Catch ex As Exception
            Select_Transac_Detail = False
            MessageBox.Show(ex.Message, "Select_Transac_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
