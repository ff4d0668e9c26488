''' <summary>
''' Manages combo-set promotions and applies them to one sales document. Most methods build one SQL
''' statement as text in _sql and then call an inherited execute or fill helper. The maintenance
''' methods save, load, list, approve and delete a set's header, detail and group rows, and each
''' save picks UPDATE or INSERT from the is_record flag that the matching Get method fills in. The
''' order-time methods work through scratch tables: the document's non-free lines are stored in
''' Temp_ComboSet_List and Temp_ComboSet, and per-group candidates go into Temp_SuperSKU. As sets
''' are matched, quantity moves from balance to use, and the discount is then written back to the
''' transaction header, detail and detail-discount rows. The Boolean methods share the result field,
''' and every method shares the inherited command text, so only one call may run at a time.
''' </summary>
Public Class ComboSet
    Inherits Database
    ''' <summary>
    ''' Writes straight into the inherited sSqlCmdText. The execute and fill helpers below take no
    ''' statement argument, so each method sets this just before calling them. The text stays there
    ''' afterwards, which is why the Save_Log calls can pass _sql back after execution.
    ''' </summary>
    Private Property _sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Shared return slot for the Boolean methods. Every path of each such method assigns it before
    ''' Return, so a value left over from an earlier call never leaks into a later result.
    ''' </summary>
    Private result As Boolean = False

    ''' <summary>
    ''' Assigning Nothing to a structure-typed field gives a default instance, not a null reference:
    ''' is_record is False, numbers are 0 and strings are Nothing. So these fields can be used
    ''' without a New.
    ''' </summary>
    Friend combo_header As Header = Nothing
    Friend combo_detail As Detail = Nothing

    Friend current_csetno As String

    ''' <summary>
    ''' Chooses UPDATE when is_record is True, as Get_ComboSetHeader leaves it for an existing
    ''' CSetNo, and INSERT otherwise. Returns True only when the statement touched at least one row,
    ''' and writes the log entry only in that case.
    ''' </summary>
    Friend Function Save_ComboSetHeader(ByVal record_header As Header) As Boolean

        Try
            ' -----------------------------------------------------
            '  ComboSetHeader
            ' -----------------------------------------------------
            If record_header.is_record Then
                ' The UPDATE refreshes ModifiedDate with GETDATE() and leaves CreatedDate and
                ' ApprovedDate untouched. Numeric and flag members are concatenated as their VB
                ' text, so a Short such as Approved appears as plain digits in the statement.
                _sql = " UPDATE ComboSetHeader SET " & _
                        "CSetDesc = " & CSQ(record_header.CSetDesc) & "," & _
                        "Alway = " & record_header.Alway & "," & _
                        "StartDate = " & CSQ(record_header.StartDate) & "," & _
                        "EndDate = " & CSQ(record_header.EndDate) & "," & _
                        "MaximumSet = " & record_header.MaximumSet & "," & _
                        "MultiGroup = " & record_header.MultiGroup & "," & _
                        "Approved = " & record_header.Approved & "," & _
                        "Ordering = " & record_header.Ordering & "," & _
                        "Note = " & CSQ(record_header.Note) & "," & _
                        "ModifiedDate = GETDATE()" & _
                        " WHERE CSetNo = " & CSQ(record_header.CSetNo)
            Else
                ' A new header gets CreatedDate = GETDATE() and NULL for both ModifiedDate and
                ' ApprovedDate. ApprovedDate is filled only later by Approved_Promotion, even when
                ' Approved is already 1 in this insert.
                _sql = " INSERT INTO ComboSetHeader(" & _
                        "CSetNo, CSetDesc, Alway, StartDate, EndDate, " & _
                        "MaximumSet, MultiGroup, Approved, Ordering, Note," & _
                        "CreatedDate,ModifiedDate,ApprovedDate) VALUES( " & _
                        CSQ(record_header.CSetNo) & "," & _
                        CSQ(record_header.CSetDesc) & "," & _
                        record_header.Alway & "," & _
                        CSQ(record_header.StartDate) & "," & _
                        CSQ(record_header.EndDate) & "," & _
                        record_header.MaximumSet & "," & _
                        record_header.MultiGroup & "," & _
                        record_header.Approved & "," & _
                        record_header.Ordering & "," & _
                        CSQ(record_header.Note) & "," & _
                        "GETDATE()," & _
                        "NULL,NULL" & _
                        ")"
            End If
            ' Success is judged by the affected-row count. An UPDATE for a CSetNo that no longer
            ' exists therefore returns False rather than falling back to an insert.
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True

                'UPDATE TABLE LOG
                If record_header.is_record = True Then
                    ' Both branches log the same SQL text and differ only in which flag argument
                    ' is 1: the sixth for an update, the fifth for an insert. The delete methods
                    ' set the seventh, and Approved_Promotion sets the sixth and the last.
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 1, 0, 0, 0)
                End If

            Else
                result = False
            End If
        Catch ex As Exception
            ' Any exception shows a message box titled with the method name and returns False.
            ' Nothing already executed is undone, so the caller decides what to do about dependent
            ' detail and group saves.
            result = False
            MessageBox.Show(ex.Message, "Save_ComboSetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Removes the header row only. Detail, group and customer rows for the set have their own
    ''' delete methods, which the caller must call as well. Returns False, and writes no log, when
    ''' no row matched.
    ''' </summary>
    Friend Function Delete_ComboSetHeader(ByVal xCSetNo As String) As Boolean
        Try
            _sql = " DELETE FROM ComboSetHeader WHERE CSetNo = " & CSQ(xCSetNo)

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True

                'UPDATE TABLE LOG
                LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 0, 0, 1, 0)

            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Delete_ComboSetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Fills the caller's structure by reference. On a hit, is_record becomes True and every
    ''' selected column is copied. On a miss, only is_record = False and CSetNo are set, so the
    ''' other members keep whatever the caller passed in. Either way the method returns True: the
    ''' return value signals an error, not whether the set exists.
    ''' </summary>
    Friend Function Get_ComboSetHeader(ByRef record_header As Header, ByVal xCSetNo As String) As Boolean
        Try
            _sql = " SELECT CSetNo, CSetDesc, Alway, StartDate, EndDate, " & _
                    "MaximumSet, MultiGroup, Approved, Ordering, Note" & _
                    " FROM ComboSetHeader" & _
                    " WHERE CSetNo = " & CSQ(xCSetNo)
            Execute_Reader()
            ' Rows are read only when the connection type, compared case-insensitively through
            ' ToUpper, is ODBC. For any other type the structure is left unchanged and the method
            ' still returns True.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case Is = "ODBC"
                    If Odbc_Dr.Read Then
                        record_header.is_record = True
                        ' CSetNo is taken from the argument rather than from the reader, so the
                        ' key keeps the caller's exact text.
                        record_header.CSetNo = xCSetNo
                        record_header.CSetDesc = CV.String(Odbc_Dr("CSetDesc"))
                        record_header.Alway = CV.Integer(Odbc_Dr("Alway"))
                        record_header.StartDate = CV.String(Odbc_Dr("StartDate"))
                        record_header.EndDate = CV.String(Odbc_Dr("EndDate"))
                        record_header.MaximumSet = CV.Short(Odbc_Dr("MaximumSet"))
                        record_header.MultiGroup = CV.Bit(Odbc_Dr("MultiGroup"))
                        record_header.Approved = CV.Bit(Odbc_Dr("Approved"))
                        record_header.Ordering = CV.Short(Odbc_Dr("Ordering"))
                        record_header.Note = CV.String(Odbc_Dr("Note"))
                    Else
                        record_header.is_record = False
                        record_header.CSetNo = xCSetNo
                    End If
                    Odbc_Dr.Close()
            End Select
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Get_ComboSetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Fills every set, lowest Ordering first with CSetNo breaking ties, so the list follows the
    ''' order that Update_ComboSetHeader_Ordering writes.
    ''' </summary>
    Friend Function Select_ComboSetHeader_ListView(ByRef dsData As DataSet) As Boolean
        Try
            _sql = " SELECT CSetNo, CSetDesc, Alway, StartDate, EndDate, " & _
                    "MaximumSet, MultiGroup, Approved, Ordering, Note" & _
                    " FROM ComboSetHeader ORDER BY Ordering,CSetNo"
            ' The target table is named ComboSetHeader. Select_ComboSetHeader_Lookup and
            ' Select_Header_by_CSetNo use the same name, so filling one DataSet through more than
            ' one of them writes into the same table.
            Fill_DataSet(dsData, "ComboSetHeader")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Get_ComboSetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Uses the same UPDATE-or-INSERT choice as the header save, driven by is_record from
    ''' Get_ComboSetDetail. The UPDATE is keyed on CSetNo alone, so every detail row of that set
    ''' takes these values, StepNo included. The INSERT adds one row with the given StepNo.
    ''' </summary>
    Friend Function Save_ComboSetDetail(ByVal record_detail As Detail) As Boolean

        Try
            ' -----------------------------------------------------
            '  ComboSetDetail
            ' -----------------------------------------------------
            If record_detail.is_record Then
                ' The four free-item slots (FreeCode through FreeGLAccount, then the 2, 3 and 4
                ' variants) are always written as a full block. Unused slots are saved with
                ' whatever the structure holds; for a new set, Get_ComboSetDetail sets those to
                ' empty text and 0.
                _sql = " UPDATE ComboSetDetail SET" & _
                        " BreakByQty = " & record_detail.BreakByQty & "," & _
                        "StepNo = " & record_detail.StepNo & "," & _
                        "DiscBaht = " & record_detail.DiscBaht & "," & _
                        "FreeGroup = " & record_detail.FreeGroup & "," & _
                        "FreeCode = " & CSQ(record_detail.FreeCode) & "," & _
                        "FreeQty = " & record_detail.FreeQty & "," & _
                        "FreeUnitCode = " & CSQ(record_detail.FreeUnitCode) & "," & _
                        "FreeUnitFactor = " & record_detail.FreeUnitFactor & "," & _
                        "FreeGLAccount = " & CSQ(record_detail.FreeGLAccount) & "," & _
                        "FreeCode2 = " & CSQ(record_detail.FreeCode2) & "," & _
                        "FreeQty2 = " & record_detail.FreeQty2 & "," & _
                        "FreeUnitCode2 = " & CSQ(record_detail.FreeUnitCode2) & "," & _
                        "FreeUnitFactor2 = " & record_detail.FreeUnitFactor2 & "," & _
                        "FreeGLAccount2 = " & CSQ(record_detail.FreeGLAccount2) & "," & _
                        "FreeCode3 = " & CSQ(record_detail.FreeCode3) & "," & _
                        "FreeQty3 = " & record_detail.FreeQty3 & "," & _
                        "FreeUnitCode3 = " & CSQ(record_detail.FreeUnitCode3) & "," & _
                        "FreeUnitFactor3 = " & record_detail.FreeUnitFactor3 & "," & _
                        "FreeGLAccount3 = " & CSQ(record_detail.FreeGLAccount3) & "," & _
                        "FreeCode4 = " & CSQ(record_detail.FreeCode4) & "," & _
                        "FreeQty4 = " & record_detail.FreeQty4 & "," & _
                        "FreeUnitCode4 = " & CSQ(record_detail.FreeUnitCode4) & "," & _
                        "FreeUnitFactor4 = " & record_detail.FreeUnitFactor4 & "," & _
                        "FreeGLAccount4 = " & CSQ(record_detail.FreeGLAccount4) & _
                        " WHERE CSetNo = " & CSQ(record_detail.CSetNo)
            Else
                ' The column list and the VALUES list must stay in step. Here StepNo comes before
                ' BreakByQty, while the UPDATE above sets them in the other order.
                _sql = " INSERT INTO ComboSetDetail(" & _
                        "CSetNo, StepNo, BreakByQty, DiscBaht, FreeGroup, FreeCode, FreeQty, FreeUnitCode, FreeUnitFactor, FreeGLAccount, " & _
                        "FreeCode2, FreeQty2, FreeUnitCode2, FreeUnitFactor2, FreeGLAccount2, " & _
                        "FreeCode3, FreeQty3, FreeUnitCode3, FreeUnitFactor3, FreeGLAccount3, " & _
                        "FreeCode4, FreeQty4, FreeUnitCode4, FreeUnitFactor4, FreeGLAccount4 " & _
                        ")VALUES( " & _
                        CSQ(record_detail.CSetNo) & "," & _
                        record_detail.StepNo & "," & _
                        record_detail.BreakByQty & "," & _
                        record_detail.DiscBaht & "," & _
                        record_detail.FreeGroup & "," & _
                        CSQ(record_detail.FreeCode) & "," & _
                        record_detail.FreeQty & "," & _
                        CSQ(record_detail.FreeUnitCode) & "," & _
                        record_detail.FreeUnitFactor & "," & _
                        CSQ(record_detail.FreeGLAccount) & "," & _
                        CSQ(record_detail.FreeCode2) & "," & _
                        record_detail.FreeQty2 & "," & _
                        CSQ(record_detail.FreeUnitCode2) & "," & _
                        record_detail.FreeUnitFactor2 & "," & _
                        CSQ(record_detail.FreeGLAccount2) & "," & _
                         CSQ(record_detail.FreeCode3) & "," & _
                        record_detail.FreeQty3 & "," & _
                        CSQ(record_detail.FreeUnitCode3) & "," & _
                        record_detail.FreeUnitFactor3 & "," & _
                        CSQ(record_detail.FreeGLAccount3) & "," & _
                        CSQ(record_detail.FreeCode4) & "," & _
                        record_detail.FreeQty4 & "," & _
                        CSQ(record_detail.FreeUnitCode4) & "," & _
                        record_detail.FreeUnitFactor4 & "," & _
                        CSQ(record_detail.FreeGLAccount4) & _
                        ")"
            End If

            RecordAffect = Execute_NonQuery(False)
            ' Zero affected rows returns False without a log entry, for example an UPDATE for a
            ' set whose detail rows have already been deleted.
            If RecordAffect > 0 Then
                result = True
                'UPDATE TABLE LOG
                If record_detail.is_record = True Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 1, 0, 0, 0)
                End If
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Save_ComboSetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Deletes every detail row of the set in one statement. False means no row matched, which is
    ''' also the result for a set that never had any detail.
    ''' </summary>
    Friend Function Delete_ComboSetDetail(ByVal xCSetNo As String) As Boolean
        Try
            _sql = " DELETE FROM ComboSetDetail WHERE CSetNo = " & CSQ(xCSetNo)

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True

                'UPDATE TABLE LOG
                LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 0, 0, 1, 0)

            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Delete_ComboSetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Loads only the first detail row the reader returns for the set; any further rows are not
    ''' read. On a miss, the structure is reset to a blank record with FreeGroup = 1 and all
    ''' quantities, factors and codes cleared, so a later Save_ComboSetDetail inserts that default.
    ''' </summary>
    Friend Function Get_ComboSetDetail(ByRef record_detail As Detail, ByVal xCSetNo As String) As Boolean
        Try
            _sql = " SELECT CSetNo, StepNo, BreakByQty, DiscBaht, FreeGroup, FreeCode, FreeQty, FreeUnitCode, FreeUnitFactor, FreeGLAccount, " & _
                    "FreeCode2, FreeQty2, FreeUnitCode2, FreeUnitFactor2, FreeGLAccount2, " & _
                    "FreeCode3, FreeQty3, FreeUnitCode3, FreeUnitFactor3, FreeGLAccount3, " & _
                    "FreeCode4, FreeQty4, FreeUnitCode4, FreeUnitFactor4, FreeGLAccount4" & _
                   " FROM ComboSetDetail" & _
                   " WHERE CSetNo = " & CSQ(xCSetNo)
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case Is = "ODBC"
                    If Odbc_Dr.Read Then
                        record_detail.is_record = True
                        record_detail.CSetNo = xCSetNo
                        record_detail.StepNo = CV.Integer(Odbc_Dr("StepNo"))
                        record_detail.BreakByQty = CV.Integer(Odbc_Dr("BreakByQty"))
                        record_detail.DiscBaht = CV.Double(Odbc_Dr("DiscBaht"))
                        record_detail.FreeGroup = CV.Bit(Odbc_Dr("FreeGroup"))
                        record_detail.FreeCode = CV.String(Odbc_Dr("FreeCode"))
                        record_detail.FreeQty = CV.Integer(Odbc_Dr("FreeQty"))
                        record_detail.FreeUnitCode = CV.String(Odbc_Dr("FreeUnitCode"))
                        record_detail.FreeUnitFactor = CV.Double(Odbc_Dr("FreeUnitFactor"))
                        record_detail.FreeGLAccount = CV.String(Odbc_Dr("FreeGLAccount"))
                        record_detail.FreeCode2 = CV.String(Odbc_Dr("FreeCode2"))
                        record_detail.FreeQty2 = CV.Integer(Odbc_Dr("FreeQty2"))
                        record_detail.FreeUnitCode2 = CV.String(Odbc_Dr("FreeUnitCode2"))
                        record_detail.FreeUnitFactor2 = CV.Double(Odbc_Dr("FreeUnitFactor2"))
                        record_detail.FreeGLAccount2 = CV.String(Odbc_Dr("FreeGLAccount2"))
                        record_detail.FreeCode3 = CV.String(Odbc_Dr("FreeCode3"))
                        record_detail.FreeQty3 = CV.Integer(Odbc_Dr("FreeQty3"))
                        record_detail.FreeUnitCode3 = CV.String(Odbc_Dr("FreeUnitCode3"))
                        record_detail.FreeUnitFactor3 = CV.Double(Odbc_Dr("FreeUnitFactor3"))
                        record_detail.FreeGLAccount3 = CV.String(Odbc_Dr("FreeGLAccount3"))
                        record_detail.FreeCode4 = CV.String(Odbc_Dr("FreeCode4"))
                        record_detail.FreeQty4 = CV.Integer(Odbc_Dr("FreeQty4"))
                        record_detail.FreeUnitCode4 = CV.String(Odbc_Dr("FreeUnitCode4"))
                        record_detail.FreeUnitFactor4 = CV.Double(Odbc_Dr("FreeUnitFactor4"))
                        record_detail.FreeGLAccount4 = CV.String(Odbc_Dr("FreeGLAccount4"))
                    Else
                        ' Unlike Get_ComboSetHeader, a miss resets every member. Values from a
                        ' previously loaded set therefore cannot be carried over and saved under
                        ' the new CSetNo.
                        record_detail.is_record = False
                        record_detail.CSetNo = xCSetNo
                        record_detail.StepNo = 0
                        record_detail.BreakByQty = 0
                        record_detail.DiscBaht = 0
                        ' FreeGroup is the only member given a non-zero default.
                        record_detail.FreeGroup = 1
                        record_detail.FreeCode = ""
                        record_detail.FreeQty = 0
                        record_detail.FreeUnitCode = ""
                        record_detail.FreeUnitFactor = 0
                        record_detail.FreeGLAccount = ""
                        record_detail.FreeCode2 = ""
                        record_detail.FreeQty2 = 0
                        record_detail.FreeUnitCode2 = ""
                        record_detail.FreeUnitFactor2 = 0
                        record_detail.FreeGLAccount2 = ""
                        record_detail.FreeCode3 = ""
                        record_detail.FreeQty3 = 0
                        record_detail.FreeUnitCode3 = ""
                        record_detail.FreeUnitFactor3 = 0
                        record_detail.FreeGLAccount3 = ""
                        record_detail.FreeCode4 = ""
                        record_detail.FreeQty4 = 0
                        record_detail.FreeUnitCode4 = ""
                        record_detail.FreeUnitFactor4 = 0
                        record_detail.FreeGLAccount4 = ""
                    End If
                    Odbc_Dr.Close()
            End Select
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Get_ComboSetStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Counts the set's detail rows and returns True for one or more. Errors are swallowed without
    ''' a message and read as no detail, so a failed query and an empty set look the same to the
    ''' caller.
    ''' </summary>
    Friend Function Exist_ComboSetDetail(ByVal xCSetNo As String) As Boolean
        Try
            _sql = " SELECT COUNT(CSetNo) FROM ComboSetDetail WHERE CSetNo = " & CSQ(xCSetNo)
            RecordAffect = Execute_Scalar_Integer(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' A group row links a set to a PromGroup code with a per-set quantity. The UPDATE is keyed on
    ''' CSetNo only, so for a set with several groups it rewrites all of them with this GroupCode
    ''' and QtyPerSet. The INSERT adds one row.
    ''' </summary>
    Friend Function Save_ComboSetGroup(ByVal record_group As Group) As Boolean

        Try
            ' -----------------------------------------------------
            '  ComboSetGroup
            ' -----------------------------------------------------
            If record_group.is_record Then
                _sql = " UPDATE ComboSetGroup SET" & _
                        " GroupCode = " & CSQ(record_group.GroupCode) & "," & _
                        "QtyPerSet = " & record_group.QtyPerSet & _
                        " WHERE CSetNo = " & CSQ(record_group.CSetNo)
            Else
                _sql = " INSERT INTO ComboSetGroup(" & _
                        "CSetNo,GroupCode,QtyPerSet" & _
                        ") VALUES( " & CSQ(record_group.CSetNo) & "," & _
                        CSQ(record_group.GroupCode) & "," & _
                        record_group.QtyPerSet & ")"
            End If

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
                'UPDATE TABLE LOG
                If record_group.is_record = True Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 1, 0, 0, 0)
                End If
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Save_ComboSetGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Removes all group rows of the set at once. Returns False when the set had none, and no log
    ''' is written then.
    ''' </summary>
    Friend Function Delete_ComboSetGroup(ByVal xCSetNo As String) As Boolean
        Try
            _sql = " DELETE FROM ComboSetGroup WHERE CSetNo = " & CSQ(xCSetNo)

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True

                'UPDATE TABLE LOG
                LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 0, 0, 1, 0)

            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Delete_ComboSetGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' A lighter list for lookups, with only the key, description, date window and approval flag,
    ''' ordered by CSetNo rather than by Ordering.
    ''' </summary>
    Friend Function Select_ComboSetHeader_Lookup(ByRef dsData As DataSet) As Boolean
        Try
            _sql = " SELECT CSetNo,CSetDesc,Alway,StartDate,EndDate,Approved FROM ComboSetHeader ORDER BY CSetNo"
            Fill_DataSet(dsData, "ComboSetHeader")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Select_ComboSetHeader_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Lists the groups of one set, with every PromGroup column (G.*) placed between GroupCode and
    ''' QtyPerSet. The LEFT OUTER JOIN keeps a group row even when its code has no PromGroup entry;
    ''' such rows carry nulls in the G columns.
    ''' </summary>
    Friend Function Select_ComboSetGroup(ByRef dsData As DataSet, ByVal xCSetNo As String) As Boolean
        Try
            _sql = " SELECT C.GroupCode ,G.* ,C.QtyPerSet FROM ComboSetGroup C" _
                & " LEFT OUTER JOIN PromGroup G ON C.GroupCode = G.GroupCode" _
                & " WHERE C.CSetNo = " & CSQ(xCSetNo) & " ORDER BY C.GroupCode"
            Fill_DataSet(dsData, "ComboSetGroup")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Select_ComboSetGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Approves a set once. The Approved = 0 condition makes a second call affect no rows, so it
    ''' returns False and neither moves ApprovedDate nor logs again. A CSetNo that does not exist
    ''' also returns False.
    ''' </summary>
    Friend Function Approved_Promotion(ByVal xCSetNo As String) As Boolean
        Try
            _sql = " UPDATE ComboSetHeader SET" _
                  & " Approved = 1 ," _
                  & "ApprovedDate = GETDATE()" _
                  & " WHERE CSetNo = " & CSQ(xCSetNo) & " AND Approved = 0"

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True

                'UPDATE TABLE LOG
                LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 0, 1, 0, 1)

            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Approved_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns True only when CV.Bit of the stored Approved value is above zero. A missing set or
    ''' any error returns False, with no message.
    ''' </summary>
    Friend Function Get_Approved(ByVal xCSetNo As String) As Boolean
        Try
            _sql = " SELECT Approved FROM ComboSetHeader WHERE CSetNo = " & CSQ(xCSetNo)
            RecordAffect = CV.Bit(Execute_Scalar_Integer(False))
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Deletes the CustomerComboSet rows for the set. It returns False when none existed, which for
    ''' a set with no customer assignments is the ordinary outcome rather than an error.
    ''' </summary>
    Friend Function Delete_Customer_ComboSet(ByVal xCSetNo As String) As Boolean
        Try
            _sql = " DELETE FROM CustomerComboSet WHERE CSetNo = " & CSQ(xCSetNo)

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True

                'UPDATE TABLE LOG
                LANRERO.Save_Log(LANRERO.CurrentTask, "", _sql, 0, 0, 0, 1, 0)

            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Delete_Customer_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Total QtyPerSet over the set's groups; for example, groups of 2 and 3 give 5. Errors return
    ''' 0, so a failed query cannot be told apart from a set without groups.
    ''' </summary>
    Friend Function Get_QtyPerSet_Sum(ByVal xCSetNo As String) As Integer
        Dim qty_per_set_sum As Integer = 0
        Try
            _sql = " SELECT SUM(QtyPerSet) FROM ComboSetGroup WHERE CSetNo = " & CSQ(xCSetNo)
            qty_per_set_sum = Execute_Scalar_Integer(False)
        Catch ex As Exception
            qty_per_set_sum = 0
        End Try
        Return qty_per_set_sum
    End Function

    ''' <summary>
    ''' With xActived, the list keeps sets that are always on, running on LANRERO.CurrentDate, or
    ''' starting later; only expired dated sets drop out. Columns are renamed to PromType, PromNo
    ''' and PromDesc, with type 'CSB', and filled into table "PromHeader".
    ''' </summary>
    Friend Function Select_ComboSetHeader_Ordering(ByRef dsData As DataSet, ByVal xActived As Boolean) As Boolean
        Try
            _sql = " SELECT Ordering,'CSB' as PromType, CSetNo as PromNo,CSetDesc as PromDesc ,Alway,StartDate,EndDate" & _
                   " FROM ComboSetHeader"
            ' Without xActived, every set is returned whatever its dates or approval.
            If xActived Then
                ' Dates are compared as stored values, so LANRERO.CurrentDate must use the same form
                ' as StartDate and EndDate. BETWEEN includes both end dates.
                _sql &= " WHERE (Alway = 1 OR " & CSQ(LANRERO.CurrentDate) & " BETWEEN StartDate AND EndDate OR StartDate >= " & CSQ(LANRERO.CurrentDate) & ")"
            End If
            ' Same order as the list view, Ordering then CSetNo, so ties keep a fixed sequence.
            _sql &= " ORDER BY Ordering,CSetNo"
            Fill_DataSet(dsData, "PromHeader")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Select_ComboSetHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Writes one set's Ordering without a log entry, unlike the other header writes. Returns False
    ''' when the CSetNo is absent. Header.Ordering is a Short, so a value above 32767 stored here
    ''' could not be held in that structure when read back.
    ''' </summary>
    Friend Function Update_ComboSetHeader_Ordering(ByVal xCSetNo As String, ByVal xOrdering As Integer) As Boolean
        Try
            _sql = " UPDATE ComboSetHeader SET" & _
                   " Ordering = " & xOrdering & _
                   " WHERE CSetNo = " & CSQ(xCSetNo)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Update_ComboSetHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the next free Ordering value as MAX(Ordering) + 1; for example, 8 when the highest
    ''' is 7. If the query throws, value stays 0 and the result is 1.
    ''' </summary>
    Friend Function Get_Max_Ordering_ComboSet() As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT MAX(Ordering) FROM ComboSetHeader"
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value + 1
    End Function

    ''' <summary>
    ''' Clears the whole scratch table for all documents, not just one order. After a successful
    ''' run, False only means there was nothing to delete.
    ''' </summary>
    Friend Function Delete_Temp_ComboSet_List() As Boolean
        Try
            _sql = " delete from temp_comboset_list"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Delete_Temp_ComboSet_List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Clears the Temp_ComboSet ledger for every document. As above, False can simply mean the
    ''' table was already empty.
    ''' </summary>
    Friend Function Delete_Temp_ComboSet() As Boolean
        Try
            _sql = " delete from temp_comboset"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Delete_Temp_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Removes the document's detail-discount rows of type 'CBS' for the given DocNo and DocType. A
    ''' recalculation can then start from nothing before SaveDetailDiscount and UpdateDetailDiscount
    ''' accumulate again.
    ''' </summary>
    Friend Function Delete_Transac_Detail_Discount(ByVal xDiscountType As String, ByVal xDocNo As String, ByVal xDocType As String) As Boolean
        Try
            _sql = " delete from transac_detail_discount where discounttype = 'CBS' and docno = " & CSQ(xDocNo) & " and doctype = " & CSQ(xDocType)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Delete_Transac_Detail_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Zeroes avgdisccomboset on every line of the document, free lines included, because
    ''' UpdateDetailDiscountComboSet later sets it only on non-free lines.
    ''' </summary>
    Friend Function Update_Transac_Detail_ComboSet_Discount(ByVal xDocNo As String) As Boolean
        Try
            _sql = " update transac_detail set avgdisccomboset = 0 where docno = " & CSQ(xDocNo)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Transac_Detail_ComboSet_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Resets the header's combo-set discount to 0. Update_Header_DiscComboSet only adds to the
    ''' current value, so this reset must run first or a rerun would count the discount twice.
    ''' </summary>
    Friend Function Update_Transac_Header_ComboSet_Discount(ByVal xDocNo As String) As Boolean
        Try
            _sql = " update transac_header set disccomboset = 0 where docno = " & CSQ(xDocNo)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Transac_Header_ComboSet_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds the per-item starting list for a document from its non-free lines, grouped by item
    ''' under its SuperSKU, into table Detail. The zero Use and Balance columns are placeholders
    ''' shaped like the Temp_ComboSet ledger.
    ''' </summary>
    Friend Function Select_Transac_Detail_ComboSet_List(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            _sql = " " & _
                   "SELECT D.DocNo, D.ItemCode " & _
                   ",CASE I.SuperSKU WHEN '' THEN I.ItemCode ELSE ifnull(I.SuperSKU,I.ItemCode) end AS SuperSKU " & _
                   ",CAST((SELECT UnitFactor FROM UnitOfItem WHERE ItemCode=I.ItemCode AND UnitStatus ='2') AS SIGNED) AS DefaultUnitFactor " & _
                   ",SUM(D.Qty) AS Qty " & _
                   ",SUM(D.Qty) / CAST((SELECT UnitFactor FROM UnitOfItem WHERE ItemCode=I.ItemCode AND UnitStatus='2') AS SIGNED) AS QtyCS " & _
                   ",0 AS UseQty " & _
                   ",0 AS UseQtyCS " & _
                   ",0 AS BalanceQty " & _
                   ",0 AS BalanceQtyCS " & _
                   "FROM Transac_Detail D " & _
                   "INNER JOIN Item I ON D.ItemCode = I.ItemCode WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 " & _
                   "GROUP BY D.DocNo, SuperSKU, D.ItemCode " & _
                   "ORDER BY D.DocNo, SuperSKU, D.ItemCode"
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Transac_Detail_ComboSet_List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Stores one row of the list above in temp_comboset_list, with the document number as orderno.
    ''' The quantity parameters are Integer, so any fractional QtyCS has already been converted by
    ''' the caller before this call.
    ''' </summary>
    Friend Function Save_Temp_ComboSet_List(ByVal xDocNo As String, ByVal xSuperSKU As String, ByVal xItemCode As String, ByVal xDefaultUnitFactor As Integer, ByVal xQty As Integer, ByVal xQtyCS As Integer) As Boolean
        Try
            _sql = " insert into temp_comboset_list (orderno,supersku,itemcode,defaultunitfactor,orderqty,orderqtycs) values(" & _
                    CSQ(xDocNo) & "," & _
                    CSQ(xSuperSKU) & "," & _
                    CSQ(xItemCode) & "," & _
                    xDefaultUnitFactor & "," & _
                    xQty & "," & _
                    xQtyCS & ")"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Save_Temp_ComboSet_List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' One row per distinct SuperSKU on the document's non-free lines, each with zeroed quantity
    ''' columns for the caller to fill, for example from Get_Qty_Temp_ComboSet_List and
    ''' Get_QtyCS_Temp_ComboSet_List.
    ''' </summary>
    Friend Function Select_Transac_Detail_ComboSet_SuperSKU(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            _sql = " " & _
                   "SELECT DISTINCT (CASE I.SuperSKU WHEN '' THEN I.ItemCode ELSE ifnull(I.SuperSKU,I.ItemCode) END) AS SuperSKU " & _
                   ",0 AS Qty " & _
                   ",0 AS QtyCS " & _
                   ",0 AS UseQty " & _
                   ",0 AS UseQtyCS " & _
                   ",0 AS BalanceQty " & _
                   ",0 AS BalanceQtyCS " & _
                   "FROM Transac_Detail D " & _
                   "INNER JOIN Item I ON D.ItemCode = I.ItemCode WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 " & _
                   "ORDER BY D.DocNo,SuperSKU"
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Transac_Detail_ComboSet_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sums the stored order quantity of every listed item under one SuperSKU for the document; for
    ''' example, two items of 6 and 4 give 10. Errors return 0.
    ''' </summary>
    Friend Function Get_Qty_Temp_ComboSet_List(ByVal xDocNo As String, ByVal xSuperSKU As String) As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT SUM(OrderQty) AS SUMQty FROM Temp_ComboSet_List" & _
                   " WHERE OrderNo = " & CSQ(xDocNo) & " AND SuperSKU = " & CSQ(xSuperSKU)
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ''' <summary>
    ''' The same sum over the case-unit column OrderQtyCS. Errors return 0.
    ''' </summary>
    Friend Function Get_QtyCS_Temp_ComboSet_List(ByVal xDocNo As String, ByVal xSuperSKU As String) As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT SUM(OrderQtyCS) AS SUMQtyCS FROM Temp_ComboSet_List" & _
                   " WHERE OrderNo = " & CSQ(xDocNo) & " AND SuperSKU = " & CSQ(xSuperSKU)
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Opens one SuperSKU's ledger row for the document, with Use columns at 0 and Balance columns
    ''' equal to the order quantities. From then on UseQty + BalanceQty equals OrderQty, because
    ''' Update_Temp_ComboSet only moves quantity between the two.
    ''' </summary>
    Friend Function Save_Temp_ComboSet(ByVal xDocNo As String, ByVal xSuperSKU As String, ByVal xQty As Integer, ByVal xQtyCS As Integer) As Boolean
        Try
            _sql = " insert into temp_comboset (orderno,supersku,orderqty,orderqtycs,useqty,useqtycs,balanceqty,balanceqtycs) values(" & _
                    CSQ(xDocNo) & "," & _
                    CSQ(xSuperSKU) & "," & _
                    xQty & "," & _
                    xQtyCS & "," & _
                    0 & "," & _
                    0 & "," & _
                    xQty & "," & _
                    xQtyCS & ")"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Save_Temp_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Overwrites both quantities on every temp_supersku row of the group, whatever its SuperSKU,
    ''' and leaves rounds as it was.
    ''' </summary>
    Friend Function Update_Temp_SuperSKU(ByVal xGroupCode As String, ByVal xOrderQty As Integer, ByVal xOrderQtyCS As Integer) As Boolean
        Try
            _sql = " update temp_supersku set orderqty = " & xOrderQty & " ,orderqtycs = " & xOrderQtyCS & " where groupcode = " & CSQ(xGroupCode)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Temp_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Per-SuperSKU version that also stores rounds as one less than xRoundsQty. Subtraction binds
    ''' tighter than &amp;, so the number written is the difference; for example, xRoundsQty 3
    ''' writes rounds = 2.
    ''' </summary>
    Friend Function Update_Temp_SuperSKU(ByVal xGroupCode As String, ByVal xSuperSKU As String, ByVal xOrderQty As Integer, ByVal xOrderQtyCS As Integer, ByVal xRoundsQty As Integer) As Boolean
        Try
            _sql = " update temp_supersku set orderqty = " & xOrderQty & " ,orderqtycs = " & xOrderQtyCS & " ,rounds = " & xRoundsQty - 1 & " where groupcode = " & CSQ(xGroupCode) & " AND supersku = " & CSQ(xSuperSKU)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Temp_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Empties temp_supersku completely, all groups at once. False after a successful run only
    ''' means the table held no rows.
    ''' </summary>
    Friend Function Delete_Temp_SuperSKU() As Boolean
        Try
            _sql = " delete from temp_supersku"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Delete_Temp_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Empties temp_supersku_group. As with the other clear methods, False can mean there was
    ''' nothing to delete.
    ''' </summary>
    Friend Function Delete_Temp_SuperSKU_Group() As Boolean
        Try
            _sql = " delete from temp_supersku_group"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Delete_Temp_SuperSKU_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the sets that apply now: approved, and either always on or with LANRERO.CurrentDate
    ''' inside StartDate..EndDate. Unlike the xActived filter of Select_ComboSetHeader_Ordering,
    ''' sets that start later are excluded. Rows come lowest Ordering first.
    ''' </summary>
    Friend Function Select_Header_by_CSetNo(ByRef dsData As DataSet, ByVal xStringCSetNo As String) As Boolean
        Try
            ' An empty list is first passed through CSQ, and that text is then split by
            ' Quote_CSetNo_List like any other input.
            If xStringCSetNo.Equals("") Then
                xStringCSetNo = CSQ(xStringCSetNo)
            End If
            _sql = " SELECT H.CSetNo" & _
                   ", H.CSetDesc" & _
                   ", H.Alway" & _
                   ", H.StartDate" & _
                   ", H.EndDate" & _
                   ", H.MaximumSet" & _
                   ", H.MultiGroup " & _
                   ", H.Ordering" & _
                   ", H.Approved" & _
                   ", H.Note" & _
                   " FROM ComboSetHeader H" & _
                   " WHERE H.Approved = 1 AND (H.Alway = 1 OR " & CSQ(LANRERO.CurrentDate) & " BETWEEN H.StartDate AND H.EndDate)" & _
                   " AND H.CSetNo IN (" & Quote_CSetNo_List(xStringCSetNo) & ")" & _
                   " ORDER BY H.Ordering ASC"
            Fill_DataSet(dsData, "ComboSetHeader")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Header_by_CSetNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Splits a comma-separated list and rejoins it with each entry passed through CSQ. An entry
    ''' may be bare or wrapped in single quotes; inside quotes, a doubled quote stands for one quote
    ''' and commas do not split. For example, A, 'B''C' ,D yields the three entries A, B'C and D.
    ''' Bare entries are trimmed, while quoted ones keep their inner spaces.
    ''' </summary>
    Private Function Quote_CSetNo_List(ByVal xList As String) As String
        Dim values As New System.Collections.Generic.List(Of String)
        Dim token As New System.Text.StringBuilder()
        Dim quoted As Boolean = False
        Dim inQuote As Boolean = False
        Dim i As Integer = 0
        ' Scans one character at a time. After a doubled quote, i is advanced one extra step so
        ' the second quote is not read again.
        While i < xList.Length
            Dim c As Char = xList(i)
            If inQuote Then
                If c = "'"c Then
                    ' A doubled quote inside a quoted entry keeps one quote and skips its partner;
                    ' a single quote ends the quoted part.
                    If i + 1 < xList.Length AndAlso xList(i + 1) = "'"c Then
                        token.Append("'"c)
                        i += 1
                    Else
                        inQuote = False
                    End If
                Else
                    token.Append(c)
                End If
            ElseIf c = "'"c Then
                ' Whitespace before an opening quote is dropped, so a quoted entry after ", " does
                ' not begin with a space. Non-blank text before the quote stays and joins the
                ' quoted text; for example, x'y' gives xy.
                If token.ToString().Trim() = "" Then token.Clear()
                inQuote = True
                quoted = True
            ElseIf c = ","c Then
                ' Quoted entries are kept exactly as parsed and bare ones are trimmed; the comma
                ' itself never becomes part of an entry. A trailing comma therefore produces an
                ' empty final entry.
                values.Add(If(quoted, token.ToString(), token.ToString().Trim()))
                token.Clear()
                quoted = False
            ElseIf Not (quoted AndAlso Char.IsWhiteSpace(c)) Then
                token.Append(c)
            End If
            i += 1
        End While
        ' The last entry has no comma after it and is added here, so empty input still yields
        ' exactly one entry and the IN list always has at least one value. An unclosed quote takes
        ' the rest of the text as its content.
        values.Add(If(quoted, token.ToString(), token.ToString().Trim()))
        Dim sb As New System.Text.StringBuilder()
        For Each v As String In values
            If sb.Length > 0 Then sb.Append(",")
            sb.Append(CSQ(v))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' For one set and document, returns one row per group with its QtyPerSet and BigUnit, the
    ''' summed remaining balances from Temp_ComboSet and the summed MinimumOrder of its items. The
    ''' LEFT JOIN keeps groups with no matching temp row, whose order sums come back null. The set
    ''' filter sits in HAVING, so it applies after grouping, on the grouped CSetNo.
    ''' </summary>
    Friend Function Select_GroupDetail_Multi_Group(ByRef dsData As DataSet, ByVal xCSetNo As String, ByVal xDocNo As String) As Boolean
        Try
            ' CSetNo  As C --> ComboSetGroup
            ' GroupCode  As PG --> PromGroup
            ' GroupCode  As PGI --> PromGroupItem
            ' SuperSKU  As T --> Temp_ComboSet
            _sql = " SELECT C.CSetNo,C.GroupCode,C.QtyPerSet,PG.BigUnit " & _
                    ",SUM(T.BalanceQty) AS OrderQty" & _
                    ",SUM(T.BalanceQtyCS) AS OrderQtyCS " & _
                    ",SUM(PGI.MinimumOrder) AS MinimumOrder" & _
                    " FROM ComboSetGroup C" & _
                    " INNER JOIN PromGroup PG ON C.GroupCode = PG.GroupCode" & _
                    " INNER JOIN PromGroupItem PGI ON C.GroupCode = PGI.GroupCode" & _
                    " LEFT JOIN Temp_ComboSet T ON PGI.ItemCode = T.SuperSKU AND T.OrderNo = " & CSQ(xDocNo) & _
                    " GROUP BY C.GroupCode,C.QtyPerSet,C.CSetNo,PG.BigUnit" & _
                    " HAVING C.CSetNo = " & CSQ(xCSetNo) & _
                    " ORDER BY C.GroupCode"
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Detail_Temp_ComboSet_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Item-level rows for one group of one set, each PromGroupItem with its resolved SuperSKU and
    ''' the document's remaining balance from Temp_ComboSet, or 0 when it has none. Results go into
    ''' table ComboSetDetail, while the sibling Select_Detail_Temp_ComboSet returns every group into
    ''' Detail.
    ''' </summary>
    Friend Function Select_Detail_Temp_ComboSet_Group(ByRef dsData As DataSet, ByVal xCSetNo As String, ByVal xDocNo As String, ByVal xGroupCode As String) As Boolean
        Try
            ' CSetNo  As C --> ComboSetGroup
            ' GroupCode  As PG --> PromGroup
            ' GroupCode  As PGI --> PromGroupItem
            ' SuperSKU  As T --> Temp_ComboSet
            ' SuperSKU  As ISuperSKU --> Item.SKU
            _sql = " SELECT C.CSetNo,C.GroupCode,C.QtyPerSet,PG.BigUnit,PGI.MinimumOrder" & _
                    ",PGI.ItemCode AS PGISuperSKU " & _
                    " ,(CASE I.SuperSKU WHEN '' THEN I.ItemCode ELSE ifnull(I.SuperSKU,I.ItemCode) END) AS ISuperSKU " & _
                    " ,ifnull(T.BalanceQty,0) AS OrderQty " & _
                    " ,ifnull(T.BalanceQtyCS,0) AS OrderQtyCS " & _
                    " FROM ComboSetGroup C" & _
                    " INNER JOIN PromGroup PG ON C.GroupCode = PG.GroupCode " & _
                    " INNER JOIN PromGroupItem PGI ON C.GroupCode = PGI.GroupCode" & _
                    " INNER JOIN Item I ON PGI.ItemCode = I.ItemCode " & _
                    " LEFT JOIN Temp_ComboSet T ON T.SuperSKU = (CASE I.SuperSKU WHEN '' THEN I.ItemCode ELSE ifnull(I.SuperSKU,I.ItemCode) END) AND T.OrderNo = " & CSQ(xDocNo) & _
                    " GROUP BY C.CSetNo,C.GroupCode,C.QtyPerSet,PG.BigUnit,PGI.MinimumOrder,PGI.ItemCode " & _
                    " HAVING C.CSetNo = " & CSQ(xCSetNo) & " AND C.GroupCode = " & CSQ(xGroupCode) & _
                    " ORDER BY C.GroupCode"
            Fill_DataSet(dsData, "ComboSetDetail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Detail_Temp_ComboSet_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns each non-free line of the document whose item has a 'CBS' discount row. Each row
    ''' carries the line amount net of the line's other discounts, the item's total non-free
    ''' quantity and its total CBS discount. For example, a line with Qty 4 against SumOrderQty 10
    ''' holds 40% of the item's quantity.
    ''' </summary>
    Friend Function Select_OrderDetail_In_ComboSetDiscount_For_AverageDiscount(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            _sql = " select d.ItemCode, d.Seq, d.Qty, Item.Factor6,Item.VatStatus "
            ' Amount subtracts the item discount, average group discount, free-item discount and
            ' free average group discount from the gross line amount.
            _sql &= ",(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc - d.FreeAvgGroupDisc) AS Amount "
            _sql &= ",(select sum(d1.Qty) from transac_detail d1 where d1.DocNo = d.DocNo and d1.itemcode = d.itemcode and d1.Isfree = 0) AS SumOrderQty "
            ' DocType '3' and DiscountType 'CBS' select the discount rows written for this
            ' calculation. The sum is taken per item Code, so several lines of one item all show
            ' the same SumDiscount.
            _sql &= ",(select sum(dc1.DiscountAmount) from transac_detail_discount dc1 where dc1.DocNo = d.DocNo and dc1.DocType ='3' and dc1.DiscountType ='CBS' and dc1.Code = d.itemcode) AS SumDiscount "
            ' The IN subquery is correlated on d.DocNo, so lines are limited to items that
            ' received a CBS discount on this same document.
            _sql &= "from transac_detail d inner join Item on d.ItemCode = Item.ItemCode  where d.ItemCode IN (select distinct(dc1.Code) from transac_detail_discount dc1 where dc1.DocNo = d.DocNo and dc1.DocType ='3' and dc1.DiscountType ='CBS') "
            _sql &= "and d.IsFree = 0 and d.DocNo = " & CSQ(xDocNo) & "" & _
                    " order by d.itemcode, d.Seq"
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_OrderDetail_In_ComboSetDiscount_For_AverageDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' For each group of the set, lists only the SuperSKUs present in Temp_ComboSet for the
    ''' document whose remaining balance reaches that item's MinimumOrder. The inner joins drop
    ''' items with no temp row. Rows are ordered by group, then item code.
    ''' </summary>
    Friend Function Select_GroupDetail_SuperSKU(ByRef dsData As DataSet, ByVal xCSetNo As String, ByVal xDocNo As String) As Boolean
        Try
            ' CSetNo  As C --> ComboSetGroup
            ' GroupCode  As PG --> PromGroup
            ' GroupCode  As PGI --> PromGroupItem
            ' SuperSKU  As T --> Temp_ComboSet
            _sql = " SELECT C.CSetNo " & _
                   ",PGI.GroupCode,PGI.MinimumOrder" & _
                   ",PGI.ItemCode AS PGISuperSKU" & _
                   ",PG.BigUnit " & _
                   ",T.BalanceQty AS OrderQty " & _
                   ",T.BalanceQtyCS AS OrderQtyCS" & _
                   " FROM ComboSetGroup C" & _
                   " INNER JOIN PromGroup PG ON C.GroupCode = PG.GroupCode" & _
                   " INNER JOIN PromGroupItem PGI ON C.GroupCode = PGI.GroupCode AND C.CSetNo = " & CSQ(xCSetNo) & _
                   " inner join Temp_ComboSet T ON PGI.ItemCode = T.SuperSKU AND T.OrderNo = " & CSQ(xDocNo) & _
                   " GROUP BY PGI.GroupCode,PGI.MinimumOrder,T.SuperSKU" & _
                   " HAVING (T.BalanceQty >= MinimumOrder)" & _
                   " ORDER BY PGI.GroupCode,PGI.ItemCode"
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_GroupDetail_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' All groups of the set with their items' remaining balances, filled into Detail. It uses the
    ''' same joins as Select_Detail_Temp_ComboSet_Group but without the group filter.
    ''' </summary>
    Friend Function Select_Detail_Temp_ComboSet(ByRef dsData As DataSet, ByVal xCSetNo As String, ByVal xDocNo As String) As Boolean
        Try
            ' CSetNo  As C --> ComboSetGroup
            ' GroupCode  As PG --> PromGroup
            ' GroupCode  As PGI --> PromGroupItem
            ' SuperSKU  As T --> Temp_ComboSet
            ' SuperSKU  As ISuperSKU --> Item.SKU
            _sql = " SELECT C.CSetNo,C.GroupCode,C.QtyPerSet,PG.BigUnit,PGI.MinimumOrder" & _
                    ",PGI.ItemCode AS PGISuperSKU " & _
                    " ,(CASE I.SuperSKU WHEN '' THEN I.ItemCode ELSE ifnull(I.SuperSKU,I.ItemCode) END) AS ISuperSKU " & _
                    " ,ifnull(T.BalanceQty,0) AS OrderQty " & _
                    " ,ifnull(T.BalanceQtyCS,0) AS OrderQtyCS " & _
                    " FROM ComboSetGroup C" & _
                    " INNER JOIN PromGroup PG ON C.GroupCode = PG.GroupCode " & _
                    " INNER JOIN PromGroupItem PGI ON C.GroupCode = PGI.GroupCode" & _
                    " INNER JOIN Item I ON PGI.ItemCode = I.ItemCode " & _
                    " LEFT JOIN Temp_ComboSet T ON T.SuperSKU = (CASE I.SuperSKU WHEN '' THEN I.ItemCode ELSE ifnull(I.SuperSKU,I.ItemCode) END) AND T.OrderNo = " & CSQ(xDocNo) & _
                    " GROUP BY C.CSetNo,C.GroupCode,C.QtyPerSet,PG.BigUnit,PGI.MinimumOrder,PGI.ItemCode " & _
                    " HAVING C.CSetNo = " & CSQ(xCSetNo) & _
                    " ORDER BY C.GroupCode "
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Detail_Temp_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Largest OrderQty in the whole of Temp_SuperSKU among rows that are above zero and reach
    ''' their MinimumOrder. For example, rows of 5 (min 3), 2 (min 3) and 0 give 5. Errors return 0.
    ''' </summary>
    Friend Function get_MAX_OrderQty_Temp_SuperSKU() As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT MAX(OrderQty) AS MAXOrderQty FROM Temp_SuperSKU WHERE OrderQty > 0 AND OrderQty >= MinimumOrder ORDER BY OrderQty DESC"
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ' get_MAX_OrderQty_Temp_SuperSKU Multiple Groups
    Friend Function get_MAX_OrderQty_Temp_SuperSKU(ByVal xGroupCode As String) As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT MAX(OrderQty) AS MAXOrderQty FROM Temp_SuperSKU WHERE GroupCode = " & CSQ(xGroupCode) & " AND OrderQty > 0 AND OrderQty >= MinimumOrder ORDER BY OrderQty DESC"
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Total of the same qualifying rows. For example, 5 (min 3) and 4 (min 2) give 9, while a row
    ''' of 2 under a minimum of 3 is left out.
    ''' </summary>
    Friend Function get_SUM_OrderQty_Temp_SuperSKU() As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT SUM(OrderQty) AS SUMOrderQty FROM Temp_SuperSKU WHERE OrderQty > 0 AND OrderQty >= MinimumOrder ORDER BY OrderQty DESC"
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ' get_SUM_OrderQty_Temp_SuperSKU Multiple Groups
    Friend Function get_SUM_OrderQty_Temp_SuperSKU(ByVal xGroupCode As String) As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT SUM(OrderQty) AS SUMOrderQty FROM Temp_SuperSKU WHERE GroupCode = " & CSQ(xGroupCode) & " AND OrderQty > 0 AND OrderQty >= MinimumOrder ORDER BY OrderQty DESC"
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ' get_MAX_OrderQtyCS_Temp_SuperSKU Multiple Groups
    Friend Function get_MAX_OrderQtyCS_Temp_SuperSKU(ByVal xGroupCode As String) As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT MAX(OrderQtyCS) AS MAXOrderQtyCS FROM Temp_SuperSKU WHERE GroupCode = " & CSQ(xGroupCode) & " AND OrderQtyCS > 0 AND OrderQtyCS >= MinimumOrder ORDER BY OrderQtyCS DESC"
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Per-group total of the qualifying OrderQtyCS values. Errors return 0.
    ''' </summary>
    Friend Function get_SUM_OrderQtyCS_Temp_SuperSKU(ByVal xGroupCode As String) As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT SUM(OrderQtyCS) AS SUMOrderQtyCS FROM Temp_SuperSKU WHERE GroupCode = " & CSQ(xGroupCode) & " AND OrderQtyCS > 0 AND OrderQtyCS >= MinimumOrder ORDER BY OrderQtyCS DESC"
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Total quantity already used (UseQty + UseQtyCS) by the set's groups on this document. Temp
    ''' rows are reached through PromGroupItem, so a SuperSKU that belongs to two groups of the set
    ''' is counted once for each group.
    ''' </summary>
    Friend Function get_SUM_QtyActived_Temp_ComboSet(ByVal xDocNo As String, ByVal xCSetNo As String) As Integer
        Dim value As Integer = 0
        Try
            _sql = " SELECT SUM(UseQty + UseQtyCS) AS SUMQtyActived" & _
                    " FROM ComboSetGroup C" & _
                    " INNER JOIN PromGroup PG ON C.GroupCode = PG.GroupCode" & _
                    " INNER JOIN PromGroupItem PGI ON C.GroupCode = PGI.GroupCode" & _
                    " INNER JOIN Temp_ComboSet T ON PGI.ItemCode = T.SuperSKU AND T.OrderNo = " & CSQ(xDocNo) & _
                    " GROUP BY C.CSetNo HAVING C.CSetNo = " & CSQ(xCSetNo) & _
                    " ORDER BY C.GroupCode"
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ' get_SUM_AmountActived_Temp_ComboSet
    Friend Function get_SUM_AmountActived_Temp_ComboSet(ByVal xDocNo As String, ByVal xCSetNo As String) As Double
        Dim value As Double = 0
        Try
            _sql = " select " & _
                   " SUM(" & _
                   " (select Sum(Amount) / SUM(Qty) from transac_detail D1 INNER JOIN Item I1 ON D1.ItemCode = I1.ItemCode " & _
                   " WHERE D1.IsFree = 0 AND D1.DocNo = T.OrderNo AND (I1.ItemCode = T.SuperSKU OR I1.SuperSKU = T.SuperSKU) " & _
                   " ) * (UseQty + UseQtyCS) " & _
                   " ) as SUMAmtActived " & _
                   " ,SUM((UseQty + UseQtyCS)) as SUMQtyActived " & _
                   " from Temp_comboset T WHERE T.OrderNo = " & CSQ(xDocNo)
            value = Execute_Scalar_Double()
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ' get_SUM_Amount_Temp_ComboSet
    Friend Function get_SUM_Amount_Temp_ComboSet(ByVal xDocNo As String, ByVal xCSetNo As String) As Double
        Dim value As Double = 0
        Try
            _sql = " select " & _
                   " SUM(" & _
                   " (select Sum(Amount) / SUM(OrderQty) from transac_detail D1 INNER JOIN Item I1 ON D1.ItemCode = I1.ItemCode " & _
                   " WHERE D1.IsFree = 0 AND D1.DocNo = T.OrderNo AND (I1.ItemCode = T.SuperSKU OR I1.SuperSKU = T.SuperSKU) " & _
                   " ) * (UseQty + UseQtyCS) " & _
                   " ) as SUMAmtActived " & _
                   " ,SUM((UseQty + UseQtyCS)) as SUMQtyActived " & _
                   " from Temp_comboset T WHERE T.OrderNo = " & CSQ(xDocNo)
            value = Execute_Scalar_Double()
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Runs the same statement as get_SUM_Amount_Temp_ComboSet, with the document as the only
    ''' filter. Errors return 0.
    ''' </summary>
    Friend Function get_SUM_Amt_OF_SuperSKU_InDetail(ByVal xDocNo As String, ByVal xCSetNo As String) As Double
        Dim value As Double = 0
        Try
            _sql = " select " & _
                   " SUM(" & _
                   " (select Sum(Amount) / SUM(OrderQty) from transac_detail D1 INNER JOIN Item I1 ON D1.ItemCode = I1.ItemCode " & _
                   " WHERE D1.IsFree = 0 AND D1.DocNo = T.OrderNo AND (I1.ItemCode = T.SuperSKU OR I1.SuperSKU = T.SuperSKU) " & _
                   " ) * (UseQty + UseQtyCS) " & _
                   " ) as SUMAmtActived " & _
                   " ,SUM((UseQty + UseQtyCS)) as SUMQtyActived " & _
                   " from Temp_comboset T WHERE T.OrderNo = " & CSQ(xDocNo)
            value = Execute_Scalar_Double()
        Catch ex As Exception
            value = 0
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Total non-free quantity on the document for items that resolve to the given SuperSKU; for
    ''' example, two items of one SuperSKU ordered at 6 and 4 give 10. The value is held as a Double
    ''' and returned through CInt, and errors return 0.
    ''' </summary>
    Friend Function get_SUM_Qty_OF_SuperSKU_InDetail(ByVal xDocNo As String, ByVal xSuperSKU As String) As Integer
        Dim value As Double = 0
        Try
            _sql = " select Sum(d.Qty) AS Qty from item p inner join transac_detail d on p.ItemCode = d.ItemCode" & _
                   " where d.Isfree = 0 and d.docno = " & CSQ(xDocNo) & _
                   " and (CASE p.SuperSKU WHEN '' THEN p.ItemCode ELSE ifnull(p.SuperSKU,p.ItemCode) END) = " & CSQ(xSuperSKU)
            value = Execute_Scalar_Integer(False)
        Catch ex As Exception
            value = 0
        End Try
        Return CInt(value)
    End Function

    ''' <summary>
    ''' Loads all of Temp_SuperSKU, unfiltered by group or document, into table GroupDetailSuperSKU.
    ''' </summary>
    Friend Function Select_Temp_SuperSKU(ByRef dsData As DataSet) As Boolean
        Try
            _sql = " SELECT * FROM Temp_SuperSKU"
            Fill_DataSet(dsData, "GroupDetailSuperSKU")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Temp_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Loads all of Temp_SuperSKU_Group into a table of the same name.
    ''' </summary>
    Friend Function Select_Temp_SuperSKU_Group(ByRef dsData As DataSet) As Boolean
        Try
            _sql = " SELECT * FROM Temp_SuperSKU_Group"
            Fill_DataSet(dsData, "Temp_SuperSKU_Group")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Temp_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Qualifying case-unit rows of a group, ordered by largest MinimumOrder, then largest
    ''' OrderQtyCS, with SuperSKU as the final tie-break so the order repeats from run to run.
    ''' </summary>
    Friend Function Select_Temp_SuperSKU_byMinimumQty_CS(ByRef dsData As DataSet, ByVal xGroupCode As String) As Boolean
        Try
            _sql = " SELECT * FROM Temp_SuperSKU WHERE GroupCode = " & CSQ(xGroupCode) & " AND OrderQtyCS >= MinimumOrder AND OrderQtyCS > 0 ORDER BY MinimumOrder DESC, OrderQtyCS DESC, SuperSKU"
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Temp_SuperSKU_byMinimumQty_CS", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The same selection and order as the case-unit version, applied to the OrderQty column.
    ''' </summary>
    Friend Function Select_Temp_SuperSKU_byMinimumQty(ByRef dsData As DataSet, ByVal xGroupCode As String) As Boolean
        Try
            _sql = " SELECT * FROM Temp_SuperSKU WHERE GroupCode = " & CSQ(xGroupCode) & " AND OrderQty >= MinimumOrder AND OrderQty > 0 ORDER BY MinimumOrder DESC, OrderQty DESC, SuperSKU"
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Temp_SuperSKU_byMinimumQty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Rows of a group that still hold quantity in the unit chosen by xDefaultUnit: 1 selects
    ''' OrderQtyCS, and any other value selects OrderQty. Rows with the highest Rounds come first,
    ''' and a smaller MinimumOrder breaks ties. Rounds is written by the five-argument
    ''' Update_Temp_SuperSKU.
    ''' </summary>
    Friend Function Select_Temp_SuperSKU_byRounds(ByRef dsData As DataSet, ByVal xGroupCode As String, ByVal xDefaultUnit As Short) As Boolean
        Try
            _sql = " SELECT * FROM Temp_SuperSKU WHERE GroupCode = " & CSQ(xGroupCode)
            If xDefaultUnit = 1 Then
                _sql &= " AND OrderQtyCS > 0"
            Else
                _sql &= " AND OrderQty > 0"
            End If
            _sql &= " ORDER BY Rounds DESC, MinimumOrder"
            Fill_DataSet(dsData, "Detail")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Temp_SuperSKU_byRounds", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Adds one candidate row for a group, passing every value, numeric ones included, through CSQ.
    ''' The rounds column is not set here, so it holds whatever the table gives an unset column
    ''' until Update_Temp_SuperSKU writes it.
    ''' </summary>
    Friend Function Save_Temp_SuperSKU(ByVal tempGroupCode As String, ByVal tempMinimumOrder As Integer, ByVal tempSuperSKU As String, ByVal tempOrderQty As Integer, ByVal tempOrderQtyCS As Integer, ByVal tempQtyPerSet As Integer, ByVal tempBigUnit As Short) As Boolean
        Try
            _sql = "insert into temp_supersku(groupcode,minimumorder,supersku,orderqty,orderqtycs,qtyperset,bigunit) values(" _
                      & CSQ(tempGroupCode) & "," & CSQ(tempMinimumOrder) & "," _
                      & CSQ(tempSuperSKU) & "," & CSQ(tempOrderQty) & "," _
                      & CSQ(tempOrderQtyCS) & "," & CSQ(tempQtyPerSet) & "," _
                      & CSQ(tempBigUnit) & ")"

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Save_Temp_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ' Select_Temp_SuperSKU_Multiple_Group
    Friend Function Select_Temp_SuperSKU_Multiple_Group(ByRef dsData As DataSet, ByVal xOrderNo As String, ByVal xGroupCode As String) As Boolean
        Try
            _sql = " SELECT T.*, PGI.GroupCode,PGI.MinimumOrder FROM Temp_ComboSet T" & _
                   " INNER JOIN PromGroupItem PGI ON T.SuperSKU = PGI.ItemCode" & _
                   " WHERE T.OrderNo = " & CSQ(xOrderNo) & " AND PGI.GroupCode = " & CSQ(xGroupCode) & _
                   " ORDER BY T.BalanceQty DESC, T.SuperSKU"
            Fill_DataSet(dsData, "Temp_ComboSet")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Temp_SuperSKU_Multiple_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Moves xQty from balance to use for one SuperSKU: the CS columns when xDefaultUnit is 1, the
    ''' base columns otherwise. For example, BalanceQty 10 and UseQty 0 with xQty 4 become 6 and 4.
    ''' Both columns change in one statement, so their total stays constant.
    ''' </summary>
    Friend Function Update_Temp_ComboSet(ByVal xDocNo As String, ByVal xSuperSKU As String, ByVal xQty As Integer, ByVal xDefaultUnit As Short) As Boolean
        Try
            If xDefaultUnit = 1 Then ' CASE
                _sql = " UPDATE Temp_ComboSet SET" & _
                        " UseQtyCS = UseQtyCS + " & xQty & " ,BalanceQtyCS = BalanceQtyCS - " & xQty & _
                        " WHERE OrderNo = " & CSQ(xDocNo) & " AND SuperSKU = " & CSQ(xSuperSKU)
            Else
                _sql = " UPDATE Temp_ComboSet SET" & _
                        " UseQty = UseQty + " & xQty & " ,BalanceQty = BalanceQty - " & xQty & _
                        " WHERE OrderNo = " & CSQ(xDocNo) & " AND SuperSKU = " & CSQ(xSuperSKU)
            End If

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Temp_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Adds to DiscComboSet instead of setting it, so calls for several sets accumulate; for
    ''' example, 50 then 30 leave the header 80 above its starting value.
    ''' </summary>
    Friend Function Update_Header_DiscComboSet(ByVal xDocNo As String, ByVal xDiscComboSet As Double) As Boolean
        Try
            _sql = " UPDATE Transac_Header SET" & _
                    " DiscComboSet = DiscComboSet + " & xDiscComboSet & _
                    " WHERE DocNo = " & CSQ(xDocNo)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Header_DiscComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ' Update_Detail_Use_ComboSet
    Friend Function Update_Detail_Use_ComboSet(ByVal xDocNo As String, ByVal xItemCode As String, ByVal xCSetNo As String, ByVal xQty As Double) As Boolean
        Try
            _sql = " UPDATE Transac_Detail SET" & _
                    " UseCSetNo = " & CSQ(xCSetNo) & "," & _
                    "UseQty = " & xQty & _
                    " WHERE DocNo = " & CSQ(xDocNo) & _
                    " AND ItemCode = " & CSQ(xItemCode) & _
                    " AND IsFree = 0"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_Use_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' For each group and SuperSKU of the set, returns the temp ledger row together with the step
    ''' from ComboSetDetail and an Amount computed as a Transac_Detail price times the quantity
    ''' used.
    ''' </summary>
    Friend Function Select_Temp_ComboSet(ByRef dsData As DataSet, ByVal xDocNo As String, ByVal xCSetNo As String) As Boolean
        Try
            _sql = " SELECT C.CSetNo,CD.StepNo,C.GroupCode,C.QtyPerSet,PG.BigUnit, T.*,(D.Price * (T.UseQty + T.UseQtyCS)) As Amount" & _
                   " FROM ComboSetGroup C" & _
                   " INNER JOIN ComboSetDetail CD ON C.CSetNo = CD.CSetNo" & _
                   " INNER JOIN PromGroup PG ON C.GroupCode = PG.GroupCode" & _
                   " INNER JOIN PromGroupItem PGI ON C.GroupCode = PGI.GroupCode" & _
                   " INNER JOIN Temp_ComboSet T ON PGI.ItemCode = T.SuperSKU" & _
                   " INNER JOIN Transac_Detail D ON T.OrderNo = D.DocNo " & _
                   " And T.OrderNo = " & CSQ(xDocNo) & _
                   " GROUP BY C.GroupCode,C.QtyPerSet,C.CSetNo,PG.BigUnit,T.SuperSKU,CD.StepNo" & _
                   " HAVING C.CSetNo = " & CSQ(xCSetNo) & _
                   " ORDER BY C.GroupCode"
            Fill_DataSet(dsData, "Temp_ComboSet")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Temp_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Items of the document that resolve to one SuperSKU, each with its total non-free quantity
    ''' and its price-times-quantity amount. For example, lines of 2 and 3 at a price of 10 give
    ''' OrderQty 5 and OrderAmount 50.
    ''' </summary>
    Friend Function Select_ItemCode_In_SuperSKU(ByRef dsData As DataSet, ByVal xDocNo As String, ByVal xSuperSKU As String) As Boolean
        Try
            _sql = " select d.ItemCode,Sum(d.Qty) AS OrderQty, SUM(d.Price * d.Qty) AS OrderAmount from item p inner join transac_detail d on p.ItemCode = d.ItemCode " _
                & " where d.Isfree = 0 And d.DocNo = " & CSQ(xDocNo) _
                & " And (CASE p.SuperSKU WHEN '' THEN p.ItemCode ELSE ifnull(p.SuperSKU,p.ItemCode) END)=" & CSQ(xSuperSKU) _
                & " group by d.ItemCode"
            Fill_DataSet(dsData, "Item")
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_ItemCode_In_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ' -- Start Grid Transac.Discount.ComboSet
    Friend Function ExistDetailDiscount(ByVal xrDiscount As Transac.Detail_Discount) As Boolean
        Try
            _sql = "select * from transac_detail_discount where DocNo = " & CSQ(xrDiscount.DocNo) & _
                   " and DocType = " & CSQ(xrDiscount.DocType) & _
                   " and DiscountType = " & CSQ(xrDiscount.DiscountType) & _
                   " and DiscountNo = " & CSQ(xrDiscount.DiscountNo) & _
                   " and DiscountCode = " & CSQ(xrDiscount.DiscountCode) & _
                   " and DiscountStep = " & xrDiscount.DiscountStep & _
                   " and Code = " & CSQ(xrDiscount.Code)
            RecordAffect = Execute_Scalar_Integer(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Adds the new amounts and QtyActived to an existing row, so passes for the same key
    ''' accumulate; for example, 20 then 15 leave DiscountAmount at 35. Returns False when no row
    ''' matches the key; SaveDetailDiscount is the insert for that case.
    ''' </summary>
    Friend Function UpdateDetailDiscount(ByVal xrDiscount As Transac.Detail_Discount) As Boolean
        Try
            _sql = " update transac_detail_discount set " & _
                   " DiscountAmount = DiscountAmount + " & xrDiscount.DiscountAmount & " ," & _
                   "DiscountAmountBaht = DiscountAmountBaht + " & xrDiscount.DiscountAmountBaht & " ," & _
                   "QtyActived = QtyActived + " & xrDiscount.QtyActived & _
                   " where DocNo = " & CSQ(xrDiscount.DocNo) & _
                   " and DocType = " & CSQ(xrDiscount.DocType) & _
                   " and DiscountType = " & CSQ(xrDiscount.DiscountType) & _
                   " and DiscountNo = " & CSQ(xrDiscount.DiscountNo) & _
                   " and DiscountCode = " & CSQ(xrDiscount.DiscountCode) & _
                   " and DiscountStep = " & xrDiscount.DiscountStep & _
                   " and Code = " & CSQ(xrDiscount.Code)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Inserts a new detail-discount row with the given amounts as starting values. It does not
    ''' look for an existing row with the same key; ExistDetailDiscount is the check that chooses
    ''' between this and UpdateDetailDiscount.
    ''' </summary>
    Friend Function SaveDetailDiscount(ByVal xrDiscount As Transac.Detail_Discount) As Boolean
        Try
            _sql = " insert into transac_detail_discount (DocNo,DocType,DiscountType,DiscountNo,DiscountCode,DiscountStep,Code,DiscountAmount,DiscountAmountBaht,QtyActived) values( " & _
                    CSQ(xrDiscount.DocNo) & "," & _
                    CSQ(xrDiscount.DocType) & "," & _
                    CSQ(xrDiscount.DiscountType) & "," & _
                    CSQ(xrDiscount.DiscountNo) & "," & _
                    CSQ(xrDiscount.DiscountCode) & "," & _
                    xrDiscount.DiscountStep & "," & _
                    CSQ(xrDiscount.Code) & "," & _
                    xrDiscount.DiscountAmount & "," & _
                    xrDiscount.DiscountAmountBaht & "," & _
                    xrDiscount.QtyActived & ")"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sets, rather than adds, the averaged discount and the resulting net and VAT amounts on one
    ''' non-free line, found by document, item and Seq with TransacType '3'. Returns False when no
    ''' line matches.
    ''' </summary>
    Friend Function UpdateDetailDiscountComboSet(ByVal xDocNo As String, ByVal xItemCode As String, ByVal xSeq As Integer, ByVal xAvgDiscComboSet As Double, ByVal xNetAmount As Double, ByVal xVatAmount As Double) As Boolean
        Try
            _sql = " update transac_detail set " & _
                   " AvgDiscComboSet = " & xAvgDiscComboSet & " ," & _
                   "NetAmount = " & xNetAmount & " ," & _
                   "VatAmount = " & xVatAmount & _
                   " where DocNo = " & CSQ(xDocNo) & _
                   " and ItemCode = " & CSQ(xItemCode) & _
                   " and Seq = " & xSeq & _
                   " and TransacType = '3'" & _
                   " and IsFree = 0"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Adds xAvgDiff to AvgDiscComboSet on one line: the non-free line with the largest
    ''' AvgDiscComboSet, picked by ORDER BY ... LIMIT 1. For example, a difference of 0.01 on a line
    ''' at 33.33 makes it 33.34, and a negative difference lowers it.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscComboSet(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean
        Try
            _sql = " UPDATE transac_detail SET" & _
                   " AvgDiscComboSet = AvgDiscComboSet + " & xAvgDiff & _
                   " WHERE DocNo = " & CSQ(xDocNo) & _
                   " AND Seq = (SELECT Seq FROM OrderDetail WHERE DocNo = " & CSQ(xDocNo) & " AND IsFree = 0 ORDER BY AvgDiscComboSet DESC LIMIT 1)"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ' --- Struct
    Friend Structure Header
        ''' <summary>
        ''' Header record shared by Get_ComboSetHeader and Save_ComboSetHeader, where is_record
        ''' decides between UPDATE and INSERT. CreatedDate, ModifiedDate and ApprovedDate are
        ''' neither read nor written by this class's header methods, whose SQL stamps those columns
        ''' with GETDATE() or NULL.
        ''' </summary>
        Dim is_record As Boolean
        Dim CSetNo As String
        Dim CSetDesc As String
        Dim MaximumSet As Short
        ''' <summary>
        ''' The date-window queries compare Alway with 1; a value of 1 lets the set apply regardless
        ''' of StartDate and EndDate.
        ''' </summary>
        Dim Alway As Short
        Dim StartDate As String
        Dim EndDate As String
        Dim MultiGroup As Short
        Dim Ordering As Short
        Dim Note As String
        Dim Approved As Short
        Dim CreatedDate As String
        Dim ModifiedDate As String
        Dim ApprovedDate As String
    End Structure

    ''' <summary>
    ''' Mirrors one ComboSetDetail row: StepNo, BreakByQty, DiscBaht, FreeGroup and four free-item
    ''' slots, each holding a code, quantity, unit code, unit factor and GL account.
    ''' Get_ComboSetDetail fills it, and is_record then steers Save_ComboSetDetail.
    ''' </summary>
    Friend Structure Detail
        Dim is_record As Boolean
        Dim CSetNo As String
        Dim StepNo As Short
        Dim BreakByQty As Integer
        Dim DiscBaht As Double
        Dim FreeGroup As Short
        Dim FreeCode As String
        Dim FreeQty As Integer
        Dim FreeUnitCode As String
        Dim FreeUnitFactor As Integer
        Dim FreeGLAccount As String
        Dim FreeCode2 As String
        Dim FreeQty2 As Integer
        Dim FreeUnitCode2 As String
        Dim FreeUnitFactor2 As Integer
        Dim FreeGLAccount2 As String
        Dim FreeCode3 As String
        Dim FreeQty3 As Integer
        Dim FreeUnitCode3 As String
        Dim FreeUnitFactor3 As Integer
        Dim FreeGLAccount3 As String
        Dim FreeCode4 As String
        Dim FreeQty4 As Integer
        Dim FreeUnitCode4 As String
        Dim FreeUnitFactor4 As Integer
        Dim FreeGLAccount4 As String
    End Structure

    ''' <summary>
    ''' Mirrors one ComboSetGroup row. Save_ComboSetGroup uses is_record to choose between UPDATE
    ''' and INSERT, and no method in this class sets it, so the caller has to fill it.
    ''' </summary>
    Friend Structure Group
        Dim is_record As Boolean
        Dim CSetNo As String
        Dim GroupCode As String
        Dim QtyPerSet As Short
    End Structure

End Class
