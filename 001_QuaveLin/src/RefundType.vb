' Maintains the RefundType lookup table, whose codes carry a description and an IsIncrement flag,
' using the same build-strSQL-then-call-inherited-helper pattern as Refund. Interactive add, edit
' and delete report errors in a message box, and after a successful change they log the executed
' SQL through Save_Log. The _Import variants run the same statements silently and report only True
' or False. Reads return DataSets, a description string, the flag, or an existence check.
Option Explicit On
Imports System.Data.SqlClient
Public Class RefundType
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
    ''' Shared result flag used by the import and existence methods; each of them sets it on every
    ''' path before returning, so it reflects only the latest call.
    ''' </summary>
    Private bFound As Boolean
    ''' <summary>
    ''' IsIncrement is stored as a number; GetStockUpdateType and Refund.Get_IsIncrement read it
    ''' back per code.
    ''' </summary>
    Public Structure RefundTypeType
        Dim RTypeCode As String
        Dim RTypeDesc As String
        Dim IsIncrement As Int16
    End Structure
    ''' <summary>
    ''' Inserts a type and logs the statement only when a row was written; the single 1 sits in the
    ''' fifth Save_Log argument here, the sixth for edit and the seventh for delete.
    ''' </summary>
    Public Function AddRefundType(ByVal record As RefundTypeType) As Int16
        Try
            strSQL = "INSERT INTO RefundType(RTypeCode, RTypeDesc, IsIncrement)"
            strSQL &= " VALUES("
            strSQL &= CSQ(record.RTypeCode)
            strSQL &= ", " & CSQ(record.RTypeDesc)
            strSQL &= ", " & record.IsIncrement
            strSQL &= ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", strSQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to refund type!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Same insert for bulk import: no message box and no log, and any exception becomes False.
    ''' </summary>
    Public Function AddRefundType_Import(ByVal record As RefundTypeType) As Boolean
        Try
            strSQL = "INSERT INTO RefundType(RTypeCode, RTypeDesc, IsIncrement)"
            strSQL &= " VALUES("
            strSQL &= CSQ(record.RTypeCode)
            strSQL &= ", " & CSQ(record.RTypeDesc)
            strSQL &= ", " & record.IsIncrement
            strSQL &= ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bFound = True
            Else
                bFound = False
            End If
        Catch ex As Exception
            bFound = False
        End Try
        Return bFound
    End Function
    ''' <summary>
    ''' Changes the description and flag of an existing code; the code itself is only the WHERE key,
    ''' and a missing code affects 0 rows and is not logged.
    ''' </summary>
    Public Function EditRefundType(ByVal record As RefundTypeType) As Int16
        Try
            strSQL = "UPDATE RefundType SET"
            strSQL &= " RTypeDesc = " & CSQ(record.RTypeDesc)
            strSQL &= ", IsIncrement = " & record.IsIncrement
            strSQL &= " WHERE RTypeCode = " & CSQ(record.RTypeCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to refund type!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Silent counterpart of EditRefundType; False covers both an unknown code and a failed
    ''' statement, so callers cannot tell them apart.
    ''' </summary>
    Public Function EditRefundType_Import(ByVal record As RefundTypeType) As Boolean
        Try
            strSQL = "UPDATE RefundType SET"
            strSQL &= " RTypeDesc = " & CSQ(record.RTypeDesc)
            strSQL &= ", IsIncrement = " & record.IsIncrement
            strSQL &= " WHERE RTypeCode = " & CSQ(record.RTypeCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bFound = True
            Else
                bFound = False
            End If
        Catch ex As Exception
            bFound = False
        End Try
        Return bFound
    End Function
    ''' <summary>
    ''' Deletes one type by code and logs the statement only when a row was removed.
    ''' </summary>
    Public Function DeleteRefundType(ByVal iRTypeCode As String) As Int16
        Try
            strSQL = "DELETE FROM RefundType"
            strSQL &= " WHERE RTypeCode = " & CSQ(iRTypeCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", strSQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from refund type!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    Public Function GetRefundTypeAll() As DataSet
        Try
            strSQL = "SELECT RTypeCode, RTypeDesc, IsIncrement"
            strSQL &= " FROM RefundType"
            strSQL &= " ORDER BY RTypeCode"
            Dim _DataSet As New DataSet
            Fill_DataSet(_DataSet, "RefundType")
            Return _DataSet
        Catch ex As Exception
            MessageBox.Show("Could not read refund type data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Single-code lookup; Nothing signals a read error.
    ''' </summary>
    Public Function GetRefundTypeByCode(ByVal iCode As String) As DataSet
        Try
            strSQL = "SELECT RTypeCode, RTypeDesc, IsIncrement"
            strSQL &= " FROM RefundType"
            strSQL &= " WHERE RTypeCode = " & CSQ(iCode)
            Dim _DataSet As New DataSet
            Fill_DataSet(_DataSet, "RefundType")
            Return _DataSet
        Catch ex As Exception
            MessageBox.Show("Could not read refund type data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the description for a code, or the empty starting value if the query throws.
    ''' </summary>
    Public Function GetRefundDesc(ByVal iCode As String) As String
        Dim sDesc As String = ""
        Try
            strSQL = "SELECT RTypeDesc FROM RefundType"
            strSQL &= " WHERE RTypeCode = " & CSQ(iCode)
            sDesc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not get refund description!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return sDesc
    End Function
    ''' <summary>
    ''' Returns the IsIncrement value for a refund code, or 0 when the read fails; unlike
    ''' Refund.Get_IsIncrement it also shows the error.
    ''' </summary>
    Public Function GetStockUpdateType(ByVal iRefundCode As String) As Int16
        Dim sUpdateType As Int16 = 0
        Try
            strSQL = "SELECT IsIncrement"
            strSQL &= " FROM RefundType"
            strSQL &= " WHERE RTypeCode = " & CSQ(iRefundCode)
            sUpdateType = Execute_Scalar_Integer(False)

        Catch ex As Exception
            MessageBox.Show("Could not read refund type data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
        Return (sUpdateType)
    End Function
    ''' <summary>
    ''' True when COUNT finds at least one row with the code; a failed query also gives False.
    ''' </summary>
    Friend Function Exist_RefundType(ByVal iRTypeCode As String) As Boolean
        Try
            strSQL = " SELECT COUNT(RTypeCode) FROM RefundType WHERE RTypeCode = " & CSQ(iRTypeCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect >= 1 Then
                bFound = True
            Else
                bFound = False
            End If
        Catch ex As Exception
            bFound = False
        End Try
        Return bFound
    End Function
End Class
