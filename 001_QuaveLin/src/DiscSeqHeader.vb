''' <summary>
''' Reads and writes discount sequences in the DiscSeqHeader and DiscSeqDetail tables. Each method
''' builds its statement as text in the SQL property and then calls an inherited execute or fill
''' helper; those helpers take no command argument, so SQL must be set immediately before each call.
''' One group of methods uses DiscSeqHeaderType and is keyed by DiscSeq plus DiscType, and its
''' import variants swallow errors and return Boolean. The HEADER_Row and DETAIL_Row methods are
''' keyed by DiscSeq alone: Get_Header and Get_Detail set IsRecord, which a later Save_Header or
''' Save_Detail uses to choose UPDATE or INSERT. Most successful writes are logged through Save_Log
''' with the statement text and a flag whose position depends on the kind of write.
''' </summary>
Public Class DiscSeqHeader : Inherits QuaveLin.Database
    ''' <summary>
    ''' Wraps the shared command text sSqlCmdText, which is also what the execute helpers run. Every
    ''' method here starts with a plain assignment to SQL, so statements never carry over from one
    ''' call to the next.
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
    ''' Shared result flag for the Boolean methods that do not declare their own; each of them
    ''' assigns it before returning, so a value from an earlier call does not leak into a later one.
    ''' </summary>
    Private vReturn As Boolean

    ''' <summary>
    ''' Row shape for the DiscSeq plus DiscType methods. Text columns pass through CSQ, while
    ''' Approved is a number that AddDiscSeqHeader and EditDiscSeqHeader write into the statement
    ''' directly.
    ''' </summary>
    Public Structure DiscSeqHeaderType
        Public DiscSeq As String
        Public DiscType As String
        Public BreakBy As String
        Public DiscFor As String
        Public FreeItemCode As String
        Public IsPromotion As String
        Public PromoStartDate As String
        Public PromoEndDate As String
        Friend Approved As Short
        Friend IsRecord As Boolean
    End Structure

    ''' <summary>
    ''' Inserts one header including Approved and returns the affected-row count as Short.
    ''' RecordAffect is reset to 0 first, so an exception before the execute returns 0 after the
    ''' error box is shown. Only an insert reporting at least one row is logged, with 1 in the
    ''' second Save_Log flag.
    ''' </summary>
    Public Function AddDiscSeqHeader(ByVal record As DiscSeqHeaderType) As Short
        Try
            RecordAffect = 0
            SQL = "INSERT INTO DiscSeqHeader("
            SQL += "DiscSeq, DiscType, BreakBy, DiscFor, FreeItemCode, "
            SQL += "IsPromotion, PromoStartDate, PromoEndDate, Approved) VALUES("
            ' Values must follow the column list above one for one; each text value goes through
            ' CSQ before being joined in.
            SQL += CSQ(record.DiscSeq) + ", "
            SQL += CSQ(record.DiscType) + ", "
            SQL += CSQ(record.BreakBy) + ", "
            SQL += CSQ(record.DiscFor) + ", "
            SQL += CSQ(record.FreeItemCode) + ", "
            SQL += CSQ(record.IsPromotion) + ", "
            SQL += CSQ(record.PromoStartDate) + ", "
            SQL += CSQ(record.PromoEndDate) + ", "
            ' Approved is appended as a bare number, so a value of 1 ends the statement with
            ' ",1)".
            SQL += record.Approved & ")"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to DiscSeqHeader!" & vbNewLine _
                          & ex.Message & vbNewLine, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
        AddDiscSeqHeader = RecordAffect
    End Function
    ''' <summary>
    ''' Import variant of the insert that omits the Approved column, leaving it to whatever the
    ''' table supplies. It shows no message and writes no log entry; a zero count and an exception
    ''' both come back as False.
    ''' </summary>
    Public Function AddDiscSeqHeader_Import(ByVal record As DiscSeqHeaderType) As Boolean
        Try
            SQL = "INSERT INTO DiscSeqHeader("
            SQL += "DiscSeq, DiscType, BreakBy, DiscFor, FreeItemCode, "
            SQL += "IsPromotion, PromoStartDate, PromoEndDate) VALUES("
            SQL += CSQ(record.DiscSeq) + ", "
            SQL += CSQ(record.DiscType) + ", "
            SQL += CSQ(record.BreakBy) + ", "
            SQL += CSQ(record.DiscFor) + ", "
            SQL += CSQ(record.FreeItemCode) + ", "
            SQL += CSQ(record.IsPromotion) + ", "
            SQL += CSQ(record.PromoStartDate) + ", "
            SQL += CSQ(record.PromoEndDate) + ")"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                vReturn = True
            Else
                vReturn = False
            End If
        Catch ex As Exception
            vReturn = False
        End Try
        Return vReturn
    End Function
    ''' <summary>
    ''' Updates every column except the key pair. The WHERE clause needs both DiscSeq and DiscType
    ''' to match, so changing either in the record targets a different row rather than renaming this
    ''' one. No log entry is written, and the result is the affected count: 0 when nothing matched
    ''' or after an error.
    ''' </summary>
    Public Function EditDiscSeqHeader(ByVal record As DiscSeqHeaderType) As Short
        Try
            RecordAffect = 0
            SQL = "UPDATE DiscSeqHeader SET "
            SQL += "BreakBy = " + CSQ(record.BreakBy) + ", "
            SQL += "DiscFor = " + CSQ(record.DiscFor) + ", "
            SQL += "FreeItemCode = " + CSQ(record.FreeItemCode) + ", "
            SQL += "IsPromotion = " + CSQ(record.IsPromotion) + ", "
            SQL += "PromoStartDate = " + CSQ(record.PromoStartDate) + ", "
            SQL += "PromoEndDate = " + CSQ(record.PromoEndDate) + ", "
            SQL += "Approved = " & record.Approved & " "
            SQL += "WHERE DiscSeq = " + CSQ(record.DiscSeq) + " AND DiscType = " + CSQ(record.DiscType)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to DiscSeqHeader!" & vbNewLine _
                          & ex.Message & vbNewLine, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
        EditDiscSeqHeader = RecordAffect
    End Function
    ''' <summary>
    ''' Import variant of the update that leaves Approved untouched. It returns True only when at
    ''' least one row matched, and errors are swallowed silently.
    ''' </summary>
    Public Function EditDiscSeqHeader_Import(ByVal record As DiscSeqHeaderType) As Boolean
        Try
            SQL = "UPDATE DiscSeqHeader SET "
            SQL += "BreakBy = " + CSQ(record.BreakBy) + ", "
            SQL += "DiscFor = " + CSQ(record.DiscFor) + ", "
            SQL += "FreeItemCode = " + CSQ(record.FreeItemCode) + ", "
            SQL += "IsPromotion = " + CSQ(record.IsPromotion) + ", "
            SQL += "PromoStartDate = " + CSQ(record.PromoStartDate) + ", "
            SQL += "PromoEndDate = " + CSQ(record.PromoEndDate) + " "
            SQL += "WHERE DiscSeq = " + CSQ(record.DiscSeq) + " AND DiscType = " + CSQ(record.DiscType)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                vReturn = True
            Else
                vReturn = False
            End If
        Catch ex As Exception
            vReturn = False
        End Try
        Return vReturn
    End Function
    ''' <summary>
    ''' Empties the whole header table. The &gt;= 0 test means a table that was already empty, with
    ''' 0 rows affected, still counts as success. No log entry is written.
    ''' </summary>
    Public Function DeleteDiscSeqHeader() As Boolean
        Try
            SQL = "DELETE FROM DiscSeqHeader"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect >= 0 Then
                vReturn = True
            Else
                vReturn = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of DiscSeqHeader!" & vbNewLine _
                          & ex.Message & vbNewLine, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            vReturn = False
        End Try
        Return vReturn
    End Function
    ''' <summary>
    ''' Same pattern for the whole detail table. It does not touch DiscSeqHeader, so clearing both
    ''' tables takes both calls.
    ''' </summary>
    Public Function DeleteDiscSeqDetail() As Boolean
        Try
            SQL = "DELETE FROM DiscSeqDetail"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect >= 0 Then
                vReturn = True
            Else
                vReturn = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of DiscSeqDetail!" & vbNewLine _
                           & ex.Message & vbNewLine, _
                             "Error", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Error)
            vReturn = False
        End Try
        Return vReturn
    End Function
    ''' <summary>
    ''' Keyed overload that removes only the row matching both DiscSeq and DiscType. It returns the
    ''' count as Short instead of a Boolean and logs with the fourth Save_Log flag, the same
    ''' position used by the other keyed deletes.
    ''' </summary>
    Public Function DeleteDiscSeqHeader(ByVal iDiscSeq As String, ByVal iDiscType As String) As Short
        Try
            SQL = "DELETE FROM DiscSeqHeader WHERE DiscSeq = " + CSQ(iDiscSeq) + " AND DiscType = " + CSQ(iDiscType)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of DiscSeqHeader!" & vbNewLine _
                          & ex.Message & vbNewLine, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
        DeleteDiscSeqHeader = RecordAffect
    End Function
    ''' <summary>
    ''' Returns the matching headers as a DataTable named DiscSeqHeader, without the Approved
    ''' column. After an error it returns Nothing, so callers must check for Nothing before reading
    ''' Rows.
    ''' </summary>
    Public Function GetDiscSeqHeader(ByVal iDiscSeq As String, ByVal iDiscType As String) As DataTable
        Try
            SQL = "SELECT DiscSeq, DiscType, BreakBy, DiscFor, FreeItemCode, "
            SQL += "IsPromotion, PromoStartDate, PromoEndDate "
            SQL += "FROM DiscSeqHeader WHERE DiscSeq = " + CSQ(iDiscSeq) + " AND DiscType = " + CSQ(iDiscType)
            Dim table As New DataTable("DiscSeqHeader")
            Fill_DataTable(table, "DiscSeqHeader")
            GetDiscSeqHeader = table
        Catch ex As Exception
            MessageBox.Show("Could not read DiscSeqHeader data!" & vbNewLine _
                           & ex.Message, _
                             "Error", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Error)
            GetDiscSeqHeader = Nothing
        End Try
    End Function
#Region " -------------  Manage Form -------------"


#Region " -------------  Screen Form Discount Sequence-------------"

#Region " ==========> Screen Form Discount Sequence"

    ''' <summary>
    ''' Sets Approved from 0 to 1 for every row with this DiscSeq, whatever its DiscType. Because
    ''' the WHERE clause also requires Approved = 0, a second call on an already approved sequence
    ''' affects 0 rows and returns False. Only a real change is logged, with the third and fifth
    ''' Save_Log flags set.
    ''' </summary>
    Friend Function Approved_Discount(ByVal iDiscSeq As String) As Boolean
        Try
            SQL = " UPDATE DiscSeqHeader SET Approved = 1 WHERE DiscSeq = " & CSQ(iDiscSeq) & " AND Approved = 0"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                vReturn = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 1)
            Else
                vReturn = False
            End If
        Catch ex As Exception
            vReturn = False
            MessageBox.Show(ex.Message, "Approved_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturn
    End Function
    ''' <summary>
    ''' Writes a HEADER_Row: UPDATE when IsRecord is True, as Get_Header sets it after finding the
    ''' row, and INSERT otherwise. Priority is stored in the DiscType column and Description in
    ''' FreeItemCode, mirroring how Get_Header reads them back.
    ''' </summary>
    Friend Function Save_Header(ByVal rHeader As DiscSeqHeader.HEADER_Row) As Boolean
        Try
            If rHeader.IsRecord Then
                ' The update is keyed by DiscSeq alone and also rewrites DiscType, so every row
                ' sharing that DiscSeq receives the same values.
                SQL = " UPDATE DiscSeqHeader SET " _
                    & "DiscType = " & CSQ(rHeader.Priority) & "," _
                    & "BreakBy = " & CSQ(rHeader.BreakBy) & "," _
                    & "DiscFor = " & CSQ(rHeader.DiscFor) & "," _
                    & "FreeItemCode = " & CSQ(rHeader.Description) & "," _
                    & "IsPromotion = " & CSQ(rHeader.IsPromotion) & "," _
                    & "PromoStartDate = " & CSQ(rHeader.PromoStartDate) & "," _
                    & "PromoEndDate = " & CSQ(rHeader.PromoEndDate) & "," _
                    & "Approved = " & rHeader.Approved & " " _
                    & "WHERE DiscSeq = " & CSQ(rHeader.DiscSeq)
            Else
                SQL = " INSERT INTO DiscSeqHeader(" _
                    & "DiscSeq,DiscType,BreakBy,DiscFor,FreeItemCode,IsPromotion,PromoStartDate,PromoEndDate ,Approved) VALUES( " _
                    & "" & CSQ(rHeader.DiscSeq) & "," _
                    & "" & CSQ(rHeader.Priority) & "," _
                    & "" & CSQ(rHeader.BreakBy) & "," _
                    & "" & CSQ(rHeader.DiscFor) & "," _
                    & "" & CSQ(rHeader.Description) & "," _
                    & "" & CSQ(rHeader.IsPromotion) & "," _
                    & "" & CSQ(rHeader.PromoStartDate) & "," _
                    & "" & CSQ(rHeader.PromoEndDate) & "," _
                    & "" & rHeader.Approved & ")"
            End If
            RecordAffect = Execute_NonQuery(False)

            ' The log flag follows the branch taken: an update sets the third flag and an insert
            ' the second, matching AddDiscSeqHeader.
            If RecordAffect > 0 Then
                vReturn = True
                If rHeader.IsRecord Then
                    Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If
            Else
                vReturn = False
            End If
        Catch ex As Exception
            vReturn = False
            MessageBox.Show(ex.Message, "Save_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Removes all headers with this DiscSeq, whatever their DiscType. vReturn is cleared first
    ''' because the exception handler does not set it, so an error still returns False. Zero matches
    ''' also return False and skip the log.
    ''' </summary>
    Friend Function Delete_Header(ByVal iDiscSeq As String) As Boolean
        Try
            vReturn = False
            SQL = "DELETE FROM DiscSeqHeader WHERE DiscSeq = " & CSQ(iDiscSeq)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                vReturn = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                vReturn = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturn
    End Function

#End Region

#Region " ==========> Detailed"

#Region " ==========>"

#Region " Screen Form Item Group"

    ''' <summary>
    ''' One step of a sequence. DiscSeq plus Step identify the row in Save_Detail's update, and
    ''' IsRecord selects update or insert.
    ''' </summary>
    Public Structure DETAIL_Row
        Friend IsRecord As Boolean
        Friend DiscSeq As String
        Friend Promotion As Short
        ''' <summary>
        ''' Brackets are required because Step is a reserved keyword in Visual Basic.
        ''' </summary>
        Friend [Step] As Short
        Friend BreakAmt As Double
        Friend BreakQty As Double
        Friend DiscAmt As Double
        Friend DiscPer As Double
        Friend FreeQty As Integer
        Friend FreeItemCode As String
        Friend FreeUnitCode As String
        Friend FreeUnitFactor As Single
    End Structure

    ''' <summary>
    ''' Header row for Get_Header and Save_Header. Priority and Description carry the DiscType and
    ''' FreeItemCode columns; the DiscType field itself is neither read nor written by those two
    ''' methods.
    ''' </summary>
    Public Structure HEADER_Row
        Friend IsRecord As Boolean
        Friend DiscSeq As String
        Friend DiscType As String
        Friend Priority As String
        Friend BreakBy As String
        Friend DiscFor As String
        Friend Description As String
        Friend IsPromotion As String
        Friend PromoStartDate As String
        Friend PromoEndDate As String
        Friend Approved As Short
    End Structure

#End Region

#End Region

    ''' <summary>
    ''' Lists DiscSeq, FreeItemCode and Approved for all headers, or only for one DiscType when
    ''' byDiscType is non-empty; the default empty string means no filter. The local vReturn hides
    ''' the shared field, and after an error the table created up front is returned rather than
    ''' Nothing.
    ''' </summary>
    Friend Function Get_AllDiscSeq(Optional ByVal byDiscType As String = "")
        Dim vReturn As New DataTable
        Try
            SQL = "select DH.DiscSeq,FreeItemCode,Approved from DiscSeqHeader DH "
            If byDiscType.Length > 0 Then
                SQL += " WHERE DH.DiscType = " & CSQ(byDiscType)
            End If
            Fill_DataTable(vReturn, "BillDisc")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_AllDiscSeq")
        End Try

        Return vReturn
    End Function

    ''' <summary>
    ''' Loads one header by DiscSeq into the caller's row, which is passed ByRef and also returned.
    ''' Only the ODBC connection type is handled; for any other value the row comes back unchanged.
    ''' When several rows match, only the first is read.
    ''' </summary>
    Friend Function Get_Header(ByRef rHeader As DiscSeqHeader.HEADER_Row, ByVal iDiscSeq As String) As DiscSeqHeader.HEADER_Row
        Try
            SQL = " SELECT DiscSeq,DiscType,BreakBy,DiscFor,FreeItemCode,IsPromotion,PromoStartDate,PromoEndDate,Approved" _
                & " FROM DiscSeqHeader" _
                & " WHERE DiscSeq = " & CSQ(iDiscSeq)
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rHeader.IsRecord = True
                        rHeader.DiscSeq = iDiscSeq
                        ' The DiscType column goes into Priority, the field Save_Header writes
                        ' back to DiscType.
                        rHeader.Priority = CV.Integer(Odbc_Dr.Item("DiscType"))
                        rHeader.BreakBy = CV.String(Odbc_Dr.Item("BreakBy"))
                        rHeader.DiscFor = CV.String(Odbc_Dr.Item("DiscFor"))
                        rHeader.Description = CV.String(Odbc_Dr.Item("FreeItemCode"))
                        rHeader.IsPromotion = CV.String(Odbc_Dr.Item("IsPromotion"))
                        rHeader.PromoStartDate = CV.String(Odbc_Dr.Item("PromoStartDate"))
                        rHeader.PromoEndDate = CV.String(Odbc_Dr.Item("PromoEndDate"))
                        rHeader.Approved = CV.Bit(Odbc_Dr.Item("Approved"))
                    Else
                        rHeader.IsRecord = False
                        rHeader.DiscSeq = iDiscSeq
                        rHeader.Priority = 0
                        rHeader.BreakBy = ""
                        rHeader.DiscFor = ""
                        rHeader.Description = ""
                        rHeader.IsPromotion = "0"
                        rHeader.PromoStartDate = ""
                        rHeader.PromoEndDate = ""
                        rHeader.Approved = 0
                    End If
                    Odbc_Dr.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rHeader
    End Function

    ''' <summary>
    ''' Writes one DETAIL_Row: it updates the row matched by DiscSeq and Step when IsRecord is True
    ''' and inserts otherwise. Numeric fields are joined without quoting, so BreakAmt 100 and
    ''' DiscPer 5 appear in the statement as 100 and 5, while the two code fields go through CSQ.
    ''' Log flags follow the same choice as in Save_Header.
    ''' </summary>
    Friend Function Save_Detail(ByVal rDetail As DiscSeqHeader.DETAIL_Row) As Boolean
        Try
            If rDetail.IsRecord Then
                SQL = " UPDATE DiscSeqDetail SET " _
                    & "Promotion = " & rDetail.Promotion & "," _
                    & "BreakAmt = " & rDetail.BreakAmt & "," _
                    & "BreakQty = " & rDetail.BreakQty & "," _
                    & "DiscAmt = " & rDetail.DiscAmt & "," _
                    & "DiscPer = " & rDetail.DiscPer & "," _
                    & "FreeQty = " & rDetail.FreeQty & "," _
                    & "FreeItemCode = " & CSQ(rDetail.FreeItemCode) & "," _
                    & "FreeUnitCode = " & CSQ(rDetail.FreeUnitCode) & "," _
                    & "FreeUnitFactor = " & rDetail.FreeUnitFactor _
                    & " WHERE DiscSeq = " & CSQ(rDetail.DiscSeq) & " AND Step = " & rDetail.Step
            Else
                SQL = " INSERT INTO DiscSeqDetail(" _
                    & "DiscSeq,Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer,FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor) VALUES( " _
                    & "" & CSQ(rDetail.DiscSeq) & "," _
                    & "" & rDetail.Promotion & "," _
                    & "" & rDetail.Step & "," _
                    & "" & rDetail.BreakAmt & "," _
                    & "" & rDetail.BreakQty & "," _
                    & "" & rDetail.DiscAmt & "," _
                    & "" & rDetail.DiscPer & "," _
                    & "" & rDetail.FreeQty & "," _
                    & "" & CSQ(rDetail.FreeItemCode) & "," _
                    & "" & CSQ(rDetail.FreeUnitCode) & "," _
                    & "" & rDetail.FreeUnitFactor & ")"
            End If
            RecordAffect = Execute_NonQuery(False)

            If RecordAffect > 0 Then
                vReturn = True
                If rDetail.IsRecord Then
                    Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If
            Else
                vReturn = False
            End If
        Catch ex As Exception
            vReturn = False
            MessageBox.Show(ex.Message, "Save_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Reads Approved through Execute_Scalar_Integer and reports True for any non-zero value. If
    ''' the query fails, the error box is shown and vResult stays 0, so an error reads as not
    ''' approved.
    ''' </summary>
    Public Function IsApproved(ByVal _DiscSeq As String) As Boolean
        Dim vReturn As Boolean
        Dim vResult As Short = 0
        Try
            SQL = " SELECT Approved "
            SQL += " FROM DiscSeqHeader"
            SQL += " WHERE DiscSeq = " & CSQ(_DiscSeq)
            vResult = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsExistGroupPriceList")
        End Try
        If vResult <> 0 Then
            vReturn = True
        Else
            vReturn = False
        End If
        Return vReturn
    End Function
    ''' <summary>
    ''' Counts headers with this DiscSeq across all DiscTypes and returns True when the count is
    ''' above 0; for example, two DiscTypes sharing the sequence give 2. An error leaves the count
    ''' at 0 and yields False.
    ''' </summary>
    Friend Function IsExistBillDiscount(ByVal _DiscSeq As String) As Boolean
        Dim vReturn As Boolean
        Dim vResult As Short = 0
        Try
            SQL = " SELECT COUNT(*) "
            SQL += " FROM DiscSeqHeader "
            SQL += " WHERE DiscSeq = " & CSQ(_DiscSeq)
            vResult = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsExistGroupPriceList")
        End Try
        If vResult > 0 Then
            vReturn = True
        Else
            vReturn = False
        End If
        Return vReturn
    End Function

    ''' <summary>
    ''' Removes every step of a sequence. A sequence with no steps returns False, the same as a
    ''' failure, because the handler leaves the False set above.
    ''' </summary>
    Friend Function Delete_Detail(ByVal iDiscSeq As String) As Boolean
        Try
            vReturn = False
            SQL = "DELETE FROM DiscSeqDetail WHERE DiscSeq = " & CSQ(iDiscSeq)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                vReturn = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                vReturn = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Trims steps beyond iStepOver: with steps 1 to 5 stored and iStepOver = 3, steps 4 and 5 are
    ''' deleted and 1 to 3 stay. It returns False when no step lay beyond that value.
    ''' </summary>
    Friend Function Delete_Detail(ByVal iDiscSeq As String, ByVal iStepOver As Short) As Boolean
        Try
            vReturn = False
            SQL = "DELETE FROM DiscSeqDetail WHERE DiscSeq = " & CSQ(iDiscSeq) & " AND Step > " & iStepOver
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                vReturn = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                vReturn = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Loads the first detail row returned for a sequence, and handles only ODBC. On a miss only
    ''' IsRecord and DiscSeq are set; the other fields keep whatever the caller passed in.
    ''' </summary>
    Friend Function Get_Detail(ByRef rDetail As DiscSeqHeader.DETAIL_Row, ByVal iDiscSeq As String) As DiscSeqHeader.DETAIL_Row
        Try
            SQL = " SELECT DiscSeq,Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer,FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor" _
                & " FROM DiscSeqDetail" _
                & " WHERE DiscSeq = " & CSQ(iDiscSeq)
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rDetail.IsRecord = True
                        rDetail.DiscSeq = iDiscSeq
                        rDetail.Promotion = CV.Bit(Odbc_Dr.Item("Promotion"))
                        rDetail.Step = CV.Short(Odbc_Dr.Item("Step"))
                        rDetail.BreakAmt = CV.Single(Odbc_Dr.Item("BreakAmt"))
                        rDetail.BreakQty = CV.Double(Odbc_Dr.Item("BreakQty"))
                        rDetail.DiscAmt = CV.Single(Odbc_Dr.Item("DiscAmt"))
                        rDetail.DiscPer = CV.Single(Odbc_Dr.Item("DiscPer"))
                        rDetail.FreeQty = CV.Integer(Odbc_Dr.Item("FreeQty"))
                        rDetail.FreeItemCode = CV.String(Odbc_Dr.Item("FreeItemCode"))
                        rDetail.FreeUnitCode = CV.String(Odbc_Dr.Item("FreeUnitCode"))
                        rDetail.FreeUnitFactor = CV.Single(Odbc_Dr.Item("FreeUnitFactor"))
                    Else
                        rDetail.IsRecord = False
                        rDetail.DiscSeq = iDiscSeq
                    End If
                    Odbc_Dr.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDetail
    End Function

    ''' <summary>
    ''' Same as the single-key overload but for one step. Step comes from iStep rather than the
    ''' column, and a miss again sets only IsRecord and DiscSeq, which lets Save_Detail insert that
    ''' step.
    ''' </summary>
    Friend Function Get_Detail(ByRef rDetail As DiscSeqHeader.DETAIL_Row, ByVal iDiscSeq As String, ByVal iStep As Short) As DiscSeqHeader.DETAIL_Row
        Try
            SQL = " SELECT DiscSeq,Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer,FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor" _
                & " FROM DiscSeqDetail" _
                & " WHERE DiscSeq = " & CSQ(iDiscSeq) & " AND Step = " & iStep
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rDetail.IsRecord = True
                        rDetail.DiscSeq = iDiscSeq
                        rDetail.Promotion = CV.Bit(Odbc_Dr.Item("Promotion"))
                        rDetail.Step = iStep
                        rDetail.BreakAmt = CV.Single(Odbc_Dr.Item("BreakAmt"))
                        rDetail.BreakQty = CV.Double(Odbc_Dr.Item("BreakQty"))
                        rDetail.DiscAmt = CV.Single(Odbc_Dr.Item("DiscAmt"))
                        rDetail.DiscPer = CV.Single(Odbc_Dr.Item("DiscPer"))
                        rDetail.FreeQty = CV.Integer(Odbc_Dr.Item("FreeQty"))
                        rDetail.FreeItemCode = CV.String(Odbc_Dr.Item("FreeItemCode"))
                        rDetail.FreeUnitCode = CV.String(Odbc_Dr.Item("FreeUnitCode"))
                        rDetail.FreeUnitFactor = CV.Single(Odbc_Dr.Item("FreeUnitFactor"))
                    Else
                        rDetail.IsRecord = False
                        rDetail.DiscSeq = iDiscSeq
                    End If
                    Odbc_Dr.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDetail
    End Function

    ''' <summary>
    ''' Fills the DiscSeqDetail table of the given DataSet with every step of the sequence, in
    ''' whatever order the database returns them, and hands back the same DataSet.
    ''' </summary>
    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal iDiscSeq As String) As DataSet
        Try
            SQL = " SELECT DiscSeq,Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer,FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor" _
                & " FROM DiscSeqDetail" _
                & " WHERE DiscSeq = " & CSQ(iDiscSeq)
            Fill_DataSet(dsData, "DiscSeqDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Display variant ordered by Step, with Step repeated as SeqNo and ItemDesc taken from
    ''' PromGroup by matching FreeItemCode to GroupCode. The LEFT OUTER JOIN keeps steps whose code
    ''' has no group, with ItemDesc null, and UnitName and StringQty come back as empty text
    ''' columns. It fills the same DiscSeqDetail table name as Select_Detail.
    ''' </summary>
    Friend Function Select_Detail_forView(ByRef dsData As DataSet, ByVal iDiscSeq As String) As DataSet
        Try
            SQL = " SELECT D.Step AS SeqNo,D.DiscSeq,D.Promotion,D.Step,D.BreakAmt,D.BreakQty,D.DiscAmt,D.DiscPer" _
                & " ,D.FreeQty,D.FreeItemCode,D.FreeUnitCode,D.FreeUnitFactor" _
                & " ,PG.GroupDesc AS ItemDesc,'' AS UnitName ,'' AS StringQty" _
            & " FROM DiscSeqDetail D LEFT OUTER JOIN PromGroup PG ON D.FreeItemCode = PG.GroupCode " _
            & " WHERE D.DiscSeq = " & CSQ(iDiscSeq) _
            & " ORDER BY D.Step"

            Fill_DataSet(dsData, "DiscSeqDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

#End Region

#End Region

#End Region

End Class
