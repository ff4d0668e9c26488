' Inserts rows into the DailySalesReport table and empties it. Each method sets the SQL property,
' which writes the inherited sSqlCmdText field, then calls Execute_NonQuery with no text argument.
' It returns the value stored in recordAffect, or 0 after showing the error in a message box.
Imports System.Data.OleDb
Public Class DailySalesReport
    Inherits Database
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Custom Data Type"
    ''' <summary>
    ''' AddDailySalesReport writes only the first fifteen fields. TotalBeforeDisc, BillDiscount and
    ''' TotalCoupon are Friend and take no part in the INSERT.
    ''' </summary>
    Structure DailySalesReportType
        ' Define Param for DailySalesReport Table
        Dim InvNumber As String
        Dim InvDate As String
        Dim SalesNo As String
        Dim CustNo As String
        Dim CustName As String
        Dim DiscPer As Single
        Dim DiscBaht As Double
        Dim Amount As Double
        Dim Vat As Double
        Dim NetAmount As Double
        Dim CollectCash As Double
        Dim CollectDisc As Double
        Dim CollectCheque As Double
        Dim CollectCredit As Double
        Dim InvStatus As String
        Friend TotalBeforeDisc As Double
        Friend BillDiscount As Double
        Friend TotalCoupon As Double
    End Structure
#End Region

#Region "Method"
    Public Function AddDailySalesReport(ByVal record As DailySalesReportType) As Short
        Try
            SQL = "INSERT INTO DailySalesReport(InvNumber, InvDate, SalesNo, CustNo, CustName"
            SQL &= ", DiscPer, DiscBaht, Amount, Vat, NetAmount"
            SQL &= ", CollectCash, CollectDisc, CollectCheque, CollectCredit, InvStatus"
            SQL &= ")"
            SQL &= " VALUES(" & CSQ(record.InvNumber)
            SQL &= ", " & CSQ(record.InvDate)
            SQL &= ", " & CSQ(record.SalesNo)
            SQL &= ", " & CSQ(record.CustNo)
            SQL &= ", " & CSQ(record.CustName)
            ' Numeric fields are appended through VB string conversion without CSQ, so they enter
            ' the statement unquoted. For example, an Amount of 1250.5 adds ", 1250.5" when the
            ' current culture uses a period as the decimal separator.
            SQL &= ", " & record.DiscPer
            SQL &= ", " & record.DiscBaht
            SQL &= ", " & record.Amount
            SQL &= ", " & record.Vat
            SQL &= ", " & record.NetAmount
            SQL &= ", " & record.CollectCash
            SQL &= ", " & record.CollectDisc
            SQL &= ", " & record.CollectCheque
            SQL &= ", " & record.CollectCredit
            SQL &= ", " & CSQ(record.InvStatus)
            SQL &= ")"
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            ' recordAffect is reset before the message box, so the caller always receives 0 after
            ' a failed insert.
            recordAffect = 0
            MessageBox.Show("Could not add new record to dailysalesreport!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' There is no WHERE clause, so every row of DailySalesReport is removed. The method returns
    ''' recordAffect, or 0 after an error.
    ''' </summary>
    Public Function DeleteDailySalesReport() As Short
        Try
            SQL = "DELETE FROM DailySalesReport"

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete record from dailysalesreport!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
#End Region

End Class
