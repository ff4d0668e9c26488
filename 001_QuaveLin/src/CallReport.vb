'------------------------- Database Tables -------------------------------------
Imports System.Data.SqlClient
Imports System.Data
Imports System.Collections.Generic

''' <summary>
''' Builds the SQL for a salesman's call report counts (visit targets, actual visits, effective
''' visits, sold lines and net totals) and runs it through the inherited Database helpers. Each
''' method writes its SQL into pQuery and then calls Fill_DataSet or an Execute_Scalar helper with
''' no query argument, so the SQL has to be set immediately before that call.
''' </summary>
Public Class CallReport
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText field, which every method in this class overwrites. That
    ''' field is the only way the SQL text reaches the fill and scalar helpers.
    ''' </summary>
    Private Property pQuery() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one row of report figures. The visit and transaction counters are Short, so each one
    ''' tops out at 32767. SkuPerBill and NetTotal are Double.
    ''' </summary>
    Public Structure CallReportType
        Dim SalesNo As String
        Dim CustNo As String
        Dim VisitTarget As Short
        Dim VisitTrue As Short
        Dim NonVisit As Short
        Dim Effective As Short
        Dim Effect_Pers As Short
        Dim Transaction As Short
        Dim SkuPerBill As Double
        Dim NetTotal As Double
    End Structure

    'GET Customer FROM TripSchedule
    Public Function GetCountVisitTarget(ByVal _
                iSalesNo As String, _
                ByVal iDate As String) As DataSet

        Try
            ' Counts join rows, not distinct customers. A customer whose group is scheduled on
            ' three days of the month adds 3.
            pQuery = " SELECT COUNT(CustNo) AS CustNo "
            pQuery &= " FROM Customer C INNER JOIN  TripSchedule TS "
            pQuery &= "  ON C.GroupCode = TS.GroupCode "
            pQuery &= " WHERE TS.SalesNo = " & CSQ(iSalesNo)
            ' Matches on the first seven characters of VisitDate, so iDate must be in that same
            ' month-prefix form and not a full date.
            pQuery &= "  AND  LEFT(TS.VisitDate, 7) = " & CSQ(iDate)

            Dim myDatset As New DataSet
            Fill_DataSet(myDatset, "Customer")
            Return myDatset
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule visited data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    'GET Customer FROM TripSchedule
    Public Function GetCountVisitDateTarget(ByVal _
                iSalesNo As String, _
                ByVal iDate As String) As DataSet

        Try
            ' Uses the same join as GetCountVisitTarget, but for one exact VisitDate. It also
            ' leaves out customers whose Status is 0.
            pQuery = " SELECT COUNT(C.CustNo) AS CustNo "
            pQuery &= " FROM Customer C INNER JOIN  TripSchedule TS "
            pQuery &= "  ON C.GroupCode = TS.GroupCode "
            ' Only the one value from CSQ goes inside the IN list. A comma list of salesmen is not
            ' split here as it is in GetSaleNo.
            pQuery &= " WHERE TS.SalesNo IN (" & CSQ(iSalesNo) & ")"
            pQuery &= "  AND  TS.VisitDate = " & CSQ(iDate)
            pQuery &= " AND C.Status <> 0 "

            Dim myDatset As New DataSet
            Fill_DataSet(myDatset, "Customer")
            Return myDatset
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule visited data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    'GET Customer FROM SalesPlan 
    Public Function GetCountVisitDateActually(ByVal _
                iSalesNo As String, _
                ByVal iDate As String) As DataSet

        Try
            ' Counts SalesPlan rows marked as visited (Visit = 1) for the given day. This is the
            ' actual visits figure, set against the trip-schedule target.
            pQuery = " SELECT COUNT(CustNo) AS CustNo "
            pQuery &= " FROM SalesPlan "
            pQuery &= " WHERE SalesNo IN (" & CSQ(iSalesNo) & ")"
            pQuery &= "  AND  VisitDate = " & CSQ(iDate)
            pQuery &= " AND Visit = 1"

            Dim myDatset As New DataSet
            Fill_DataSet(myDatset, "SalesPlan")
            Return myDatset
        Catch ex As Exception
            MessageBox.Show("Could not read GetCountVisitDateActually data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    'GET Customer FROM SalesPlan 
    Public Function GetCountVisitEffective_OLD(ByVal _
                iSalesNo As String, _
                ByVal iDate As String) As DataSet

        Try
            pQuery = " SELECT COUNT(CustNo) AS CustNo "
            pQuery &= " FROM SalesPlan "
            pQuery &= " WHERE SalesNo IN (" & CSQ(iSalesNo) & ")"
            pQuery &= "  AND  VisitDate = " & CSQ(iDate)
            ' Counts the day's plan rows whose VisitReason1 equals 1, instead of checking the
            ' Visit flag.
            pQuery &= " AND VisitReason1 = 1"

            Dim myDatset As New DataSet
            Fill_DataSet(myDatset, "SalesPlan")
            Return myDatset
        Catch ex As Exception
            MessageBox.Show("Could not read GetCountVisitEffective data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    'GET Customer FROM Transac_Header
    Public Function GetCountVisitEffective(ByVal iSalesNo As String, ByVal iDate As String, ByVal iOneTime As Short) As Integer
        ' Starts at 0 and is reset to 0 on any error, so a failed query looks the same as a day
        ' with no sales. No message box is shown.
        Dim VisitCount As Integer = 0

        Try
            ' With iOneTime = 1, each one-time customer bill is counted. Otherwise each regular
            ' customer is counted once. Example: a customer with two type 3 bills on the day adds
            ' 2 under the first query and 1 under the DISTINCT query.
            If iOneTime = 1 Then
                pQuery = " SELECT COUNT(H.CustNo) FROM Transac_Header H INNER JOIN Customer C ON H.CustNo = C.CustNo WHERE H.SalesNo IN (" & CSQ(iSalesNo) & ") "
                pQuery &= "AND H.DocDate = " & CSQ(iDate)
                ' Bills with DocStatus C or N are excluded, and only TransacType 3 headers count.
                pQuery &= " AND Not H.DocStatus IN ('C','N') AND H.TransacType = '3' AND C.OneTime = " & iOneTime
            Else
                pQuery = " SELECT COUNT(DISTINCT H.CustNo) FROM Transac_Header H INNER JOIN Customer C ON H.CustNo = C.CustNo WHERE H.SalesNo IN (" & CSQ(iSalesNo) & ") "
                pQuery &= "AND H.DocDate = " & CSQ(iDate)
                pQuery &= " AND Not H.DocStatus IN ('C','N') AND H.TransacType = '3' AND C.OneTime = " & iOneTime

            End If

            VisitCount = Execute_Scalar_Integer(False)
        Catch ex As Exception
            VisitCount = 0
        End Try

        Return VisitCount
    End Function

    'GET Transac_Header
    Public Function GetCountVisitTransaction(ByVal iSalesNo As String, ByVal iDate As String) As DataSet
        Try
            ' The subquery counts detail lines per DocNo and IsFree, so with IsFree = 0 each
            ' header joins to at most one row. Its NetTotal is therefore summed once. Headers
            ' whose lines are all free drop out. The ItemCode column holds a line count, and
            ' ISNULL turns an empty result into 0 for it but not for NetTotal.
            pQuery = " SELECT ISNULL(SUM(TD.ItemCode), 0) AS ItemCode ,"
            pQuery &= "  SUM(TH.NetTotal) As NetTotal "
            pQuery &= " FROM Transac_Header TH INNER JOIN (SELECT DocNo, IsFree, COUNT(ItemCode) AS ItemCode FROM Transac_Detail GROUP BY DocNo, IsFree) TD "
            pQuery &= " ON TH.DocNo = TD.DocNo "
            pQuery &= " WHERE TH.SalesNo IN (" & CSQ(iSalesNo) & ")"
            ' Filters on VisitDate and applies no DocStatus check, unlike the DocDate-based counts
            ' below.
            pQuery &= "  AND  TH.VisitDate = " & CSQ(iDate)
            pQuery &= "  AND TH.TransacType = 3 "
            pQuery &= " AND TD.IsFree = 0 "

            Dim myDatset As New DataSet
            Fill_DataSet(myDatset, "Transac_Header")
            Return myDatset
        Catch ex As Exception
            MessageBox.Show("Could not read GetCountVisitTransaction data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    'GET Transac_Header
    Public Function Get_CountVisitTransaction(ByVal iSalesNo As String, ByVal iDate As String) As Integer
        Dim TransacCount As Integer = 0
        Try
            ' Counts non-free detail lines on the day's type 3 bills, leaving out bills with
            ' status C or N. Example: two bills with 3 and 2 paid lines plus 1 free line give 5.
            pQuery = " SELECT COUNT(TD.ItemCode) AS ItemCode "
            pQuery &= " FROM Transac_Header TH INNER JOIN Transac_Detail TD "
            ' Joins on TransacType as well as DocNo, so detail lines from another transaction type
            ' with the same DocNo are not counted.
            pQuery &= " ON TH.DocNo = TD.DocNo AND TH.TransacType = TD.TransacType"
            pQuery &= " WHERE TH.SalesNo IN (" & CSQ(iSalesNo) & ")"
            pQuery &= " AND  TH.DocDate = " & CSQ(iDate)
            pQuery &= " AND TH.TransacType = 3 "
            pQuery &= " AND Not TH.DocStatus IN ('C','N') "
            pQuery &= " AND TD.IsFree = 0 "

            TransacCount = Execute_Scalar_Integer(False)
        Catch ex As Exception
            TransacCount = 0
        End Try

        Return TransacCount
    End Function

    'GET Transac_Header
    Public Function Get_NetTotal(ByVal iSalesNo As String, ByVal iDate As String) As Double
        Dim SumNetTotal As Double = 0.0
        Try
            ' Uses the same header filter as Get_CountVisitTransaction, so this total and that
            ' line count describe the same set of bills.
            pQuery = " SELECT SUM(NetTotal) AS SumNetTotal"
            pQuery &= " FROM Transac_Header"
            pQuery &= " WHERE SalesNo IN (" & CSQ(iSalesNo) & ")"
            pQuery &= " AND DocDate = " & CSQ(iDate)
            pQuery &= " AND TransacType = 3 "
            pQuery &= " AND Not DocStatus IN ('C','N') "

            SumNetTotal = Execute_Scalar_Double()

        Catch ex As Exception
            ' Any error is reported as a total of 0.0, with no message shown.
            SumNetTotal = 0.0
        End Try
        Return SumNetTotal
    End Function

    'GET Sales
    Public Function GetSaleNo(ByVal iSalesNo As String) As DataSet
        Try
            pQuery = "SELECT  * "
            pQuery &= " FROM Sales "
            ' The IN list is built by QuoteSalesNoList, so iSalesNo can name several salesmen
            ' separated by commas.
            pQuery &= "WHERE SalesNo IN (" & QuoteSalesNoList(iSalesNo) & ")"

            Dim myDatset As New DataSet
            Fill_DataSet(myDatset, "Sales")
            Return myDatset
        Catch ex As Exception
            MessageBox.Show("Cannot read the salesman no.", "Error GetSaleNo",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    'Build a quoted IN list from a comma separated list of salesman numbers
    Private Function QuoteSalesNoList(ByVal iList As String) As String
        Dim items As New List(Of String)
        For Each part As String In iList.Split(","c)
            Dim item As String = part.Trim()
            ' The length check of at least 2 keeps a lone quote character from being treated as an
            ' opening and closing pair.
            If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                item = item.Substring(1, item.Length - 2).Replace("''", "'")
            End If
            items.Add(CSQ(item))
        Next
        Return String.Join(",", items)
    End Function


End Class
'------------------------- END Database Tables -------------------------------------
