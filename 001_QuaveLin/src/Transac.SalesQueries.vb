' Builds and runs read-only SQL queries for sales, credit memo and requisition reporting over
' Transac_Header, Transac_Detail, IRHeader and OrderHeader, plus existence checks and
' last_modified concurrency checks. Every method follows one pattern: it writes a statement into
' the shared command text through the private sql property, then calls a Database helper
' (Fill_DataSet, Execute_Scalar_Integer or Execute_Scalar_String) that takes no query argument.
' Because the command text is shared, each statement must be fully built before its helper runs,
' and a later call overwrites the text an earlier one left. Read failures are shown in a message
' box or swallowed, and turned into a fallback value: Nothing, False, 0, an empty string, or True
' for the Has checks.
Imports System.Data
Imports System.Data.Odbc

Partial Public Class Transac
    Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText so each query can be assembled with repeated += steps. The helpers called
    ''' afterwards receive no SQL text, so whatever this holds when a helper runs is the statement
    ''' that gets used.
    ''' </summary>
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Query Data"
    ''' <summary>
    ''' Returns one row per distinct GroupCode, DocDate and SalesNo for cash customers' TransacType
    ''' 3 documents, not one row per document. Several documents from the same group, date and
    ''' salesman collapse into a single row, and rows come back sorted by GroupCode.
    ''' </summary>
    Public Function GetSalesHeaderCashByDateByStatus_(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            sql = "SELECT c.GroupCode, th.DocDate, th.SalesNo"
            sql += " FROM Transac_Header th"
            sql += " INNER JOIN Customer c ON th.CustNo = c.CustNo"
            ' Both bounds of BETWEEN are inclusive. The dates are compared as whatever CSQ
            ' produces from the caller's strings, so the caller must pass them in the format
            ' DocDate is stored in.
            sql += " WHERE (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            sql += " AND th.TransacType = '3'"
            ' The whole iDocStatus string goes through one CSQ call and is placed inside IN (...),
            ' so the list it yields is exactly what the caller supplied.
            sql += " AND th.DocStatus In (" & CSQ(iDocStatus) & ")"
            sql += " AND c.PayType = 'CA'"
            ' When iModifiedOnly is set, only rows whose Export is 0 or still NULL are kept; the
            ' explicit NULL test is needed because a NULL Export would fail the = 0 comparison.
            If iModifiedOnly Then
                sql += " AND (th.Export = 0 Or th.Export IS NULL)"
            End If
            sql += " GROUP BY c.GroupCode, th.DocDate, th.SalesNo"
            sql += " ORDER BY c.GroupCode"
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "SalesHeaderCash")
            Return ds1
        Catch ex As Exception
            ' On any failure the error is shown and Nothing is returned, so callers must test for
            ' Nothing before reading tables.
            MessageBox.Show("Could not read SalesHeaderCash data!" & ControlChars.NewLine & ex.Message, "GetSalesHeaderCashByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists credit customers' TransacType 3 documents one row per document, with the route found
    ''' by matching the header's SalesNo in RouteInfo. A salesman with no RouteInfo row drops out
    ''' because of the inner join.
    ''' </summary>
    Public Function GetSalesHeaderCreditByDateByStatus_(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            sql = "SELECT r.RouteNo, th.DocNo, th.CustNo, th.DocDate, th.SalesNo"
            sql += " FROM Transac_Header th"
            sql += " INNER JOIN RouteInfo r ON th.SalesNo = r.SalesNo"
            sql += " WHERE (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            sql += " AND th.TransacType = '3'"
            sql += " AND th.DocStatus In (" & CSQ(iDocStatus) & ")"
            ' Credit customers are picked by a subquery on PayType 'CR' instead of a join, so no
            ' Customer columns are returned and a customer row can't duplicate header rows.
            sql += " AND th.CustNo In (SELECT CustNo FROM Customer WHERE PayType = 'CR')"
            If iModifiedOnly Then
                sql += " AND (th.Export = 0 Or th.Export IS NULL)"
            End If
            ' Ordering by RouteNo then DocNo groups each route's documents together, which a
            ' caller can walk before asking for lines with GetSalesDetailCreditByDocNo_.
            sql += " ORDER BY r.RouteNo, th.DocNo"
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "SalesHeaderCredit")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read SalesHeaderCredit data!" & ControlChars.NewLine & ex.Message, "GetSalesHeaderCreditByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Totals the TransacType 3 lines of cash customers for a single route and date range, one row
    ''' per item and IsFree value. Free and paid lines of the same item therefore come back as two
    ''' rows. No Export filter is applied here, unlike the header queries.
    ''' </summary>
    Public Function GetSalesDetailCashByRoute_(ByVal iFromDate As String, ByVal iToDate As String, ByVal iRouteNo As String, ByVal iDocStatus As String) As DataSet
        Try
            sql = "SELECT r.RouteNo, td.ItemCode, td.IsFree, i.ItemDesc, i.PackSize, i.UnitName, Sum(td.Qty)as SumQty, Sum(td.NetAmount) as SumNetAmount"
            ' SumDiscount adds six discount columns per line before summing. For example, a line
            ' with ItemDisc 5 and AvgCustDisc 2, the other four being 0, contributes 7. If any of
            ' the six is NULL in a line, standard SQL makes that line's addition NULL, and SUM
            ' then skips it.
            sql += ", Sum(td.ItemDisc + td.AvgGroupDisc + td.AvgCustDisc + td.AvgShopTypeDisc + td.AvgDiscPer + td.AvgDiscBaht) as SumDiscount"
            sql += " FROM Transac_Detail td"
            ' Matching on both DocNo and TransacType keeps a detail line from attaching to a
            ' header of another type that shares its DocNo.
            sql += " INNER JOIN Transac_Header th ON (td.DocNo = th.DocNo  AND td.TransacType = th.TransacType)"
            sql += " INNER JOIN RouteInfo r ON (th.SalesNo = r.SalesNo)"
            sql += " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)"
            sql += " WHERE th.CustNo In (SELECT CustNo FROM Customer WHERE PayType = 'CA')"
            sql += " AND th.DocStatus In (" & CSQ(iDocStatus) & ")"
            sql += " AND (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            sql += " AND r.RouteNo = " & CSQ(iRouteNo)
            sql += " AND td.TransacType='3'"
            sql += " GROUP BY r.RouteNo, td.ItemCode, td.IsFree, i.ItemDesc, i.PackSize, i.UnitName"
            sql += " ORDER BY r.RouteNo, td.ItemCode, td.IsFree"
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "SalesDetailCash")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read SalesDetailCash data!" & ControlChars.NewLine & ex.Message, "GetSalesDetailCashByRoute", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the individual lines of one credit customer's TransacType 3 document, not
    ''' aggregated, with the same six-column Discount worked out per line.
    ''' </summary>
    Public Function GetSalesDetailCreditByDocNo_(ByVal iDocNo As String) As DataSet
        Try
            sql = "SELECT r.RouteNo, td.DocNo, td.ItemCode, td.IsFree, i.ItemDesc, i.PackSize, i.UnitName, td.Qty, td.NetAmount"
            sql += ", (td.ItemDisc + td.AvgGroupDisc + td.AvgCustDisc + td.AvgShopTypeDisc + td.AvgDiscPer + td.AvgDiscBaht) as Discount"
            sql += " FROM Transac_Detail td"
            sql += " INNER JOIN Transac_Header th ON (td.DocNo = th.DocNo  AND td.TransacType = th.TransacType)"
            sql += " INNER JOIN RouteInfo r ON (th.SalesNo = r.SalesNo)"
            sql += " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)"
            ' If iDocNo belongs to a cash customer, the PayType 'CR' test removes every line and
            ' an empty table comes back rather than an error.
            sql += " WHERE th.CustNo In (SELECT CustNo FROM Customer WHERE PayType = 'CR')"
            sql += " AND td.DocNo = " & CSQ(iDocNo)
            sql += " AND td.TransacType='3'"
            sql += " ORDER BY td.ItemCode, td.IsFree"
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "SalesDetailCredit")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read SalesDetailCredit data!" & ControlChars.NewLine & ex.Message, "GetSalesDetailCreditByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists TransacType 4 documents in the date range per route, including RefNo, with no PayType
    ''' filter. The result table is named RefundHeader, which callers must use to read it.
    ''' </summary>
    Public Function GetCreditMemoHeaderByDateByStatus(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            sql = "SELECT r.RouteNo, th.DocNo, th.CustNo, th.DocDate, th.SalesNo, th.RefNo"
            sql += " FROM Transac_Header th"
            sql += " INNER JOIN RouteInfo r ON th.SalesNo = r.SalesNo"
            sql += " WHERE (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            sql += " AND th.TransacType = '4'"
            sql += " AND th.DocStatus In (" & CSQ(iDocStatus) & ")"
            If iModifiedOnly Then
                sql += " AND (th.Export = 0 Or th.Export IS NULL)"
            End If
            sql += " ORDER BY r.RouteNo, th.DocNo"
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "RefundHeader")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & ControlChars.NewLine & ex.Message, "GetCreditMemoHeaderByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the TransacType 4 lines of one document, ordered by item. It carries no IsFree or
    ''' discount columns, unlike the sales detail queries.
    ''' </summary>
    Public Function GetCreditMemoDetailByDocNo(ByVal iDocNo As String) As DataSet
        Try
            sql = "SELECT r.RouteNo, td.DocNo, td.ItemCode, i.ItemDesc, i.PackSize, i.UnitName, td.Qty, td.NetAmount"
            sql += " FROM Transac_Detail td"
            sql += " INNER JOIN Transac_Header th ON (td.DocNo = th.DocNo  AND td.TransacType = th.TransacType)"
            sql += " INNER JOIN RouteInfo r ON (th.SalesNo = r.SalesNo)"
            sql += " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)"
            sql += " WHERE td.DocNo = " & CSQ(iDocNo)
            sql += " AND td.TransacType='4'"
            sql += " ORDER BY td.ItemCode"
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "RefundDetail")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read RefundDetail data!" & ControlChars.NewLine & ex.Message, "GetCreditMemoDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct first seven characters of DocDate, aliased DocYear, over documents whose
    ''' status is not C or N and whose EndPeriod is 0. Each row therefore stands for one period
    ''' prefix that still has open documents.
    ''' </summary>
    Public Function GetPeriod() As DataSet
        Try
            sql = "SELECT Left(Transac_Header.DocDate,7) AS DocYear"
            sql += " FROM Transac_Header"
            sql += " WHERE Transac_Header.DocStatus Not In ('C','N')"
            sql += " AND Transac_Header.EndPeriod = 0"
            ' Grouping and ordering use the DocYear alias, so the database behind the driver must
            ' accept aliases in GROUP BY.
            sql += " GROUP BY DocYear"
            sql += " ORDER BY DocYear"
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "PeriodYear")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read PeriodYear data!" & ControlChars.NewLine & ex.Message, "GetPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Counts Transac_Header rows with the given DocNo and the TransacType mapped from DocType. Any
    ''' count above 0 means the document exists.
    ''' </summary>
    Public Function DocumentExist(ByVal DocNo As String, ByVal DocType As String) As Boolean
        Try
            sql = "SELECT Count(DocNo)As CountDoc FROM  Transac_Header WHERE DocNo = " & CSQ(DocNo)
            ' Codes 11 and 12 map to A and B, 32, 35 and 37 all map to 3, and 33 maps to 4; any
            ' other code is used as the TransacType itself. For example, DocType "35" is checked
            ' against TransacType '3', the type the sales queries read.
            Select Case DocType
                Case "11" : sql &= " AND TransacType = " & CSQ("A")
                Case "12" : sql &= " AND TransacType = " & CSQ("B")
                Case "32", "35", "37" : sql &= " AND TransacType = " & CSQ("3")
                Case "33" : sql &= " AND TransacType = " & CSQ("4")
                Case Else : sql &= " AND TransacType = " & CSQ(DocType)
            End Select

            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                DocumentExist = True
            Else
                DocumentExist = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & ControlChars.NewLine & ex.Message, "DocumentExist", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Checks IRHeader by IRNo alone; there is no type column to map here. A count above 0 gives
    ''' True, and a failure returns the default False after the message.
    ''' </summary>
    Public Function DocumentExist_IR(ByVal DocNo As String) As Boolean
        Try
            sql = "SELECT Count(IRNo)As CountDoc FROM  IRHeader WHERE IRNo = " & CSQ(DocNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                DocumentExist_IR = True
            Else
                DocumentExist_IR = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not read IRHeader data!" & ControlChars.NewLine & ex.Message, "DocumentExist_IR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' No command text is set here, so Fill_DataSet runs whatever statement an earlier call left in
    ''' sql, and the result table is named SalesTransac.
    ''' </summary>
    Public Function GetTotalItemByPeriod(ByVal iFromYearMonth As String, ByVal iToYearMonth As String) As DataSet
        Try
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "SalesTransac")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read SalesTransac data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Like GetTotalItemByPeriod, this fills SalesTransac from the command text already held in
    ''' sql, and the route and period arguments are not read.
    ''' </summary>
    Public Function GetTotalItemByRouteByPeriod(ByVal iRouteNo As String, ByVal iFromYearMonth As String, ByVal iToYearMonth As String) As DataSet
        Try
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "SalesTransac")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read SalesTransac data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills SalesTransac from the command text already held in sql; the period arguments are not
    ''' read.
    ''' </summary>
    Public Function GetSummarySalesTransacByPeriod(ByVal iFromYearMonth As String, ByVal iToYearMonth As String) As DataSet
        Try
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "SalesTransac")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read SalesTransac data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills SalesTransac from the command text already held in sql; the route and period arguments
    ''' are not read.
    ''' </summary>
    Public Function GetSummarySalesTransacByRouteByPeriod(ByVal iRouteNo As String, ByVal iFromYearMonth As String, ByVal iToYearMonth As String) As DataSet
        Try
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "SalesTransac")
            Return ds1
        Catch ex As Exception
            MessageBox.Show("Could not read SalesTransac data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sums Qty over the given item's lines on requisitions for one salesman and load date. On
    ''' failure the message is shown and the Integer result keeps its default 0, the same value an
    ''' item with no lines would need to return.
    ''' </summary>
    Public Function GetRequisitionQty(ByVal iSalesNo As String, ByVal iLastLoadDate As String, ByVal iItemCode As String) As Integer
        Try
            sql = "SELECT Sum(d.Qty) FROM Transac_Header h INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)"
            ' Only requisitions (TransacType 1) whose stock was updated and whose Date1 equals the
            ' given last load date are read, and only the given item's lines.
            sql += " WHERE h.TransacType = '1' AND h.SalesNo = " & CSQ(iSalesNo) & " AND h.Date1 = " & CSQ(iLastLoadDate) & " AND h.UpdateStk = 1"
            ' Only the item code is sent through the ODBC positional ? marker, filled by
            ' Set_Parameters; the other values are joined into the text through CSQ.
            sql += " AND d.ItemCode = ?"
            Set_Parameters(iItemCode)
            GetRequisitionQty = Execute_Scalar_Integer(False)
            ' Set_Parameters is called again with no arguments once the scalar has been read,
            ' right after the one statement that used the item parameter.
            Set_Parameters()
        Catch ex As Exception
            MessageBox.Show("Could not read sales transaction data!" & ControlChars.NewLine & ex.Message, "GetRequisitionQty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads the UpdateStk value of one document. Any value above 0 gives True and also writes a
    ''' Save_Log entry with the current task and the statement text; 0 or less gives False, and a
    ''' failure also gives False after the message.
    ''' </summary>
    Public Function GetUpdateStockFlag(ByVal iDocno As String, ByVal iTransacType As String) As Boolean
        Try
            sql = "SELECT UpdateStk FROM Transac_Header WHERE DocNo = " & CSQ(iDocno) & " AND TransacType = " & CSQ(iTransacType)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                GetUpdateStockFlag = True
                Save_Log(CurrentTask, "", sql, 0, 0, 1, 0, 0)
            Else
                GetUpdateStockFlag = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not update stock flag!" & ControlChars.NewLine & ex.Message, "GetUpdateStockFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetUpdateStockFlag = False
        End Try
    End Function
#End Region

#Region "Transaction Modified"
    ''' <summary>
    ''' Returns OrderHeader.last_modified for one OrderNo as text, or an empty string on any failure
    ''' without showing a message.
    ''' </summary>
    Public Function GetTransac_Modified_OB(ByVal iDocno As String) As String

        Try
            ' The cast target is chosen by DB_DRIVER: char for the MySQL ODBC driver, varchar for
            ' any other. The same choice is made in every method of this region, so strings read
            ' by one match strings read by another.
            If DB_DRIVER = "MySQL ODBC" Then
                sql = " SELECT CAST( last_modified AS char ) "
            Else
                sql = " SELECT CAST( last_modified AS varchar )"
            End If

            sql += " FROM OrderHeader"
            sql += " WHERE OrderNo = " & CSQ(iDocno)

            Return Execute_Scalar_String()

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same as GetTransac_Modified_OB but for IRHeader by IRNo; a failure yields an empty string.
    ''' </summary>
    Public Function GetTransac_Modified_IR(ByVal iDocno As String) As String

        Try

            If DB_DRIVER = "MySQL ODBC" Then
                sql = " SELECT CAST( last_modified AS char ) "
            Else
                sql = " SELECT CAST( last_modified AS varchar )"
            End If

            sql += " FROM IRHeader"
            sql += " WHERE IRNo = " & CSQ(iDocno)

            Return Execute_Scalar_String()

        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the last_modified text of one Transac_Header row keyed by DocNo and TransacType. A
    ''' caller can store this value and later pass it to HasTransac_Modified, which runs the
    ''' identical query.
    ''' </summary>
    Public Function GetTransac_Modified(ByVal iDocno As String, ByVal iTransacType As String) As String

        Try
            If DB_DRIVER = "MySQL ODBC" Then
                sql = " SELECT CAST( last_modified AS char ) "
            Else
                sql = " SELECT CAST( last_modified AS varchar )"
            End If

            sql += " FROM Transac_Header"
            sql += " WHERE DocNo = " & CSQ(iDocno)
            sql += " AND TransacType = " & CSQ(iTransacType)

            Return Execute_Scalar_String()

        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Re-reads last_modified and compares it as a string with the value the caller read earlier;
    ''' any difference means the row changed since then. For example, a stored value that no longer
    ''' equals the current one returns True.
    ''' </summary>
    Public Function HasTransac_Modified(ByVal iDocno As String, ByVal iTransacType As String, _
                                        ByVal iLast_Modified_on_Use As String) As Boolean
        Dim lcTransModified As String

        Try
            If DB_DRIVER = "MySQL ODBC" Then
                sql = " SELECT CAST( last_modified AS char ) "
            Else
                sql = " SELECT CAST( last_modified AS varchar )"
            End If

            sql += " FROM Transac_Header"
            sql += " WHERE DocNo = " & CSQ(iDocno)
            sql += " AND TransacType = " & CSQ(iTransacType)

            lcTransModified = Execute_Scalar_String()
            ' The comparison is exact string equality, so it only works when the stored value came
            ' from the same cast as this query, which GetTransac_Modified uses.
            If iLast_Modified_on_Use = lcTransModified Then
                HasTransac_Modified = False
            Else
                HasTransac_Modified = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "HasTransac_Modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' An error is treated as "modified", so a caller that blocks on True refuses to
            ' proceed when the check itself fails.
            HasTransac_Modified = True
        End Try
    End Function
    ''' <summary>
    ''' IRHeader counterpart of HasTransac_Modified, compared against the value from
    ''' GetTransac_Modified_IR. An error also returns True.
    ''' </summary>
    Public Function HasIR_Modified(ByVal iDocno As String, _
                                        ByVal iLast_Modified_on_Use As String) As Boolean
        Dim lcTransModified As String

        Try
            If DB_DRIVER = "MySQL ODBC" Then
                sql = " SELECT CAST( last_modified AS char ) "
            Else
                sql = " SELECT CAST( last_modified AS varchar )"
            End If

            sql += " FROM IRHeader"
            sql += " WHERE IRNo = " & CSQ(iDocno)

            lcTransModified = Execute_Scalar_String()
            If iLast_Modified_on_Use = lcTransModified Then
                HasIR_Modified = False
            Else
                HasIR_Modified = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "HasTransac_Modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
            HasIR_Modified = True
        End Try
    End Function
    ''' <summary>
    ''' OrderHeader counterpart, compared against the value from GetTransac_Modified_OB. Unequal
    ''' text or an error returns True, and equal text returns False.
    ''' </summary>
    Public Function HasTransac_Modified_OB(ByVal iDocno As String, _
                                        ByVal iLast_Modified_on_Use As String) As Boolean
        Dim lcTransModified As String

        Try
            If DB_DRIVER = "MySQL ODBC" Then
                sql = " SELECT CAST( last_modified AS char ) "
            Else
                sql = " SELECT CAST( last_modified AS varchar )"
            End If

            sql += " FROM OrderHeader"
            sql += " WHERE OrderNo = " & CSQ(iDocno)

            lcTransModified = Execute_Scalar_String()
            If iLast_Modified_on_Use = lcTransModified Then
                HasTransac_Modified_OB = False
            Else
                HasTransac_Modified_OB = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "HasTransac_Modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
            HasTransac_Modified_OB = True
        End Try
    End Function
#End Region

End Class
