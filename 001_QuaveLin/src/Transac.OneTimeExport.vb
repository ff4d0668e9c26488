Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Odbc
Partial Public Class Transac
    Inherits Database

    ''' <summary>
    ''' Looks up the SalesInvoiceNo of the Transac_Header row matching both the document number and
    ''' the salesperson. Any exception is swallowed here and the caller gets an empty string.
    ''' </summary>
    Friend Function Get_SalesInvoiceNo(ByVal xSalesNo As String, ByVal xDocNo As String) As String
        Dim xValue As String = ""
        Try
            Me.SQL = " SELECT SalesInvoiceNo FROM Transac_Header " & _
                     " WHERE DocNo = " & CSQ(xDocNo) & " AND SalesNo = " & CSQ(xSalesNo)
            xValue = Me.Execute_Scalar_String()
        Catch ex As Exception
            xValue = ""
        End Try
        Return xValue
    End Function

    ''' <summary>
    ''' Moves an order to a new customer by rewriting CustNo on OrderHeader rows whose OrderNo
    ''' equals xDocNo and whose SalesNo matches. Returns True only when at least one row changed.
    ''' Zero matching rows returns False with no message. An exception shows a message box and also
    ''' returns False.
    ''' </summary>
    Friend Function Update_OrderHeader_CustNo_From_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            Me.SQL = " UPDATE OrderHeader SET CustNo = " & CSQ(xNewCustNo) & _
                     " WHERE OrderNo = " & CSQ(xDocNo) & " AND SalesNo = " & CSQ(xSalesNo)
            ' recordAffect is a field of the object, not a local, so each update method overwrites
            ' the count left by the previous call.
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect >= 1 Then
                ' The log entry with the executed SQL text is written only after rows actually
                ' changed, so statements that matched nothing leave no log.
                Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
                Update_OrderHeader_CustNo_From_OneTime = True
            Else
                Update_OrderHeader_CustNo_From_OneTime = False
            End If
        Catch ex As Exception
            Update_OrderHeader_CustNo_From_OneTime = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' xPaymentNo is compared with PaymentDetail.InvNo, so the value passed in is an invoice
    ''' number. Every payment header that has a detail line for that invoice and belongs to xSalesNo
    ''' is reassigned. For example, if invoice X is paid by payments P1 and P2, both headers change,
    ''' recordAffect is 2 and the result is True.
    ''' </summary>
    Friend Function Update_PaymentHeader_CustNo_From_OneTime(ByVal xSalesNo As String, ByVal xPaymentNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            Me.SQL = " UPDATE PaymentHeader SET CustNo = " & CSQ(xNewCustNo) & _
                     " WHERE PaymentNo IN (SELECT PaymentNo FROM PaymentDetail WHERE InvNo = " & CSQ(xPaymentNo) & ")" & _
                     " AND SalesNo = " & CSQ(xSalesNo)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
                Update_PaymentHeader_CustNo_From_OneTime = True
            Else
                Update_PaymentHeader_CustNo_From_OneTime = False
            End If
        Catch ex As Exception
            Update_PaymentHeader_CustNo_From_OneTime = False
            MessageBox.Show(ex.Message, "Update_Payment_Header_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Matches Outstanding rows by the old CustNo as well as the invoice number. A second run after
    ''' a successful one finds no rows still carrying the old number, so it returns False.
    ''' </summary>
    Friend Function Update_Outstanding_CustNo_From_OneTime(ByVal xCustNo As String, ByVal xInvNumber As String, ByVal xNewCustNo As String) As Boolean
        Try
            Me.SQL = " UPDATE Outstanding SET CustNo = " & CSQ(xNewCustNo) & _
                     " WHERE CustNo = " & CSQ(xCustNo) & " AND InvNumber = " & CSQ(xInvNumber)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
                Update_Outstanding_CustNo_From_OneTime = True
            Else
                Update_Outstanding_CustNo_From_OneTime = False
            End If
        Catch ex As Exception
            Update_Outstanding_CustNo_From_OneTime = False
            MessageBox.Show(ex.Message, "Update_Outstanding_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Finds the order through the invoice rather than directly. The RefNo values of Transac_Header
    ''' rows with the given DocNo are taken as OrderNo values, and every such order gets the new
    ''' customer.
    ''' </summary>
    Friend Function Update_OrderHeader_CustNo_From_Invoice(ByVal xDocNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            Me.SQL = " UPDATE OrderHeader SET CustNo = " & CSQ(xNewCustNo) & _
                     " WHERE OrderNo IN (select refno from transac_header where docno = " & CSQ(xDocNo) & ")"
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
                Update_OrderHeader_CustNo_From_Invoice = True
            Else
                Update_OrderHeader_CustNo_From_Invoice = False
            End If
        Catch ex As Exception
            Update_OrderHeader_CustNo_From_Invoice = False
            MessageBox.Show(ex.Message, "Update_OrderHeader_CustNo_From_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Changes the customer on every Transac_Header row raised from the given RefNo, so all
    ''' documents produced from one order booking move together.
    ''' </summary>
    Friend Function Update_Transac_Header_CustNo_From_OrderBooking(ByVal xRefNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            Me.SQL = " UPDATE Transac_Header SET CustNo = " & CSQ(xNewCustNo) & _
                     " WHERE RefNo = " & CSQ(xRefNo)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
                Update_Transac_Header_CustNo_From_OrderBooking = True
            Else
                Update_Transac_Header_CustNo_From_OrderBooking = False
            End If
        Catch ex As Exception
            Update_Transac_Header_CustNo_From_OrderBooking = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_CustNo_From_OrderBooking", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same RefNo-to-DocNo subquery as the payment version below. It selects rows by
    ''' document number, not by the customer on Transac_Header, so running it before or after
    ''' Update_Transac_Header_CustNo_From_OrderBooking gives the same set of rows.
    ''' </summary>
    Friend Function Update_Outstanding_CustNo_From_OrderBooking(ByVal xRefNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            Me.SQL = " UPDATE Outstanding SET CustNo = " & CSQ(xNewCustNo) & _
                     " WHERE Invnumber IN (select distinct docno from transac_header where refno = " & CSQ(xRefNo) & ")"
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
                Update_Outstanding_CustNo_From_OrderBooking = True
            Else
                Update_Outstanding_CustNo_From_OrderBooking = False
            End If
        Catch ex As Exception
            Update_Outstanding_CustNo_From_OrderBooking = False
            MessageBox.Show(ex.Message, "Update_Outstanding_CustNo_From_OrderBooking", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Follows two levels of links: RefNo leads to the invoice DocNo values in transac_header,
    ''' those lead to PaymentDetail rows through InvNo, and those give the PaymentNo values to
    ''' update. Unlike the OneTime variant there is no SalesNo filter, so payments from any
    ''' salesperson on those invoices are reassigned.
    ''' </summary>
    Friend Function Update_PaymentHeader_CustNo_From_OrderBooking(ByVal xRefNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            Me.SQL = " UPDATE PaymentHeader SET CustNo = " & CSQ(xNewCustNo) & _
                     " WHERE PaymentNo IN " & _
                     "(SELECT distinct PaymentNo FROM PaymentDetail WHERE InvNo IN " & _
                     "(select distinct docno from transac_header where refno = " & CSQ(xRefNo) & "))"
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
                Update_PaymentHeader_CustNo_From_OrderBooking = True
            Else
                Update_PaymentHeader_CustNo_From_OrderBooking = False
            End If
        Catch ex As Exception
            Update_PaymentHeader_CustNo_From_OrderBooking = False
            MessageBox.Show(ex.Message, "Update_PaymentHeader_CustNo_From_OrderBooking", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lists TransacType 'A' headers in a date range for display. DateDisplay is built as
    ''' day/month/four-digit year text; the statement syntax is chosen by the configured driver
    ''' name.
    ''' </summary>
    Friend Function Lookup_ViewDocument(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' Only the exact driver string "MySQL ODBC" selects DATE_FORMAT. Any other value uses
            ' CONVERT with style 103, and both produce the dd/mm/yyyy form.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                Me.SQL = " SELECT DATE_FORMAT(CAST(DocDate AS DATETIME), '%d/%m/%Y') As DateDisplay " & _
                         ",DocNo,FromVanNo,VanNo, RefNo ,DocStatus, Approved,UpdateStk, BranchCode FROM Transac_Header WHERE DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " AND TransacType = 'A' "
            Else
                Me.SQL = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay " & _
                             ",DocNo,FromVanNo,VanNo, RefNo ,DocStatus, Approved,UpdateStk, BranchCode FROM Transac_Header WHERE DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " AND TransacType = 'A' "
            End If
            ' The sales filter call is made only when the branch filter call returns True.
            If Filter_Security_Branch(Me.SQL, False, "") Then Me.Filter_Security_Sales(Me.SQL, False, "")
            ' ORDER BY is appended only after both filter calls, so the statement they receive
            ' still ends with the WHERE clause.
            Me.SQL &= " ORDER BY DocDate,DocNo"
            Me.Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_ViewDocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The DataSet passed ByRef is returned as well, including after an error, when it holds
        ' whatever was loaded before the failure.
        Return dsData
    End Function

    ''' <summary>
    ''' Builds one query per database name in xArrDB, each used as a prefix on every table, and
    ''' joins them with UNION. With {"db1","db2"} the text becomes "SELECT … FROM db1.transac_header
    ''' … UNION SELECT … FROM db2.transac_header …". UNION also drops fully identical rows.
    ''' </summary>
    Friend Function Select_Transaction(ByRef dsdata As DataSet, ByVal xfromdate As String, ByVal xtodate As String, _
                                         ByVal xArrDB() As String) As Boolean
        Try
            SQL = ""
            For Each xDB As String In xArrDB
                ' SQL is still empty only on the first pass, so UNION goes between parts and never
                ' before the first one.
                If Not SQL.Equals("") Then SQL &= " UNION "
                ' The document filters sit in the ON clause of the INNER JOIN. They keep only
                ' types 1 to 4, documents not marked 'C', rows with updatestk = 1 and dates in the
                ' range; for an inner join this has the same effect as a WHERE clause. The
                ' discount column adds the four discount parts of each detail line.
                SQL &= " SELECT h.transactype,h.branchcode,b.branchname,d.itemcode,item.itemdesc" & _
                       ",h.salesno,s.salesname,h.vanno" & _
                       "   ,h.custno,c.custname,c.addr1,c.addr2,c.tumbol,c.amphurcode,a.amphurdesc,c.provcode,p.provdesc,c.postcode,c.businesstype,c.shoptypecode,c.paytype" & _
                       "   ,h.docno,h.docdate" & _
                       "   ,d.isfree,d.qty,d.unitcode,d.unitfactor,d.amount,(d.itemdisc+d.avggroupdisc+d.freeitemdisc+d.freeavggroupdisc) as discount,d.netamount,d.vatamount" & _
                       "   ,h.latitude,h.longtitude" & _
                       " FROM " & xDB & ".transac_header h" & _
                       " INNER JOIN " & xDB & ".transac_detail d ON h.docno = d.docno AND h.transactype = d.transactype" & _
                       "   AND h.transactype in ('1','2','3','4') " & _
                       " AND h.docstatus not in ('C')" & _
                       " AND h.updatestk = 1" & _
                       "   AND h.docdate BETWEEN " & CSQ(xfromdate) & " AND " & CSQ(xtodate) & _
                       " LEFT JOIN " & xDB & ".branch b ON h.branchcode = b.branchcode" & _
                       " LEFT JOIN " & xDB & ".sales s ON h.salesno = s.salesno" & _
                       " LEFT JOIN " & xDB & ".customer c ON h.custno = c.custno" & _
                       " LEFT JOIN " & xDB & ".amphur a ON c.amphurcode = a.amphurcode" & _
                       " LEFT JOIN " & xDB & ".province p ON c.provcode = p.provcode" & _
                       " LEFT JOIN " & xDB & ".item ON d.itemcode = item.itemcode"
            Next
            ' ORDER BY applies to the whole UNION, so it uses the bare output column names rather
            ' than h.-qualified ones. With an empty array only this text is executed, which ends
            ' in the Catch.
            SQL &= " ORDER BY branchcode,transactype,docdate"
            Me.Fill_DataSet(dsdata, "Transaction")
            ' The function result is set only on success. After an exception it keeps its default
            ' value, False.
            Select_Transaction = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Combines van stock rows from every listed database with the same UNION pattern. There is no
    ''' date filter, so the result reflects the current onhand and damage quantities.
    ''' </summary>
    Friend Function Select_Distributor_Stock_Balance(ByRef dsdata As DataSet, ByVal xArrDB() As String) As Boolean
        Try
            SQL = ""
            For Each xDB As String In xArrDB
                If Not SQL.Equals("") Then SQL &= " UNION "
                SQL &= " SELECT s.vanno,s.itemcode,s.onhandqty,s.damageqty " & _
                        " , van.vandesc,item.itemdesc " & _
                        " , van.branchcode,b.branchname" & _
                        " FROM " & xDB & ".stockonvan s" & _
                        " LEFT JOIN " & xDB & ".van ON s.vanno = van.vanno" & _
                        " LEFT JOIN " & xDB & ".branch b ON van.branchcode = b.branchcode" & _
                        " LEFT JOIN " & xDB & ".item ON s.itemcode = item.itemcode"
            Next
            SQL &= " ORDER BY branchcode,vanno,itemcode"
            Me.Fill_DataSet(dsdata, "StockBalance")
            Select_Distributor_Stock_Balance = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Distributor_Stock_Balance", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Collects customer stock-count lines whose countdate falls in the range, across all listed
    ''' databases. The branch comes from the salesperson's record, not from the count header.
    ''' </summary>
    Friend Function Select_Customer_Stock_Balance(ByRef dsdata As DataSet, ByVal xfromdate As String, ByVal xtodate As String, _
                                         ByVal xArrDB() As String) As Boolean
        Try
            SQL = ""
            For Each xDB As String In xArrDB
                If Not SQL.Equals("") Then SQL &= " UNION "
                SQL &= " SELECT h.countno,h.countdate,h.salesno,h.custno " & _
                        " , s.branchcode,b.branchname,s.salesname,c.custname,c.addr1,c.addr2,c.tumbol,c.amphurcode,a.amphurdesc,c.provcode,p.provdesc,c.postcode " & _
                        " , d.itemcode,d.countqty,d.unitcode,ui.unitfactor " & _
                        " , item.itemdesc,h.latitude,h.longitude" & _
                        " FROM " & xDB & ".custstockheader h" & _
                        " INNER JOIN " & xDB & ".custstockdetail d ON h.countno = d.countno " & _
                        " AND h.countdate BETWEEN " & CSQ(xfromdate) & " AND " & CSQ(xtodate) & _
                        " LEFT JOIN " & xDB & ".sales s ON h.salesno = s.salesno" & _
                        " LEFT JOIN " & xDB & ".branch b ON s.branchcode = b.branchcode" & _
                        " LEFT JOIN " & xDB & ".customer c ON h.custno = c.custno" & _
                        " LEFT JOIN " & xDB & ".amphur a ON c.amphurcode = a.amphurcode" & _
                        " LEFT JOIN " & xDB & ".province p ON c.provcode = p.provcode" & _
                        " LEFT JOIN " & xDB & ".item ON d.itemcode = item.itemcode" & _
                        " LEFT JOIN " & xDB & ".unitofitem ui ON d.unitcode = ui.unitcode AND d.itemcode = ui.itemcode"
            Next
            SQL &= " ORDER BY branchcode,countno"
            Me.Fill_DataSet(dsdata, "CustomerStockBalance")
            Select_Customer_Stock_Balance = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_Stock_Balance", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sums detail quantities of TransacType '6' documents with DocStatus 'P' for one customer and
    ''' item in a date range. Free and non-free lines are counted separately by xIsFree, so a caller
    ''' needing both makes two calls. Any exception gives 0.
    ''' </summary>
    Friend Function Get_Exchange_Qty(ByVal xCustNo As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xItemCode As String, ByVal xIsFree As Boolean) As Integer
        Try
            SQL = " SELECT SUM(D.Qty) FROM Transac_Detail D" & _
                   " INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType" & _
                   " WHERE H.TransacType = '6' AND H.DocStatus = 'P'" & _
                   " AND H.CustNo = " & CSQ(xCustNo) & " AND H.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                   " AND D.ItemCode = " & CSQ(xItemCode)
            If xIsFree Then
                SQL &= " AND D.IsFree = 1"
            Else
                SQL &= " AND D.IsFree = 0"
            End If
            Get_Exchange_Qty = Me.Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_Exchange_Qty = 0
        End Try
    End Function

#Region "Head Office To TL"
    ''' <summary>
    ''' Lists the distinct branches that have matching documents. iStringTransacType and
    ''' iStringDocStatus are placed inside IN (…) unchanged, so callers must pass ready SQL lists
    ''' such as "'1','3'". The fifth character of CustNo must be 'L' and DocNo must start with IC.
    ''' </summary>
    Friend Function Select_Transac_Header_To_TL_BranchGrouping(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iStringDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            Me.SQL = "select DISTINCT(H.BranchCode) FROM Transac_Header H " & _
                    " WHERE H.TransacType IN (" & iStringTransacType & ") AND H.DocStatus IN (" & iStringDocStatus & ")" & _
                    " AND substring(H.CustNo,5,1) = 'L' AND H.DocNo LIKE 'IC%'"
            ' When iModifiedOnly is True, only documents not yet flagged as exported (Export 0 or
            ' NULL) qualify. That flag is what Export_Document_byBranch sets.
            If iModifiedOnly Then Me.SQL &= " AND (H.Export = 0 Or H.Export IS NULL)"
            Me.SQL &= " ORDER BY H.BranchCode"
            Fill_DataSet(dsData, "Transac_Header_Branch_Grouping")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header_Branch_To_TL_Grouping")
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Uses the same filters as the branch grouping, narrowed to one branch, and loads the document
    ''' numbers into the "Transac_Header_DocNo" table of dsData.
    ''' </summary>
    Public Function Select_TransacHeader_DocNo_To_TL(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iStringDocStatus As String, ByVal iModifiedOnly As Boolean, ByVal iBranchCode As String)
        Try
            Me.SQL = "SELECT H.DocNo,H.TransacType FROM Transac_Header H " & _
                    " WHERE H.TransacType IN (" & iStringTransacType & ") AND H.DocStatus IN (" & iStringDocStatus & ")" & _
                    " AND substring(H.CustNo,5,1) = 'L' AND H.DocNo LIKE 'IC%' AND H.BranchCode = " & CSQ(iBranchCode)
            If iModifiedOnly Then Me.SQL &= " AND (H.Export = 0 Or H.Export IS NULL)"
            Me.SQL &= " ORDER BY H.DocNo"
            Fill_DataSet(dsData, "Transac_Header_DocNo")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TransacHeader_DocNo_To_TL")
        End Try
    End Function

    ''' <summary>
    ''' Returns one document's lines summed per item, price and barcode. Two lines for the same item
    ''' at the same price, with quantities 3 and 2, come back as one row with SumQty 5; a different
    ''' price gives a separate row. Here the transaction type is a single value passed through CSQ,
    ''' not a list.
    ''' </summary>
    Public Function Select_TransacHeader_Detail_To_TL(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iModifiedOnly As Boolean, ByVal iDocNo As String)
        Try
            Me.SQL = "SELECT H.DocNo,H.TransacType,H.DocDate,H.CustNo,H.RefNo,H.RefDate,H.Note" & _
                     " ,H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht" & _
                     " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount" & _
                     " ,H.TotalAfterDisc,H.VatTotal,H.NetTotal" & _
                     " ,D.ItemCode,SUM(D.Qty) AS SumQty,D.Price,SUM(D.Amount) AS SumAmount" & _
                     ",SUM(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS DetailDiscount" & _
                     " ,SUM(D.NetAmount) AS SumNetAmount,SUM(D.VatAmount) AS SumVatAmount,B.ItemBarCode" & _
                     " FROM Transac_Header H" & _
                     " INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                     " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                     " INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                     " LEFT JOIN Barcode B ON D.ItemCode = B.ItemCode" & _
                     " WHERE H.TransacType =" & CSQ(iStringTransacType) & " AND H.DocNo =" & CSQ(iDocNo) & _
                     " AND substring(H.CustNo,5,1) = 'L' AND H.DocNo LIKE 'IC%'"
            If iModifiedOnly Then Me.SQL &= " AND (H.Export = 0 Or H.Export IS NULL)"
            ' Every non-aggregated column, including the computed HeaderDiscount expression, has
            ' to be repeated in GROUP BY for the SUM columns to be valid.
            Me.SQL &= " group by H.DocNo,H.TransacType,H.DocDate,H.CustNo,H.RefNo,H.RefDate,H.Note" & _
                     " ,H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht" & _
                     " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht)" & _
                     " ,H.TotalAfterDisc,H.VatTotal,H.NetTotal" & _
                     ",D.ItemCode,D.Price,B.ItemBarCode"
            Me.SQL &= " ORDER BY D.ItemCode"
            Fill_DataSet(dsData, "Transac_Header_Detail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TransacHeader_Detail_To_TL")
        End Try
    End Function

    ''' <summary>
    ''' Returns header and detail lines together, one row per detail line, with the customer's
    ''' address and tax fields for one branch. Unlike the other queries in this region, it selects
    ''' customers with CustNo LIKE 'TL%' rather than by the fifth character, so its rows can differ
    ''' from those counted by the grouping query.
    ''' </summary>
    Friend Function Select_Transac_Header_To_TL(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iStringDocStatus As String, ByVal iModifiedOnly As Boolean, ByVal iBranchCode As String) As DataSet
        Try
            Me.SQL = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.RefNo,H.RefDate" & _
                   " ,H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht" & _
                   " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount" & _
                   " ,H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.CompanyID,H.BranchCode,H.Note" & _
                   " ,C.OneTime,C.CustName,C.Addr1,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode" & _
                   " ,A.AmphurDesc,P.ProvDesc,C.TaxBranchID,C.TaxID" & _
                   " ,D.Seq,D.ItemCode,D.Qty,D.Price,D.Amount,(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS DetailDiscount" & _
                   " ,D.NetAmount,D.VatAmount" & _
                   " FROM Transac_Header H" & _
                   " INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                   " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                   " INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                   " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode AND C.ProvCode = A.ProvCode" & _
                   " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                   " WHERE H.TransacType IN (" & iStringTransacType & ") AND H.DocStatus IN (" & iStringDocStatus & ")" & _
                   " AND H.CustNo LIKE 'TL%' AND H.DocNo LIKE 'IC%' AND H.BranchCode =" & CSQ(iBranchCode)
            If iModifiedOnly Then Me.SQL &= " AND (H.Export = 0 Or H.Export IS NULL)"
            Me.SQL &= " ORDER BY H.DocNo"
            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Marks as exported the documents that the modified-only queries above would select for the
    ''' branch: the same type list, status list, fifth-character 'L' and IC prefix, restricted to
    ''' Export 0 or NULL. It stamps ExportedDate with the server time from GETDATE(). Those
    ''' documents then drop out of later modified-only queries. The result is True whenever no
    ''' exception occurs, whatever the number of rows changed.
    ''' </summary>
    Friend Function Export_Document_byBranch(ByVal iBranchCode As String, ByVal iStringTransacType As String, ByVal iStringDocStatus As String) As Boolean
        Try
            Dim sSQL As String
            sSQL = " UPDATE Transac_Header SET Export = 1 ,ExportedDate = GETDATE()"
            sSQL &= " WHERE BranchCode = " & CSQ(iBranchCode) & " AND TransacType IN (" & iStringTransacType & ")" & _
                " AND DocStatus IN (" & iStringDocStatus & ") AND substring(custno,5,1) = 'L'" & _
                " AND DocNo LIKE 'IC%' AND (Export = 0 OR Export IS NULL)"
            Me.SQL = sSQL
            Dim iReturn As Short
            iReturn = CShort(Execute_Scalar_Integer(False))
            Export_Document_byBranch = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbNewLine & ex.Message, "Export_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Export_Document_byBranch = False
        End Try
    End Function

    ''' <summary>
    ''' Lists posted (DocStatus 'P') documents of types 3 and 6 for the given branch and group lists
    ''' in a date range. iQueryBranchCode and iQueryTripGroup are inserted into IN (…) unchanged.
    ''' Because c.GroupCode is tested in WHERE, documents with no matching customer row are excluded
    ''' despite the LEFT JOIN.
    ''' </summary>
    Friend Function Select_Customer_For_ExportGB(ByRef dsData As DataSet, ByVal iQueryBranchCode As String, ByVal iQueryTripGroup As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            Me.SQL = " SELECT DISTINCT h.CustNo,h.TransacType,h.DocNo,h.DocDate,c.CustName,c.Groupcode" & _
                        ",h.SalesNo,s.SalesName,h.BranchCode,b.BranchName" & _
                        " FROM Transac_Header h LEFT JOIN Branch b ON h.BranchCode = b.BranchCode" & _
                        " LEFT JOIN Sales s ON h.SalesNo = s.SalesNo" & _
                        " LEFT JOIN Customer c ON h.CustNo = c.CustNo" & _
                        " WHERE h.TransacType IN ('3','6') AND h.DocStatus IN ('P') AND h.BranchCode IN (" & iQueryBranchCode & ")" & _
                        " AND c.GroupCode IN (" & iQueryTripGroup & ") AND h.DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & _
                        " ORDER BY h.BranchCode,h.CustNo,h.DocDate"
            Me.Fill_DataSet(dsData, "Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Customer_For_ExportGB")
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Loads the header of one posted type 3 or 6 document, selected by customer, document number
    ''' and date. The document-level discount is the sum of the four header discount amounts, and
    ''' Customer.GroupCode is returned as TripGroup.
    ''' </summary>
    Friend Function Select_HeaderInfo_For_ExportGB(ByRef dsData As DataSet, ByVal iCustNo As String, ByVal iDocNo As String, ByVal iDocDate As String) As DataSet
        Try
            Me.SQL = " SELECT h.BranchCode,b.BranchName,h.CustNo,h.TransacType,h.DocNo,h.DocDate,h.DocTime" & _
                        ",c.GroupCode AS TripGroup,h.RefNo,h.Note,h.TotalBeforeDisc, (h.CustDisc+h.ShoptypeDisc+h.DiscPerAmt+h.DiscBaht) AS Discount" & _
                        ", h.TotalAfterDisc,h.VatTotal,h.NetTotal,h.Latitude,h.Longtitude, h.SalesNo,s.SalesName, c.CustName" & _
                        " FROM Transac_Header h LEFT JOIN Branch b ON h.BranchCode = b.BranchCode" & _
                        " LEFT JOIN Sales s ON h.SalesNo = s.SalesNo" & _
                        " LEFT JOIN Customer c ON h.CustNo = c.CustNo" & _
                        " WHERE h.TransacType IN ('3','6') AND h.DocStatus IN ('P') AND h.CustNo = " & CSQ(iCustNo) & _
                        " AND h.DocNo = " & CSQ(iDocNo) & " AND h.DocDate = " & CSQ(iDocDate) & _
                        " ORDER BY h.BranchCode,h.CustNo,h.DocDate"

            Me.Fill_DataSet(dsData, "HeaderInfo")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_HeaderInfo_For_ExportGB")
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Finds a type '6' document for the same customer and date, leaving out the document numbers
    ''' in xNotINDocNo. Only a single value comes back from the scalar call, and any exception
    ''' yields an empty string.
    ''' </summary>
    Friend Function Get_Ex_DocNo_For_ExportGB(ByVal xCustNo As String, ByVal xDocDate As String, ByVal xNotINDocNo As String) As String
        Dim xValue As String = ""
        Try
            Me.SQL = " SELECT DocNo FROM Transac_Header WHERE TransacType IN ('6') " & _
                        " AND CustNo = " & CSQ(xCustNo) & " AND DocDate = " & CSQ(xDocDate)
            ' An empty exclusion list is passed through CSQ so the NOT IN list is never left
            ' empty. A non-empty value is used as given, so callers must pass it already formatted
            ' as an SQL list.
            If xNotINDocNo.Equals("") Then xNotINDocNo = CSQ(xNotINDocNo)
            Me.SQL &= " AND DocNo Not IN (" & xNotINDocNo & ")"
            xValue = Me.Execute_Scalar_String()
        Catch ex As Exception
            xValue = ""
        End Try
        Return xValue
    End Function
#End Region

End Class
