''' <summary>
''' Reads and writes rows of the TripGroupMember table, which pairs a GroupCode with a CustNo and
''' keeps a SeqNo ordering for each pair, by building SQL text and running it through the inherited
''' Database helpers. Every method follows the same order: assign the command to SQL, then call
''' Execute_NonQuery, Execute_Scalar_Integer, Fill_DataTable, Fill_DataSet or Execute_Reader right
''' after. Because SQL, RecordAffect and rResult are shared fields, each call overwrites the
''' previous one's values. The Import variants report failures through ERR instead of a dialog and
''' skip Save_Log, while the others show a MessageBox and log successful changes.
''' </summary>
Public Class TripGroupMember
    Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText, so the command text set here is the one the next execute or fill call in
    ''' the same method runs with.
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
    ''' Shared outcome of the last Boolean method. Each such method assigns it on every path before
    ''' returning it.
    ''' </summary>
    Private rResult As Boolean
    ''' <summary>
    ''' Only the two Import methods assign this, and nothing clears it on success, so a message can
    ''' remain from an earlier failed call.
    ''' </summary>
    Private _ERR As String
    ''' <summary>
    ''' IsRecord selects UPDATE rather than INSERT in the Save methods. Get_TripGroupMember sets it
    ''' from whether the row was found.
    ''' </summary>
    Structure TripGroupMemberType
        Dim GroupCode As String
        Dim CustNo As String
        Friend IsRecord As Boolean
        Friend SeqNo As Integer
    End Structure

    Sub New()

    End Sub

    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Returns the affected-row count as Short, or 0 after an error dialog. In Save_Log calls
    ''' across this class the single 1 sits in the second counter slot for inserts, the third for
    ''' updates and the fourth for deletes.
    ''' </summary>
    Function AddTripGroupMember(ByVal record As TripGroupMemberType) As Short
        Try
            SQL = " INSERT INTO TripGroupMember(GroupCode, CustNo,SeqNo,last_modified) " & _
                "VALUES(" & CSQ(record.GroupCode) & ", " & CSQ(record.CustNo) & ", " & _
                record.SeqNo & ", Now())"
            RecordAffect = Execute_NonQuery(False)
            If (RecordAffect > 0) Then Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
        Catch ex As Exception
            RecordAffect = 0
            MessageBox.Show("Could not add new record to TripGroupMember!" & vbCrLf & ex.Message, "AddTripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return RecordAffect
    End Function

    ''' <summary>
    ''' Same insert without last_modified, logging or dialog. A failure returns False and leaves the
    ''' exception text in ERR, so callers read ERR after a False result.
    ''' </summary>
    Function AddTripGroupMember_Import(ByVal record As TripGroupMemberType) As Boolean
        Try
            SQL = "INSERT INTO TripGroupMember(GroupCode, CustNo, SeqNo) VALUES(" & CSQ(record.GroupCode) & ", " & CSQ(record.CustNo) & ", " & record.SeqNo & ")"
            RecordAffect = Execute_NonQuery(False)
            If (RecordAffect > 0) Then
                rResult = True
            Else
                rResult = False
            End If

        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Only SeqNo and last_modified change, and the row is matched on both GroupCode and CustNo. If
    ''' no row matches, it returns False and writes no log.
    ''' </summary>
    Friend Function EditTripGroupMember(ByVal record As TripGroupMemberType) As Boolean
        Try
            SQL = " UPDATE TripGroupMember SET SeqNo = " & record.SeqNo & ", last_modified = Now() " & _
                "WHERE GroupCode = " & CSQ(record.GroupCode) & " AND CustNo = " & CSQ(record.CustNo)
            RecordAffect = Execute_NonQuery(False)
            ' The Then part of this single-line If holds both statements separated by the colon,
            ' so Save_Log runs only when a row was updated.
            If (RecordAffect > 0) Then rResult = True : Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0) Else rResult = False
        Catch ex As Exception
            MessageBox.Show("Could not add new record to TripGroupMember!" & vbCrLf & ex.Message, "EditTripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
            rResult = False
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Removes every member of the group and returns the row count. Unlike the Boolean
    ''' Delete_TripGroupMember(String) overload, it writes no log.
    ''' </summary>
    Function DeleteTripGroupMember(ByVal iGroupCode As String) As Short
        Try
            SQL = "DELETE FROM TripGroupMember WHERE GroupCode = " & CSQ(iGroupCode)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            RecordAffect = 0
            MessageBox.Show("Could not delete record out of TripGroupMember!" & vbCrLf & ex.Message, "DeleteTripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return RecordAffect
    End Function

    ''' <summary>
    ''' Removes the customer from every group it belongs to. Returns True and logs when at least one
    ''' row went, and False when the customer was in no group.
    ''' </summary>
    Friend Function Delete_TripGroupMember_ByCustNo(ByVal iCustNo As String) As Boolean
        Try
            SQL = "DELETE FROM TripGroupMember WHERE CustNo = " & CSQ(iCustNo)
            RecordAffect = Execute_NonQuery(False)
            If (RecordAffect >= 1) Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                rResult = False
            End If

        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not delete record out of TripGroupMember!" & vbCrLf & ex.Message, "Delete_TripGroupMember_ByCustNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Removes one membership, matched on both key columns. A missing pair gives False without a
    ''' dialog.
    ''' </summary>
    Friend Function Delete_TripGroupMember(ByVal iGroupCode As String, ByVal iCustNo As String) As Boolean
        Try
            SQL = "DELETE FROM TripGroupMember WHERE GroupCode = " & CSQ(iGroupCode) & " AND CustNo = " & CSQ(iCustNo)
            RecordAffect = Execute_NonQuery(False)
            If (RecordAffect >= 1) Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not delete record out of TripGroupMember!" & vbCrLf & ex.Message, "Delete_TripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Removes all members of a group, logging once for the whole statement regardless of how many
    ''' rows were deleted.
    ''' </summary>
    Friend Function Delete_TripGroupMember(ByVal iGroupCode As String) As Boolean
        Try
            SQL = "DELETE FROM TripGroupMember WHERE GroupCode = " & CSQ(iGroupCode)
            RecordAffect = Execute_NonQuery(False)
            If (RecordAffect >= 1) Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not delete record out of TripGroupMember!" & vbCrLf & ex.Message, "Delete_TripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Lists all memberships with no join. Ordering by GroupCode first keeps each group's members
    ''' together.
    ''' </summary>
    Function GetTripGroupMember() As DataTable
        Dim dt As New DataTable

        Try
            SQL = " SELECT GroupCode, CustNo, SeqNo FROM TripGroupMember " & _
                "ORDER BY GroupCode, CustNo,SeqNo"
            ' On an error the dialog is shown and the new table is still returned, so callers get
            ' an empty or partly filled DataTable rather than Nothing.
            Fill_DataTable(dt, "TripGroupMember")
        Catch ex As Exception
            MessageBox.Show("Could not read TripGroupMember data!" & vbCrLf & ex.Message, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' The INNER JOIN drops any member whose CustNo has no Customer row, so the row count can be
    ''' lower than Get_Count_TripGroupMember for the same group.
    ''' </summary>
    Function GetTripGroupMember(ByVal iGroupCode As String) As DataTable
        Dim dt As New DataTable

        Try
            SQL = "SELECT m.GroupCode, m.CustNo, c.CustName, m.SeqNo FROM TripGroupMember m INNER JOIN Customer c ON m.CustNo = c.CustNo WHERE m.GroupCode = " & CSQ(iGroupCode) & " ORDER BY m.CustNo,m.SeqNo"
            Fill_DataTable(dt, "TripGroupMember")
        Catch ex As Exception
            MessageBox.Show("Could not read TripGroupMember data!" & vbCrLf & ex.Message, "GetTripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Errors are swallowed here with no dialog and give False, so a failed query reads the same as
    ''' an absent pair.
    ''' </summary>
    Friend Function Exist_TripGroupMember(ByVal xGroupCode As String, ByVal xCustNo As String) As Boolean
        Try
            SQL = " SELECT COUNT(GroupCode) FROM TripGroupMember WHERE GroupCode = " & CSQ(xGroupCode) & " AND CustNo = " & CSQ(xCustNo)
            RecordAffect = Execute_Scalar_Integer(False)

            If (RecordAffect > 0) Then rResult = True Else rResult = False
        Catch ex As Exception
            rResult = False
        End Try
        Return rResult
    End Function

    Function SaveMember_OLD() As Short

    End Function

    ''' <summary>
    ''' Fills the caller's DataSet under the table name "Customer" and returns that same instance.
    ''' Rows are ordered by SeqNo, unlike GetTripGroupMember(String), which orders by CustNo.
    ''' </summary>
    Friend Function Select_Customer(ByRef dsData As DataSet, ByVal iGroupCode As String) As DataSet
        Try
            SQL = " SELECT tm.SeqNo, tm.CustNo, c.CustName, c.Addr1, tm.GroupCode FROM TripGroupMember tm INNER JOIN Customer c ON tm.CustNo = c.CustNo WHERE tm.GroupCode = " & CSQ(iGroupCode) & " ORDER BY tm.SeqNo,tm.CustNo"
            Fill_DataSet(dsData, "Customer")
        Catch ex As Exception
            MessageBox.Show("Could not read TripGroupMember data!" & vbCrLf & ex.Message, "Select_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Runs the same count as Get_Count_TripGroupMember but reduces it to True when at least one
    ''' member exists. An error shows a dialog and gives False.
    ''' </summary>
    Friend Function Has_Customer(ByVal iGroupCode As String) As Boolean
        Try
            SQL = " SELECT COUNT(CustNo) FROM TripGroupMember WHERE GroupCode = " & CSQ(iGroupCode)
            RecordAffect = Execute_Scalar_Integer(False)

            If (RecordAffect > 0) Then rResult = True Else rResult = False
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not read TripGroupMember data!" & vbCrLf & ex.Message, "Has_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Counts membership rows for the group. An error gives 0 silently.
    ''' </summary>
    Friend Function Get_Count_TripGroupMember(ByVal iGroupCode As String) As Integer
        Try
            SQL = " SELECT COUNT(CustNo) FROM TripGroupMember WHERE GroupCode = " & CSQ(iGroupCode)
            RecordAffect = Execute_Scalar_Integer(False)
        Catch ex As Exception
            RecordAffect = 0
        End Try
        Return RecordAffect
    End Function

    ''' <summary>
    ''' Counts rows in the Customer table whose own GroupCode matches, not membership rows.
    ''' </summary>
    Friend Function Get_Count_Customer(ByVal iGroupCode As String) As Integer
        Try
            SQL = " SELECT COUNT(CustNo) FROM Customer WHERE GroupCode = " & CSQ(iGroupCode)
            RecordAffect = Execute_Scalar_Integer(False)
        Catch ex As Exception
            RecordAffect = 0
        End Try
        Return RecordAffect
    End Function

    ''' <summary>
    ''' Gives the next sequence number as MAX(SeqNo) + 1. For a group with SeqNo 1, 2 and 5 it
    ''' returns 6. If the query throws, RecordAffect is 0 and the result is 1.
    ''' </summary>
    Friend Function Get_Max_Member(ByVal iGroupCode As String) As Integer
        Try
            SQL = " SELECT MAX(SeqNo) FROM TripGroupMember WHERE GroupCode = " & CSQ(iGroupCode)
            RecordAffect = Execute_Scalar_Integer(False)
        Catch ex As Exception
            RecordAffect = 0
        End Try
        Return RecordAffect + 1
    End Function

    ''' <summary>
    ''' Chooses UPDATE or INSERT from IsRecord, like Save_TripGroupMember, but writes neither
    ''' last_modified nor a log. Errors go to ERR.
    ''' </summary>
    Friend Function Save_TripGroupMember_Import(ByVal record As TripGroupMemberType) As Boolean
        Try
            If (record.IsRecord) Then
                SQL = " UPDATE TripGroupMember SET SeqNo = " & record.SeqNo & " WHERE GroupCode = " & CSQ(record.GroupCode) & " " & _
                    "AND CustNo = " & CSQ(record.CustNo)
            Else
                SQL = " INSERT INTO TripGroupMember(GroupCode,CustNo,SeqNo) VALUES(" & CSQ(record.GroupCode) & "," & _
                    CSQ(record.CustNo) & "," & record.SeqNo & ")"
            End If

            RecordAffect = Execute_NonQuery(False)
            If (RecordAffect >= 1) Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Upserts by IsRecord, and the caller must set that flag correctly. An INSERT for an existing
    ''' pair or an UPDATE for a missing one yields False or an error dialog. The log counter slot
    ''' follows the same flag.
    ''' </summary>
    Friend Function Save_TripGroupMember(ByVal record As TripGroupMemberType) As Boolean
        Try
            If (record.IsRecord) Then
                SQL = " UPDATE TripGroupMember SET SeqNo = " & record.SeqNo & " WHERE GroupCode = " & CSQ(record.GroupCode) & " " & _
                    "AND CustNo = " & CSQ(record.CustNo)
            Else
                SQL = " INSERT INTO TripGroupMember(GroupCode,CustNo,SeqNo) VALUES(" & CSQ(record.GroupCode) & "," & CSQ(record.CustNo) & "," & record.SeqNo & ")"
            End If

            RecordAffect = Execute_NonQuery(False)
            If (RecordAffect >= 1) Then
                rResult = True
                If record.IsRecord Then
                    Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If

            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not add new record to TripGroupMember!" & vbCrLf & ex.Message, "Save_TripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' A True result means the query ran, not that the row exists; existence is reported in
    ''' rTripMember.IsRecord. Both branches copy the requested keys into the record, so the record
    ''' can go straight to Save_TripGroupMember to update or insert.
    ''' </summary>
    Friend Function Get_TripGroupMember(ByRef rTripMember As TripGroupMemberType, ByVal iGroupCode As String, ByVal iCustNo As String) As Boolean
        Try
            SQL = " SELECT GroupCode,CustNo,SeqNo FROM TripGroupMember WHERE GroupCode = " & CSQ(iGroupCode) & " AND CustNo = " & CSQ(iCustNo)
            Execute_Reader()
            ' Only the "ODBC" connection type is read. For any other type, rTripMember is left as
            ' passed in and the method still returns True.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rTripMember.IsRecord = True
                        rTripMember.GroupCode = iGroupCode
                        rTripMember.CustNo = iCustNo
                        rTripMember.SeqNo = CV.Integer(Odbc_Dr.Item("SeqNo"))
                    Else
                        rTripMember.IsRecord = False
                        rTripMember.GroupCode = iGroupCode
                        rTripMember.CustNo = iCustNo
                        ' A missing row gets SeqNo 0, so callers wanting a real position for a new
                        ' member can take it from Get_Max_Member.
                        rTripMember.SeqNo = 0
                    End If
                    Odbc_Dr.Close()
            End Select
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Get_TripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

End Class
