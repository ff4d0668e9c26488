''' <summary>
''' Data access for van stock requests (ReqHeader and ReqDetail rows) and for the order, invoice and
''' refund lookup lists built on the same pattern. Each method builds its command text in SQL, then
''' calls an inherited Fill_DataSet, Execute_Scalar_Integer or Execute_NonQuery that takes no
''' command text, so the text must be complete before that call. DB_DRIVER picks MySQL date
''' functions when it equals "MySQL ODBC" and CONVERT/CAST forms otherwise. Lookups append branch
''' and salesperson filters to the text before the final ORDER BY. Failures show a message box and
''' yield Nothing, 0, False or the dataset as passed in, instead of raising.
''' </summary>
Public Class Request
    Inherits Database
    ''' <summary>
    ''' Private view of the inherited sSqlCmdText; every query and update method in this class
    ''' writes its command text here and then runs it through a base-class call that is given no
    ''' text.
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
    ''' Boolean result shared by the status, export and security-filter methods; each one sets it
    ''' before returning, so its value only means something within a single call.
    ''' </summary>
    Private rResult As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Counts requests still at status 'N' for one branch. On any exception the count is 0, so a
    ''' failed query and a branch with no open requests look the same to the caller.
    ''' </summary>
    Friend Function Exist_Request(ByVal xBranchCode As String) As Short
        Try
            SQL = " SELECT COUNT(ReqNo) FROM ReqHeader" & _
                " WHERE ReqStatus = 'N'" & _
                " AND BranchCode = " & CSQ(xBranchCode)

            recordAffect = Execute_Scalar_Integer(False)
        Catch ex As Exception
            recordAffect = 0
        End Try
        Return recordAffect
    End Function


    ''' <summary>
    ''' Reads one request header by ReqNo, adding dd/mm/yyyy display copies of ReqDate and ShipDate
    ''' beside the stored values; returns Nothing after an error, so callers must check for it.
    ''' </summary>
    Public Function GetRequestHeader(ByVal iReqNo As String) As DataSet
        Dim ds As DataSet
        Try

            ' Only the select list differs by driver: DATE_FORMAT with '%d/%m/%Y' and CONVERT
            ' style 103 both give the day/month/year display, and the shared FROM and WHERE are
            ' appended after the branch.
            If DB_DRIVER = "MySQL ODBC" Then

                SQL = " SELECT ReqNo, SalesNo, VanNo, ReqDate, " & _
                    " DATE_FORMAT(CAST(ReqDate AS DATETIME), '%d/%m/%Y') As ReqDateDisplay, " & _
                    " ShipDate, " & _
                    " DATE_FORMAT(CAST(ShipDate AS DATETIME), '%d/%m/%Y') As ShipDateDisplay, " & _
                    " ShipTo, ReqStatus, Transporter"

            Else

                SQL = " SELECT ReqNo, SalesNo, VanNo, ReqDate, " & _
                    " CONVERT(VARCHAR(10), CAST(ReqDate AS DATETIME), 103) As ReqDateDisplay, " & _
                    " ShipDate, " & _
                    " CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) As ShipDateDisplay, " & _
                                        " ShipTo, ReqStatus, Transporter"

            End If


            SQL &= " FROM ReqHeader WHERE ReqNo = " & CSQ(iReqNo)
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "ReqHeader")
            ds = ds1
        Catch ex As Exception
            MessageBox.Show("Could not read ReqHeader)!" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Lists request headers with ReqDate in an inclusive range and a status in a comma-separated
    ''' list. The inner join to Sales drops headers whose SalesNo has no Sales row.
    ''' </summary>
    Public Function GetRequestHeaderByDateByStatus(ByVal iFromDate As String, ByVal iToDate As String, ByVal iReqStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Dim ds As DataSet
        Try

            SQL = "SELECT rh.ReqNo, rh.ReqDate, rh.SalesNo, rh.VanNo, rh.ShipDate, rh.ShipTo, rh.ReqStatus"

            SQL &= " FROM ReqHeader rh"
            SQL &= " INNER JOIN Sales s ON rh.SalesNo = s.SalesNo"
            ' The bounds are compared as given against ReqDate, so they must be in the same form
            ' as the stored dates for the range to work.
            SQL &= " WHERE (rh.ReqDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            ' The raw list is rebuilt item by item by Quote_Status_List, so callers may pass
            ' statuses either bare or already wrapped in single quotes.
            SQL &= " AND rh.ReqStatus In (" & Quote_Status_List(iReqStatus) & ")"
            ' Export 0 or NULL marks a header that has not been flagged as exported yet; the
            ' export updates below set this flag for the same rows.
            If iModifiedOnly Then
                SQL &= " AND (Export = 0 Or Export IS NULL)"
            End If
            SQL &= " ORDER BY rh.ReqNo"

            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "ReqHeader")
            ds = ds1
        Catch ex As Exception
            MessageBox.Show("Could not read ReqHeader)!" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Normalises a status list: it splits on every comma, trims each item, removes one pair of
    ''' wrapping single quotes and turns a doubled quote back into one, then passes each value to
    ''' CSQ and joins them with commas. Example: "N, 'T'" gives the items N and T, each passed
    ''' through CSQ.
    ''' </summary>
    Private Function Quote_Status_List(ByVal iStatusList As String) As String
        Dim items() As String = iStatusList.Split(","c)
        For i As Integer = 0 To items.Length - 1
            Dim v As String = items(i).Trim()
            ' The length check of 2 keeps a lone "'" from being stripped, and an item with only
            ' one quote stays whole and goes to CSQ as it is.
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                v = v.Substring(1, v.Length - 2).Replace("''", "'")
            End If
            items(i) = CSQ(v)
        Next
        Return String.Join(",", items)
    End Function

    ''' <summary>
    ''' Lists request headers over a range for all salespeople the current user may see. xByDocument
    ''' chooses between the request date and the row's last_modified time.
    ''' </summary>
    Public Function GetRequestHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As DataSet
        Try

            SQL = " SELECT  h.SalesNo, h.ReqNo, h.ReqDate, h.ShipDate, h.ShipTo, h.ReqStatus"

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " , date_format(STR_TO_DATE(ReqDate,'%Y/%m/%d'),'%d/%m/%Y') AS ReqDateDisplay"
                    ' An empty ShipDate is kept as an empty string instead of being parsed;
                    ' STR_TO_DATE reads the stored text as yyyy/mm/dd, and the result is shown as
                    ' dd/mm/yyyy.
                    SQL &= " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(ReqDate AS DATETIME), 103) As ReqDateDisplay"
                    SQL &= ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
            End Select

            SQL &= " FROM ReqHeader h"


            ' In document mode ReqDate is compared directly. Otherwise last_modified is first
            ' turned into yyyy/mm/dd text ('%Y/%m/%d' or CONVERT style 111), so it compares with
            ' string bounds of that form and the time of day is ignored.
            If xByDocument Then
                SQL &= " WHERE h.ReqDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        SQL &= " WHERE date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        SQL &= " WHERE CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            ' The filters append AND clauses after the WHERE built above, using the h. prefix. The
            ' salesperson filter is added only when Filter_Security_Branch returns True.
            If Filter_Security_Branch(SQL, False, "h.") Then
                Filter_Security_Sales(SQL, False, "h.")
            End If

            ' ORDER BY has to come after the security filters, because they only append text.
            SQL &= " ORDER BY h.SalesNo, h.ReqDate, h.ReqNo"

            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "ReqHeader")

            ds = ds1

        Catch ex As Exception
            MessageBox.Show("Could not read ReqHeader data!" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Same listing as GetRequestHeaderByTime, but limited to one SalesNo and with no branch or
    ''' salesperson security filter; rows are ordered by date within that salesperson.
    ''' </summary>
    Public Function GetRequestHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As DataSet
        Try

            SQL = "SELECT  h.SalesNo, h.ReqNo, h.ReqDate, h.ShipDate, h.ShipTo, h.ReqStatus"

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " , date_format(STR_TO_DATE(ReqDate,'%Y/%m/%d'),'%d/%m/%Y') AS ReqDateDisplay"
                    SQL &= " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(ReqDate AS DATETIME), 103) As ReqDateDisplay"
                    SQL &= ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
            End Select

            SQL &= " FROM ReqHeader h" & _
                 " WHERE h.SalesNo = " & CSQ(iSalesNo)

            If xByDocument Then
                SQL &= " AND h.ReqDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        SQL &= " AND date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        SQL &= " AND CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            SQL &= " ORDER BY h.ReqDate, h.ReqNo"

            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "ReqHeader")

            ds = ds1

        Catch ex As Exception
            MessageBox.Show("Could not read ReqHeader data!" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Returns the lines of one request in Seq order, with item description, Factor4, Weight and
    ''' unit name. The inner joins leave out lines whose item or unit code has no match.
    ''' </summary>
    Public Function GetRequestDetailByReqNo(ByVal iReqNo As String) As DataSet
        Dim ds As DataSet
        Try

            SQL = "SELECT rd.ReqNo, rd.Seq, rd.ItemCode, i.ItemDesc, rd.PackSize, rd.OnhandQty, rd.RequestQty, rd.RequestUnitCode, rd.RequestUnitFactor, u.UnitName"

            SQL &= " ,i.Factor4,i.Weight"

            SQL &= " FROM ReqDetail rd"
            SQL &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            SQL &= " INNER JOIN Unit u On rd.RequestUnitCode = u.UnitCode"

            SQL &= " WHERE rd.ReqNo = " & CSQ(iReqNo)

            SQL &= " ORDER BY rd.Seq"
            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "ReqDetail")
            ds = ds1
        Catch ex As Exception
            MessageBox.Show("Could not read ReqDetail)!" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Variant of the detail read that adds RequestQtyDisplay = RequestQty / RequestUnitFactor.
    ''' Example: RequestQty 24 with factor 12 shows 2 in the requested unit.
    ''' </summary>
    Public Function GetRequestDetailByReqNo2(ByVal iReqNo As String) As DataSet
        Dim ds As DataSet
        Try

            ' The ReqNo test sits in the Unit join's ON clause rather than a WHERE; for an inner
            ' join this still keeps only the lines of that request.
            SQL = "SELECT d.ReqNo, d.Seq, d.ItemCode, i.ItemDesc, d.RequestQty, (d.RequestQty / d.RequestUnitFactor) as RequestQtyDisplay, d.RequestUnitCode, u.UnitName" & _
                " FROM ReqDetail d" & _
                " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)" & _
                " INNER JOIN Unit u ON (d.RequestUnitCode = u.UnitCode)" & _
                " AND d.ReqNo = " & CSQ(iReqNo) & _
                " ORDER BY d.Seq"

            Dim ds1 As New DataSet
            Fill_DataSet(ds1, "ReqDetail")
            ds = ds1
        Catch ex As Exception
            MessageBox.Show("Could not read ReqDetail data!" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Sets Export on every request whose ReqDate falls in the inclusive range and returns the row
    ''' count, or 0 after an error.
    ''' </summary>
    Public Function UpdateExportFlag(ByVal iFromDate As String, ByVal iToDate As String, ByVal iExport As Short) As Short
        Try
            SQL = "UPDATE ReqHeader SET Export = " & iExport
            ' Assigning last_modified to itself makes the column explicit in the update, so a
            ' timestamp that refreshes on change, as MySQL can do, keeps its value, and setting
            ' the flag does not look like an edit to the last_modified range queries.
            SQL &= ", last_modified = last_modified"
            SQL &= " WHERE ReqDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag (Request)!" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function

    Friend Function Update_RequestStatus_Cancel(ByVal iReqNo As String, ByVal iReqStatus As String) As Boolean
        Try
            ' Only a request at 'T' can move to the given status here.
            SQL = " UPDATE ReqHeader" & _
                " SET ReqStatus = " & CSQ(iReqStatus) & _
                " WHERE ReqNo = " & CSQ(iReqNo) & _
                " AND ReqStatus = 'T'"

            recordAffect = Execute_NonQuery(False)
            ' The status guard means only a request still at 'T' changes. A repeat call, or a
            ' request already moved on, returns False and writes no log.
            If recordAffect > 0 Then
                rResult = True
                ' The log gets the executed UPDATE text, and only after a row actually changed.
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_RequestStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            rResult = False
        End Try

        Return rResult
    End Function

    ''' <summary>
    ''' Moves a request from 'N' to the given status. Like the 'T' version, a request no longer at
    ''' 'N' or a repeated call affects no row and returns False, and only a successful change is
    ''' logged.
    ''' </summary>
    Friend Function Update_RequestStatus(ByVal iReqNo As String, ByVal iReqStatus As String) As Boolean
        Try
            SQL = " UPDATE ReqHeader" & _
                " SET ReqStatus = " & CSQ(iReqStatus) & _
                " WHERE ReqNo = " & CSQ(iReqNo) & _
                " AND ReqStatus = 'N'"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_RequestStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            rResult = False
        End Try

        Return rResult
    End Function

    ''' <summary>
    ''' Fills the caller's dataset with all request headers, or only those not yet exported, and
    ''' returns the same object. After an error it shows a message and returns dsData as it stands.
    ''' </summary>
    Friend Function Select_RequestHeader(ByRef dsData As DataSet, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            SQL = " SELECT ReqNo, ReqDate, SalesNo, VanNo, ShipDate, ShipTo, ReqStatus, Export" & _
                " FROM ReqHeader"

            If iModifiedOnly Then
                SQL &= " WHERE (Export = 0 Or Export IS NULL)"
            End If
            SQL &= " ORDER BY ReqNo"

            Fill_DataSet(dsData, "ReqHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_RequestHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_RequestDetail(ByRef dsData As DataSet, ByVal iReqNo As String) As DataSet
        Try
            ' RTRIM on the column and Trim on the argument make padded and unpadded request
            ' numbers match.
            SQL = " SELECT ReqNo, Seq, ItemCode, PackSize, OnhandQty, RequestQty, RequestUnitCode, RequestUnitFactor" & _
                " FROM ReqDetail" & _
                " WHERE RTRIM(ReqNo) = " & CSQ(iReqNo.Trim) & _
                " ORDER BY ReqNo,Seq"

            Fill_DataSet(dsData, "ReqDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_RequestDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Total RequestQty of one item over open ('N') requests whose van belongs to the warehouse and
    ''' is not itself a warehouse (IsWarehouse = 0). No matching lines gives 0 through ISNULL, and
    ''' an error also returns 0.
    ''' </summary>
    Friend Function Get_Request_All_Item(ByVal iWHCode As String, ByVal iItemCode As String) As Integer
        Try
            SQL = " SELECT ISNULL(SUM(RequestQty),0) FROM ReqDetail" & _
                " WHERE ItemCode = " & CSQ(iItemCode) & _
                " AND ReqNo IN (SELECT DISTINCT ReqNo FROM ReqHeader WHERE ReqStatus = 'N' AND VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWHCode) & " AND IsWarehouse = 0))"
            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Quantity still owed on pending ('P') orders for one item and the warehouse's vans: total
    ''' ordered minus total transferred. Example: lines ordering 30 and 20 with 20 transferred give
    ''' 50 − 20 = 30.
    ''' </summary>
    Friend Function Get_OB_Request_All_Item(ByVal iWHCode As String, ByVal iItemCode As String) As Integer
        Try
            SQL = " SELECT ISNULL(SUM(OrderQty),0) - ISNULL(SUM(TransferQty),0) FROM OrderDetail D INNER JOIN OrderHeader H ON D.OrderNo = H.OrderNo " & _
                " WHERE OrderStatus = 'P'" & _
                " AND ItemCode = " & CSQ(iItemCode) & _
                " AND VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWHCode) & " AND IsWarehouse = 0)"
            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Flags every not-yet-exported header with iExport, keeping last_modified as it is (see
    ''' UpdateExportFlag).
    ''' </summary>
    Friend Function Update_Export_ReqHeader(ByVal iExport As Short) As Boolean
        Try
            SQL = " UPDATE ReqHeader" & _
                " SET Export = " & iExport & _
                ", last_modified = last_modified" & _
                " WHERE (Export = 0" & _
                " OR Export IS NULL)"

            recordAffect = Execute_NonQuery(False)
            ' True means only that no exception was raised; zero updated rows still returns True.
            rResult = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Update_Export_ReqHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            rResult = False
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Same flagging limited to one DocNo, and again True whenever no exception occurs, even if
    ''' nothing matched.
    ''' </summary>
    Friend Function Update_Export_ReqHeader(ByVal iDocNo As String, ByVal iExport As Short) As Boolean
        Try
            SQL = " UPDATE ReqHeader" & _
                " SET Export = " & iExport & _
                ", last_modified = last_modified" & _
                " WHERE DocNo = " & CSQ(iDocNo) & _
                " AND (Export = 0" & _
                " OR Export IS NULL)"

            recordAffect = Execute_NonQuery(False)
            rResult = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Update_Export_ReqHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            rResult = False
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Fills the request pick list with open ('N') requests, filtered to the user's branches and
    ''' salespeople and ordered by date.
    ''' </summary>
    Friend Function Select_Request_Lookup(ByRef dsData As DataSet) As DataSet
        Try

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    ' The substrings read the stored yyyy/mm/dd text: characters 9–10 are the day,
                    ' 6–7 the month and 1–4 the year, joined with / into dd/mm/yyyy.
                    SQL = " SELECT concat(substring(ReqDate,9,2) ,'/' , substring(ReqDate,6,2) ,'/', substring(ReqDate,1,4)) AS DateDisplay"
                Case Else
                    SQL = " SELECT CONVERT(VARCHAR(10), CAST(ReqDate AS DATETIME), 103) As DateDisplay"
            End Select
            SQL &= " ,ReqNo,VanNo,BranchCode,SalesNo" & _
                " FROM ReqHeader" & _
                " WHERE ReqStatus IN ('N')"

            If Filter_Security_Branch(SQL, False, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If

            SQL &= " ORDER BY ReqDate, ReqNo"

            Fill_DataSet(dsData, "ReqHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Request_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Fills a lookup under the same ReqHeader table and ReqNo column as the request list. bInvoice
    ''' True lists posted 'PC' sales documents (type '3', stock updated) that no non-cancelled type
    ''' '4' document cites as RefNo; False lists pending refunds.
    ''' </summary>
    Friend Function Select_PreCN_Lookup(ByRef dsData As DataSet, ByVal bInvoice As Boolean) As DataSet
        Try

            If bInvoice = True Then
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        SQL = " SELECT concat(substring(h.DocDate,9,2) ,'/' , substring(h.DocDate,6,2) ,'/', substring(h.DocDate,1,4)) AS DateDisplay"
                    Case Else
                        SQL = " SELECT CONVERT(VARCHAR(10), CAST(h.DocDate AS DATETIME), 103) As DateDisplay"
                End Select
                ' The left join keeps documents with no customer row, leaving custname null.
                SQL &= " ,h.DocNo AS ReqNo,h.VanNo,h.BranchCode,h.SalesNo,h.CustNo, c.custname FROM Transac_Header h" & _
               " left join customer c on h.custno=c.custno" & _
               " WHERE h.DocStatus IN ('P') AND h.UpdateStk = 1 AND h.TransacType = '3' AND h.Flag1 = 'PC' AND h.DocNo NOT IN (SELECT DISTINCT RefNo FROM transac_header WHERE TransacType = '4' AND DocStatus <> 'C')"

                If Filter_Security_Branch(SQL, False, "h.") Then
                    Filter_Security_Sales(SQL, False, "h.")
                End If

                SQL &= " ORDER BY h.DocDate, h.DocNo"
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        SQL = " SELECT concat(substring(h.RefundDate,9,2) ,'/' , substring(h.RefundDate,6,2) ,'/', substring(h.RefundDate,1,4)) AS DateDisplay"
                    Case Else
                        SQL = " SELECT CONVERT(VARCHAR(10), CAST(h.RefundDate AS DATETIME), 103) As DateDisplay"
                End Select
                SQL &= " ,h.RefundNo AS ReqNo,h.VanNo,h.BranchCode,h.SalesNo, c.custname" & _
                   " FROM RefundHeader h left join customer c on h.custno=c.custno" & _
                   " WHERE h.RefundStatus IN ('P')"

                If Filter_Security_Branch(SQL, False, "h.") Then
                    Filter_Security_Sales(SQL, False, "h.")
                End If

                SQL &= " ORDER BY h.RefundDate, h.RefundNo"

            End If

            Fill_DataSet(dsData, "ReqHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_RefundBooking_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Lists pending ('P') orders with customer name, under the same aliases as the request lookup.
    ''' </summary>
    Friend Function Select_OrderBooking_Lookup(ByRef dsData As DataSet) As DataSet
        Try

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL = " SELECT concat(substring(h.OrderDate,9,2) ,'/' , substring(h.OrderDate,6,2) ,'/', substring(h.OrderDate,1,4)) AS DateDisplay"
                Case Else
                    SQL = " SELECT CONVERT(VARCHAR(10), CAST(h.OrderDate AS DATETIME), 103) As DateDisplay"
            End Select
            SQL &= " ,h.OrderNo AS ReqNo,h.VanNo,h.BranchCode,h.SalesNo,h.CustNo, c.custname" & _
               " FROM OrderHeader h left join customer c on h.custno=c.custno" & _
               " WHERE h.OrderStatus IN ('P')"

            If Filter_Security_Branch(SQL, False, "h.") Then
                Filter_Security_Sales(SQL, False, "h.")
            End If

            SQL &= " ORDER BY h.OrderDate, h.OrderNo"

            Fill_DataSet(dsData, "ReqHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_OrderBooking_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Like Select_OrderBooking_Lookup, but leaves out orders already cited as RefNo by a
    ''' non-cancelled type '3' 'PC' document. Such a document then shows in Select_PreCN_Lookup
    ''' until a type '4' document cites it.
    ''' </summary>
    Friend Function Select_OrderBooking_35_Lookup(ByRef dsData As DataSet) As DataSet
        Try

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL = " SELECT concat(substring(h.OrderDate,9,2) ,'/' , substring(h.OrderDate,6,2) ,'/', substring(h.OrderDate,1,4)) AS DateDisplay"
                Case Else
                    SQL = " SELECT CONVERT(VARCHAR(10), CAST(h.OrderDate AS DATETIME), 103) As DateDisplay"
            End Select
            SQL &= " ,h.OrderNo AS ReqNo,h.VanNo,h.BranchCode,h.SalesNo,h.CustNo, c.custname" & _
               " FROM OrderHeader h left join customer c on h.custno=c.custno" & _
               " WHERE OrderStatus IN ('P') AND h.OrderNo NOT IN (select distinct refno from transac_header where transactype='3' and flag1='PC' and docstatus<>'C')"

            If Filter_Security_Branch(SQL, False, "h.") Then
                Filter_Security_Sales(SQL, False, "h.")
            End If

            SQL &= " ORDER BY h.OrderDate, h.OrderNo"

            Fill_DataSet(dsData, "ReqHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_OrderBooking_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Pending orders that also appear in irdetail_refdoc with OrderStatus 'P'; no table prefixes
    ''' here, so the security filters are called with an empty prefix.
    ''' </summary>
    Friend Function Select_OrderBooking_IR_Approved_Lookup(ByRef dsData As DataSet) As DataSet
        Try

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL = " SELECT concat(substring(OrderDate,9,2) ,'/' , substring(OrderDate,6,2) ,'/', substring(OrderDate,1,4)) AS DateDisplay"
                Case Else
                    SQL = " SELECT CONVERT(VARCHAR(10), CAST(OrderDate AS DATETIME), 103) As DateDisplay"
            End Select
            SQL &= " ,OrderNo AS ReqNo,VanNo,BranchCode,SalesNo" & _
               " FROM OrderHeader" & _
               " WHERE OrderStatus IN ('P') AND OrderNo IN " & _
               "(SELECT OrderNo FROM irdetail_refdoc WHERE OrderStatus= 'P')"

            If Filter_Security_Branch(SQL, False, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If

            SQL &= " ORDER BY OrderDate, OrderNo"

            Fill_DataSet(dsData, "ReqHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_OrderBooking_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Finds posted sales invoices (type '3') for one customer, item and warehouse van, excluding
    ''' free lines and newest first, then adds computed columns for the quantity still returnable
    ''' and a unit price.
    ''' </summary>
    Friend Function Select_INVOICE_Lookup(ByRef dsData As DataSet, ByVal _itemCode As String, ByVal _Qty As Integer, ByVal _CustNo As String, ByVal _WarehouseNo As String) As DataSet
        Try
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL = " SELECT concat(substring(TH.DocDate,9,2) ,'/' , substring(TH.DocDate,6,2) ,'/', substring(TH.DocDate,1,4)) AS DateDisplay"
                Case Else
                    SQL = " SELECT CONVERT(VARCHAR(10), CAST(TH.DocDate AS DATETIME), 103) As DateDisplay"
            End Select

            SQL &= ",TH.DocNo,NetAmount, U.UnitName,TH.DocDate,TD.Qty AS InvoiceQty"
            ' ReturnedQty sums the item quantity on non-cancelled type '4' lines whose InvNumber
            ' points at this invoice, in the same unit. With no such lines the SUM is NULL, which
            ' the ReturnQty1 expression treats as 0.
            SQL &= " ,(SELECT SUM(td1.Qty) FROM Transac_Detail td1 INNER JOIN Transac_Header th1 ON td1.DocNo = th1.DocNo AND td1.TransacType = th1.TransacType "
            SQL &= " WHERE th1.TransacType = '4' AND th1.DocStatus <> 'C'" & _
                 " AND td1.ItemCode = TD.ItemCode AND td1.InvNumber = TH.DocNo "
            SQL &= " AND td1.UnitCode = TD.UnitCode) AS ReturnedQty  "
            SQL &= " ,SalesNo,TD.UnitFactor,TD.UnitCode"

            SQL &= " FROM Transac_Header TH INNER JOIN Transac_Detail TD ON TH.DocNo = TD.DocNO AND TH.Transactype = TD.TransacType"
            SQL &= " INNER JOIN Unit U ON TD.UnitCode = U.UnitCode"
            SQL &= " WHERE TH.DocStatus IN ('P') AND TH.TransacType = '3'"

            SQL &= " AND TD.ItemCode =" & CSQ(_itemCode)
            SQL &= " AND TD.IsFree = 0"
            SQL &= " AND TH.CustNo =" & CSQ(_CustNo)
            SQL &= " AND TH.VanNo  IN (SELECT VanNo FROM Van WHERE WHCode =" & CSQ(_WarehouseNo) & ")"

            If Filter_Security_Branch(SQL, False, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If

            SQL &= " ORDER BY DocDate DESC, TH.DocNo DESC"

            Fill_DataSet(dsData, "ReqHeader")

            Dim oDataColumn As DataColumn
            oDataColumn = New DataColumn()
            oDataColumn.ColumnName = "ReturnQty1"
            oDataColumn.DataType = GetType(Int64)
            ' Expression column recomputed from each row. Example: InvoiceQty 10 with 4 already
            ' returned gives 6, and with no returns gives 10.
            oDataColumn.Expression = "InvoiceQTy - ISNULL(ReturnedQty,0)"
            dsData.Tables("ReqHeader").Columns.Add(oDataColumn)

            oDataColumn = New DataColumn()
            oDataColumn.ColumnName = "ReturnPrice1"
            oDataColumn.DataType = GetType(Double)
            ' The document's NetAmount divided by this line's quantity. Example: 120 / 10 gives
            ' 12.
            oDataColumn.Expression = "NetAmount / InvoiceQty"
            dsData.Tables("ReqHeader").Columns.Add(oDataColumn)

            ' ReturnQty_book and ReturnPrice_book are created empty as text, with no expression,
            ' for the caller to fill.
            oDataColumn = New DataColumn()
            oDataColumn.ColumnName = "ReturnQty_book"
            oDataColumn.DataType = GetType(String)
            dsData.Tables("ReqHeader").Columns.Add(oDataColumn)

            oDataColumn = New DataColumn()
            oDataColumn.ColumnName = "ReturnPrice_book"
            oDataColumn.DataType = GetType(String)
            dsData.Tables("ReqHeader").Columns.Add(oDataColumn)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_OrderBooking_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Variant of the invoice lookup that counts returns in any unit, accepts only vans with
    ''' IsWarehouse = 0 and adds a returnable quantity in the invoice unit.
    ''' </summary>
    Friend Function Select_INVOICE_Lookup_1(ByRef dsData As DataSet, ByVal _itemCode As String, ByVal _Qty As Integer, ByVal _CustNo As String, ByVal _WarehouseNo As String) As DataSet
        Try
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    SQL = " SELECT concat(substring(TH.DocDate,9,2) ,'/' , substring(TH.DocDate,6,2) ,'/', substring(TH.DocDate,1,4)) AS DateDisplay"
                Case Else
                    SQL = " SELECT CONVERT(VARCHAR(10), CAST(TH.DocDate AS DATETIME), 103) As DateDisplay"
            End Select

            SQL &= " ,TD.Qty AS InvoiceQty, TD.UnitFactor, U.UnitName "
            SQL &= " ,(SELECT SUM(td1.Qty) FROM Transac_Detail td1 INNER JOIN Transac_Header th1 ON td1.DocNo = th1.DocNo AND td1.TransacType = th1.TransacType "
            SQL &= " WHERE th1.TransacType = '4' AND th1.DocStatus <> 'C'" & _
                 " AND td1.ItemCode = TD.ItemCode AND td1.InvNumber = TH.DocNo) AS ReturnedQty  "
            SQL &= " ,TH.DocNo,TH.DocDate,VanNo,BranchCode,SalesNo,Amount,NetAmount,TD.Qty,TD.UnitFactor"

            SQL &= " FROM Transac_Header TH INNER JOIN Transac_Detail TD ON TH.DocNo = TD.DocNO AND TH.Transactype = TD.TransacType"
            SQL &= " INNER JOIN Unit U ON TD.UnitCode = U.UnitCode"
            SQL &= " WHERE TH.DocStatus IN ('P') AND TH.TransacType = '3'"

            SQL &= " AND TD.ItemCode =" & CSQ(_itemCode)
            SQL &= " AND TD.IsFree = 0"
            SQL &= " AND TH.CustNo =" & CSQ(_CustNo)
            SQL &= " AND TH.VanNo  IN (SELECT VanNo FROM Van WHERE IsWarehouse = 0 AND WHCode =" & CSQ(_WarehouseNo) & ")"

            If Filter_Security_Branch(SQL, False, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If

            SQL &= " ORDER BY DocDate DESC, TH.DocNo DESC"

            Fill_DataSet(dsData, "ReqHeader")

            Dim oDataColumn As DataColumn

            oDataColumn = New DataColumn()
            oDataColumn.ColumnName = "ReturnQty1"
            oDataColumn.DataType = GetType(Int64)
            oDataColumn.Expression = "InvoiceQTy - ISNULL(ReturnedQty,0)"
            dsData.Tables("ReqHeader").Columns.Add(oDataColumn)

            oDataColumn = New DataColumn()
            oDataColumn.ColumnName = "ReturnQtyCS1"
            oDataColumn.DataType = GetType(Int64)
            ' Remaining quantity divided by the line's UnitFactor. Example: 10 − 4 = 6 with factor
            ' 3 gives 2.
            oDataColumn.Expression = "(InvoiceQTy - ISNULL(ReturnedQty,0)) / UnitFactor"
            dsData.Tables("ReqHeader").Columns.Add(oDataColumn)

            oDataColumn = New DataColumn()
            oDataColumn.ColumnName = "ReturnPrice1"
            oDataColumn.DataType = GetType(Double)
            oDataColumn.Expression = "NetAmount / Qty"
            dsData.Tables("ReqHeader").Columns.Add(oDataColumn)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_OrderBooking_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Appends a branch restriction for non-admin users and returns True; the listed admin groups,
    ''' compared trimmed and lower-cased, get no clause and False. WHERE_Condition chooses whether
    ''' the clause opens with WHERE or AND.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try

            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    rResult = False
                Case Else
                    ' A user with a blank EmpCode is matched in EmpOfBranch by UserID instead.
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    rResult = True
            End Select

        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Appends a salesperson restriction for non-admin users whose EmpCode is set. The admin groups
    ''' get no clause and False; other users get True even when EmpCode is blank and nothing was
    ''' appended.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try

            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    rResult = False
                Case Else
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        ' Allows the employee and up to four levels of reports under them.
                        ' Example: if E manages A, A manages B, B manages C and C manages D, rows
                        ' for E, A, B, C and D pass, but someone D manages does not.
                        icmdtext &= " " & iPrefix_Table & " SalesNo =ANY(" & _
                                    "SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & _
                                    " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & _
                                    " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")" & _
                                    " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))" & _
                                    " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")))" & _
                                    " )"
                    End If
                    rResult = True
            End Select

        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function


End Class
