' Reads, approves and lists rows of the customergps table, and separately turns a number string
' and a date-time string into a hexadecimal code. Each database method first assigns its statement
' through strSQL and then calls an inherited execute or fill routine that takes no SQL argument,
' so the assignment must come right before that call. Get_GPSApproved copies one row into the
' Friend fields of the instance. Both update methods match the same sales/customer/date/time key
' and log only when a row changed.
Imports VB = Microsoft.VisualBasic
Imports System.Configuration.ConfigurationManager
Imports System.Reflection.Assembly
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Math

Public Class GPS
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
    ''' True after Get_GPSApproved found a row; False when it found none, in which case only
    ''' SalesNo, sDate, sTime and CustNo were refreshed.
    ''' </summary>
    Friend IsRecord As Boolean
    Friend Seq As Integer
    Friend SalesNo As String
    Friend sDate As String
    Friend sTime As String
    Friend CustNo As String
    Friend Latitude As String
    Friend Longitude As String
    ''' <summary>
    ''' These defaults hold only until a row is read; a lookup that finds nothing leaves them and
    ''' the other non-key fields as they were from any earlier call.
    ''' </summary>
    Friend Distance_Meters As Double = 0
    Friend Remind As Int16 = 1
    Friend DocType As String
    Friend DocNo As String
    Friend AutoApproved As Int16
    Friend Approved As Int16
    Friend Passwd As String
    Friend SyncStatus As Int16

    ''' <summary>
    ''' The result reports only that the query ran without error, and IsRecord says whether a row
    ''' existed. Fields are filled only when Use_Connection_Type is ODBC in any letter case; for any
    ''' other type nothing is read and True is still returned. Only the first matching row is used.
    ''' </summary>
    Friend Function Get_GPSApproved(ByVal xSalesNo As String _
                   , ByVal xCustNo As String _
                   , ByVal xDate As String _
                   , ByVal xTime As String _
                   ) As Boolean
        Try
            ' All four keys must match exactly as text, so the date and time strings must be in
            ' the stored format.
            strSQL = " select * from customergps where salesno = " & CSQ(xSalesNo) _
                    & " and custno = " & CSQ(xCustNo) _
                    & " and date = " & CSQ(xDate) _
                    & " and time = " & CSQ(xTime)
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read() Then

                        IsRecord = True
                        Seq = CV.Integer(Odbc_Dr("Seq"))
                        SalesNo = CV.String(Odbc_Dr("SalesNo"))
                        sDate = CV.String(Odbc_Dr("Date"))
                        sTime = CV.String(Odbc_Dr("Time"))
                        CustNo = CV.String(Odbc_Dr("CustNo"))
                        Latitude = CV.String(Odbc_Dr("Latitude"))
                        ' The stored column is spelled Longtitude, and Distance_Meters comes from
                        ' the Discrepancy column.
                        Longitude = CV.String(Odbc_Dr("Longtitude"))
                        Distance_Meters = CV.Double(Odbc_Dr("Discrepancy"))
                        Remind = CV.Short(Odbc_Dr("Remind"))
                        AutoApproved = CV.Short(Odbc_Dr("AutoApproved"))
                        Approved = CV.Short(Odbc_Dr("Approved"))
                        Passwd = CV.String(Odbc_Dr("Passwd"))
                    Else
                        IsRecord = False
                        SalesNo = xSalesNo
                        sDate = xDate
                        sTime = xTime
                        CustNo = xCustNo
                    End If

                    Odbc_Dr.Close()
            End Select

            Get_GPSApproved = True
        Catch ex As Exception
            Get_GPSApproved = False
            MessageBox.Show(ex.Message, "Get_GPSApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Sets approved to 1 and stores xPasswd for the row with this key. It returns True and writes
    ''' a Save_Log entry with the executed statement only when at least one row changed; no matching
    ''' row gives False, with no log and no message.
    ''' </summary>
    Friend Function Update_Approved_Password(ByVal xSalesNo As String _
                  , ByVal xCustNo As String _
                  , ByVal xDate As String _
                  , ByVal xTime As String _
                  , ByVal xPasswd As String _
                  ) As Boolean
        Try
            strSQL = " update customergps set approved = 1 ,passwd = " & CSQ(xPasswd) _
                    & " where salesno = " & CSQ(xSalesNo) _
                    & " and custno = " & CSQ(xCustNo) _
                    & " and date = " & CSQ(xDate) _
                    & " and time = " & CSQ(xTime)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Approved_Password = True
                Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
            Else
                Update_Approved_Password = False
            End If
        Catch ex As Exception
            Update_Approved_Password = False
            MessageBox.Show(ex.Message, "Update_Approved_Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Same as Update_Approved_Password except that passwd is left unchanged.
    ''' </summary>
    Friend Function Update_Approved(ByVal xSalesNo As String _
               , ByVal xCustNo As String _
               , ByVal xDate As String _
               , ByVal xTime As String _
               ) As Boolean
        Try
            strSQL = " update customergps set approved = 1" _
                    & " where salesno = " & CSQ(xSalesNo) _
                    & " and custno = " & CSQ(xCustNo) _
                    & " and date = " & CSQ(xDate) _
                    & " and time = " & CSQ(xTime)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Approved = True
                Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
            Else
                Update_Approved = False
            End If
        Catch ex As Exception
            Update_Approved = False
            MessageBox.Show(ex.Message, "Update_Approved", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Fills the GPSApproved table of dsData with one date's rows plus the customer name. When
    ''' xAllSales or xAllCustomer is True, that filter is dropped and xSalesNo or xCustNo is
    ''' ignored. xApproved_Status 1 keeps approved rows, 0 keeps unapproved rows, and any other
    ''' value, such as 2, keeps both.
    ''' </summary>
    Friend Function Select_GPSApproved(ByRef dsData As DataSet _
                          , ByVal xAllSales As Boolean _
                          , ByVal xSalesNo As String _
                          , ByVal xAllCustomer As Boolean _
                          , ByVal xCustNo As String _
                          , ByVal xDate As String _
                          , ByVal xTime As String _
                          , ByVal xApproved_Status As Integer _
                          ) As Boolean

        Try
            strSQL = " select g.*, c.custname"
            ' For MySQL ODBC the stored text is parsed as year/month/day and shown as
            ' day/month/year; for any other driver, SQL Server style 103 gives dd/mm/yyyy.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    strSQL = strSQL & " , date_format(STR_TO_DATE(`date`,'%Y/%m/%d'),'%d/%m/%Y') as visiteddate"
                Case Else
                    strSQL = strSQL & ", CONVERT(VARCHAR(10), CAST([Date] AS DATETIME), 103) as visiteddate"

            End Select
            ' The inner joins drop GPS rows whose customer or sales number has no match.
            strSQL = strSQL & " from customergps g inner join customer c on g.custno = c.custno " _
                    & "inner join sales s on g.salesno = s.salesno " _
                    & "where g.date = " & CSQ(xDate)
            If xAllSales = False Then strSQL = strSQL & " and g.salesno = " & CSQ(xSalesNo)
            If xAllCustomer = False Then strSQL = strSQL & " and g.custno = " & CSQ(xCustNo)

            If xApproved_Status = 1 Then strSQL = strSQL & " and g.approved = 1"
            If xApproved_Status = 0 Then strSQL = strSQL & " and g.approved = 0"

            '2013.07.25 for Security and Branch
            Filter_Security_Branch(strSQL, False, "s.")


            ' ORDER BY is appended only after Filter_Security_Branch has been given the statement
            ' with the s. alias of the sales join.
            strSQL = strSQL & " order by g.date desc,g.time desc, g.seq desc"
            Fill_DataSet(dsData, "GPSApproved")
            Select_GPSApproved = True
        Catch ex As Exception
            Select_GPSApproved = False
            MessageBox.Show(ex.Message, "Select_GPSApproved", MessageBoxButtons.OK, MessageBoxIcon.Error _
                                        , MessageBoxDefaultButton.Button1)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Adds the summed character codes of xString_No to the first ten characters of the converted
    ''' date-time, keeps the first ten digits of that sum and returns them in hexadecimal.
    ''' </summary>
    Friend Function HEX_PWD(ByVal xString_No As String _
                               , ByVal xString_DateTime As String) As String

        Dim strResult As String = ""
        Dim lngPWD As Long = 0
        Try

            Dim lNo As Long = 0
            For Each C As Char In xString_No
                ' Asc gives each character's code, so "AB" adds 65 + 66 = 131, and reordering the
                ' characters gives the same total.
                lNo = lNo + Asc(C)
            Next

            Dim lDateTime As Long = 0
            lDateTime = CV.Date_to_UnixTime(Convert.ToDateTime(xString_DateTime.Replace("/", "-")))
            lDateTime = CV.Long(lDateTime.ToString.Substring(0, 10))

            lngPWD = lNo + lDateTime


            ' With lDateTime 1400000000 and lNo 131, the sum 1400000131 is kept whole and Hex
            ' gives 53724E83. An eleven-digit sum such as 9999999999 + 131 = 10000000130 loses its
            ' last digit and becomes 1000000013.
            strResult = lngPWD.ToString.Substring(0, 10)
            Dim hexdigit As String
            hexdigit = Hex(CV.Long(strResult))
            strResult = hexdigit
            Return strResult
        Catch ex As Exception
            MessageBox.Show(ex.Message, "HEX_PWD", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strResult
        End Try
    End Function
End Class
