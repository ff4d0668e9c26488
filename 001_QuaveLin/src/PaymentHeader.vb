' Maintains the PaymentHeader table, one row per payment number with its date, salesperson,
' customer and per-method totals, and serves date-range lists from it. Each method builds SQL into
' the inherited command text through ssql, then calls Execute_NonQuery, Fill_DataTable or
' Fill_DataSet from Database. The range reads compare text dates with BETWEEN and switch SQL
' dialect on DB_DRIVER. GetPaymentHeaderByDate with iModifiedOnly and UpdateExportFlag together
' make an export pass over one date range. Failures raise a message box rather than an exception.
Imports System.Data.SqlClient

Public Class PaymentHeader
  Inherits Database
    ''' <summary>
    ''' This is the only path to the inherited sSqlCmdText. Each method assigns it in full before
    ''' calling a Database helper, so no statement carries over between calls.
    ''' </summary>
    Private Property ssql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
  ''' <summary>
  ''' PaymentDate is text. The queries below read it as yyyy/mm/dd, where text order matches date
  ''' order.
  ''' </summary>
  Public Structure PaymentHeaderType
    Public PaymentNo As String
    Public PaymentDate As String
    Public SalesNo As String
    Public CustNo As String
    Public TotalCash As Double
    Public TotalCheq As Double
    Public TotalDraff As Double
    Public TotalTransfer As Double
    Public TotalCoupon As Double
    Public TotalDiscNote As Double
    Public TotalOther As Double
    Public TotalDisc As Double
  End Structure

  ''' <summary>
  ''' Returns the count from Execute_NonQuery. If an exception occurs, the message box is shown and
  ''' 0 is returned.
  ''' </summary>
  Public Function AddPaymentHeader(ByVal record As PaymentHeaderType) As Short
    Try
      ' Text fields pass through CSQ, while the Double totals are concatenated directly. All
      ' twelve columns are written, so any total the caller leaves unset goes in as 0, the Double
      ' default.
      ssql = "INSERT INTO PaymentHeader(PaymentNo, PaymentDate, SalesNo, CustNo, TotalCash, TotalCheq, TotalDraff, TotalTransfer, TotalCoupon, TotalDiscNote, TotalOther, TotalDisc) " & _
                "VALUES(" & CSQ(record.PaymentNo) & ", " & CSQ(record.PaymentDate) & ", " & CSQ(record.SalesNo) & ", " & CSQ(record.CustNo) & ", " & _
                record.TotalCash & ", " & record.TotalCheq & ", " & record.TotalDraff & ", " & record.TotalTransfer & ", " & record.TotalCoupon & ", " & record.TotalDiscNote & ", " & record.TotalOther & ", " & _
                record.TotalDisc & ")"

      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      recordAffect = 0
      MessageBox.Show("Could not add new record to PaymentHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  Public Function EditPaymentHeader(ByVal record As PaymentHeaderType) As Short
    Try
      ' Every column except the PaymentNo key is overwritten. A caller changing one total must
      ' pass the whole record as read, or the other fields take the structure's defaults.
      ssql = "UPDATE PaymentHeader SET PaymentDate = " & CSQ(record.PaymentDate) & ", SalesNo = " & CSQ(record.SalesNo) & ", CustNo = " & CSQ(record.CustNo) & ", " & _
             "TotalCash = " & record.TotalCash & ", TotalCheq = " & record.TotalCheq & ", TotalDraff = " & record.TotalDraff & ", " & _
             "TotalTransfer = " & record.TotalTransfer & ", TotalCoupon = " & record.TotalCoupon & ", TotalDiscNote = " & record.TotalDiscNote & ", " & _
             "TotalOther = " & record.TotalOther & ", TotalDisc = " & record.TotalDisc & " WHERE PaymentNo = " & CSQ(record.PaymentNo)

      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not edit record to PaymentHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  Public Function DeletePaymentHeader(ByVal iPaymentNo As String) As Short
    Try
      ' Only the header is deleted. PaymentDetail rows with the same payment number are left for
      ' PaymentDetail.DeletePaymentDetail.
      ssql = "DELETE FROM PaymentHeader WHERE PaymentNo = " & CSQ(iPaymentNo)

      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not delete record out of PaymentHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  ''' <summary>
  ''' This reads all headers with no security filter. It returns Nothing when the read fails, so
  ''' callers must check the result before use.
  ''' </summary>
  Public Function GetPaymentHeader() As DataTable
    Try
      ssql = "SELECT PaymentNo, PaymentDate, SalesNo, CustNo, TotalCash, TotalCheq, TotalDraff, TotalTransfer, TotalCoupon, TotalDiscNote, TotalOther, TotalDisc " & _
                "FROM PaymentHeader ORDER BY PaymentNo"

      Dim result As New DataTable
      Fill_DataTable(result, "PaymentHeader")

      Return result
    Catch ex As Exception
      MessageBox.Show("Could not read PaymentHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    Finally
    End Try

  End Function

  ''' <summary>
  ''' This returns the same columns as the parameterless overload for one payment number. The table
  ''' is empty when the number does not exist.
  ''' </summary>
  Public Function GetPaymentHeader(ByVal iPaymentNo As String) As DataTable
    Try
      ssql = "SELECT PaymentNo, PaymentDate, SalesNo, CustNo, TotalCash, TotalCheq, TotalDraff, TotalTransfer, TotalCoupon, TotalDiscNote, TotalOther, TotalDisc " & _
                "FROM PaymentHeader WHERE PaymentNo = " & CSQ(iPaymentNo)

      Dim result As New DataTable
      Fill_DataTable(result, "PaymentHeader")

      Return result
    Catch ex As Exception
      MessageBox.Show("Could not read PaymentHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    Finally
    End Try

  End Function

  ''' <summary>
  ''' xByDocument chooses which date is tested. True compares PaymentDate, and False compares
  ''' Document_Modified reformatted as yyyy/mm/dd. Both bounds are inclusive text comparisons, so
  ''' iFromDate and iToDate must be yyyy/mm/dd strings.
  ''' </summary>
  Public Function GetPaymentByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
    Try
      ssql = "SELECT ph.PaymentNo, ph.PaymentDate, ph.SalesNo, ph.CustNo, c.CustName, ph.TotalCash, ph.TotalCheq, " & _
       "ph.TotalDraff, ph.TotalTransfer, ph.TotalCoupon, ph.TotalDiscNote, ph.TotalOther, ph.TotalDisc"
      'for display date
      If DB_DRIVER = "MySQL ODBC" Then
        ' PaymentDateDisplay turns the stored yyyy/mm/dd text into dd/mm/yyyy. SQL Server style
        ' 103 gives the same dd/mm/yyyy layout, so both drivers return one column shape.
        ssql = ssql & " , date_format(STR_TO_DATE(PaymentDate,'%Y/%m/%d'),'%d/%m/%Y') AS PaymentDateDisplay"
      Else
        ssql = ssql & ", CONVERT(VARCHAR(10), CAST(PaymentDate AS DATETIME), 103) AS PaymentDateDisplay"
      End If
      ssql = ssql & ", ph.Latitude,ph.Longitude,ph.PaymentStatus" 'จัดเพิ่มส่วน Latitide, longitude, PaymentStatus เข้าไปเพื่อแสดงสถานะของการขาย
      ssql = ssql & " FROM PaymentHeader ph INNER JOIN Customer c ON " & _
       "(ph.CustNo = c.CustNo)"

      If xByDocument = True Then
        ssql = ssql & " WHERE ph.PaymentDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
      Else
        ' Style 111 and the '%Y/%m/%d' pattern both drop the time of day. A modification at 17:30
        ' on the iToDate day becomes just that day's text, equals the upper bound, and is
        ' therefore included.
        If DB_DRIVER = "MySQL ODBC" Then
          ssql = ssql & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        Else
          ssql = ssql & " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        End If
      End If

      ' Branch and sales security conditions are appended after the date test and before ORDER BY,
      ' which has to stay last for the statement to parse.
      Filter_Security_Branch(ssql, False, "ph.")
      Filter_Security_Sales(ssql, False)

      ssql = ssql & " ORDER BY ph.SalesNo, ph.PaymentNo"

      Dim result As New DataTable
      Fill_DataTable(result, "PaymentHeader")

      Return result
    Catch ex As Exception
      MessageBox.Show("Could not read PaymentHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    Finally
    End Try

  End Function

  ''' <summary>
  ''' Works like GetPaymentByTime but is limited to one salesperson. The SalesNo test opens the
  ''' WHERE clause, so both date branches continue with AND. No branch or sales security filter is
  ''' appended.
  ''' </summary>
  Public Function GetPaymentBySalesByTime(ByVal xByDocument As Boolean, _
                                        ByVal iSalesNo As String, _
                                        ByVal iFromDate As String, ByVal iToDate As String) As DataTable
    Try
      ssql = "SELECT ph.PaymentNo, ph.PaymentDate, ph.SalesNo, ph.CustNo, c.CustName, ph.TotalCash, ph.TotalCheq, " & _
       "ph.TotalDraff, ph.TotalTransfer, ph.TotalCoupon, ph.TotalDiscNote, ph.TotalOther, ph.TotalDisc"
      'for display date
      If DB_DRIVER = "MySQL ODBC" Then
        ssql = ssql & " , date_format(STR_TO_DATE(PaymentDate,'%Y/%m/%d'),'%d/%m/%Y') AS PaymentDateDisplay"
      Else
        ssql = ssql & ", CONVERT(VARCHAR(10), CAST(PaymentDate AS DATETIME), 103) AS PaymentDateDisplay"
      End If
      ssql = ssql & ", ph.Latitude,ph.Longitude,ph.PaymentStatus" 'จัดเพิ่มส่วน Latitide, longitude, PaymentStatus เข้าไปเพื่อแสดงสถานะของการขาย
      ssql = ssql & " FROM PaymentHeader ph INNER JOIN Customer c ON " & _
       "(ph.CustNo = c.CustNo) WHERE SalesNo = " & CSQ(iSalesNo)

      If xByDocument = True Then
        ssql = ssql & " AND ph.PaymentDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
      Else

        If DB_DRIVER = "MySQL ODBC" Then
          ssql = ssql & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        Else
          ssql = ssql & " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        End If

      End If

      ssql = ssql & " ORDER BY ph.PaymentNo"

      Dim result As New DataTable
      Fill_DataTable(result, "PaymentHeader")

      Return result
    Catch ex As Exception
      MessageBox.Show("Could not read PaymentHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    Finally
    End Try

  End Function

  ''' <summary>
  ''' Returns headers in the date range that have the given PaymentStatus, as a DataSet table named
  ''' PaymentHeader, or Nothing on failure.
  ''' </summary>
  Public Function GetPaymentHeaderByDate(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
    Dim result As New DataSet
    Try
      ssql = "SELECT PaymentNo, PaymentDate, SalesNo, CustNo, TotalCash, TotalCheq, TotalDraff, TotalTransfer, TotalCoupon, TotalDiscNote, TotalOther, TotalDisc, PaymentStatus"
      ssql = ssql & " FROM PaymentHeader"
      ssql = ssql & " WHERE PaymentDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
      ssql = ssql & " AND PaymentStatus = " & CSQ(iDocStatus)

      ' Only rows not yet flagged are read. Testing for both 0 and NULL matters because
      ' AddPaymentHeader never sets Export.
      If iModifiedOnly = True Then
        ssql = ssql & " AND (Export = 0 Or Export IS NULL)"
      End If

      ssql = ssql & " ORDER BY PaymentNo"

      Fill_DataSet(result, "PaymentHeader")
    Catch ex As Exception
      MessageBox.Show("Could not read PaymentHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    Finally
    End Try

    Return result
  End Function

  ''' <summary>
  ''' Export is set on every header in the date range, whatever its PaymentStatus. With the same
  ''' bounds used by GetPaymentHeaderByDate, rows of other statuses in that range are flagged too,
  ''' even though they were not read.
  ''' </summary>
  Public Function UpdateExportFlag(ByVal iFromDate As String, ByVal iToDate As String, ByVal iExport As Short) As Short
    Try
      ssql = "UPDATE PaymentHeader SET Export = " & CStr(iExport)
      ' Assigning last_modified to itself keeps its stored value. This way, a column the database
      ' would stamp automatically on update is not changed just by export flagging.
      ssql = ssql & ", last_modified = last_modified"
      ssql = ssql & " WHERE PaymentDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)

      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not update Export Flag!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  ''' <summary>
  ''' Appends a branch restriction to icmdtext in place and also returns it. Group IDs are compared
  ''' lower-cased and trimmed. The listed administrator groups get nothing appended, not even WHERE
  ''' or AND. All other groups get WHERE when WHERE_Condition is True and AND otherwise, followed by
  ''' the test.
  ''' </summary>
  Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String

    Try
      Select Case Login_Account.GroupID.ToLower.Trim
        Case "melvero", "admin", "administrator", "administrators"
                    'admin can view everything
        Case Else
          If WHERE_Condition Then
            icmdtext = icmdtext & " WHERE"
          Else
            icmdtext = icmdtext & " AND"
          End If
          ' With a blank UserID or EmpCode, the clause becomes 1 = 0, so "... AND 1 = 0" matches
          ' no row. An unidentified user sees nothing rather than everything.
          If Login_Account.UserID.Trim <> "" And Login_Account.EmpCode.Trim <> "" Then
            icmdtext = icmdtext & " BranchCode IN" & _
                              " (SELECT DISTINCT BranchCode FROM EmpOfBranch" & _
                              " WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
          Else
            icmdtext = icmdtext & " 1 = 0"
          End If
      End Select
    Catch ex As Exception
      System.Windows.Forms.MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
    Return icmdtext
  End Function

  ''' <summary>
  ''' Follows the same keyword and administrator rules as Filter_Security_Branch1. It limits SalesNo
  ''' to the user's own EmpCode plus employees whose ManagerNo is that EmpCode, which covers only
  ''' one level of reporting.
  ''' </summary>
  Friend Function Filter_Security_Sales1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String

    Try
      Select Case Login_Account.GroupID.ToLower.Trim
        Case "melvero", "admin", "administrator", "administrators"
                    'admin can view everything
        Case Else
          If WHERE_Condition Then
            icmdtext = icmdtext & " WHERE"
          Else
            icmdtext = icmdtext & " AND"
          End If
          If Login_Account.UserID.Trim <> "" And Login_Account.EmpCode.Trim <> "" Then
            icmdtext = icmdtext & " SalesNo IN" & _
                              " (SELECT DISTINCT EmpCode FROM Employee" & _
                              " WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & _
                              " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
          Else
            icmdtext = icmdtext & " 1 = 0"
          End If
      End Select
    Catch ex As Exception
      System.Windows.Forms.MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
    Return icmdtext
  End Function

End Class
