''' <summary>
''' Moves sales data between this database and van sales records: export reads sales headers, lines,
''' payments and one-time customers and then flags them exported, while import updates or inserts
''' master rows and inserts transaction rows. Every method writes its SQL into strSQL and then calls
''' a base-class runner (Fill_DataSet, Execute_NonQuery or Execute_Scalar_Integer), so each call
''' replaces the shared command text. Export work is keyed on a salesman number and document date,
''' and Select_Salesman supplies those as distinct pairs for the header, detail, payment and
''' flag-update methods. Export failures show a message box and return False, while import failures
''' are kept in ERR.
''' </summary>
Public Class MAC5
    Inherits Database
    ''' <summary>
    ''' Reads and writes sSqlCmdText from the base class instead of a field here. Each method
    ''' assigns it right before calling a base-class runner, and no method passes SQL as an
    ''' argument, so the text set last is the one that counts.
    ''' </summary>
    Private Property strSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property


#Region "Variable"

    ''' <summary>
    ''' Holds the most recent import failure. Most import methods store it as "key : message", but
    ''' the employee and transaction methods store only the message. Nothing clears it, so an old
    ''' message stays after later successes.
    ''' </summary>
    Private _err As String
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Property"
    ''' <summary>
    ''' Read this after an import method returns False to find out why; export methods never set it
    ''' and show a message box instead.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            Return _err
        End Get
    End Property

#End Region

#Region "Export Sales to VanDirect"
    ''' <summary>
    ''' Gives the distinct salesman/date pairs that the header, detail and payment queries below
    ''' take one at a time. Only stock-updating, non-'C' documents of the given transaction type are
    ''' listed, narrowed further by the export type.
    ''' </summary>
    Friend Function Select_Salesman(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            strSQL = " select distinct salesno,docdate" & _
                     "" & _
                     " from transac_header" & _
                     " where updatestk = true" & _
                     " and transactype = " & CSQ(xTransacType) & _
                     " and docstatus not in ('C')"

            ' StartsWith is case-sensitive, so "CASH ..." picks the cash filter but "cash" does
            ' not. Any value starting with neither word adds no order filter and lists every order
            ' type.
            If xExportType.StartsWith("CASH") Then
                strSQL &= " and flag1 is null and ordertype in ('VSCA','VSCQ')"
            ElseIf xExportType.StartsWith("CREDIT") Then
                strSQL &= " and (flag1 = 'PC' or ordertype = 'VSCR')"
            End If

            ' If either bound is empty, the query falls back to documents not yet flagged
            ' exported, whatever their date. A Nothing bound throws here, and the Catch below
            ' reports it and returns False.
            If xFromDate.Equals("") OrElse xToDate.Equals("") Then
                strSQL &= " and export = false"
            Else
                ' The range is inclusive at both ends, and the dates are compared in whatever form
                ' docdate is stored.
                strSQL &= " and docdate between " & CSQ(xFromDate) & " and " & CSQ(xToDate)
            End If

            strSQL &= " order by salesno,docdate"

            ' Rows go into a "Salesman" table in dsData; callers then loop those rows and pass
            ' each salesno/docdate pair to the methods below.
            Fill_DataSet(dsData, "Salesman")

            Select_Salesman = True
        Catch ex As Exception
            ' A failure returns False after showing the message, so a caller cannot assume the
            ' "Salesman" table exists.
            Select_Salesman = False
            MessageBox.Show(ex.Message, "Select_Salesman_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns header rows for one salesman and date, shaped by export type. Cash collapses all
    ''' matching bills into summary rows, credit returns one row per document, and any other type
    ''' returns one row per document with reference data taken from its lines. Each branch also
    ''' joins the customer's term and the tax rate for the VAT type.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean
        Try
            ' This filter must match the one in Select_Salesman and Update_Transac_Header_Export,
            ' otherwise rows would be exported but never flagged, or flagged without being
            ' exported.
            If xExportType.StartsWith("CASH") Then
                ' The document number is built rather than read: "CA", then salesno, "-", and
                ' docdate with its slashes removed. For example, salesno S01 with docdate ab/cd/ef
                ' gives CAS01-abcdef. The detail query builds the same key so lines link to this
                ' summary.
                strSQL = " select h.salesno,h.docdate,h.fromvanno,h.vanno,h.vattype,concat('CA',h.salesno,'-',replace(h.docdate,'/','')) as docno,s.taxrate,h.refno,h.refdate" & _
                         ",sum(h.totalbeforedisc) as totalbeforedisc,sum(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,sum(h.totalafterdisc) as totalafterdisc,sum(h.vattotal) as vattotal,sum(h.nettotal) as nettotal" & _
                         ",h.flag1,c.term" & _
                         " from transac_header h left join customer c on h.custno = c.custno and c.onetime = false left join sysconf s on h.vattype = s.vattype" & _
                         " where h.updatestk = true" & _
                         " and h.transactype = " & CSQ(xTransacType) & _
                         " and h.docstatus not in ('C')" & _
                         " and h.flag1 is null and h.ordertype in ('VSCA','VSCQ')" & _
                         " and h.salesno = " & CSQ(xSalesNo) & _
                         " and h.docdate = " & CSQ(xDocDate) & _
                         " group by h.salesno,h.docdate,h.fromvanno,h.vanno,h.vattype" & _
                         " order by h.salesno,h.docdate"

            ElseIf xExportType.StartsWith("CREDIT") Then
                ' Credit rows keep their real docno and custno with no grouping, so each credit
                ' bill is exported separately, ordered by docno within the salesman/date.
                strSQL = " select h.salesno,h.docdate,h.fromvanno,h.vanno,h.custno,h.vattype,h.docno,s.taxrate,h.refno,h.refdate" & _
                         ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal" & _
                         ",h.flag1,c.term" & _
                         " from transac_header h left join customer c on h.custno = c.custno and c.onetime = false left join sysconf s on h.vattype = s.vattype" & _
                         " where h.updatestk = true" & _
                         " and h.transactype = " & CSQ(xTransacType) & _
                         " and h.docstatus not in ('C')" & _
                         " and (h.flag1 = 'PC' or h.ordertype = 'VSCR')" & _
                         " and h.salesno = " & CSQ(xSalesNo) & _
                         " and h.docdate = " & CSQ(xDocDate) & _
                         " order by h.salesno,h.docdate,h.docno"
            Else
                ' For other export types, refno and refdate come from the first matching
                ' transac_detail line's invoice number and date (limit 1), not from the header.
                strSQL = " select h.salesno,h.docdate,h.fromvanno,h.vanno,h.custno,h.vattype,h.docno,s.taxrate" & _
                         ",h.totalbeforedisc,(h.shoptypedisc+h.custdisc+h.discperamt+h.discbaht) as billdisc,h.totalafterdisc,h.vattotal,h.nettotal" & _
                         ",(select distinct invnumber from transac_detail where docno = h.docno and transactype = " & CSQ(xTransacType) & " limit 1) As refno" & _
                         ",(select distinct invdate from transac_detail where docno = h.docno and transactype = " & CSQ(xTransacType) & " limit 1) as refdate" & _
                         ",h.flag1,c.term" & _
                         " from transac_header h left join customer c on h.custno = c.custno and c.onetime = false left join sysconf s on h.vattype = s.vattype" & _
                         " where h.transactype = " & CSQ(xTransacType) & _
                         " and h.updatestk = true" & _
                         " and h.docstatus not in ('C')" & _
                         " and h.salesno = " & CSQ(xSalesNo) & _
                         " and h.docdate = " & CSQ(xDocDate) & _
                         " group by h.salesno,h.docdate,h.docno,h.fromvanno,h.vanno,h.custno,h.vattype" & _
                         " order by h.salesno,h.docdate,h.docno"
            End If


            Fill_DataSet(dsData, "Transac_Header")

            Select_Transac_Header = True
        Catch ex As Exception
            Select_Transac_Header = False
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns line rows to go with Select_Transac_Header's output for the same salesman, date and
    ''' export type. Each branch links lines to headers on both docno and transactype, and
    ''' inner-joins item, so a line whose item is missing from item is left out.
    ''' </summary>
    Friend Function Select_Transac_Detail(ByRef dsData As DataSet, ByVal xExportType As String, ByVal xTransacType As String, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean
        Try
            If xExportType.StartsWith("CASH") Then
                ' Cash lines are summed per van, item and free flag, and carry the same built CA
                ' docno as the cash header. A paid and a free line of one item therefore stay as
                ' separate rows.
                strSQL = " select h.vanno, concat('CA',h.salesno,'-',replace(h.docdate,'/','')) as docno,d.itemcode,d.isfree,item.itemdesc" & _
                         ",sum(d.qty) as qty,sum(d.amount) as amount,sum(d.netamount) as netamount,sum(avgcustdisc+avgshoptypedisc+avgdiscper+avgdiscbaht) as billdisc" & _
                         ",(select unitname from unit where unitcode in (select unitcode from unitofitem where itemcode=d.itemcode and unitfactor=1)) as unitname" & _
                         " From transac_detail d" & _
                         " inner join transac_header h" & _
                         " on d.docno = h.docno" & _
                         " and d.transactype = h.transactype" & _
                         " inner Join item" & _
                         " on d.itemcode = item.itemcode" & _
                         " where h.updatestk = true" & _
                         " and h.transactype = " & CSQ(xTransacType) & _
                         " and h.docstatus not in ('C')" & _
                         " and h.flag1 is null and h.ordertype in ('VSCA','VSCQ')" & _
                         " and h.salesno = " & CSQ(xSalesNo) & _
                         " and h.docdate = " & CSQ(xDocDate) & _
                         " group by h.vanno,d.itemcode,d.isfree" & _
                         " order by h.vanno,d.itemcode,d.isfree"
            ElseIf xExportType.StartsWith("CREDIT") Then
                ' Credit lines are returned one per detail row with their own docno, and billdisc
                ' is the line's share of the four averaged bill discounts.
                strSQL = " select h.vanno, d.docno,d.itemcode,d.isfree,item.itemdesc" & _
                         ",d.qty,d.amount,d.netamount,(d.avgcustdisc+d.avgshoptypedisc+d.avgdiscper+d.avgdiscbaht) as billdisc" & _
                         ",(select unitname from unit where unitcode in (select unitcode from unitofitem where itemcode=d.itemcode and unitfactor=1)) as unitname" & _
                         " From transac_detail d" & _
                         " inner join transac_header h" & _
                         " on d.docno = h.docno" & _
                         " and d.transactype = h.transactype" & _
                         " inner Join item" & _
                         " on d.itemcode = item.itemcode" & _
                         " where h.updatestk = true" & _
                         " and h.transactype = " & CSQ(xTransacType) & _
                         " and h.docstatus not in ('C')" & _
                         " and (h.flag1 = 'PC' or h.ordertype = 'VSCR')" & _
                         " and h.salesno = " & CSQ(xSalesNo) & _
                         " and h.docdate = " & CSQ(xDocDate) & _
                         " order by d.docno,d.itemcode,d.isfree"
            Else
                ' This branch has no billdisc column and no order-type filter, and groups by
                ' docno, item and free flag.
                strSQL = " select h.vanno, d.docno,d.itemcode,d.isfree,item.itemdesc" & _
                         ",d.qty,d.amount,d.netamount" & _
                         ",(select unitname from unit where unitcode in (select unitcode from unitofitem where itemcode=d.itemcode and unitfactor=1)) as unitname" & _
                         " From transac_detail d" & _
                         " inner join transac_header h" & _
                         " on d.docno = h.docno" & _
                         " and d.transactype = h.transactype" & _
                         " inner Join item" & _
                         " on d.itemcode = item.itemcode" & _
                         " where h.updatestk = true" & _
                         " and h.transactype = " & CSQ(xTransacType) & _
                         " and h.docstatus not in ('C')" & _
                         " and h.salesno = " & CSQ(xSalesNo) & _
                         " and h.docdate = " & CSQ(xDocDate) & _
                         " group by d.docno,d.itemcode,d.isfree" & _
                         " order by d.docno,d.itemcode,d.isfree"
            End If


            Fill_DataSet(dsData, "Transac_Detail")

            Select_Transac_Detail = True
        Catch ex As Exception
            Select_Transac_Detail = False
            MessageBox.Show(ex.Message, "Select_Transac_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the cheque and credit payment lines of one salesman's payment headers on one date.
    ''' The date argument is matched against paymentdate, so callers pass the same docdate they used
    ''' for the sales queries.
    ''' </summary>
    Friend Function Select_Payment_Detail(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean
        Try
            ' Only headers with paymentstatus 'P' and detail lines of type CQ or CR are returned,
            ' ordered by payment number so the lines of one payment come out together.
            strSQL = " select h.salesno,h.paymentdate,h.paymentno, d.invno,d.paymenttype,d.cheqno,d.cheqdate,d.bankcode,d.paymentamt,d.payinbank" & _
                     " from paymentdetail d inner join paymentheader h" & _
                     " on d.paymentno = h.paymentno" & _
                     " where h.paymentstatus In ('P')" & _
                     " and h.salesno = " & CSQ(xSalesNo) & _
                     " and h.paymentdate = " & CSQ(xDocDate) & _
                     " and d.paymenttype In ('CQ','CR')" & _
                     " order by h.salesno,h.paymentdate,h.paymentno"


            Fill_DataSet(dsData, "Payment_Detail")

            Select_Payment_Detail = True
        Catch ex As Exception
            Select_Payment_Detail = False
            MessageBox.Show(ex.Message, "Select_Payment_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Flags the same set of headers that the select methods returned for this salesman, date and
    ''' export type, and sets exporteddate to the database's now().
    ''' </summary>
    Friend Function Update_Transac_Header_Export(ByVal xExportType As String, ByVal xTransacType As String, ByVal xSalesNo As String, ByVal xDocDate As String) As Boolean
        Try
            ' last_modified is set to itself so the statement names that column. Where the column
            ' updates itself on change, as a MySQL ON UPDATE timestamp does, an explicit
            ' assignment keeps its old value.
            strSQL = " update transac_header set export = true ,exporteddate = now() ,last_modified = last_modified" & _
                     " where transactype = " & CSQ(xTransacType) & _
                     " and salesno = " & CSQ(xSalesNo) & _
                     " and docdate = " & CSQ(xDocDate)

            ' As in Select_Salesman, an export type starting with neither word adds no filter, so
            ' every matching header of that salesman and date is flagged.
            If xExportType.StartsWith("CASH") Then
                strSQL &= " and flag1 is null and ordertype in ('VSCA','VSCQ')"
            ElseIf xExportType.StartsWith("CREDIT") Then
                strSQL &= " and (flag1 = 'PC' or ordertype = 'VSCR')"
            End If
            recordAffect = Execute_NonQuery(False)

            ' Returns False both when no row matched and when an error was caught. Only the error
            ' case also shows a message box.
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
    ''' Flags every payment header of one salesman on one payment date, whatever its paymentstatus,
    ''' and returns True if at least one row changed.
    ''' </summary>
    Friend Function Update_PaymentHeader_Export(ByVal xSalesNo As String, ByVal xPaymentDate As String) As Boolean
        Try
            strSQL = " update paymentheader set export = true ,exporteddate = now() ,last_modified = last_modified" & _
                     " where salesno = " & CSQ(xSalesNo) & _
                     " and paymentdate = " & CSQ(xPaymentDate)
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
    ''' This overload flags just the header with the given payment number, for callers that export
    ''' payments one at a time.
    ''' </summary>
    Friend Function Update_PaymentHeader_Export(ByVal xPaymentNo As String) As Boolean
        Try
            strSQL = " update paymentheader set export = true ,exporteddate = now() ,last_modified = last_modified" & _
                     " where paymentno = " & CSQ(xPaymentNo)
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

#Region "Export Customer OneTime to VanDirect"
    ''' <summary>
    ''' Lists one-time customer rows along with their document date, customer number and the
    ''' province and amphur descriptions. Without a date range it lists rows not yet exported; with
    ''' one it filters on the linked document date.
    ''' </summary>
    Friend Function Select_Customer_OneTime(ByRef dsData As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            ' The condition tocustomer = true sits in the join rather than the WHERE. Rows with
            ' tocustomer false are still listed, but their h columns come back null.
            strSQL = " select c.*, h.docdate,h.custno,p.provdesc,a.amphurdesc" & _
                     " from custonetime c left join transac_header h on c.docno=h.docno and c.salesno=h.salesno and c.tocustomer = true" & _
                     " left Join province p on c.provcode=p.provcode" & _
                     " left join amphur a on c.provcode=a.provcode and c.amphurcode=a.amphurcode"

            If xFromDate.Equals("") OrElse xToDate.Equals("") Then
                strSQL &= " where c.export = false"
            Else
                ' With a range, rows that have no linked header (null h.docdate) fail the BETWEEN
                ' test and drop out. Rows already exported are included again.
                strSQL &= " where h.docdate between " & CSQ(xFromDate) & " and " & CSQ(xToDate)
            End If
            strSQL &= " order by c.salesno,h.docdate,c.docno"
            Fill_DataSet(dsData, "Customer_OneTime")

            Select_Customer_OneTime = True
        Catch ex As Exception
            Select_Customer_OneTime = False
            MessageBox.Show(ex.Message, "Select_Customer_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Flags the one-time customer row identified by salesman number and docno. This table has no
    ''' exporteddate, so only the export flag changes.
    ''' </summary>
    Friend Function Update_Customer_OneTime_Export(ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean
        Try
            strSQL = " update custonetime set export = true ,last_modified = last_modified" & _
                     " where salesno = " & CSQ(xSalesNo) & _
                     " and docno = " & CSQ(xDocNo)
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

#Region "Import Product from VanDirect"
    ''' <summary>
    ''' Overwrites one item's fields by itemcode and returns False when no item has that code. An
    ''' error is stored in ERR as "itemcode : message" without showing a message box.
    ''' </summary>
    Friend Function Update_Product_Import(ByVal record As Product.ProductType) As Boolean
        Try
            ' Approved is added without CSQ, so its plain string form goes into the SQL.
            ' categorycode and packsize are not updated here, though the insert sets them.
            strSQL = " update item set itemdesc = " & CSQ(record.ItemDesc) & ", classcode = " & CSQ(record.ClassCode) & ", unitname = " & CSQ(record.UnitName) & ", iscancel = " & CSQ(record.IsCancel) & ", vatstatus = " & CSQ(record.VatStatus) & ", approved = " & record.Approved & " where itemcode = " & CSQ(record.ItemCode)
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
    ''' Adds an item row using the same fields as the update plus categorycode and packsize.
    ''' packsize and approved are concatenated as plain values, and an insert failure such as a
    ''' duplicate key lands in ERR.
    ''' </summary>
    Friend Function Insert_Product_Import(ByVal record As Product.ProductType) As Boolean
        Try
            strSQL = " insert into item (itemcode,itemdesc,classcode,categorycode,unitname,packsize,iscancel,vatstatus,approved) values( " & CSQ(record.ItemCode) & "," & CSQ(record.ItemDesc) & "," & CSQ(record.ClassCode) & "," & CSQ(record.CategoryCode) & "," & CSQ(record.UnitName) & "," & record.PackSize & "," & CSQ(record.IsCancel) & "," & CSQ(record.VatStatus) & "," & record.Approved & ")"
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
#End Region

#Region "Import Area from VanDirect"
    ''' <summary>
    ''' Renames an area by areacode. A return of False without an ERR entry means no area had that
    ''' code.
    ''' </summary>
    Friend Function Update_Area_Import(ByVal record As Area.AreaType) As Boolean
        Try
            strSQL = " update area set areadesc = " & CSQ(record.AreaDesc) & " where areacode = " & CSQ(record.AreaCode)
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
    ''' Inserts an area with its code and description. A failure leaves "areacode : message" in ERR.
    ''' </summary>
    Friend Function Insert_Area_Import(ByVal record As Area.AreaType) As Boolean
        Try
            strSQL = " insert into area (areacode,areadesc) values( " & CSQ(record.AreaCode) & "," & CSQ(record.AreaDesc) & ")"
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
#End Region

#Region "Import ShopType from VanDirect"
    ''' <summary>
    ''' Renames a shop type by code. False with no new ERR text means the code was not found.
    ''' </summary>
    Friend Function Update_ShopType_Import(ByVal record As ShopType.ShopTypeType) As Boolean
        Try
            strSQL = " update shoptype set shoptypename = " & CSQ(record.ShopTypeName) & " where shoptypecode = " & CSQ(record.ShopTypeCode)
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
    ''' Inserts a shop type code and name. Errors are kept in ERR with the code in front.
    ''' </summary>
    Friend Function Insert_ShopType_Import(ByVal record As ShopType.ShopTypeType) As Boolean
        Try
            strSQL = " insert into shoptype (shoptypecode,shoptypename) values( " & CSQ(record.ShopTypeCode) & "," & CSQ(record.ShopTypeName) & ")"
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
#End Region

#Region "Import Van from VanDirect"
    ''' <summary>
    ''' Updates only the van description, matched on vanno.
    ''' </summary>
    Friend Function Update_Van_Import(ByVal record As Van.VanType) As Boolean
        Try
            strSQL = " update van set vandesc = " & CSQ(record.VanDesc) & " where vanno = " & CSQ(record.VanNo)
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
    ''' Inserts a van row with its number and description. A failure stores "vanno : message" in
    ''' ERR.
    ''' </summary>
    Friend Function Insert_Van_Import(ByVal record As Van.VanType) As Boolean
        Try
            strSQL = " insert into van (vanno,vandesc) values( " & CSQ(record.VanNo) & "," & CSQ(record.VanDesc) & ")"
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
#End Region

#Region "Import Sales from VanDirect"
    ''' <summary>
    ''' Updates only the salesman name, matched on salesno. The ERR text on failure uses
    ''' record.VanNo as its prefix.
    ''' </summary>
    Friend Function Update_Sales_Import(ByVal record As Sales.SalesType) As Boolean
        Try
            strSQL = " update sales set salesname = " & CSQ(record.SalesName) & " where salesno = " & CSQ(record.SalesNo)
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
    ''' Inserts a salesman with company and active flag. Active is concatenated without CSQ, so its
    ''' string form goes straight into the SQL.
    ''' </summary>
    Friend Function Insert_Sales_Import(ByVal record As Sales.SalesType) As Boolean
        Try
            strSQL = " insert into sales (salesno,salesname,companyid,active) values( " & CSQ(record.SalesNo) & "," & CSQ(record.SalesName) & "," & CSQ(record.CompanyID) & "," & record.Active & ")"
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
#End Region

#Region "Import Employee from VanDirect"
    ''' <summary>
    ''' Updates the employee's name, status, position, company, ID and contact fields by EmpCode.
    ''' The code is trimmed before matching, but the column itself is compared as stored.
    ''' </summary>
    Friend Function Update_Employee_Import(ByVal rEmployee As Employee.EmployeeRecord) As Boolean
        Try

            strSQL = " UPDATE Employee SET EmpName = " & CSQ(rEmployee.EmpName) & ",EmpStatus = " & CSQ(rEmployee.EmpStatus) & ",PositionCode = " & CSQ(rEmployee.PositionCode) & ",CompanyID = " & CSQ(rEmployee.CompanyID) & ",PersonelID = " & CSQ(rEmployee.PersonelID) & ",Address1 = " & CSQ(rEmployee.Address1) & ",Address2 = " & CSQ(rEmployee.Address2) & ",Phone = " & CSQ(rEmployee.Phone) & " WHERE EmpCode = " & CSQ(rEmployee.EmpCode.Trim)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Employee_Import = True
            Else
                Update_Employee_Import = False
            End If
        Catch ex As Exception
            ' Employee methods store only the exception text, with no code prefix, so the caller
            ' has to pair the message with the record itself.
            _err = ex.Message
            Update_Employee_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts a full employee row, every value passed through CSQ. EmpCode is trimmed first, so it
    ''' matches the RTRIM comparison in Exist_Employee.
    ''' </summary>
    Friend Function Insert_Employee_Import(ByVal rEmployee As Employee.EmployeeRecord) As Boolean
        Try
            strSQL = " INSERT INTO Employee(EmpCode,EmpName,EmpStatus,PositionCode,ManagerNo,CompanyID,BranchCode,PersonelID,Address1,Address2,Tumbol,AmphurCode,ProvCode,Postcode,Phone,Email,Contact1,Contact2,BirthDay)" & _
                        " VALUES( " & _
                        "" & CSQ(rEmployee.EmpCode.Trim) & "," & _
                        "" & CSQ(rEmployee.EmpName) & "," & _
                        "" & CSQ(rEmployee.EmpStatus) & "," & _
                        "" & CSQ(rEmployee.PositionCode) & "," & _
                        "" & CSQ(rEmployee.ManagerNo) & "," & _
                        "" & CSQ(rEmployee.CompanyID) & "," & _
                        "" & CSQ(rEmployee.BranchCode) & "," & _
                        "" & CSQ(rEmployee.PersonelID) & "," & _
                        "" & CSQ(rEmployee.Address1) & "," & _
                        "" & CSQ(rEmployee.Address2) & "," & _
                        "" & CSQ(rEmployee.Tumbol) & "," & _
                        "" & CSQ(rEmployee.AmphurCode) & "," & _
                        "" & CSQ(rEmployee.ProvCode) & "," & _
                        "" & CSQ(rEmployee.Postcode) & "," & _
                        "" & CSQ(rEmployee.Phone) & "," & _
                        "" & CSQ(rEmployee.Email) & "," & _
                        "" & CSQ(rEmployee.Contact1) & "," & _
                        "" & CSQ(rEmployee.Contact2) & "," & _
                        "" & CSQ(rEmployee.BirthDay) & _
                        ")"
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
    ''' Returns True when a row exists whose right-trimmed EmpCode equals the trimmed argument; for
    ''' example " E01 " matches a stored "E01  ". Unlike the other methods, errors are rethrown to
    ''' the caller after being stored in ERR.
    ''' </summary>
    Friend Function Exist_Employee(ByVal iEmpCode As String) As Boolean
        Try
            ' COUNT(DISTINCT EmpCode) gives 0 or more, and any value above zero counts as found.
            strSQL = " SELECT COUNT(DISTINCT EmpCode) FROM Employee WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then 'There is an employee.
                Exist_Employee = True
            Else
                Exist_Employee = False
            End If
        Catch ex As Exception
            _err = ex.Message
            Exist_Employee = False
            Throw
        End Try
    End Function
#End Region

#Region "Import Sample Sales from VanDirect"

    ''' <summary>
    ''' Inserts one transaction header row. DocTime comes from the database clock, and the five
    ''' audit dates at the end come from GETDATE(). Numeric and flag fields are concatenated without
    ''' CSQ, so their string form goes straight into the SQL.
    ''' </summary>
    Friend Function Insert_TransacHeader_Import(ByVal record As Transac.TransacHeaderType) As Boolean
        Try

            strSQL = "INSERT INTO Transac_Header(DocNo, TransacType, DocDate, DocTime, ShipDate, SalesNo, VanNo, CustNo, RefNo, RefDate, RefInvNo, " & _
            "RefInvDate, PriceListNo, VatType, VisitDate, TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc, " & _
            "VatTotal, NetTotal, DocStatus, Note, OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt, Latitude, Longtitude, " & _
            "SatelliteTime, ShipAddr, UpdateStk, Date1, Date2, OneDay, TotalRequisVolume, TotalCurrentStockVolume, TotalVolume, " & _
            "TotalRequisWeight, TotalCurrentStockWeight, GrandTotalWeight, CompanyID, BranchCode, FromVanNo, Approved, CreatedDate,ApprovedDate,UpdateStkDate,Document_Modified, ImportedDate) " & _
            "VALUES(" & CSQ(record.DocNo) & ", " & CSQ(record.TransacType) & ", " & CSQ(record.DocDate)

            ' The driver name picks the SQL for the current hour and minute. Both branches yield a
            ' five-character "HH:mm" value.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                strSQL = strSQL & ", DATE_FORMAT(now(),'%H:%i')"
            Else
                ' CONVERT style 114 gives hh:mi:ss:mmm, and LEFT(..., 5) keeps the hh:mi part.
                strSQL = strSQL & ", LEFT(CONVERT( VARCHAR(15), GETDATE() , 114 ), 5)"
            End If

            ' The values follow the column list order exactly, so adding or moving a column means
            ' editing both lists in the same position.
            strSQL = strSQL & ", " & CSQ(record.ShipDate) & ", " & CSQ(record.SalesNo) & ", " & CSQ(record.VanNo) & ", " & CSQ(record.CustNo) & ", " & CSQ(record.RefNo) & ", " & CSQ(record.RefDate) & ", " & CSQ(record.RefInvNo) & ", " & CSQ(record.RefInvDate) & ", " & CSQ(record.PriceListNo) & ", " & CSQ(record.VatType) & ", " & CSQ(record.VisitDate) & ", " & record.TotalBeforeDisc & ", " & record.CustDisc & ", " & record.ShopTypeDisc & ", " & record.DiscPer & ", " & record.DiscPerAmt & ", " & record.DiscBaht & ", " & record.TotalAfterDisc & ", " & record.VatTotal & ", " & record.NetTotal & ", " & CSQ(record.DocStatus) & ", " & CSQ(record.Note) & ", " & record.OverCredit & ", " & record.CreditLimit & ", " & record.CreditBalance & ", " & record.SumNetTotal & ", " & record.OverCreditAmt & ", " & CSQ(record.Latitude) & ", " & CSQ(record.Longtitude) & ", " & CSQ(record.SatelliteTime) & ", " & CSQ(record.ShipAddr) & ", " & record.UpdateStk & ", " & CSQ(record.Date1) & ", " & CSQ(record.Date2) & ", " & record.OneDay & ", " & record.TotalRequisVolume & ", " & record.TotalCurrentStockVolume & ", " & record.TotalVolume & ", " & record.TotalRequisWeight & ", " & record.TotalCurrentStockWeight & ", " & record.GrandTotalWeight & ", " & CSQ(record.CompanyID) & ", " & CSQ(record.BranchCode) & ", " & CSQ(record.FromVanNo) & ", " & record.Approved & ", GETDATE(), GETDATE(), GETDATE(), GETDATE(), GETDATE())"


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
    ''' Inserts one transaction line. Every field comes from the record, with codes, invoice data,
    ''' notes, warehouse and CurrentStock passed through CSQ and the rest concatenated as plain
    ''' values. Seq is taken as given, so lines of one docno need distinct Seq values from the
    ''' caller.
    ''' </summary>
    Friend Function Insert_TransacDetail_Import(ByVal record As Transac.TransacDetailType) As Boolean
        Try
            strSQL = "INSERT INTO Transac_Detail(DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, UnitCode, UnitFactor, " & _
                            "RefQty, RefUnitCode, RefUnitFactor, Cost, Price, Amount, ItemDisc, DiscLevel1, DiscLevel2, DiscLevel3, " & _
                            "ItemDiscPerAmt, ItemDiscBaht, AvgGroupDisc, AvgCustDisc, AvgShopTypeDisc, AvgDiscPer, AvgDiscBaht, NetAmount, " & _
                            "VatAmount, FreeBy, RTypeCode, InvNumber, InvDate, Selected, TranNote, WhsCode, KeyInQty, SuggestQty, RequisVolume, " & _
                            "CurrentStock, CurrentStockVolume, TotalVolume , RequisWeight, CurrentStockWeight, TotalWeight ) " & _
                            "VALUES(" & CSQ(record.DocNo) & ", " & CSQ(record.TransacType) & ", " & record.Seq & ", " & CSQ(record.ItemCode) & ", " & record.IsFree & ", " & record.PackSize & ", " & record.Qty & ", " & CSQ(record.UnitCode) & ", " & record.UnitFactor & ", " & record.RefQty & ", " & CSQ(record.RefUnitCode) & ", " & record.RefUnitFactor & ", " & record.Cost & ", " & record.Price & ", " & record.Amount & ", " & record.ItemDisc & ", " & record.DiscLevel1 & ", " & record.DiscLevel2 & ", " & record.DiscLevel3 & ", " & record.ItemDiscPerAmt & ", " & record.ItemDiscBaht & ", " & record.AvgGroupDisc & ", " & record.AvgCustDisc & ", " & record.AvgShopTypeDisc & ", " & record.AvgDiscPer & ", " & record.AvgDiscBaht & ", " & record.NetAmount & ", " & record.VatAmount & ", " & CSQ(record.FreeBy) & ", " & CSQ(record.RTypeCode) & ", " & CSQ(record.InvNumber) & ", " & CSQ(record.InvDate) & ", " & record.Selected & ", " & CSQ(record.TranNote) & ", " & CSQ(record.WhsCode) & ", " & record.KeyInQty & ", " & record.SuggestQty & ", " & record.RequisVolume & ", " & CSQ(record.CurrentStock) & ", " & record.CurrentStockVolume & ", " & record.TotalVolume & ", " & record.RequisWeight & ", " & record.CurrentStockWeight & ", " & record.TotalWeight & ")"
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

    ''' <summary>
    ''' Changes only fromvanno and vanno on headers whose docno matches, of any transaction type,
    ''' and returns True if at least one row changed.
    ''' </summary>
    Friend Function Update_TransacHeader_Import(ByVal record As Transac.TransacHeaderType) As Boolean
        Try
            strSQL = " update transac_header set fromVanNo = " & CSQ(record.FromVanNo) & " ,vanNo = " & CSQ(record.VanNo) & " where docno = " & CSQ(record.DocNo)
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
