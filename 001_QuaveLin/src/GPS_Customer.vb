''' <summary>
''' Writes replacement coordinates for customers and their addresses, switches off reminders for
''' single customergps rows, and lists customergps rows for review. Every method builds its
''' statement in strSQL, which stores it in the inherited sSqlCmdText, and then calls
''' Execute_NonQuery or Fill_DataTable without passing the SQL. The read methods join customer with
''' an inner join, so a GPS row with no customer is never listed. They join customeraddress on both
''' branch and customer number with a left join, so rows without an address still appear, with an
''' empty branch name. The reminder lists keep only rows whose remind is 1, and
''' Update_CustomerGPS_DoNotRemind sets one row to 0, which takes it out of those lists.
''' </summary>
Public Class GPS_Customer
    Inherits Database
    Private Property strSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Overwrites the coordinates on the customer record itself. The result is True only when at
    ''' least one row changed, so an unknown customer number gives False with no message, and no log
    ''' is written.
    ''' </summary>
    Public Function Update_GPSReplace(ByVal icustNo As String, ByVal ilat As String, ByVal ilong As String) As Boolean
        Try
            strSQL = "update customer set latitude =" & CSQ(ilat)
            strSQL = strSQL & " ,longtitude =" & CSQ(ilong)
            strSQL = strSQL & " where custno =" & CSQ(icustNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_GPSReplace = True
            Else
                Update_GPSReplace = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_GPSReplace")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' This overload writes to the customerAddress row whose BranchNo equals iShippingNo for the
    ''' customer, instead of the customer record.
    ''' </summary>
    Public Function Update_GPSReplace(ByVal icustNo As String, ByVal ilat As String, ByVal ilong As String, ByVal iShippingNo As String) As Boolean
        Try
            strSQL = "update customerAddress set latitude =" & CSQ(ilat)
            strSQL = strSQL & " ,longtitude =" & CSQ(ilong)
            strSQL = strSQL & " where custno =" & CSQ(icustNo)
            strSQL = strSQL & " and BranchNo =" & CSQ(iShippingNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_GPSReplace = True
            Else
                Update_GPSReplace = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_GPSReplace")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets Remind to 0 on the one GPS row identified by customer, sequence number and sales
    ''' number. False means no row matched all three.
    ''' </summary>
    Public Function Update_CustomerGPS_DoNotRemind(ByVal iSalesNo As String, ByVal iSeq As Integer, ByVal iCustNo As String) As Boolean
        Try
            strSQL = " update customerGPS set Remind = 0"
            strSQL = strSQL & " where custNo =" & CSQ(iCustNo)
            ' The sequence number is an Integer and is concatenated as a bare number, not through
            ' CSQ.
            strSQL = strSQL & " and Seq =" & iSeq
            strSQL = strSQL & " and SalesNo =" & CSQ(iSalesNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_CustomerGPS_DoNotRemind = True
            Else
                Update_CustomerGPS_DoNotRemind = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_CustomerGPS_Remind")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lists one customer's GPS rows that still have remind 1, oldest first. Remind1 is a constant
    ''' 0 column added to every row. Only SQL Server syntax is used here, whatever DB_DRIVER is, and
    ''' there is no Try, so errors reach the caller.
    ''' </summary>
    Public Function GetTransactionForUpdateGPS_byCustomer(ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iBranchNo As String) As DataTable
        strSQL = "  select t.*, 0 as Remind1, c.CustName,ca.branchName"
        strSQL = strSQL & ",CONVERT(VARCHAR(10), CAST(t.[Date] AS DATETIME), 103) AS VistiedDate1"
        strSQL = strSQL & " from customerGPS t inner join customer c on t.custno = c.custno left join "
        strSQL = strSQL & " customeraddress ca on (t.branchno = ca.branchno and t.custNo = ca.custno) "
        ' The first ten characters of Date are compared as text, so both bounds must use the
        ' stored year/month/day layout. Any time text after the first ten characters is ignored,
        ' so rows on iToDate itself are included.
        strSQL = strSQL & " where left(t.[Date], 10) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        strSQL = strSQL & " and remind = 1 "
        strSQL = strSQL & " and t.CustNo =" & CSQ(iCustNo)
        ' An empty iBranchNo lists every branch of the customer.
        If iBranchNo.Length > 0 Then
            strSQL = strSQL & " and t.branchNo =" & CSQ(iBranchNo)
        End If
        strSQL = strSQL & " order by [date],[time],Seq"
        Dim iDT As New DataTable
        Fill_DataTable(iDT, "CustomerGPS")
        Return iDT
    End Function
    ''' <summary>
    ''' Lists every salesperson's GPS rows with remind 1 whose Date lies between the bounds. The
    ''' driver decides the date display expression and the quoting of the Date and Time column
    ''' names. On error the message is shown and the table is returned as it stands, possibly empty,
    ''' so callers always get a DataTable.
    ''' </summary>
    Public Function GetTransactionForUpdateGPS(ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Dim iDS As New DataTable
        Try
            strSQL = " SELECT GPS.*, 0 as Remind1, C.CustName,CA.BranchName"

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    strSQL = strSQL & " , date_format(STR_TO_DATE(`Date`,'%Y/%m/%d'),'%d/%m/%Y') AS VistiedDate1"
                Case Else
                    strSQL = strSQL & ", CONVERT(VARCHAR(10), CAST([Date] AS DATETIME), 103) AS VistiedDate1"

            End Select

            strSQL = strSQL & " FROM CustomerGPS GPS " _
                & "INNER JOIN Customer C ON GPS.CustNo = C.CustNo " _
                & "LEFT OUTER JOIN CustomerAddress CA ON (GPS.BranchNo = CA.BranchNo and GPS.CustNo = CA.CustNo) " _
                & "WHERE GPS.remind = 1 "

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    ' BETWEEN on the raw Date column compares stored text unless the column is a
                    ' date type, so the bounds must be in the stored format.
                    strSQL = strSQL & " AND GPS.`Date` BETWEEN " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    strSQL = strSQL & " ORDER BY GPS.`Date`,GPS.`Time`,GPS.Seq"
                Case Else
                    strSQL = strSQL & " AND GPS.[Date] BETWEEN " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    strSQL = strSQL & " ORDER BY GPS.[Date],GPS.[Time],GPS.Seq"
            End Select
            Fill_DataTable(iDS, "CustomerGPS")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransactionForUpdateGPS", MessageBoxButtons.OK, MessageBoxIcon.Error _
                                        , MessageBoxDefaultButton.Button1)
        End Try
        Return iDS
    End Function

    ''' <summary>
    ''' Same as the two-argument overload, with rows further limited to one sales number.
    ''' </summary>
    Public Function GetTransactionForUpdateGPS(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSalesNo As String) As DataTable
        Dim iDS As New DataTable
        Try
            strSQL = " SELECT GPS.*, 0 as Remind1, C.CustName,CA.BranchName"

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    strSQL = strSQL & " , date_format(STR_TO_DATE(`date`,'%Y/%m/%d'),'%d/%m/%Y') AS VistiedDate1"
                Case Else
                    strSQL = strSQL & ", CONVERT(VARCHAR(10), CAST([Date] AS DATETIME), 103) AS VistiedDate1"

            End Select

            strSQL = strSQL & " FROM CustomerGPS GPS " _
                & "INNER JOIN Customer C ON GPS.CustNo = C.CustNo " _
                & "LEFT OUTER JOIN CustomerAddress CA ON (GPS.BranchNo = CA.BranchNo and GPS.CustNo = CA.CustNo)"

            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    strSQL = strSQL & " WHERE GPS.`date` BETWEEN " & CSQ(iFromDate) & " And " & CSQ(iToDate) _
                        & " AND GPS.remind = 1 AND GPS.SalesNo = " & CSQ(iSalesNo)
                    strSQL = strSQL & " order by `date`,`time`,Seq"
                Case Else
                    strSQL = strSQL & " WHERE GPS.[Date] BETWEEN " & CSQ(iFromDate) & " And " & CSQ(iToDate) _
                        & " AND GPS.remind = 1 AND GPS.SalesNo = " & CSQ(iSalesNo)
                    strSQL = strSQL & " ORDER BY GPS.[Date],GPS.[Time],GPS.Seq"
            End Select

            Fill_DataTable(iDS, "CustomerGPS")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTransactionForUpdateGPS", MessageBoxButtons.OK, MessageBoxIcon.Error _
                                        , MessageBoxDefaultButton.Button1)
        End Try
        Return iDS
    End Function



    ''' <summary>
    ''' Lists all GPS rows in a date range, with the date shown as dd/mm/yyyy. When xByDocument is
    ''' True the range applies to the visit Date. When it is False the range applies to
    ''' last_modified, rendered as yyyy/mm/dd (SQL Server style 111 or the matching MySQL format),
    ''' so the bounds must use that layout. There is no Try, so failures reach the caller.
    ''' </summary>
    Public Function GetTransaction(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        strSQL = "  select t.*, c.CustName,ca.branchName"
        Select Case DB_DRIVER
            Case "MySQL ODBC"

                strSQL = strSQL & ", date_format(STR_TO_DATE(`Date`,'%Y/%m/%d'),'%d/%m/%Y') AS DateDisplay"
            Case Else
                strSQL = strSQL & ",CONVERT(VARCHAR(10), CAST(t.[Date] AS DATETIME), 103) AS DateDisplay"
        End Select


        strSQL = strSQL & " from customerGPS t inner join customer c on t.custno = c.custno left join "
        strSQL = strSQL & " customeraddress ca on (t.branchno = ca.branchno and t.custNo = ca.custno) "

        Select Case DB_DRIVER
            Case "MySQL ODBC"
                If xByDocument = True Then
                    strSQL = strSQL & " WHERE `date` Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Else
                    ' Comparing formatted text instead of the timestamp makes every change during
                    ' iToDate count, not only changes made at midnight.
                    strSQL = strSQL & " WHERE date_format(t.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End If
                strSQL = strSQL & " order by `date`,`time`,Seq"
            Case Else
                If xByDocument = True Then
                    strSQL = strSQL & " WHERE [date] Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Else
                    strSQL = strSQL & " WHERE CONVERT(VARCHAR(10), t.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End If
                strSQL = strSQL & " order by [date],[time],Seq"
        End Select

        Dim iDT As New DataTable
        Fill_DataTable(iDT, "CustomerGPS")
        Return iDT
    End Function

    ''' <summary>
    ''' Same as the three-argument overload, with a sales-number condition placed first and both
    ''' range variants joined to it with AND.
    ''' </summary>
    Public Function GetTransaction(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        strSQL = "  select t.*, c.CustName,ca.branchName"
        Select Case DB_DRIVER
            Case "MySQL ODBC"

                strSQL = strSQL & ", date_format(STR_TO_DATE(`Date`,'%Y/%m/%d'),'%d/%m/%Y') AS DateDisplay"
            Case Else
                strSQL = strSQL & ",CONVERT(VARCHAR(10), CAST(t.[Date] AS DATETIME), 103) AS DateDisplay"
        End Select
        strSQL = strSQL & " from customerGPS t inner join customer c on t.custno = c.custno left join "
        strSQL = strSQL & " customeraddress ca on (t.branchno = ca.branchno and t.custNo = ca.custno) "
        strSQL = strSQL & " WHERE salesno =" & CSQ(iSalesNo)
        Select Case DB_DRIVER
            Case "MySQL ODBC"
                If xByDocument = True Then
                    strSQL = strSQL & " AND `date` Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Else
                    strSQL = strSQL & " AND date_format(t.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End If
                strSQL = strSQL & " order by `date`,`time`,Seq"
            Case Else
                If xByDocument = True Then
                    strSQL = strSQL & " AND [date] Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Else
                    strSQL = strSQL & " AND CONVERT(VARCHAR(10), t.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End If
                strSQL = strSQL & " order by [date],[time],Seq"
        End Select

        Dim iDT As New DataTable
        Fill_DataTable(iDT, "CustomerGPS")
        Return iDT
    End Function
End Class
