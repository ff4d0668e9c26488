' Builds and runs the SQL for sales and credit memo exports, open periods, document lookups,
' status changes and last-modified checks on Transac_Header and Transac_Detail. Every method
' writes its statement into cmdText and then calls a helper (Execute_NonQuery,
' Execute_Scalar_Integer, Execute_Scalar_String or Fill_DataSet) that takes no SQL argument, so
' cmdText must be set right before that call and is overwritten by the next method. Errors are
' caught inside each method, mostly by showing a MessageBox and returning a fallback value instead
' of throwing. GetTransac_Modified and HasTransac_Modified, and their _OB pair, work together: the
' first reads the last_modified stamp, and the second later compares a kept stamp with the current
' one.
Imports System
Imports System.DateTime
Imports System.Data.Odbc
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Windows.Forms
Partial Public Class Transac : Inherits Database

    ''' <summary>
    ''' Sets DocStatus on the header matching both DocNo and TransacType, whatever its current
    ''' status, and returns the number of rows changed. Only a change that touched at least one row
    ''' is passed to LANRERO.Save_Log, together with the executed SQL text.
    ''' </summary>
    Public Function UpdateDocStatus1(ByVal iDocNo As String, ByVal iDocType As String, ByVal iStatus As String) As Short
        Dim tStatus As String

        Try
            cmdText = "UPDATE Transac_Header SET DocStatus = " & CSQ(iStatus) _
                & " WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iDocType)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            ' recordAffect is a field rather than a local, so it is reset here; otherwise a failed
            ' call would return a count left from an earlier statement.
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & vbCrLf & ex.Message, _
                            "UpdateDocStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' This overload changes the status only while the current status is xOldStatus, so a document
    ''' already moved on is left as it is and 0 is returned.
    ''' </summary>
    Public Function UpdateDocStatus1(ByVal iDocNo As String, ByVal iDocType As String, ByVal iStatus As String, _
                                    ByVal xOldStatus As String) As Short
        Dim tStatus As String

        Try
            cmdText = "UPDATE Transac_Header SET DocStatus = " & CSQ(iStatus) _
                & " WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iDocType) & " AND DocStatus = ?"
            ODBC_Command.Parameters.AddWithValue("?", xOldStatus)
            recordAffect = Execute_NonQuery()
            ' ODBC_Command is a member rather than a local, so without clearing it the next
            ' statement run through it would still carry this parameter.
            ODBC_Command.Parameters.Clear()
            If recordAffect > 0 Then
                ' The logged text still holds the ? marker, not the value of xOldStatus.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & vbCrLf & ex.Message, _
                            "UpdateDocStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Lists cash sales (TransacType 3, customer PayType CA) in the date range and status, one row
    ''' per customer group, date and salesman, into table SalesHeaderCash; returns Nothing after
    ''' showing an error.
    ''' </summary>
    Public Function GetSalesHeaderCashByDateByStatus_(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Dim tDataSet As DataSet

        Try
            cmdText = "SELECT c.GroupCode, th.DocDate, th.SalesNo"
            cmdText += " FROM Transac_Header th"
            cmdText += " INNER JOIN Customer c ON th.CustNo = c.CustNo"
            ' Between is inclusive at both ends, so documents dated exactly iFromDate or iToDate
            ' are included.
            cmdText += " WHERE (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            cmdText += " AND th.TransacType = '3'"
            cmdText += " AND th.DocStatus In (" & CSQ(iDocStatus) & ")"
            cmdText += " AND c.PayType = 'CA'"
            ' With iModifiedOnly set, only headers whose Export flag is 0 or NULL are kept;
            ' otherwise already exported headers are listed as well.
            If iModifiedOnly Then cmdText += " AND (th.Export = 0 Or th.Export IS NULL)"
            ' The grouping merges documents, so three cash invoices for the same group, date and
            ' SalesNo give one row, and no DocNo is returned.
            cmdText += " GROUP BY c.GroupCode, th.DocDate, th.SalesNo"
            cmdText += " ORDER BY c.GroupCode"

            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "SalesHeaderCash")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read SalesHeaderCash data!" & vbCrLf & ex.Message, _
                            "GetSalesHeaderCashByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists credit sales (TransacType 3, customer PayType CR) one row per document with its route,
    ''' ordered by route and then DocNo, into table SalesHeaderCredit.
    ''' </summary>
    Public Function GetSalesHeaderCreditByDateByStatus_(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Dim tDataSet As DataSet

        Try
            cmdText = "SELECT r.RouteNo, th.DocNo, th.CustNo, th.DocDate, th.SalesNo"
            cmdText += " FROM Transac_Header th"
            ' With an inner join, a header whose SalesNo has no RouteInfo row is left out, and one
            ' with several RouteInfo rows appears once per row.
            cmdText += " INNER JOIN RouteInfo r ON th.SalesNo = r.SalesNo"
            cmdText += " WHERE (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            cmdText += " AND th.TransacType = '3'"
            cmdText += " AND th.DocStatus In (" & CSQ(iDocStatus) & ")"
            cmdText += " AND th.CustNo In (SELECT CustNo FROM Customer WHERE PayType = 'CR')"
            If iModifiedOnly Then cmdText += " AND (th.Export = 0 Or th.Export IS NULL)"
            cmdText += " ORDER BY r.RouteNo, th.DocNo"

            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "SalesHeaderCredit")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read SalesHeaderCredit data!" & vbCrLf & ex.Message, _
                            "GetSalesHeaderCreditByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Totals cash-sale lines for one route over the date range and status, one row per item and
    ''' IsFree value, into table SalesDetailCash. Unlike the cash header query, it filters by
    ''' RouteNo and has no Export filter.
    ''' </summary>
    Public Function GetSalesDetailCashByRoute_(ByVal iFromDate As String, ByVal iToDate As String, ByVal iRouteNo As String, ByVal iDocStatus As String) As DataSet
        Dim tDataSet As DataSet

        Try
            cmdText = "SELECT r.RouteNo, td.ItemCode, td.IsFree, i.ItemDesc, i.PackSize, i.UnitName, Sum(td.Qty)as SumQty, Sum(td.NetAmount) as SumNetAmount"
            ' The discount is the sum of six per-line columns; under standard SQL, a NULL in any
            ' of them makes that line's sum NULL, and Sum then skips the line.
            cmdText += ", Sum(td.ItemDisc + td.AvgGroupDisc + td.AvgCustDisc + td.AvgShopTypeDisc + td.AvgDiscPer + td.AvgDiscBaht) as SumDiscount"
            cmdText += " FROM Transac_Detail td"
            cmdText += " INNER JOIN Transac_Header th ON (td.DocNo = th.DocNo  AND td.TransacType = th.TransacType)"
            cmdText += " INNER JOIN RouteInfo r ON (th.SalesNo = r.SalesNo)"
            cmdText += " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)"
            cmdText += " WHERE th.CustNo In (SELECT CustNo FROM Customer WHERE PayType = 'CA')"
            cmdText += " AND th.DocStatus In (" & CSQ(iDocStatus) & ")"
            cmdText += " AND (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            cmdText += " AND r.RouteNo = " & CSQ(iRouteNo)
            cmdText += " AND td.TransacType='3'"
            ' IsFree is part of the grouping, so free and charged quantities of the same item come
            ' out as two separate rows.
            cmdText += " GROUP BY r.RouteNo, td.ItemCode, td.IsFree, i.ItemDesc, i.PackSize, i.UnitName"
            cmdText += " ORDER BY r.RouteNo, td.ItemCode, td.IsFree"

            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "SalesDetailCash")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read SalesDetailCash data!" & vbCrLf & ex.Message, _
                            "GetSalesDetailCashByRoute", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the detail lines of one credit-sale document without aggregation, each with its own
    ''' summed discount, into table SalesDetailCredit.
    ''' </summary>
    Public Function GetSalesDetailCreditByDocNo_(ByVal iDocNo As String) As DataSet
        Dim tDataSet As DataSet

        Try
            cmdText = "SELECT r.RouteNo, td.DocNo, td.ItemCode, td.IsFree, i.ItemDesc, i.PackSize, i.UnitName, td.Qty, td.NetAmount"
            cmdText += ", (td.ItemDisc + td.AvgGroupDisc + td.AvgCustDisc + td.AvgShopTypeDisc + td.AvgDiscPer + td.AvgDiscBaht) as Discount"
            cmdText += " FROM Transac_Detail td"
            cmdText += " INNER JOIN Transac_Header th ON (td.DocNo = th.DocNo  AND td.TransacType = th.TransacType)"
            cmdText += " INNER JOIN RouteInfo r ON (th.SalesNo = r.SalesNo)"
            cmdText += " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)"
            ' Because of the PayType CR check, a DocNo belonging to a cash customer yields an
            ' empty table.
            cmdText += " WHERE th.CustNo In (SELECT CustNo FROM Customer WHERE PayType = 'CR')"
            cmdText += " AND td.DocNo = " & CSQ(iDocNo)
            cmdText += " AND td.TransacType='3'"
            cmdText += " ORDER BY td.ItemCode, td.IsFree"

            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "SalesDetailCredit")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read SalesDetailCredit data!" & vbCrLf & ex.Message, _
                            "GetSalesDetailCreditByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists credit memos (TransacType 4) in the date range and status with their RefNo, one row
    ''' per document, into table RefundHeader. No customer PayType filter applies here.
    ''' </summary>
    Public Function GetCreditMemoHeaderByDateByStatus(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Dim tDataSet As DataSet

        Try
            cmdText = "SELECT r.RouteNo, th.DocNo, th.CustNo, th.DocDate, th.SalesNo, th.RefNo"
            cmdText += " FROM Transac_Header th"
            cmdText += " INNER JOIN RouteInfo r ON th.SalesNo = r.SalesNo"
            cmdText += " WHERE (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            cmdText += " AND th.TransacType = '4'"
            cmdText += " AND th.DocStatus In (" & CSQ(iDocStatus) & ")"
            If iModifiedOnly Then cmdText += " AND (th.Export = 0 Or th.Export IS NULL)"
            cmdText += " ORDER BY r.RouteNo, th.DocNo"

            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "RefundHeader")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbCrLf & ex.Message, _
                            "GetCreditMemoHeaderByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the lines of one credit memo (TransacType 4) into table RefundDetail, with quantity
    ''' and net amount only and no IsFree or discount columns.
    ''' </summary>
    Public Function GetCreditMemoDetailByDocNo(ByVal iDocNo As String) As DataSet
        Dim tDataSet As DataSet

        Try
            cmdText = "SELECT r.RouteNo, td.DocNo, td.ItemCode, i.ItemDesc, i.PackSize, i.UnitName, td.Qty, td.NetAmount"
            cmdText += " FROM Transac_Detail td"
            cmdText += " INNER JOIN Transac_Header th ON (td.DocNo = th.DocNo  AND td.TransacType = th.TransacType)"
            cmdText += " INNER JOIN RouteInfo r ON (th.SalesNo = r.SalesNo)"
            cmdText += " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)"
            cmdText += " WHERE td.DocNo = " & CSQ(iDocNo)
            cmdText += " AND td.TransacType='4'"
            cmdText += " ORDER BY td.ItemCode"

            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "RefundDetail")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read RefundDetail data!" & vbCrLf & ex.Message, _
                            "GetCreditMemoDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists each distinct year-month that still has documents not yet closed by EndPeriod, into
    ''' table PeriodYear, in ascending order.
    ''' </summary>
    Public Function GetPeriod() As DataSet
        Dim tDataSet As DataSet

        Try
            ' Left(DocDate, 7) takes the year and month from a DocDate held as yyyy-mm-dd, giving
            ' yyyy-mm; a different stored format would give different keys.
            cmdText = "SELECT Left([Transac_Header].[DocDate],7) AS DocYear"
            cmdText += " FROM Transac_Header"
            ' Documents with status C or N do not hold a period open.
            cmdText += " WHERE Transac_Header.DocStatus Not In ('C','N')"
            cmdText += " AND Transac_Header.EndPeriod = 0"
            cmdText += " GROUP BY DocYear"
            cmdText += " ORDER BY DocYear"

            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "PeriodYear")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read PeriodYear data!" & vbCrLf & ex.Message, _
                            "GetPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one header with this DocNo and type exists, by counting matching
    ''' rows.
    ''' </summary>
    Public Function DocumentExist(ByVal DocNo As String, ByVal DocType As String) As Boolean
        Try
            cmdText = "SELECT Count(DocNo)As CountDoc FROM  Transac_Header WHERE DocNo = " & CSQ(DocNo)
            ' DocType codes 11 and 12 are stored as TransacType A and B, so they are translated
            ' before the match; for example, DocType 11 searches TransacType A. Any other code is
            ' used unchanged.
            Select Case DocType
                Case "11"
                    cmdText += " AND TransacType = " & CSQ("A")
                Case "12"
                    cmdText += " AND TransacType = " & CSQ("B")
                Case Else
                    cmdText += " AND TransacType = " & CSQ(DocType)
            End Select
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                DocumentExist = True
            Else
                DocumentExist = False
            End If

        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & vbCrLf & ex.Message, _
                           "DocumentExist", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' On an error the function result is never assigned and keeps its default of False, so a
        ' failed check reads as "document not found".
        Return DocumentExist
    End Function

    Public Function GetTotalItemByPeriod(ByVal iFromYearMonth As String, ByVal iToYearMonth As String) As DataSet
        Dim tDataSet As DataSet

        Try
            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "SalesTransac")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read SalesTransac data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetTotalItemByRouteByPeriod(ByVal iRouteNo As String, ByVal iFromYearMonth As String, ByVal iToYearMonth As String) As DataSet
        Dim tDataSet As DataSet

        Try
            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "SalesTransac")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read SalesTransac data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetSummarySalesTransacByPeriod(ByVal iFromYearMonth As String, ByVal iToYearMonth As String) As DataSet
        Dim tDataSet As DataSet

        Try
            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "SalesTransac")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read SalesTransac data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetSummarySalesTransacByRouteByPeriod(ByVal iRouteNo As String, ByVal iFromYearMonth As String, ByVal iToYearMonth As String) As DataSet
        Dim tDataSet As DataSet

        Try
            tDataSet = New DataSet
            Fill_DataSet(tDataSet, "SalesTransac")
            Return tDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read SalesTransac data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sums the quantities on requisition documents (TransacType 1) of one salesman whose Date1
    ''' equals the given load date and whose UpdateStk is 1. If an error occurs, the unassigned
    ''' result returns 0.
    ''' </summary>
    Public Function GetRequisitionQty(ByVal iSalesNo As String, ByVal iLastLoadDate As String) As Integer
        Try
            cmdText = "SELECT Sum(d.Qty) FROM Transac_Header h INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)" _
            & " WHERE h.TransacType = '1' AND h.SalesNo = " & CSQ(iSalesNo) & " AND h.Date1 = " & CSQ(iLastLoadDate) & " AND h.UpdateStk = 1"
            GetRequisitionQty = Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show("Could not read sales transaction data!" & vbCrLf & ex.Message, _
                           "GetRequisitionQty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads the UpdateStk flag of one header; any value above 0 counts as True. On an error a
    ''' message is shown and False is returned.
    ''' </summary>
    Public Function GetUpdateStockFlag(ByVal iDocno As String, ByVal iTransacType As String) As Boolean

        Try
            cmdText = "SELECT UpdateStk FROM Transac_Header WHERE DocNo = " & CSQ(iDocno) & " AND TransacType = " & CSQ(iTransacType)
            recordAffect = Execute_Scalar_Integer()

            If recordAffect > 0 Then
                GetUpdateStockFlag = True
                ' Only a True result is written to the log, and the logged text is the SELECT
                ' statement itself.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                GetUpdateStockFlag = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not update stock flag!" & vbCrLf & ex.Message, _
                           "GetUpdateStockFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetUpdateStockFlag = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the last_modified stamp of an OrderHeader row as text, for a later
    ''' HasTransac_Modified_OB call. On any error it returns an empty string without showing a
    ''' message.
    ''' </summary>
    Public Function GetTransac_Modified_OB(ByVal iDocno As String) As String
        Dim tValues As Object

        Try
            ' The driver name must match "MySQL ODBC" exactly; any other value takes the varchar
            ' cast.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT CAST( last_modified AS char ) "
            Else 'MS SQL Server
                cmdText = " SELECT CAST( last_modified AS varchar )"
            End If

            cmdText += " FROM OrderHeader"
            cmdText += " WHERE OrderNo = " & CSQ(iDocno)
            GetTransac_Modified_OB = Execute_Scalar_String()
        Catch ex As Exception
            GetTransac_Modified_OB = ""
        End Try

    End Function
    ''' <summary>
    ''' Reads the last_modified stamp of one Transac_Header row as text, to be kept and passed back
    ''' to HasTransac_Modified later. On any error it returns an empty string silently.
    ''' </summary>
    Public Function GetTransac_Modified(ByVal iDocno As String, ByVal iTransacType As String) As String
        Dim tValues As Object

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT CAST( last_modified AS char ) "
            Else 'MS SQL Server
                cmdText = " SELECT CAST( last_modified AS varchar )"
            End If

            cmdText += " FROM Transac_Header"
            cmdText += " WHERE DocNo = " & CSQ(iDocno)
            cmdText += " AND TransacType = " & CSQ(iTransacType)
            GetTransac_Modified = Execute_Scalar_String()
        Catch ex As Exception
            GetTransac_Modified = ""
        End Try

    End Function

    ''' <summary>
    ''' Reports whether the header's last_modified stamp differs from the one the caller read
    ''' earlier with GetTransac_Modified. Both methods must build the same cast expression, because
    ''' the stamps are compared as plain strings.
    ''' </summary>
    Public Function HasTransac_Modified(ByVal iDocno As String, ByVal iTransacType As String, ByVal iLast_Modified_on_Use As String) As Boolean
        Dim tLast_Modified As String

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT CAST( last_modified AS char ) "
            Else 'MS SQL Server
                cmdText = " SELECT CAST( last_modified AS varchar )"
            End If

            cmdText += " FROM Transac_Header"
            cmdText += " WHERE DocNo = " & CSQ(iDocno)
            cmdText += " AND TransacType = " & CSQ(iTransacType)
            tLast_Modified = Execute_Scalar_String()
            ' Only an exact string match counts as unchanged; an empty stamp from a failed earlier
            ' read never matches a stored non-empty stamp, so it reports a change.
            If iLast_Modified_on_Use = tLast_Modified Then
                HasTransac_Modified = False
            Else
                HasTransac_Modified = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "HasTransac_Modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On an error, True is returned, so the caller treats the document as changed.
            HasTransac_Modified = True
        End Try
    End Function

    ''' <summary>
    ''' Same stamp comparison as HasTransac_Modified, but against OrderHeader by OrderNo, pairing
    ''' with GetTransac_Modified_OB.
    ''' </summary>
    Public Function HasTransac_Modified_OB(ByVal iDocno As String, ByVal iLast_Modified_on_Use As String) As Boolean
        Dim tLast_Modified As String

        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT CAST( last_modified AS char ) "
            Else 'MS SQL Server
                cmdText = " SELECT CAST( last_modified AS varchar )"
            End If

            cmdText += " FROM OrderHeader"
            cmdText += " WHERE OrderNo = " & CSQ(iDocno)
            tLast_Modified = Execute_Scalar_String()
            If iLast_Modified_on_Use = tLast_Modified Then
                HasTransac_Modified_OB = False
            Else
                HasTransac_Modified_OB = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "HasTransac_Modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
            HasTransac_Modified_OB = True
        End Try
    End Function

    ''' <summary>
    ''' Moves a header from status D to N, and only from D; the result is True only when a row was
    ''' actually changed, so a document already in another status returns False. Unlike
    ''' UpdateDocStatus1, nothing is logged.
    ''' </summary>
    Public Function ChangeStatus_D_to_N(ByVal iDocNo As String, ByVal iDocType As String) As Boolean

        Try
            cmdText = " UPDATE Transac_Header SET DocStatus = 'N'"
            cmdText += " WHERE DocNo = " & CSQ(iDocNo)
            cmdText += " AND TransacType = " & CSQ(iDocType)
            cmdText += " AND DocStatus = 'D'"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ChangeStatus_D_to_N = True
            Else
                ChangeStatus_D_to_N = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                           "ChangeStatus_D_to_N", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ChangeStatus_D_to_N = False
        End Try
    End Function

    ''' <summary>
    ''' Fills dsData's Transac_Header table with the headers of the listed types in the date range,
    ''' ordered by date and DocNo, and returns that same DataSet. After an error, dsData is returned
    ''' as it was passed in.
    ''' </summary>
    Friend Function Lookup_Document(ByRef dsData As DataSet, ByVal iStrTransacType As String, _
                                    ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    ' For MySQL the display date is rebuilt from text positions, so a DocDate of
                    ' the form yyyy-mm-dd becomes dd/mm/yyyy.
                    cmdText = " SELECT concat(substring(DocDate,9,2) ,'/' , substring(DocDate,6,2) ,'/', substring(DocDate,1,4)) AS DateDisplay"
                Case Else
                    ' Style 103 of CONVERT formats the date as dd/mm/yyyy, matching the MySQL
                    ' branch.
                    cmdText = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay"
            End Select

            cmdText += " ,DocNo,RefNo,FromVanNo,VanNo,DocStatus,UpdateStk " & _
                            ",Approved,TransacType " & _
                            ",BranchCode,SalesNo" & _
                       " FROM Transac_Header" & _
                       " WHERE DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & _
                       " AND TransacType IN (" & TransacTypeList(iStrTransacType) & ")"
            cmdText += " ORDER BY DocDate,DocNo"

            Fill_DataSet(dsData, "Transac_Header")

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Same lookup narrowed to one branch and salesman, with fewer columns (no FromVanNo,
    ''' BranchCode or SalesNo). The date expression is always the CONVERT form, whatever
    ''' LANRERO.DB_DRIVER holds.
    ''' </summary>
    Friend Function Lookup_Document(ByRef dsData As DataSet, ByVal iStrTransacType As String, _
                                    ByVal iBranchCode As String, ByVal iSalesNo As String, _
                                    ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            cmdText = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay" & _
                            " ,DocNo,RefNo,VanNo,DocStatus,UpdateStk " & _
                            ",Approved,TransacType " & _
                       " FROM Transac_Header" & _
                       " WHERE DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & _
                       " AND TransacType IN (" & TransacTypeList(iStrTransacType) & ")" & _
                       " AND BranchCode = " & CSQ(iBranchCode) & _
                       " AND SalesNo = " & CSQ(iSalesNo)
            cmdText += " ORDER BY DocDate,DocNo"

            Fill_DataSet(dsData, "Transac_Header")

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Turns a comma-separated list of transaction types into the text of an SQL IN list, running
    ''' each item through CSQ.
    ''' </summary>
    Private Function TransacTypeList(ByVal iStrTransacType As String) As String
        Dim tItems As New System.Collections.Generic.List(Of String)
        ' The split happens before any unquoting, so a quoted value that contains a comma becomes
        ' two items; an input without commas still yields one item.
        For Each tPart As String In iStrTransacType.Split(","c)
            Dim tValue As String = tPart.Trim()
            ' One pair of surrounding single quotes is removed and doubled quotes inside are
            ' undoubled, so 'a''b' becomes a'b before CSQ. A lone quote character is shorter than
            ' 2 and is kept as it is.
            If tValue.Length >= 2 AndAlso tValue.StartsWith("'") AndAlso tValue.EndsWith("'") Then
                tValue = tValue.Substring(1, tValue.Length - 2).Replace("''", "'")
            End If
            tItems.Add(CSQ(tValue))
        Next
        Return String.Join(",", tItems)
    End Function

End Class
