' Reads and writes refund documents, a RefundHeader row plus RefundDetail lines keyed by RefundNo
' and Seq, and looks up refund types. Each method builds SQL text and hands it to helpers
' inherited from Database. Every method first assigns the statement to strSQL, which stores it in
' the inherited sSqlCmdText. It then calls Execute_NonQuery, Fill_DataSet or
' Execute_Scalar_Integer, none of which take the text as an argument, so the assignment must come
' first. Write methods return the affected row count and read methods a DataSet, and most failures
' are shown in a message box rather than thrown.
Option Explicit On
Imports System.Data.SqlClient
Public Class Refund
    Inherits Database
    ''' <summary>
    ''' Backs every query in this class; the setter overwrites the shared command text, so each new
    ''' statement starts with a plain assignment before the &amp;= appends.
    ''' </summary>
    Private Property strSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Carries one refund header between the caller and the database; the SQL below maps the Dim
    ''' fields RefundNo through Note one to one onto RefundHeader columns.
    ''' </summary>
    Public Structure RefundHeaderType
        Dim RefundNo As String
        Dim RefundDate As String
        Dim PickDate As String
        Dim SalesNo As String
        Dim CustNo As String
        Dim VanNo As String
        Dim InvNumber As String
        Dim TotalAmount As Double
        Dim VatTotal As Double
        Dim NetTotal As Double
        Dim RefundStatus As String
        Dim VatType As String
        Dim Note As String
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure
    ''' <summary>
    ''' Inserts one header row, with text fields passed through CSQ and the three amounts appended
    ''' unquoted through Visual Basic's number-to-string conversion; returns the row count, or 0
    ''' after showing an error, so a caller can treat 0 as failure.
    ''' </summary>
    Public Function AddRefundHeader(ByVal record As RefundHeaderType) As Int16
        Try
            strSQL = "INSERT INTO RefundHeader(RefundNo, RefundDate, PickDate, SalesNo, CustNo, VanNo, InvNumber, TotalAmount, VatTotal, NetTotal, RefundStatus, VatType, Note)"
            strSQL &= " VALUES("
            strSQL &= CSQ(record.RefundNo)
            strSQL &= ", " & CSQ(record.RefundDate)
            strSQL &= ", " & CSQ(record.PickDate)
            strSQL &= ", " & CSQ(record.SalesNo)
            strSQL &= ", " & CSQ(record.CustNo)
            strSQL &= ", " & CSQ(record.VanNo)
            strSQL &= ", " & CSQ(record.InvNumber)
            strSQL &= ", " & record.TotalAmount
            strSQL &= ", " & record.VatTotal
            strSQL &= ", " & record.NetTotal
            strSQL &= ", " & CSQ(record.RefundStatus)
            strSQL &= ", " & CSQ(record.VatType)
            strSQL &= ", " & CSQ(record.Note)
            strSQL &= ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to RefundHeader!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Updates every header column except RefundNo, which serves only as the WHERE key, so the
    ''' refund number itself cannot be changed here; a RefundNo with no matching row gives 0 without
    ''' any error.
    ''' </summary>
    Public Function EditRefundHeader(ByVal record As RefundHeaderType) As Int16
        Try
            strSQL = "UPDATE RefundHeader SET"
            strSQL &= " RefundDate = " & CSQ(record.RefundDate)
            strSQL &= ", PickDate = " & CSQ(record.PickDate)
            strSQL &= ", SalesNo = " & CSQ(record.SalesNo)
            strSQL &= ", CustNo = " & CSQ(record.CustNo)
            strSQL &= ", VanNo = " & CSQ(record.VanNo)
            strSQL &= ", InvNumber = " & CSQ(record.InvNumber)
            strSQL &= ", TotalAmount = " & record.TotalAmount
            strSQL &= ", VatTotal = " & record.VatTotal
            strSQL &= ", NetTotal = " & record.NetTotal
            strSQL &= ", RefundStatus= " & CSQ(record.RefundStatus)
            strSQL &= ", VatType = " & CSQ(record.VatType)
            strSQL &= ", Note = " & CSQ(record.Note)
            strSQL &= " WHERE RefundNo = " & CSQ(record.RefundNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to RefundHeader!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Removes the header row only; RefundDetail lines sharing the RefundNo are removed through
    ''' DeleteRefundDetail.
    ''' </summary>
    Public Function DeleteRefundHeader(ByVal iRefundNo As String) As Int16
        Try
            strSQL = "DELETE FROM RefundHeader"
            strSQL &= " WHERE RefundNo = " & CSQ(iRefundNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RefundHeader!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Lists all headers sorted by RefundNo; on failure it returns Nothing, so callers must check
    ''' before reading tables.
    ''' </summary>
    Public Function GetRefundHeader() As DataSet
        Try
            strSQL = "SELECT RefundNo, RefundDate, PickDate, SalesNo, CustNo, VanNo, InvNumber, TotalAmount, VatTotal, NetTotal, RefundStatus, VatType, Note"
            strSQL &= " FROM RefundHeader"
            strSQL &= " ORDER BY RefundNo"
            Dim _DataSet As New DataSet
            Fill_DataSet(_DataSet, "RefundHeader")
            Return _DataSet
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same columns restricted to a single RefundNo; Nothing means the read failed.
    ''' </summary>
    Public Function GetRefundHeader(ByVal iRefundNo As String) As DataSet
        Try
            strSQL = "SELECT RefundNo, RefundDate, PickDate, SalesNo, CustNo, VanNo, InvNumber, TotalAmount, VatTotal, NetTotal, RefundStatus, VatType, Note"
            strSQL &= " FROM RefundHeader"
            strSQL &= " WHERE RefundNo = " & CSQ(iRefundNo)
            Dim _DataSet As New DataSet
            Fill_DataSet(_DataSet, "RefundHeader")
            Return _DataSet
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns refund numbers whose RefundDate and SalesNo both fall in the given ranges; SQL
    ''' BETWEEN includes both ends, so from 'S01' to 'S03' keeps S01, S02 and S03, and a from value
    ''' greater than the to value matches nothing.
    ''' </summary>
    Public Function GetRefundNo(ByVal iFromDate As String, ByVal iToDate As String, ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
        Try
            strSQL = "SELECT RefundNo FROM RefundHeader"
            strSQL &= " WHERE (RefundDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            strSQL &= " AND (SalesNo Between " & CSQ(iFromSalesNo) & " AND " & CSQ(iToSalesNo) & ")"
            strSQL &= " ORDER BY RefundNo"
            Dim _DataSet As New DataSet
            Fill_DataSet(_DataSet, "RefundHeader")
            Return _DataSet
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' One refund line; RefundNo and Seq together locate the row in the update below.
    ''' </summary>
    Public Structure RefundDetailType
        Dim RefundNo As String
        Dim Seq As Int16
        Dim ItemCode As String
        Dim RTypeCode As String
        Dim PackSize As Int16
        Dim RefundQty As Int32
        Dim Price As Double
        Dim Amount As Double
        Dim VatAmount As Double
        Dim NetAmount As Double
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure
    ''' <summary>
    ''' Inserts one line; Seq comes from the caller, and every numeric field is appended unquoted.
    ''' </summary>
    Public Function AddRefundDetail(ByVal record As RefundDetailType) As Int16
        Try
            strSQL = "INSERT INTO RefundDetail(RefundNo, Seq, ItemCode, RTypeCode, PackSize, RefundQty, Price, Amount, VatAmount, NetAmount)"
            strSQL &= " VALUES("
            strSQL &= CSQ(record.RefundNo)
            strSQL &= ", " & record.Seq
            strSQL &= ", " & CSQ(record.ItemCode)
            strSQL &= ", " & CSQ(record.RTypeCode)
            strSQL &= ", " & record.PackSize
            strSQL &= ", " & record.RefundQty
            strSQL &= ", " & record.Price
            strSQL &= ", " & record.Amount
            strSQL &= ", " & record.VatAmount
            strSQL &= ", " & record.NetAmount
            strSQL &= ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to RefundDetail!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Rewrites a line's item, type, quantities and amounts, locating it by RefundNo plus Seq;
    ''' neither key column is changed.
    ''' </summary>
    Public Function EditRefundDetail(ByVal record As RefundDetailType) As Int16
        Try
            strSQL = "UPDATE RefundDetail SET"
            strSQL &= " ItemCode = " & CSQ(record.ItemCode)
            strSQL &= ", RTypeCode = " & CSQ(record.RTypeCode)
            strSQL &= ", PackSize = " & record.PackSize
            strSQL &= ", RefundQty = " & record.RefundQty
            strSQL &= ", Price = " & record.Price
            strSQL &= ", Amount = " & record.Amount
            strSQL &= ", VatAmount = " & record.VatAmount
            strSQL &= ", NetAmount = " & record.NetAmount
            strSQL &= " WHERE RefundNo = " & CSQ(record.RefundNo)
            strSQL &= " AND Seq = " & record.Seq
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to RefundDetail!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Removes every line of the refund, whatever its Seq.
    ''' </summary>
    Public Function DeleteRefundDetail(ByVal iRefundNo As String) As Int16
        Try
            strSQL = "DELETE FROM RefundDetail"
            strSQL &= " WHERE RefundNo = " & CSQ(iRefundNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RefundDetail!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Removes the lines of one refund that carry the given ItemCode; if the item appears on
    ''' several Seq lines, all of them are deleted.
    ''' </summary>
    Public Function DeleteRefundDetail(ByVal iRefundNo As String, ByVal iItemCode As String) As Int16
        Try
            strSQL = "DELETE FROM RefundDetail"
            strSQL &= " WHERE RefundNo = " & CSQ(iRefundNo)
            strSQL &= " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RefundDetail!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Returns the lines of one refund in Seq order, or Nothing after an error.
    ''' </summary>
    Public Function GetRefundDetail(ByVal iRefundNo As String) As DataSet
        Try
            strSQL = "SELECT RefundNo, Seq, ItemCode, RTypeCode, PackSize, RefundQty, Price, Amount, VatAmount, NetAmount"
            strSQL &= " FROM RefundDetail"
            strSQL &= " WHERE RefundNo = " & CSQ(iRefundNo)
            strSQL &= " ORDER BY Seq"
            Dim _DataSet As New DataSet
            Fill_DataSet(_DataSet, "RefundDetail")
            Return _DataSet
        Catch ex As Exception
            MessageBox.Show("Could not read RefundDetail data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Fills the caller's DataSet with refund types for a picker, headed by a placeholder row; the
    ''' same DataSet is returned, so on error the caller gets its own DataSet back rather than
    ''' Nothing.
    ''' </summary>
    Friend Function Select_ReturnType_Select(ByRef dsData As DataSet) As DataSet
        Try
            ' UNION merges the fixed placeholder row with the table rows and drops exact
            ' duplicates, and the ORDER BY applies to the merged result, placeholder included.
            strSQL = " SELECT ' #0Select' AS RTypeCode, '== Select ReturnType==' AS RTypeDesc UNION SELECT RTypeCode,RTypeDesc FROM RefundType ORDER BY RTypeCode"
            Fill_DataSet(dsData, "RefundType")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ReturnType_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Reads the IsIncrement flag of a refund type. The local recordAffect hides the inherited
    ''' field, and any failure, including a query error, silently yields 0 with no message box.
    ''' </summary>
    Friend Function Get_IsIncrement(ByVal iRTypeCode As String) As Int16
        Dim recordAffect As Int32
        Try
            strSQL = " SELECT IsIncrement FROM RefundType WHERE RTypeCode = " & CSQ(iRTypeCode)
            ' The Int32 result is narrowed to the Int16 return type on exit.
            recordAffect = Execute_Scalar_Integer(False)
        Catch ex As Exception
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
End Class
