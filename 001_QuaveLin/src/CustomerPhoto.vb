' Reads customer photo records for reports and for export, and marks photos as exported. Three
' report queries join CustomerPhoto to Customer and share one pattern: pick columns, add a display
' date in driver-specific syntax, and filter by photo date or last-modified date. They then fill a
' DataTable named CustomerPhoto, returning Nothing after a message box on failure.
' select_CustomerPhoto reads the unexported seq 1 and 2 photos for one sales number, customer and
' reference. Update_Export sets PhotoExport to 1 on rows matched the same way, whether or not they
' were already exported.
Imports Microsoft.VisualBasic
Imports System.Data.Odbc
Public Class CustomerPhoto
    Inherits Database
    Private Property CMD() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' _Result holds the last outcome of select_CustomerPhoto or Update_Export and is what each of
    ''' them returns.
    ''' </summary>
    Private _Result As Boolean
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Returns photos for all sales numbers within the range; byDocument True compares the stored
    ''' PhotoDate text, False compares last_modified formatted as yyyy/mm/dd, and BETWEEN includes
    ''' both bounds.
    ''' </summary>
    Public Function GetCustomerPhotoByTime(ByVal byDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As Data.DataTable
        Try
            CMD = "SELECT  h.SalesNo, h.CustNo, h.PhotoDate, h.PhotoTime, h.PhotoName, h.PhotoComment, c.CustName"
            CMD &= ",h.Latitude,h.Longitude"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    ' The stored PhotoDate is read as yyyy/mm/dd text and turned into dd/mm/yyyy
                    ' for display; the other branch reaches the same layout with T-SQL style 103.
                    CMD &= ", date_format(STR_TO_DATE(h.PhotoDate,'%Y/%m/%d'),'%d/%m/%Y') AS PhotoDateDisplay"
                Case Else
                    CMD &= ", CONVERT(VARCHAR(10), CAST(h.PhotoDate AS DATETIME), 103) AS PhotoDateDisplay"
            End Select
            CMD &= " FROM CustomerPhoto h INNER JOIN Customer c ON h.CustNo = c.CustNo"
            If byDocument = True Then
                CMD &= "  WHERE h.PhotoDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        CMD &= " WHERE date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        CMD &= " WHERE CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            CMD &= " ORDER BY h.PhotoDate, h.PhotoTime"

            Dim dt As New Data.DataTable("CustomerPhoto")
            Fill_DataTable(dt, "CustomerPhoto")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerPhoto data!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same query as GetCustomerPhotoByTime with a filter on the photo's own SalesNo, so the date
    ''' condition is appended with AND.
    ''' </summary>
    Public Function GetCustomerPhotoBySalesByTime(ByVal byDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As Data.DataTable
        Try
            CMD = "SELECT  h.SalesNo, h.CustNo, h.PhotoDate, h.PhotoTime, h.PhotoName, h.PhotoComment, c.CustName"
            CMD &= ",h.Latitude,h.Longitude"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    CMD &= " , date_format(STR_TO_DATE(h.PhotoDate,'%Y/%m/%d'),'%d/%m/%Y') AS PhotoDateDisplay"
                Case Else
                    CMD &= ", CONVERT(VARCHAR(10), CAST(h.PhotoDate AS DATETIME), 103) AS PhotoDateDisplay"
            End Select
            CMD &= " FROM CustomerPhoto h INNER JOIN Customer c ON h.CustNo = c.CustNo WHERE h.SalesNo = " & CSQ(iSalesNo)
            If byDocument = True Then
                CMD &= "  AND h.PhotoDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        CMD &= " AND date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        CMD &= " AND CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            CMD &= " ORDER BY h.PhotoDate, h.PhotoTime"

            Dim dt As New Data.DataTable("CustomerPhoto")
            Fill_DataTable(dt, "CustomerPhoto")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerPhoto data!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same query again, filtered on h.CustNo instead of SalesNo; a customer with no photos in
    ''' range gives an empty table rather than Nothing.
    ''' </summary>
    Public Function GetCustomerPhotoByCustomer(ByVal byDocument As Boolean, ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String) As Data.DataTable
        Try
            CMD = "SELECT  h.SalesNo, h.CustNo, h.PhotoDate, h.PhotoTime, h.PhotoName, h.PhotoComment, c.CustName"
            CMD &= ",h.Latitude,h.Longitude"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    CMD &= " , date_format(STR_TO_DATE(h.PhotoDate,'%Y/%m/%d'),'%d/%m/%Y') AS PhotoDateDisplay"
                Case Else
                    CMD &= ", CONVERT(VARCHAR(10), CAST(h.PhotoDate AS DATETIME), 103) AS PhotoDateDisplay"
            End Select
            CMD &= " FROM CustomerPhoto h INNER JOIN Customer c ON h.CustNo = c.CustNo WHERE h.CustNo = " & CSQ(iCustNo)
            If byDocument = True Then
                CMD &= "  AND h.PhotoDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        CMD &= " AND date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        CMD &= " AND CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            CMD &= " ORDER BY h.PhotoDate, h.PhotoTime"

            Dim dt As New Data.DataTable("CustomerPhoto")
            Fill_DataTable(dt, "CustomerPhoto")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerPhoto data!" & vbCrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    Public Structure CustomerType
        Friend IsRecord As Boolean
        Public CustNo As String
        Public CustName As String
        Public GroupCode As String
        Public ShopTypeCode As String
        Public Contact1 As String
        Public Contact2 As String
        Public Addr1 As String
        Public Addr2 As String
        Public Postcode As String
        Public Tumbol As String
        Public AmphurCode As String
        Public ProvCode As String
        Public Phone As String
        Public Status As String
        Public PayType As String
        Public Term As Short
        Public Limit As Double
        Public Balance As Double
        Public AvgSale As Double
        Public AvgItem As Short
        Public OneTime As Short
        Public Email As String
        Public Latitude As String
        Public Longtitude As String
        Public OnhandPoint As Single
        Public TotalSalesAmt As Double
        Public BusinessType As String
        Public Value1 As String
        Public Value2 As String
        Public Value3 As String
        Friend RegionCode As String
        Friend AreaCode As String
        Friend PriceListNo As String
        Friend TemporaryBill As Short
        Friend CompanyID As String
        Friend BranchCode As String
    End Structure

    ''' <summary>
    ''' Fills dsData, passed ByRef, with a CustomerPhoto table of seq 1 and 2 photos not yet
    ''' exported, ordered by seq. A photo matches when its PhotoComment equals xRef or equals the
    ''' salesinvoiceno of any transac_header row whose docno is xRef. True means the query ran, even
    ''' if it found no rows; False means it threw.
    ''' </summary>
    Friend Function select_CustomerPhoto(ByRef dsData As DataSet _
                                   , ByVal xSalesNo As String, ByVal xCustNo As String, ByVal xRef As String) As Boolean

        ' Set first so that an exception leaves False as the return value.
        _Result = False
        Try
            CMD = " select * from customerphoto where salesno = " & CSQ(xSalesNo) & _
                    " and custno = " & CSQ(xCustNo) & _
                    " and (photocomment = " & CSQ(xRef) & " or photocomment in (select salesinvoiceno from transac_header where docno = " & CSQ(xRef) & "))" & _
                    " and seq in (1,2)" & _
                    " and photoexport = 0 order by seq"
            Fill_DataSet(dsData, "CustomerPhoto")
            _Result = True
        Catch ex As Exception
            MessageBox.Show("select_CustomerPhoto : " & vbCrLf & ex.Message _
                           , "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _Result

    End Function

    '------------------------------------------
    'update export 0 or 1
    '------------------------------------------
    Friend Function Update_Export(ByVal xSalesNo As String, ByVal xCustNo As String, ByVal xRef As String) As Boolean

        ' Marks seq 1 and 2 photos as exported. This matches PhotoComment the same way as
        ' select_CustomerPhoto, so photos found through the invoice-number path are updated
        ' as well.
        Try
            ' PhotoExport is not tested here, so rows already set to 1 match again and the count
            ' can be above zero even when nothing was newly exported.
            CMD = " UPDATE CustomerPhoto SET PhotoExport = 1 WHERE SalesNo = " & CSQ(xSalesNo) & _
                    " AND CustNo = " & CSQ(xCustNo) & _
                    " AND (PhotoComment = " & CSQ(xRef) & " OR PhotoComment IN (select salesinvoiceno from transac_header where docno = ?))" & _
                    " AND Seq in (1,2)"
            ' Set_Parameters supplies xRef for the single ? marker in the subquery; every other
            ' value is already written into the text through CSQ.
            Set_Parameters(xRef)
            recordAffect = Execute_NonQuery(False)
            ' Clearing stops the shared ODBC_Command from carrying this value into the next
            ' statement; if Execute_NonQuery throws, this line is skipped and the parameter stays
            ' attached.
            ODBC_Command.Parameters.Clear()
            ' Only a change to at least one row logs and returns True; zero matches return False
            ' with no message.
            If recordAffect >= 1 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", CMD, 0, 0, 1, 0, 0)
                _Result = True
            Else
                _Result = False
            End If
        Catch ex As Exception
            _Result = False
            MessageBox.Show(ex.Message, "Update_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _Result

    End Function


End Class
