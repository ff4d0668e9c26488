''' <summary>
''' Builds SQL statements for the DiscSeqDetail table from DiscSeqDetailType records or key strings
''' and runs them through inherited Database helpers. Each method first assigns its statement to
''' cmdtext, which stores it in the inherited sSqlCmdText. Only then does it call Execute_NonQuery,
''' Fill_DataTable or Execute_Scalar_Integer, none of which take the SQL as an argument. Methods
''' without the _Import suffix show a MessageBox on failure and return a row count or a table, while
''' the _Import variants stay silent and return a Boolean. RecordAffect and Result are overwritten
''' by every call that uses them.
''' </summary>
Public Class DiscSeqDetail
    Inherits Database
    ''' <summary>
    ''' Holds no text of its own: it reads and writes the inherited sSqlCmdText, so the most recent
    ''' statement remains there after a method returns.
    ''' </summary>
    Private Property cmdtext() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Outcome flag reused by the Boolean-returning methods; each of them assigns it on every path
    ''' before returning it.
    ''' </summary>
    Private Result As Boolean

    ''' <summary>
    ''' One DiscSeqDetail row; DiscSeq, Promotion and DiscStep form the key used by the update and
    ''' the keyed delete, with DiscStep stored in the Step column. IsRecord is not written to any
    ''' statement here.
    ''' </summary>
    Public Structure DiscSeqDetailType
        Friend IsRecord As Boolean
        Public DiscSeq As String
        Public Promotion As Int16
        Public DiscStep As Int16
        Public BreakAmt As Double
        Public BreakQty As Int32
        Public DiscAmt As Double
        Public DiscPer As Single
        Public FreeQty As Int32
        Public FreeItemCode As String
        Public FreeUnitCode As String
        Public FreeUnitFactor As Single
    End Structure

    ''' <summary>
    ''' Inserts one row and returns the affected count, which stays 0 if the statement throws
    ''' because RecordAffect is reset just before it.
    ''' </summary>
    Public Function AddDiscSeqDetail(ByVal record As DiscSeqDetailType) As Int16

        Try
            RecordAffect = 0
            ' Floating values are formatted with InvariantCulture so the decimal separator is a
            ' period: a BreakAmt of 12.5 becomes 12.5 even under regional settings that write
            ' 12,5, which would split into two values inside VALUES(...).
            cmdtext = "INSERT INTO DiscSeqDetail" & _
                    "(DiscSeq, Promotion, Step, BreakAmt, BreakQty, DiscAmt, DiscPer , FreeQty, FreeItemCode, FreeUnitCode, FreeUnitFactor) " & _
                    "VALUES(" & CSQ(record.DiscSeq) & ", " & CStr(record.Promotion) & ", " & CStr(record.DiscStep) & ", " & record.BreakAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & CStr(record.BreakQty) & ", " & record.DiscAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & record.DiscPer.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & CStr(record.FreeQty) & ", " & CSQ(record.FreeItemCode) & ", " & CSQ(record.FreeUnitCode) & ", " & record.FreeUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            RecordAffect = Execute_NonQuery(False)

            ' Only a successful insert is logged, with the statement text as the logged body.
            If RecordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdtext, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to DiscSeqDetail!" & vbCrLf & ex.Message & vbCrLf, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return RecordAffect

    End Function

    ''' <summary>
    ''' Import counterpart of AddDiscSeqDetail with no message box and no log entry; an exception or
    ''' zero affected rows yields False.
    ''' </summary>
    Public Function AddDiscSeqDetail_Import(ByVal record As DiscSeqDetailType) As Boolean

        Try
            ' Unlike AddDiscSeqDetail, numeric values here go through CStr, which uses the current
            ' culture's number format.
            cmdtext = "INSERT INTO DiscSeqDetail" & _
                    "(DiscSeq, Promotion, Step, BreakAmt, BreakQty, DiscAmt, DiscPer , FreeQty, FreeItemCode, FreeUnitCode, FreeUnitFactor) " & _
                    "VALUES(" & CSQ(record.DiscSeq) & ", " & CStr(record.Promotion) & ", " & CStr(record.DiscStep) & ", " & CStr(record.BreakAmt) & ", " & CStr(record.BreakQty) & ", " & CStr(record.DiscAmt) & ", " & CStr(record.DiscPer) & ", " & CStr(record.FreeQty) & ", " & CSQ(record.FreeItemCode) & ", " & CSQ(record.FreeUnitCode) & ", " & CStr(record.FreeUnitFactor) & ")"
            RecordAffect = Execute_NonQuery(False)

            If RecordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Updates the non-key columns of the row matching DiscSeq, Promotion and DiscStep, and returns
    ''' 0 when no row matches or the update throws. Nothing is logged.
    ''' </summary>
    Public Function EditDiscSeqDetail(ByVal record As DiscSeqDetailType) As Int16

        Try
            RecordAffect = 0
            ' Key fields appear only in the WHERE clause, so this statement cannot change a row's
            ' key.
            cmdtext = "UPDATE DiscSeqDetail SET " & _
                        "BreakAmt = " & CStr(record.BreakAmt) & ", " & _
                        "BreakQty = " & CStr(record.BreakQty) & ", " & _
                        "DiscAmt = " & CStr(record.DiscAmt) & ", " & _
                        "DiscPer = " & CStr(record.DiscPer) & ", " & _
                        "FreeQty = " & CStr(record.FreeQty) & ", " & _
                        "FreeItemCode = " & CSQ(record.FreeItemCode) & ", " & _
                        "FreeUnitCode = " & CSQ(record.FreeUnitCode) & ", " & _
                        "FreeUnitFactor = " & CStr(record.FreeUnitFactor) & " " & _
                        "WHERE DiscSeq = " & CSQ(record.DiscSeq) & " " & _
                        "AND Promotion = " & CStr(record.Promotion) & " " & _
                        "AND Step = " & CStr(record.DiscStep)

            RecordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to DiscSeqDetail!" & vbCrLf & ex.Message & vbCrLf, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return RecordAffect

    End Function

    ''' <summary>
    ''' Silent version of EditDiscSeqDetail: it returns True only when at least one row was updated.
    ''' </summary>
    Public Function EditDiscSeqDetail_Import(ByVal record As DiscSeqDetailType) As Boolean

        Try
            cmdtext = "UPDATE DiscSeqDetail SET " & _
                          "BreakAmt = " & CStr(record.BreakAmt) & ", " & _
                          "BreakQty = " & CStr(record.BreakQty) & ", " & _
                          "DiscAmt = " & CStr(record.DiscAmt) & ", " & _
                          "DiscPer = " & CStr(record.DiscPer) & ", " & _
                          "FreeQty = " & CStr(record.FreeQty) & ", " & _
                          "FreeItemCode = " & CSQ(record.FreeItemCode) & ", " & _
                          "FreeUnitCode = " & CSQ(record.FreeUnitCode) & ", " & _
                          "FreeUnitFactor = " & CStr(record.FreeUnitFactor) & " " & _
                          "WHERE DiscSeq = " & CSQ(record.DiscSeq) & " " & _
                          "AND Promotion = " & CStr(record.Promotion) & " " & _
                          "AND Step = " & CStr(record.DiscStep)

            RecordAffect = Execute_NonQuery(False)

            If RecordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Removes every row of the table, with no WHERE clause and no log entry.
    ''' </summary>
    Public Function DeleteDiscSeqDetail() As Boolean

        Try
            cmdtext = "DELETE FROM DiscSeqDetail"
            RecordAffect = Execute_NonQuery(False)
            ' Zero rows affected still counts as success, since an already empty table satisfies
            ' the request; only a negative count or an exception gives False.
            If RecordAffect >= 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of DiscSeqDetail!" & vbCrLf & ex.Message & vbCrLf, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Deletes all steps of every promotion under one DiscSeq and logs the statement when anything
    ''' was removed; the 1 flag sits in a different argument position from the insert's log call.
    ''' </summary>
    Public Function DeleteDiscSeqDetail(ByVal iDiscSeq As String) As Int16

        Try
            cmdtext = "DELETE FROM DiscSeqDetail WHERE DiscSeq = " & CSQ(iDiscSeq)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdtext, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of DiscSeqDetail!" & vbCrLf & ex.Message & vbCrLf, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return RecordAffect

    End Function

    ''' <summary>
    ''' Deletes a single step. Promotion and step arrive as strings and are converted with Val then
    ''' CLng: "3" gives 3, "2.6" rounds to 3, and "" or "x" give 0, so a non-numeric key matches 0
    ''' rather than raising. Not logged.
    ''' </summary>
    Public Function DeleteDiscSeqDetail(ByVal iDiscSeq As String, ByVal iPromotion As String, ByVal iDiscStep As String) As Int16

        Try
            cmdtext = "DELETE FROM DiscSeqDetail WHERE DiscSeq = " & CSQ(iDiscSeq) & " AND Promotion = " & CStr(CLng(Val(iPromotion))) & " AND Step = " & CStr(CLng(Val(iDiscStep)))
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of DiscSeqDetail!" & vbCrLf & ex.Message & vbCrLf, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return RecordAffect

    End Function

    ''' <summary>
    ''' Returns all steps of one DiscSeq ordered by Promotion then Step, or Nothing after a failed
    ''' read, so callers must check for Nothing before use.
    ''' </summary>
    Public Function GetDiscSeqDetail(ByVal iDiscSeq As String) As DataTable

        Dim DiscSeqDetail_dt As DataTable

        Try
            cmdtext = "SELECT DiscSeq, Promotion, Step, BreakAmt, BreakQty, DiscAmt, DiscPer , FreeQty, FreeItemCode, FreeUnitCode, FreeUnitFactor FROM DiscSeqDetail WHERE DiscSeq = " & CSQ(iDiscSeq) & " ORDER BY Promotion, Step"
            DiscSeqDetail_dt = New DataTable("DiscSeqDetail")
            Fill_DataTable(DiscSeqDetail_dt, "DiscSeqDetail")
        Catch ex As Exception
            MessageBox.Show("Could not read DiscSeqDetail data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DiscSeqDetail_dt = Nothing
        End Try

        Return DiscSeqDetail_dt

    End Function

    ''' <summary>
    ''' Same as the one-argument read but limited to one promotion and ordered by Step; the
    ''' promotion string goes through the same Val and CLng conversion as the keyed delete.
    ''' </summary>
    Public Function GetDiscSeqDetail(ByVal iDiscSeq As String, ByVal iPromotion As String) As DataTable

        Dim DiscSeqDetail_dt As DataTable

        Try
            cmdtext = "SELECT DiscSeq, Promotion, Step, BreakAmt, BreakQty, DiscAmt, DiscPer , FreeQty, FreeItemCode, FreeUnitCode, FreeUnitFactor FROM DiscSeqDetail WHERE DiscSeq = " & CSQ(iDiscSeq) & " AND Promotion = " & CStr(CLng(Val(iPromotion))) & " ORDER BY Step"
            DiscSeqDetail_dt = New DataTable("DiscSeqDetail")
            Fill_DataTable(DiscSeqDetail_dt, "DiscSeqDetail")
        Catch ex As Exception
            MessageBox.Show("Could not read DiscSeqDetail data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DiscSeqDetail_dt = Nothing
        End Try

        Return DiscSeqDetail_dt

    End Function

    ''' <summary>
    ''' Fetches rows matching DiscSeq, promotion and step, with the same Val and CLng conversion and
    ''' Nothing on failure.
    ''' </summary>
    Public Function GetDiscSeqDetail(ByVal iDiscSeq As String, ByVal iPromotion As String, ByVal iDiscStep As String) As DataTable

        Dim DiscSeqDetail_dt As DataTable

        Try
            cmdtext = "SELECT DiscSeq, Promotion, Step, BreakAmt, BreakQty, DiscAmt, DiscPer , FreeQty, FreeItemCode, FreeUnitCode, FreeUnitFactor FROM DiscSeqDetail WHERE DiscSeq = " & CSQ(iDiscSeq) & " AND Promotion = " & CStr(CLng(Val(iPromotion))) & " AND Step = " & CStr(CLng(Val(iDiscStep)))
            DiscSeqDetail_dt = New DataTable("DiscSeqDetail")
            Fill_DataTable(DiscSeqDetail_dt, "DiscSeqDetail")
        Catch ex As Exception
            MessageBox.Show("Could not read DiscSeqDetail data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DiscSeqDetail_dt = Nothing
        End Try

        Return DiscSeqDetail_dt

    End Function

    ''' <summary>
    ''' Reports whether any row carries the given DiscSeq by counting matches, where a count above
    ''' zero gives True. A failed query also gives False with no message, so an error cannot be told
    ''' apart from absence.
    ''' </summary>
    Friend Function Exist_DiscSeqDetail(ByVal iDiscSeq As String) As Boolean

        Try
            cmdtext = " SELECT COUNT(DiscSeq) FROM DiscSeqDetail WHERE DiscSeq = " & CSQ(iDiscSeq)
            ' The count lands in RecordAffect, replacing whatever affected count the previous
            ' statement left there.
            RecordAffect = Execute_Scalar_Integer(False)

            If RecordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try

        Return Result

    End Function

End Class
