' Two data-access classes, Range and Reason, each inherit Database and build SQL text for their
' tables. Each method writes its statement through a private bSQL property into the inherited
' sSqlCmdText and then calls an inherited executor such as Execute_NonQuery, Fill_DataSet or
' Execute_Scalar_Integer. Those executors take no SQL argument, so bSQL must be assigned just
' before each call. Successful interactive writes are passed to Save_Log, with a 1 in a different
' flag position for insert, update or delete. Failures mostly show a message box and return False,
' 0, an empty string or Nothing, while the Reason import methods store the message in ERR.
Imports System.Math
Imports System.Data.Odbc
''' <summary>
''' Range rows are keyed by RangeCode plus RangeSeq, and each row carries a numeric band from
''' RangeStart to RangeEnd.
''' </summary>
Public Class Range
    Inherits Database
    ''' <summary>
    ''' Shared by every method in this class: whatever is assigned here becomes the command text the
    ''' inherited executors run next.
    ''' </summary>
    Private Property bSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Declaration"

    ''' <summary>
    ''' One Range row. IsRecord is carried in the structure, but Save_RangeSet does not read it and
    ''' always inserts.
    ''' </summary>
    Public Structure RangeRecord
        Friend IsRecord As Boolean
        Friend RangeCode As String
        Friend RangeName As String
        Friend RangeSeq As Integer
        Friend RangeStart As Double
        Friend RangeEnd As Double
    End Structure

#End Region

    ''' <summary>
    ''' Inserts one range row and returns True only when the driver reports at least one affected
    ''' row; it never updates an existing row.
    ''' </summary>
    Friend Function Save_RangeSet(ByVal rRange As RangeRecord) As Boolean
        Try
            ' Range is a reserved word in MySQL, so the table name is quoted with backticks for
            ' that driver; other drivers get the bare name.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL = "INSERT INTO `Range`"
                Case Else
                    bSQL = "INSERT INTO Range"
            End Select
            ' Start and end are formatted with the invariant culture so the decimal separator is
            ' always a dot. For example, 12.5 stays "12.5" rather than "12,5", which would split
            ' into two SQL values. Text fields go through CSQ, and the sequence is concatenated as
            ' a plain integer.
            bSQL &= " (RangeCode,RangeSeq,RangeStart,RangeEnd,RangeName)" & _
                    " VALUES( " & _
                      CSQ(rRange.RangeCode) & "," & _
                      rRange.RangeSeq & "," & _
                      rRange.RangeStart.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                      rRange.RangeEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                      CSQ(rRange.RangeName) & _
                      ")"

            ' The row count is stored in the inherited recordAffect field, which other methods in
            ' this class also overwrite.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_RangeSet = True
                ' The audit log receives the exact SQL text just run, with the insert flag set.
                Call Save_Log(CurrentTask, "", bSQL, 0, 1, 0, 0, 0)
            Else
                Save_RangeSet = False
            End If
        Catch ex As Exception
            ' Any exception, including a duplicate key from the database, lands here, shows a
            ' message and returns False.
            Save_RangeSet = False
            MessageBox.Show(ex.Message, "Save_RangeSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes every sequence row under the given RangeCode in one statement. It returns False when
    ''' no row matched.
    ''' </summary>
    Friend Function Delete_RangeSet(ByVal iRangeCode As String) As Boolean
        Try
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL = "DELETE FROM `Range`" & _
                            " WHERE RangeCode = " & CSQ(iRangeCode)
                Case Else
                    bSQL = "DELETE FROM Range" & _
                            " WHERE RangeCode = " & CSQ(iRangeCode)
            End Select

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_RangeSet = True
                Call Save_Log(CurrentTask, "", bSQL, 0, 1, 0, 0, 0)
            Else
                Delete_RangeSet = False
            End If
        Catch ex As Exception
            Delete_RangeSet = False
            MessageBox.Show(ex.Message, "Save_RangeSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads all range rows into the "Range" table of the caller's DataSet, sorted by code and then
    ''' sequence. The same DataSet object is also returned, so either the ByRef argument or the
    ''' return value can be used.
    ''' </summary>
    Friend Function Select_Range(ByRef dsData As DataSet) As DataSet
        Try
            bSQL = " SELECT RangeCode,RangeSeq,RangeStart,RangeEnd,RangeName"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL &= " FROM `Range`"
                Case Else
                    bSQL &= " FROM Range"
            End Select
            bSQL &= " ORDER BY RangeCode,RangeSeq"
            ' If the read fails, the message is shown and dsData is returned as it was passed in,
            ' possibly without a "Range" table.
            Fill_DataSet(dsData, "Range")
        Catch ex As Exception
            MessageBox.Show("Could not read Range data!" & vbNewLine & ex.Message, "Select_Range", _
                     MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads the rows for one RangeCode only, ordered by sequence, into the caller's DataSet.
    ''' </summary>
    Friend Function Select_Range(ByRef dsData As DataSet, ByVal iRangeCode As String) As DataSet
        Try
            bSQL = " SELECT RangeCode,RangeSeq,RangeStart,RangeEnd,RangeName"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL &= " FROM `Range`"
                Case Else
                    bSQL &= " FROM Range"
            End Select
            bSQL &= " WHERE RangeCode = " & _
                       CSQ(iRangeCode)
            bSQL &= " ORDER BY RangeCode,RangeSeq"
            Fill_DataSet(dsData, "Range")
        Catch ex As Exception
            MessageBox.Show("Could not read Range data!" & vbNewLine & ex.Message, "Select_Range", _
                     MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns the next free sequence number for a code, found as MAX(RangeSeq) + 1. For example,
    ''' stored sequences 1, 2 and 3 give 4.
    ''' </summary>
    Friend Function Get_MaxSeq(ByVal iRangeCode As String) As Integer
        Dim rtnValue As Integer = 0

        Try
            bSQL = " SELECT MAX(RangeSeq) "
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL &= " FROM `Range`"
                Case Else
                    bSQL &= " FROM Range"
            End Select
            bSQL &= " WHERE RangeCode = " & CSQ(iRangeCode)
            ' How a NULL MAX for a code with no rows converts is up to Execute_Scalar_Integer.
            rtnValue = Execute_Scalar_Integer(False)
        Catch ex As Exception
            ' On any failure the count is treated as 0, so the method still returns 1 as the first
            ' sequence.
            rtnValue = 0
        End Try
        Return rtnValue + 1
    End Function

    ''' <summary>
    ''' Returns the name stored for a code, or an empty string on error. DISTINCT collapses repeated
    ''' names across the code's sequence rows; if the rows hold different names, only the first
    ''' value the scalar call reads comes back.
    ''' </summary>
    Friend Function Get_RangeName(ByVal iRangeCode As String) As String
        Dim rtnValue As String = ""

        Try
            bSQL = " SELECT DISTINCT(RangeName) "
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL &= " FROM `Range`"
                Case Else
                    bSQL &= " FROM Range"
            End Select
            bSQL &= " WHERE RangeCode = " & CSQ(iRangeCode)
            rtnValue = Execute_Scalar_String()
        Catch ex As Exception
            rtnValue = ""
        End Try
        Return rtnValue
    End Function

    ''' <summary>
    ''' True when the Range table holds at least one row of any code; any error also yields False.
    ''' </summary>
    Friend Function Exists_Range() As Boolean
        Try
            bSQL = " SELECT COUNT(RangeCode)"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL &= " FROM `Range`"
                Case Else
                    bSQL &= " FROM Range"
            End Select
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Exists_Range = True
            Else
                Exists_Range = False
            End If
        Catch ex As Exception
            Exists_Range = False
        End Try
    End Function

    ''' <summary>
    ''' Checks whether a value falls inside any band of the given code. SQL BETWEEN is inclusive at
    ''' both ends, so with a band of 10 to 20, both 10 and 20 count as inside.
    ''' </summary>
    Friend Function Exists_Range(ByVal iRangeCode As String, ByVal iRange As Double) As Boolean
        Try
            bSQL = " SELECT COUNT(RangeSeq)"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL &= " FROM `Range`"
                Case Else
                    bSQL &= " FROM Range"
            End Select
            ' The value is written as a literal on the left of BETWEEN, formatted with the
            ' invariant culture for the same decimal-separator reason as in Save_RangeSet.
            bSQL &= " WHERE RangeCode = " & CSQ(iRangeCode) & " AND " & _
                    iRange.ToString(System.Globalization.CultureInfo.InvariantCulture) & " BETWEEN RangeStart AND RangeEnd"
            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                Exists_Range = True
            Else
                Exists_Range = False
            End If
        Catch ex As Exception
            Exists_Range = False
        End Try
    End Function

    ''' <summary>
    ''' Returns a new DataSet holding the rows whose RangeSeq equals iSeq across all codes; the
    ''' dsRange argument is not used in the query. It returns Nothing after showing a message if the
    ''' read fails.
    ''' </summary>
    Friend Function Get_ChekNotLower(ByVal dsRange As DataSet, ByVal iSeq As Short) As DataSet
        Try
            bSQL = " SELECT RangeSeq , RangeStart, RangeEnd "
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    bSQL &= " FROM `Range`"
                Case Else
                    bSQL &= " FROM Range"
            End Select
            ' The Short is widened to Integer before concatenation, so the literal is a plain
            ' whole number.
            bSQL &= " WHERE RangeSeq = " & CInt(iSeq)
            Dim ds As New DataSet
            Call Fill_DataSet(ds, "Range")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" & vbNewLine & _
                            ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

End Class

''' <summary>
''' Reason rows are keyed by ReasonType plus ReasonCode. Some methods here match on both keys, while
''' others match or write by ReasonCode alone.
''' </summary>
Public Class Reason
    Inherits Database
    Private Property bSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the last exception message from the import methods, which report errors here instead
    ''' of showing a dialog.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Returns how many rows match the type and code pair, so 0 means absent. On an exception the
    ''' function result is never assigned and 0 is returned after the message.
    ''' </summary>
    Public Function IsExist(ByVal xReasonType As String, ByVal xReasonCode As String) As Short


        Try
            bSQL = "select count(*) from Reason where ReasonType =" & CSQ(xReasonType) & " and ReasonCode =" & CSQ(xReasonCode)
            IsExist = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' One Reason row. IsRecord tells Save_Reason whether to update an existing row or insert a new
    ''' one.
    ''' </summary>
    Public Structure Reason_Record
        Friend IsRecord As Boolean
        Friend ReasonType As String
        Friend ReasonCode As String
        Friend ReasonDesc As String
    End Structure

    ''' <summary>
    ''' Writes one reason with UPDATE or INSERT, chosen by IsRecord. Calling Get_Reason first sets
    ''' that flag from the database.
    ''' </summary>
    Friend Function Save_Reason(ByVal Reason_Rec As Reason_Record) As Boolean
        Try
            ' An update changes only the description; the type and code are the match keys and
            ' cannot be changed through this path.
            If Reason_Rec.IsRecord = True Then
                bSQL = " UPDATE Reason" & _
                       " SET" & _
                       " ReasonDesc = " & CSQ(Reason_Rec.ReasonDesc) & _
                       " WHERE ReasonType = " & CSQ(Reason_Rec.ReasonType) & _
                       " AND ReasonCode = " & CSQ(Reason_Rec.ReasonCode)
            Else
                bSQL = " INSERT INTO Reason(ReasonType,ReasonCode,ReasonDesc)" & _
                       " VALUES( " & _
                       "" & CSQ(Reason_Rec.ReasonType) & "," & _
                       "" & CSQ(Reason_Rec.ReasonCode) & "," & _
                       "" & CSQ(Reason_Rec.ReasonDesc) & _
                       ")"
            End If
            recordAffect = Execute_NonQuery(False)
            ' Success requires at least one affected row. An UPDATE that matches nothing therefore
            ' returns False, even though no error occurred.
            If recordAffect >= 1 Then
                Save_Reason = True
                ' The log flag mirrors the branch taken above: position three marks an update,
                ' position two marks an insert.
                If Reason_Rec.IsRecord = True Then
                    Call Save_Log(CurrentTask, "", bSQL, 0, 0, 1, 0, 0)
                Else
                    Call Save_Log(CurrentTask, "", bSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_Reason = False
            End If
        Catch ex As Exception
            Save_Reason = False
            MessageBox.Show(ex.Message, "Save_Reason", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes by the full type and code key and logs with the delete flag in position four.
    ''' </summary>
    Friend Function Delete_Reason(ByVal xReasonType As String, ByVal xReasonCode As String) As Boolean
        Try
            bSQL = "DELETE FROM Reason" & _
                      " WHERE ReasonType = " & CSQ(xReasonType) & _
                      " AND ReasonCode = " & CSQ(xReasonCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                Delete_Reason = True
                Call Save_Log(CurrentTask, "", bSQL, 0, 0, 0, 1, 0)
            Else
                Delete_Reason = False
            End If
        Catch ex As Exception
            Delete_Reason = False
            MessageBox.Show(ex.Message, "Delete_Reason", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills the ByRef record from the first matching row, or resets it to the requested keys with
    ''' an empty description and IsRecord False. The Boolean result only reports whether the query
    ''' ran without error, not whether a row was found.
    ''' </summary>
    Friend Function Get_Reason(ByRef Reason_Rec As Reason_Record, ByVal xReasonType As String, ByVal xReasonCode As String) As Boolean
        Try
            bSQL = " SELECT ReasonType,ReasonCode,ReasonDesc" & _
                   " FROM Reason" & _
                   " WHERE ReasonType = " & CSQ(xReasonType) & _
                   " AND ReasonCode = " & CSQ(xReasonCode)
            Execute_Reader()
            ' Only the "ODBC" connection type, compared case-insensitively, reads the row. For any
            ' other type the record is left untouched, yet True is still returned.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Read advances to the first row. A second row with the same keys would be
                    ' ignored.
                    If Odbc_Dr.Read Then
                        Reason_Rec.IsRecord = True
                        Reason_Rec.ReasonType = CV.String(Odbc_Dr("ReasonType"))
                        Reason_Rec.ReasonCode = CV.String(Odbc_Dr("ReasonCode"))
                        Reason_Rec.ReasonDesc = CV.String(Odbc_Dr("ReasonDesc"))
                    Else
                        ' The requested keys are copied in so that a following Save_Reason inserts
                        ' under them.
                        Reason_Rec.IsRecord = False
                        Reason_Rec.ReasonType = xReasonType
                        Reason_Rec.ReasonCode = xReasonCode
                        Reason_Rec.ReasonDesc = ""
                    End If
                    ' The reader is closed only after a successful read path; an exception before
                    ' this line skips it.
                    Odbc_Dr.Close()
            End Select
            Get_Reason = True
        Catch ex As Exception
            Get_Reason = False
            MessageBox.Show(ex.Message, "Get_Reason", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads the code and description of every reason of one type into the "Reason" table of the
    ''' caller's DataSet, sorted by code.
    ''' </summary>
    Friend Function Select_Reason_ListView(ByRef dsData As DataSet, ByVal xReasonType As String) As Boolean
        Try
            bSQL = "SELECT ReasonCode,ReasonDesc" & _
                    " FROM Reason" & _
                    " WHERE ReasonType = " & CSQ(xReasonType) & _
                    " ORDER BY ReasonType,ReasonCode"
            Fill_DataSet(dsData, "Reason")
            Select_Reason_ListView = True
        Catch ex As Exception
            Select_Reason_ListView = False
            MessageBox.Show(ex.Message, "Select_Reason_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same as the overload above but narrowed to one type and code, and ReasonType is included in
    ''' the columns.
    ''' </summary>
    Friend Function Select_Reason_ListView(ByRef dsData As DataSet, ByVal xReasonType As String, ByVal xReasonCode As String) As Boolean
        Try
            bSQL = "SELECT ReasonType,ReasonCode,ReasonDesc" & _
                    " FROM Reason" & _
                    " WHERE ReasonType = " & CSQ(xReasonType) & _
                    " AND ReasonCode = " & CSQ(xReasonCode) & _
                    " ORDER BY ReasonType,ReasonCode"
            Fill_DataSet(dsData, "Reason")
            Select_Reason_ListView = True
        Catch ex As Exception
            Select_Reason_ListView = False
            MessageBox.Show(ex.Message, "Select_Reason_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Inserts only code and description, leaving ReasonType to whatever the database supplies. It
    ''' returns the affected row count as a Short, or 0 after an error.
    ''' </summary>
    Public Function AddReason(ByVal record As Reason_Record) As Short
        Try
            bSQL = "INSERT INTO Reason(ReasonCode, ReasonDesc)"
            bSQL &= " VALUES("
            bSQL &= CSQ(record.ReasonCode)
            bSQL &= ", " & CSQ(record.ReasonDesc)
            bSQL &= ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", bSQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not add new record to reason!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Matches by code alone, so every row sharing that code under any ReasonType gets the new
    ''' description, and the returned count includes all of them.
    ''' </summary>
    Public Function EditReason(ByVal record As Reason_Record) As Short
        Try
            bSQL = "UPDATE Reason SET"
            bSQL &= " ReasonDesc = " & CSQ(record.ReasonDesc)
            bSQL &= " WHERE ReasonCode = " & CSQ(record.ReasonCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", bSQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to reason!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Like EditReason, deletes by code alone across all reason types and returns the number of
    ''' rows removed, or 0 on error.
    ''' </summary>
    Public Function DeleteReason(ByVal iReasonCode As String) As Short
        Try
            bSQL = "DELETE FROM Reason"
            bSQL &= " WHERE ReasonCode = " & CSQ(iReasonCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", bSQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete record from reason!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Import variant of insert that sets all three columns and reports failure silently through
    ''' ERR instead of a dialog.
    ''' </summary>
    Public Function AddReason_Import(ByVal record As Reason_Record) As Boolean
        Try
            bSQL = "INSERT INTO Reason(ReasonCode, ReasonDesc, ReasonType)"
            bSQL &= " VALUES("
            bSQL &= " " & CSQ(record.ReasonCode)
            bSQL &= ", " & CSQ(record.ReasonDesc)
            bSQL &= ", " & CSQ(record.ReasonType)
            bSQL &= ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                AddReason_Import = True
            Else
                AddReason_Import = False
            End If
        Catch ex As Exception
            ' ERR keeps only the latest failure; a later successful call does not clear it.
            _ERR = ex.Message
            recordAffect = 0
            AddReason_Import = False
        End Try

        ' The value set above is replaced here, and only a row count above 0 gives True. No audit
        ' log is written for imports.
        Return recordAffect > 0
    End Function
    ''' <summary>
    ''' Import update keyed on both code and type, with the same silent error handling and the same
    ''' absence of logging as AddReason_Import.
    ''' </summary>
    Public Function EditReason_Import(ByVal record As Reason_Record) As Boolean
        Try
            bSQL = " UPDATE Reason SET"
            bSQL &= " ReasonDesc = " & CSQ(record.ReasonDesc)
            bSQL &= " WHERE ReasonCode = " & CSQ(record.ReasonCode)
            bSQL &= " AND ReasonType = " & CSQ(record.ReasonType)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                EditReason_Import = True
            Else
                EditReason_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            recordAffect = 0
            EditReason_Import = False
        End Try

        Return recordAffect > 0
    End Function
    ''' <summary>
    ''' Returns a new DataSet with code and description for every reason of every type, unordered,
    ''' or Nothing after a read error.
    ''' </summary>
    Public Function GetReasonAll() As DataSet
        Try
            bSQL = "SELECT ReasonCode, ReasonDesc"
            bSQL &= " FROM Reason"

            Dim ds As New DataSet
            Call Fill_DataSet(ds, "Reason")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read reason data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows for one code across all types in a new DataSet, or Nothing after a read
    ''' error.
    ''' </summary>
    Public Function GetReasonByCode(ByVal iReasonCode As String) As DataSet
        Try
            bSQL = "SELECT ReasonCode, ReasonDesc"
            bSQL &= " FROM Reason"
            bSQL &= " WHERE ReasonCode = " & CSQ(iReasonCode)

            Dim ds As New DataSet
            Call Fill_DataSet(ds, "Reason")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read reason data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the description for a code, or an empty string after an error. When several types
    ''' share the code, the value comes from whichever row the scalar call reads first.
    ''' </summary>
    Public Function GetReasonDesc(ByVal iReasonCode As String) As String
        Dim rtnString As String = ""
        Try
            bSQL = "SELECT ReasonDesc FROM Reason"
            bSQL &= " WHERE ReasonCode = " & CSQ(iReasonCode)
            rtnString = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read reason data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rtnString
    End Function

End Class
