Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System

Imports System.Runtime.InteropServices
Imports System.IO.FileStream
Imports System.IO.StreamReader

''' <summary>
''' Every method stages its SQL in the inherited cmdText field and then calls a parameterless helper
''' (Execute_NonQuery, Execute_Reader, Execute_Scalar_*, Fill_DataSet or Fill_DataTable), keeping
''' row counts in the inherited recordAffect field. Each call overwrites both fields, so after a
''' call they hold whatever that call left behind.
''' </summary>
Public Class Promotion

    Inherits Database

#Region "----- PromHeader -----"

#Region "   Structure"
    ''' <summary>
    ''' Holds one PromHeader row for the add and edit methods. The Dim fields are the base header
    ''' that the _Import variants write. The Friend fields cover budget codes, target and actual
    ''' figures, use-dates and Ordering, which only AddPromHeader writes in full. IsRecord is never
    ''' put into any SQL statement here.
    ''' </summary>
    Public Structure PromHeaderType
        Dim PromType As String 'Length:3 Nchar
        Dim PromNo As String 'Length:15 Nchar
        Dim PromDesc As String 'Length:100 Nvarchar
        ''' <summary>
        ''' Start and end dates are kept as text. Every date filter in this class compares them with
        ''' BETWEEN or &lt;=, so they only order correctly if all values share one sortable layout,
        ''' as the YearMonthDay note implies.
        ''' </summary>
        Dim StartDate As String 'YearMonthDay
        Dim EndDate As String 'YearMonthDay
        ''' <summary>
        ''' Queries across the class treat Alway = 1 as active whatever the dates are. Examples are
        ''' Select_PromHeader, Get_Promotion_Header and Promotion_Expired.
        ''' </summary>
        Dim Alway As Short 'Byte 0-1
        Dim Priority As Short 'Byte 1-3
        Dim Note As String 'Length:50 Nvarchar
        ''' <summary>
        ''' Approved_Promotion only moves this from 0 to 1. The type-only Get_Promotion_Header and
        ''' Get_Promotion_Header_by_CustProm only pick headers where it is 1.
        ''' </summary>
        Friend Approved As Short 'Byte 0-1
        Friend IsRecord As Boolean
        Friend BudgetCode As String '-- BudgetCode --
        Friend AccountCode As String '-- AccountCode --
        Friend SubAccountCode As String '-- SubAccountCode --
        Friend CostCenterCode As String '-- CostCenterCode --
        Friend CreatedDate As String
        ''' <summary>
        ''' TargetQty and TargetAmt are written by both AddPromHeader and EditPromHeader. ActualQty
        ''' and ActualAmt are written on insert only; after that, Update_Actual replaces them.
        ''' </summary>
        Friend TargetQty As Integer '-- Integer --
        Friend TargetAmt As Double '-- Double --
        Friend ActualQty As Integer '-- Integer --
        Friend ActualAmt As Double '-- Double --
        Friend UseAlway As Short 'Byte 0-1
        Friend UseStartDate As String
        Friend UseEndDate As String
        ''' <summary>
        ''' Ordering is set on insert and later changed only by Update_PromHeader_Ordering.
        ''' Get_Max_Ordering yields the next free value for a PromType.
        ''' </summary>
        Friend Ordering As Integer
    End Structure
#End Region

#Region "   Insert"

    '-----------------------------------------------------------------------
    ' Insert
    '-----------------------------------------------------------------------
    Public Function AddPromHeader(ByVal record As PromHeaderType) As Short
        ' Builds a single INSERT whose value list follows the 22-column list one for one, so
        ' adding a column means adding it to both lists at the same position. Strings go through
        ' CSQ and numbers are concatenated as they are. Unlike the item and step adds, this one
        ' writes no Save_Log entry.
        Try
            cmdText = " INSERT INTO PromHeader(PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note, Approved, BudgetCode,AccountCode,SubAccountCode,CostCenterCode, CreatedDate,TargetQty,TargetAmt,ActualQty,ActualAmt, UseAlway,UseStartDate,UseEndDate ,Ordering) VALUES(" _
                    & CSQ(record.PromType) & ", " _
                    & CSQ(record.PromNo) & ", " _
                    & CSQ(record.PromDesc) & ", " _
                    & CSQ(record.StartDate) & ", " _
                    & CSQ(record.EndDate) & ", " _
                    & record.Alway & ", " _
                    & record.Priority & ", " _
                    & CSQ(record.Note) & ", " _
                    & CStr(record.Approved) & ", " _
                    & CSQ(record.BudgetCode) & ", " _
                    & CSQ(record.AccountCode) & ", " _
                    & CSQ(record.SubAccountCode) & ", " _
                    & CSQ(record.CostCenterCode) & ", " _
                    & CSQ(record.CreatedDate) & ", " _
                    & record.TargetQty & ", " _
                    & record.TargetAmt & ", " _
                    & record.ActualQty & ", " _
                    & record.ActualAmt & ", " _
                    & record.UseAlway & ", " _
                    & CSQ(record.UseStartDate) & ", " _
                    & CSQ(record.UseEndDate) & ", " _
                    & record.Ordering _
                    & ")"
            ' Runs the statement just staged in cmdText. The helper takes no argument, so it must
            ' come after the string is complete.
            recordAffect = Execute_NonQuery()

        Catch ex As Exception
            ' On failure the count is forced to 0, so the Short returned to the caller reads as
            ' "nothing inserted".
            recordAffect = 0
            MessageBox.Show("Could not add new record to PromHeader!" & VB.vbCrLf & ex.Message, "AddPromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import variant that writes only the nine base columns. Budget, target, actual, use-date and
    ''' Ordering columns are left to whatever the table supplies. It shows no dialog on failure and
    ''' returns False instead, so a loop calling it is not stopped by message boxes.
    ''' </summary>
    Public Function AddPromHeader_Import(ByVal record As PromHeaderType) As Boolean
        Try
            cmdText = "INSERT INTO PromHeader(PromType, PromNo, PromDesc, StartDate, EndDate, Alway, Priority, Note ,Approved) VALUES(" _
                    & CSQ(record.PromType) & ", " _
                    & CSQ(record.PromNo) & ", " _
                    & CSQ(record.PromDesc) & ", " _
                    & CSQ(record.StartDate) & ", " _
                    & CSQ(record.EndDate) & ", " _
                    & record.Alway & ", " _
                    & record.Priority & ", " _
                    & CSQ(record.Note) & ", " _
                    & CStr(record.Approved) & ")"
            recordAffect = Execute_NonQuery()
            ' A positive count means the row was written. Zero or an exception both report False.
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Update"

    '-----------------------------------------------------------------------
    ' Update
    '-----------------------------------------------------------------------
    Public Function EditPromHeader(ByVal record As PromHeaderType) As Short
        ' Updates every editable column of one header, identified by PromType and PromNo, which
        ' cannot change here. It leaves CreatedDate, ActualQty, ActualAmt and Ordering alone;
        ' those are set by insert, Update_Actual and Update_PromHeader_Ordering. The count is
        ' returned as a Short.
        Try
            cmdText = " UPDATE PromHeader SET PromDesc = " & CSQ(record.PromDesc) _
                    & ", StartDate = " & CSQ(record.StartDate) _
                    & ", EndDate = " & CSQ(record.EndDate) _
                    & ", Alway = " & record.Alway _
                    & ", Priority = " & record.Priority _
                    & ", Note = " & CSQ(record.Note) _
                    & ", Approved = " & CStr(record.Approved) _
                    & ", BudgetCode = " & CSQ(record.BudgetCode) _
                    & ", AccountCode = " & CSQ(record.AccountCode) _
                    & ", SubAccountCode = " & CSQ(record.SubAccountCode) _
                    & ", CostCenterCode = " & CSQ(record.CostCenterCode) _
                    & ", TargetQty = " & record.TargetQty _
                    & ", TargetAmt = " & record.TargetAmt _
                    & ", UseAlway = " & record.UseAlway _
                    & ", UseStartDate = " & CSQ(record.UseStartDate) _
                    & ", UseEndDate = " & CSQ(record.UseEndDate) _
                    & " WHERE PromType = " & CSQ(record.PromType) _
                    & " AND PromNo = " & CSQ(record.PromNo)
            recordAffect = Execute_NonQuery()
            ' Logs only when a row actually changed. The edit calls in this class pass the flag
            ' pattern 0,0,1,0,0, while adds set the second flag and deletes the fourth.
            If recordAffect > 0 Then
                ' cmdText still holds the UPDATE at this point, so the logged text is the exact
                ' statement that ran. Any new query staged before this call would be logged
                ' instead.
                Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromHeader!" & VB.vbCrLf & ex.Message, "EditPromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import edit that touches only the seven base columns. Budget, target and use-date columns
    ''' keep their stored values, and failure returns False without a dialog.
    ''' </summary>
    Public Function EditPromHeader_Import(ByVal record As PromHeaderType) As Boolean
        Try
            cmdText = "UPDATE PromHeader SET PromDesc = " & CSQ(record.PromDesc) _
                    & ", StartDate = " & CSQ(record.StartDate) _
                    & ", EndDate = " & CSQ(record.EndDate) _
                    & ", Alway = " & record.Alway _
                    & ", Priority = " & record.Priority _
                    & ", Note = " & CSQ(record.Note) _
                    & ", Approved = " & CStr(record.Approved) _
                    & " WHERE PromType = " & CSQ(record.PromType) _
                    & " AND PromNo = " & CSQ(record.PromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Delete"

    '-----------------------------------------------------------------------
    ' Delete
    '-----------------------------------------------------------------------
    Public Function Delete_PromHeader() As Boolean
        ' Clears the whole PromHeader table, not one promotion.
        Try
            cmdText = "DELETE FROM PromHeader"
            recordAffect = Execute_NonQuery()
            ' The success test is >= 0, so an already empty table, where zero rows are deleted,
            ' still counts as success.
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromHeader!" & VB.vbCrLf & ex.Message, "Delete_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes one header by its two keys. Rows in PromItem and PromStep under the same PromType
    ''' and PromNo are not touched; DeletePromItem and DeletePromStep accept the same two keys.
    ''' </summary>
    Public Function DeletePromHeader(ByVal iPromType As String, ByVal iPromNo As String) As Short
        Try
            cmdText = "DELETE FROM PromHeader" _
                    & " WHERE PromType = " & mFunction.CSQ(iPromType) _
                    & " AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery()
            ' Only an actual removal is logged, using the delete flag position (fourth).
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromHeader!" & VB.vbCrLf & ex.Message, "DeletePromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

#End Region

#Region "   Select"

    '-----------------------------------------------------------------------
    ' Select 
    '-----------------------------------------------------------------------
    Public Function GetPromHeaderByType(ByVal iPromType As String) As DataSet
        ' Returns a DataSet holding one table, "PromHeader", with the base columns plus Approved
        ' for every header of the given type, sorted by PromNo. The DataSet is created before the
        ' Try, so a failed read still returns an empty, non-Nothing DataSet after the message box.
        Dim dsGetPromHeader As New DataSet
        Try
            cmdText = " SELECT PromType, PromNo, PromDesc, StartDate, EndDate, Alway, Priority, Note"
            cmdText = cmdText & " ,Approved"
            cmdText = cmdText & " FROM PromHeader"
            cmdText = cmdText _
                    & " WHERE PromType  = " & mFunction.CSQ(iPromType)
            cmdText = cmdText & " ORDER BY PromNo"
            Fill_DataSet(dsGetPromHeader, "PromHeader")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion header data!" & VB.vbCrLf & ex.Message, "GetPromHeaderByType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsGetPromHeader)
    End Function

    ''' <summary>
    ''' Reads every stored column of one header into a DataSet table named "PromHeader". It is the
    ''' widest header select here and includes Ordering, which Get_PromHeader does not read.
    ''' </summary>
    Public Function GetPromHeaderByTypeByPromNo(ByVal iPromType As String, ByVal iPromNo As String) As DataSet
        Dim dsGetPromHeader As New DataSet
        Try
            cmdText = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note"
            cmdText = cmdText & " ,Approved"
            cmdText = cmdText & " ,CreatedDate"
            cmdText = cmdText & " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode"
            cmdText = cmdText & " ,TargetQty,TargetAmt,ActualQty,ActualAmt"
            cmdText = cmdText & " ,UseAlway,UseStartDate,UseEndDate,Ordering"
            cmdText = cmdText & " FROM PromHeader"
            ' Both sides are trimmed so padded fixed-width keys still match. For example, an
            ' argument "AB " trims to "AB", and a stored "AB " passes through RTRIM to "AB". A
            ' Nothing argument makes .Trim throw, which lands in the catch and returns an empty
            ' DataSet.
            cmdText = cmdText _
                    & " WHERE RTRIM(PromType)  = " & CSQ(iPromType.Trim)
            cmdText = cmdText _
                    & " AND RTRIM(PromNo) = " & CSQ(iPromNo.Trim)
            Fill_DataSet(dsGetPromHeader, "PromHeader")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion header data!" & VB.vbCrLf & ex.Message, "GetPromHeaderByTypeByPromNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsGetPromHeader)
    End Function

    ''' <summary>
    ''' Returns the description of one header, or "" when the read fails. The variable starts as ""
    ''' and is only replaced by the scalar result.
    ''' </summary>
    Public Function GetPromDesc(ByVal iPromType As String, ByVal iPromNo As String) As String
        Dim strPromDesc As String = ""
        Try
            cmdText = "SELECT PromDesc" _
                    & " FROM PromHeader" _
                    & " WHERE PromType = " & mFunction.CSQ(iPromType) _
                    & " AND PromNo = " & CSQ(iPromNo)
            strPromDesc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read promotion group data!" & VB.vbCrLf & ex.Message, "GetPromDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (strPromDesc)
    End Function

    ''' <summary>
    ''' Same lookup as GetPromHeaderByTypeByPromNo, but it returns a DataTable named "PromHeader"
    ''' with only the eight base columns and does no trimming.
    ''' </summary>
    Public Function GetPromHeader(ByVal iPromType As String, ByVal iPromNo As String) As DataTable
        Dim dtPromHeader As New DataTable("PromHeader")
        Try
            cmdText = "SELECT PromType, PromNo, PromDesc, StartDate, EndDate, Alway, Priority, Note"
            cmdText = cmdText & " FROM PromHeader"
            cmdText = cmdText _
                    & " WHERE PromType  = " & CSQ(iPromType)
            cmdText = cmdText _
                    & " AND PromNo = " & CSQ(iPromNo)
            Fill_DataTable(dtPromHeader, "PromHeader")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion header data!" & VB.vbCrLf & ex.Message, "GetPromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dtPromHeader)
    End Function

    ''' <summary>
    ''' Loads one header into a PromotionHeader passed ByRef. The Boolean result only says whether
    ''' the read ran without an exception. Whether the row exists is reported through
    ''' rPromHeader.IsRecord, so callers must check both.
    ''' </summary>
    Friend Function Get_PromHeader(ByRef rPromHeader As PromotionHeader, ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note" & _
                    " ,Approved" & _
                    " ,CreatedDate" & _
                    " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                    " ,TargetQty,TargetAmt,ActualQty,ActualAmt" & _
                    " ,UseAlway,UseStartDate,UseEndDate" & _
                    " FROM PromHeader" & _
                    " WHERE PromType  = " & CSQ(iPromType) & _
                    " AND PromNo = " & CSQ(iPromNo)
            ' Execute_Reader leaves its open reader in the shared Odbc_Dr field, which the
            ' following lines read by column name.
            Execute_Reader()

            ' Assigning Nothing to a Structure resets every field to its default. A miss therefore
            ' cannot carry over values from an earlier lookup. The Get_Promotion_Header overloads
            ' skip this reset.
            rPromHeader = Nothing
            ' Only the first row is read. PromType and PromNo together pick the header, so at most
            ' one row is expected.
            If Odbc_Dr.Read Then
                rPromHeader.IsRecord = True
                ' The keys are copied from the arguments rather than from the row, so the caller
                ' gets back exactly the strings it passed in, padding included.
                rPromHeader.PromType = iPromType
                rPromHeader.PromNo = iPromNo
                rPromHeader.PromDesc = CV.String(Odbc_Dr.Item("PromDesc"))
                rPromHeader.StartDate = CV.String(Odbc_Dr.Item("StartDate"))
                rPromHeader.EndDate = CV.String(Odbc_Dr.Item("EndDate"))
                rPromHeader.Alway = CV.Bit(Odbc_Dr.Item("Alway"))
                rPromHeader.Priority = CV.Short(Odbc_Dr.Item("Priority"))
                rPromHeader.Note = CV.String(Odbc_Dr.Item("Note"))
                rPromHeader.Approved = CV.Bit(Odbc_Dr.Item("Approved"))
                rPromHeader.CreatedDate = CV.String(Odbc_Dr.Item("CreatedDate"))
                ' Budget codes go into the nested BudgetData. Its own IsRecord, PromType and
                ' PromNo are not set here and stay at their reset defaults.
                rPromHeader.Budget.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                rPromHeader.Budget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                rPromHeader.Budget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                rPromHeader.Budget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                rPromHeader.TargetQty = CV.Integer(Odbc_Dr.Item("TargetQty"))
                rPromHeader.TargetAmt = CV.Single(Odbc_Dr.Item("TargetAmt"))
                rPromHeader.ActualQty = CV.Integer(Odbc_Dr.Item("ActualQty"))
                rPromHeader.ActualAmt = CV.Single(Odbc_Dr.Item("ActualAmt"))
                rPromHeader.UseAlway = CV.Bit(Odbc_Dr.Item("UseAlway"))
                rPromHeader.UseStartDate = CV.String(Odbc_Dr.Item("UseStartDate"))
                rPromHeader.UseEndDate = CV.String(Odbc_Dr.Item("UseEndDate"))
            Else
                ' On a miss only IsRecord and the two keys are filled. Everything else keeps the
                ' defaults from the reset above.
                rPromHeader.IsRecord = False
                rPromHeader.PromType = iPromType
                rPromHeader.PromNo = iPromNo
            End If
            ' The reader is closed on both the found and the missing path before True is returned.
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#End Region

#Region "----- PromItem -----"

#Region "   Structure"
    ''' <summary>
    ''' One row per promoted code under a header. BreakBy picks how Get_PromotionStep and its
    ''' siblings filter steps: "Q" by quantity, "A" by amount, "B" with no threshold. DiscFor and
    ''' PerPC are stored and read back here but not interpreted in this class.
    ''' </summary>
    Public Structure PromItemType
        Dim PromType As String 'Length:3 Nchar
        Dim PromNo As String 'Length:15 Nchar
        Dim PromCode As String 'Length:15 Nchar
        ''' <summary>
        ''' BreakBy and DiscFor are single Char values. The SQL builders turn them into
        ''' one-character strings with CStr before CSQ.
        ''' </summary>
        Dim BreakBy As Char 'Nchar
        Dim DiscFor As Char 'Nchar
        Dim PerPC As Short 'Byte 0-1
    End Structure
#End Region

#Region "   Insert"

    '-----------------------------------------------------------------------
    ' Insert
    '-----------------------------------------------------------------------
    Public Function AddPromItem(ByVal record As PromItemType) As Short
        ' Inserts one PromItem row and, when a row was added, logs it with the add flag in the
        ' second position. The count is returned as a Short, and a failure shows a message.
        Try
            cmdText = "INSERT INTO PromItem(PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC)"
            cmdText = cmdText & " VALUES("
            cmdText = cmdText & CSQ(record.PromType)
            cmdText = cmdText & ", " & CSQ(record.PromNo)
            cmdText = cmdText & ", " & CSQ(record.PromCode)
            cmdText = cmdText & ", " & CSQ(CStr(record.BreakBy))
            cmdText = cmdText & ", " & CSQ(CStr(record.DiscFor))
            cmdText = cmdText & ", " & record.PerPC
            cmdText = cmdText & ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromItem!" & VB.vbCrLf & ex.Message, "AddPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Same INSERT as AddPromItem but with no log entry and no dialog. It reports only success or
    ''' failure.
    ''' </summary>
    Public Function AddPromItem_Import(ByVal record As PromItemType) As Boolean
        Try
            cmdText = "INSERT INTO PromItem(PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC)"
            cmdText = cmdText & " VALUES("
            cmdText = cmdText & CSQ(record.PromType)
            cmdText = cmdText & ", " & CSQ(record.PromNo)
            cmdText = cmdText & ", " & CSQ(record.PromCode)
            cmdText = cmdText & ", " & CSQ(CStr(record.BreakBy))
            cmdText = cmdText & ", " & CSQ(CStr(record.DiscFor))
            cmdText = cmdText & ", " & record.PerPC
            cmdText = cmdText & ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Update"

    '-----------------------------------------------------------------------
    ' Update
    '-----------------------------------------------------------------------
    Public Function EditPromItem(ByVal record As PromItemType) As Short
        ' Changes BreakBy, DiscFor and PerPC for one code. PromType, PromNo and PromCode form the
        ' WHERE key and cannot change here. Unlike EditPromHeader, this edit writes no log entry.
        Try
            cmdText = "UPDATE PromItem SET"
            cmdText = cmdText & " BreakBy = " & CSQ(CStr(record.BreakBy))
            cmdText = cmdText & " , DiscFor = " & CSQ(CStr(record.DiscFor))
            cmdText = cmdText & " , PerPC = " & record.PerPC
            cmdText = cmdText & " WHERE PromType = " & CSQ(record.PromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(record.PromNo)
            cmdText = cmdText & " AND PromCode = " & CSQ(record.PromCode)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromItem!" & VB.vbCrLf & ex.Message, "EditPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import counterpart of EditPromItem. False covers both "no matching row" and any exception.
    ''' </summary>
    Public Function EditPromItem_Import(ByVal record As PromItemType) As Boolean
        Try
            cmdText = "UPDATE PromItem SET"
            cmdText = cmdText & " BreakBy = " & CSQ(CStr(record.BreakBy))
            cmdText = cmdText & " , DiscFor = " & CSQ(CStr(record.DiscFor))
            cmdText = cmdText & " , PerPC = " & record.PerPC
            cmdText = cmdText & " WHERE PromType = " & CSQ(record.PromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(record.PromNo)
            cmdText = cmdText & " AND PromCode = " & CSQ(record.PromCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Delete"

    '-----------------------------------------------------------------------
    ' Delete
    '-----------------------------------------------------------------------
    Public Function Delete_PromItem() As Boolean
        ' Empties the entire PromItem table. A zero-row result still counts as success because of
        ' the >= 0 test.
        Try
            cmdText = "DELETE FROM PromItem"
            recordAffect = Execute_NonQuery()
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromItem!" & VB.vbCrLf & ex.Message, "Delete_PromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes every code under one header, leaving other headers alone. This two-key form writes
    ''' no log entry, unlike the three-key overload below.
    ''' </summary>
    Public Function DeletePromItem(ByVal iPromType As String, ByVal iPromNo As String) As Short
        Try
            cmdText = "DELETE FROM PromItem"
            cmdText = cmdText & " WHERE PromType = " & CSQ(iPromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromItem!" & VB.vbCrLf & ex.Message, "DeletePromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Removes a single code under a header and logs the removal with the delete flag when a row
    ''' was affected.
    ''' </summary>
    Public Function DeletePromItem(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As Short
        Try
            cmdText = "DELETE FROM PromItem"
            cmdText = cmdText & " WHERE PromType = " & CSQ(iPromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(iPromNo)
            cmdText = cmdText & " AND PromCode = " & CSQ(iPromCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromItem!" & VB.vbCrLf & ex.Message, "DeletePromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

#End Region

#Region "   Select"

    '-----------------------------------------------------------------------
    ' Select
    '-----------------------------------------------------------------------
    Public Function GetPromItemByTypeByPromNo(ByVal iPromType As String, ByVal iPromNo As String) As DataSet
        ' Lists all codes of one header in a DataSet table named "PromItem", sorted by PromCode.
        Dim dsGetPromItem As New DataSet
        Try
            cmdText = " SELECT PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC"
            cmdText = cmdText & " FROM PromItem"
            cmdText = cmdText _
                    & " WHERE PromType  = " & CSQ(iPromType)
            cmdText = cmdText _
                    & " AND PromNo = " & CSQ(iPromNo)
            cmdText = cmdText & " ORDER BY PromCode"
            Fill_DataSet(dsGetPromItem, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "GetPromItemByTypeByPromNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsGetPromItem)
    End Function

    ''' <summary>
    ''' Fetches at most one code's row into a "PromItem" table. There is no ORDER BY because the
    ''' three keys already narrow it to one row.
    ''' </summary>
    Public Function GetPromItemByTypeByPromNoByCode(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As DataSet
        Dim dsGetPromItem As New DataSet
        Try
            cmdText = "SELECT PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC"
            cmdText = cmdText & " FROM PromItem"
            cmdText = cmdText _
                    & " WHERE PromType  = " & CSQ(iPromType)
            cmdText = cmdText _
                    & " AND PromNo = " & CSQ(iPromNo)
            cmdText = cmdText _
                    & " AND PromCode = " & CSQ(iPromCode)
            Fill_DataSet(dsGetPromItem, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "GetPromItemByTypeByPromNoByCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsGetPromItem)
    End Function

    ''' <summary>
    ''' Checks whether a code appears under any promotion number of the given type. PromNo is not in
    ''' the filter. The answer depends only on whether the scalar read returns a non-empty string.
    ''' </summary>
    Public Function IsExistPromItem(ByVal iPromType As String, ByVal iPromCode As String) As Boolean
        Dim strPromCode As String
        Try
            cmdText = "SELECT PromCode"
            cmdText = cmdText & " FROM PromItem"
            cmdText = cmdText _
                     & " WHERE PromType  = " & CSQ(iPromType)
            cmdText = cmdText _
                    & " AND PromCode = " & CSQ(iPromCode)
            strPromCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "IsExistPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' If the read throws, strPromCode is never assigned. In Visual Basic, Nothing = "" is
        ' True, so a failed read reports False.
        If strPromCode = "" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Three-key form that checks one specific promotion number. It follows the same empty-string
    ''' rule as the two-key overload.
    ''' </summary>
    Public Function IsExistPromItem(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As Boolean
        Dim strPromCode As String
        Try
            cmdText = "SELECT PromCode"
            cmdText = cmdText & " FROM PromItem"
            cmdText = cmdText _
                     & " WHERE PromType  = " & CSQ(iPromType)
            cmdText = cmdText _
                    & " AND PromNo = " & CSQ(iPromNo)
            cmdText = cmdText _
                    & " AND PromCode = " & CSQ(iPromCode)
            strPromCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "IsExistPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If strPromCode = "" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same rows and sort order as GetPromItemByTypeByPromNo, but returned as a DataTable named
    ''' "PromItem".
    ''' </summary>
    Public Function GetPromItem(ByVal iPromType As String, ByVal iPromNo As String) As DataTable
        Dim dtPromItem As New DataTable("PromItem")
        Try
            cmdText = "SELECT PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC"
            cmdText = cmdText & " FROM PromItem"
            cmdText = cmdText _
                    & " WHERE PromType  = " & CSQ(iPromType)
            cmdText = cmdText _
                    & " AND PromNo = " & CSQ(iPromNo)
            cmdText = cmdText & " ORDER BY PromCode"
            Fill_DataTable(dtPromItem, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "GetPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dtPromItem)
    End Function

#End Region

#End Region

#Region "----- PromStep -----"

#Region "   Structure"
    ''' <summary>
    ''' One break level of a promoted code. StepDisc is stored in the Step column. Four free-goods
    ''' slots each carry item code, quantity, unit code and unit factor, and GLAccount1 to
    ''' GLAccount4 follow the same numbering.
    ''' </summary>
    Public Structure PromStepType
        Dim PromType As String 'Length:3 Nchar
        Dim PromNo As String 'Length:15 Nchar
        Dim PromCode As String 'Length:15 Nchar
        ''' <summary>
        ''' Written to the Step column on insert and used as part of the WHERE key in EditPromStep.
        ''' An existing step's number therefore cannot be changed through an edit.
        ''' </summary>
        Dim StepDisc As Short 'Byte 0-1
        Dim BreakQty As Integer 'Integer
        Dim BreakUnitCode As String 'Length:15 Nvarchar
        Dim BreakUnitFactor As Integer 'Integer
        Dim BreakAmt As Double 'Double
        Dim DiscPerLevel1 As Single 'Single
        Dim DiscPerLevel2 As Single 'Single
        Dim DiscPerLevel3 As Single 'Single
        Dim DiscBaht As Double 'Double
        Dim FreeItemCode1 As String 'Length:15 Nvarchar
        Dim FreeQty1 As Integer 'Integer
        Dim FreeUnitCode1 As String 'Length:15 Nvarchar
        Dim FreeUnitFactor1 As Integer 'Integer
        Dim FreeItemCode2 As String 'Length:15 Nvarchar
        Dim FreeQty2 As Integer 'Integer
        Dim FreeUnitCode2 As String 'Length:15 Nvarchar
        Dim FreeUnitFactor2 As Integer 'Integer
        Dim FreeItemCode3 As String 'Length:15 Nvarchar
        Dim FreeQty3 As Integer 'Integer
        Dim FreeUnitCode3 As String 'Length:15 Nvarchar
        Dim FreeUnitFactor3 As Integer 'Integer
        Dim FreeItemCode4 As String 'Length:15 Nvarchar
        Dim FreeQty4 As Integer 'Integer
        Dim FreeUnitCode4 As String 'Length:15 Nvarchar
        Dim FreeUnitFactor4 As Integer 'Integer
        Dim Point As Single  'Single
        Dim GLAccount1 As String 'Length:10 Nvarchar
        Dim GLAccount2 As String 'Length:10 Nvarchar
        Dim GLAccount3 As String 'Length:10 Nvarchar
        Dim GLAccount4 As String 'Length:10 Nvarchar
        Dim FreeGroup As Short 'Byte 0-1
    End Structure
#End Region

#Region "   Insert"

    '-----------------------------------------------------------------------
    ' Insert
    '-----------------------------------------------------------------------
    Public Function AddPromStep(ByVal record As PromStepType) As Short
        ' Inserts all 34 PromStep columns. The value list follows the column list exactly, with
        ' StepDisc going to Step. Numeric fields are turned into text with ToString and strings go
        ' through CSQ. A successful insert is logged with the add flag.
        Try
            cmdText = "INSERT INTO PromStep(PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeQty1, FreeUnitCode1, FreeUnitFactor1, FreeItemCode2, FreeQty2, FreeUnitCode2, FreeUnitFactor2, FreeItemCode3, FreeQty3, FreeUnitCode3, FreeUnitFactor3, FreeItemCode4, FreeQty4, FreeUnitCode4, FreeUnitFactor4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4, FreeGroup) VALUES(" _
                    & CSQ(record.PromType) & ", " _
                    & CSQ(record.PromNo) & ", " _
                    & CSQ(record.PromCode) & ", " _
                    & record.StepDisc.ToString & ", " _
                    & record.BreakQty.ToString & ", " _
                    & CSQ(record.BreakUnitCode) & ", " _
                    & record.BreakUnitFactor.ToString & ", " _
                    & record.BreakAmt.ToString & ", " _
                    & record.DiscPerLevel1.ToString & ", " _
                    & record.DiscPerLevel2.ToString & ", " _
                    & record.DiscPerLevel3.ToString & ", " _
                    & record.DiscBaht.ToString & ", " _
                    & CSQ(record.FreeItemCode1) & ", " _
                    & record.FreeQty1.ToString & ", " _
                    & CSQ(record.FreeUnitCode1) & ", " _
                    & record.FreeUnitFactor1.ToString & ", " _
                    & CSQ(record.FreeItemCode2) & ", " _
                    & record.FreeQty2.ToString & ", " _
                    & CSQ(record.FreeUnitCode2) & ", " _
                    & record.FreeUnitFactor2.ToString & ", " _
                    & CSQ(record.FreeItemCode3) & ", " _
                    & record.FreeQty3.ToString & ", " _
                    & CSQ(record.FreeUnitCode3) & ", " _
                    & record.FreeUnitFactor3.ToString & ", " _
                    & CSQ(record.FreeItemCode4) & ", " _
                    & record.FreeQty4.ToString & ", " _
                    & CSQ(record.FreeUnitCode4) & ", " _
                    & record.FreeUnitFactor4.ToString & ", " _
                    & record.Point.ToString & ", " _
                    & CSQ(record.GLAccount1) & ", " _
                    & CSQ(record.GLAccount2) & ", " _
                    & CSQ(record.GLAccount3) & ", " _
                    & CSQ(record.GLAccount4) & ", " _
                    & record.FreeGroup _
                    & ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromStep!" & VB.vbCrLf & ex.Message, "AddPromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import insert that leaves out FreeGroup and writes 33 columns. It writes no log entry and
    ''' shows no dialog, returning False on failure.
    ''' </summary>
    Public Function AddPromStep_Import(ByVal record As PromStepType) As Boolean
        Try
            cmdText = "INSERT INTO PromStep(PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeQty1, FreeUnitCode1, FreeUnitFactor1, FreeItemCode2, FreeQty2, FreeUnitCode2, FreeUnitFactor2, FreeItemCode3, FreeQty3, FreeUnitCode3, FreeUnitFactor3, FreeItemCode4, FreeQty4, FreeUnitCode4, FreeUnitFactor4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4) VALUES(" _
                    & CSQ(record.PromType) & ", " _
                    & CSQ(record.PromNo) & ", " _
                    & CSQ(record.PromCode) & ", " _
                    & record.StepDisc.ToString & ", " _
                    & record.BreakQty.ToString & ", " _
                    & CSQ(record.BreakUnitCode) & ", " _
                    & record.BreakUnitFactor.ToString & ", " _
                    & record.BreakAmt.ToString & ", " _
                    & record.DiscPerLevel1.ToString & ", " _
                    & record.DiscPerLevel2.ToString & ", " _
                    & record.DiscPerLevel3.ToString & ", " _
                    & record.DiscBaht.ToString & ", " _
                    & CSQ(record.FreeItemCode1) & ", " _
                    & record.FreeQty1.ToString & ", " _
                    & CSQ(record.FreeUnitCode1) & ", " _
                    & record.FreeUnitFactor1.ToString & ", " _
                    & CSQ(record.FreeItemCode2) & ", " _
                    & record.FreeQty2.ToString & ", " _
                    & CSQ(record.FreeUnitCode2) & ", " _
                    & record.FreeUnitFactor2.ToString & ", " _
                    & CSQ(record.FreeItemCode3) & ", " _
                    & record.FreeQty3.ToString & ", " _
                    & CSQ(record.FreeUnitCode3) & ", " _
                    & record.FreeUnitFactor3.ToString & ", " _
                    & CSQ(record.FreeItemCode4) & ", " _
                    & record.FreeQty4.ToString & ", " _
                    & CSQ(record.FreeUnitCode4) & ", " _
                    & record.FreeUnitFactor4.ToString & ", " _
                    & record.Point.ToString & ", " _
                    & CSQ(record.GLAccount1) & ", " _
                    & CSQ(record.GLAccount2) & ", " _
                    & CSQ(record.GLAccount3) & ", " _
                    & CSQ(record.GLAccount4) & ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Update"

    '-----------------------------------------------------------------------
    ' Update
    '-----------------------------------------------------------------------
    Public Function EditPromStep(ByVal record As PromStepType) As Short
        ' Updates every non-key column except FreeGroup for one step, identified by PromType,
        ' PromNo, PromCode and Step. Numbers are concatenated straight into the text under Option
        ' Strict Off. No log entry is written.
        Try
            cmdText = "UPDATE PromStep SET" _
                    & " BreakQty = " & record.BreakQty _
                    & ", BreakUnitCode = " & CSQ(record.BreakUnitCode) _
                    & ", BreakUnitFactor = " & record.BreakUnitFactor _
                    & ", BreakAmt = " & record.BreakAmt _
                    & ", DiscPerLevel1 = " & record.DiscPerLevel1 _
                    & ", DiscPerLevel2 = " & record.DiscPerLevel2 _
                    & ", DiscPerLevel3 = " & record.DiscPerLevel3 _
                    & ", DiscBaht = " & record.DiscBaht _
                    & ", FreeItemCode1 = " & CSQ(record.FreeItemCode1) _
                    & ", FreeQty1 = " & record.FreeQty1 _
                    & ", FreeUnitCode1 = " & CSQ(record.FreeUnitCode1) _
                    & ", FreeUnitFactor1 = " & record.FreeUnitFactor1 _
                    & ", FreeItemCode2 = " & CSQ(record.FreeItemCode2) _
                    & ", FreeQty2 = " & record.FreeQty2 _
                    & ", FreeUnitCode2 = " & CSQ(record.FreeUnitCode2) _
                    & ", FreeUnitFactor2 = " & record.FreeUnitFactor2 _
                    & ", FreeItemCode3 = " & CSQ(record.FreeItemCode3) _
                    & ", FreeQty3 = " & record.FreeQty3 _
                    & ", FreeUnitCode3 = " & CSQ(record.FreeUnitCode3) _
                    & ", FreeUnitFactor3 = " & record.FreeUnitFactor3 _
                    & ", FreeItemCode4 = " & CSQ(record.FreeItemCode4) _
                    & ", FreeQty4 = " & record.FreeQty4 _
                    & ", FreeUnitCode4 = " & CSQ(record.FreeUnitCode4) _
                    & ", FreeUnitFactor4 = " & record.FreeUnitFactor4 _
                    & ", Point = " & record.Point.ToString _
                    & ", GLAccount1 = " & CSQ(record.GLAccount1) _
                    & ", GLAccount2 = " & CSQ(record.GLAccount2) _
                    & ", GLAccount3 = " & CSQ(record.GLAccount3) _
                    & ", GLAccount4 = " & CSQ(record.GLAccount4) _
                    & " WHERE PromType = " & CSQ(record.PromType) _
                    & " AND PromNo = " & CSQ(record.PromNo) _
                    & " AND PromCode = " & CSQ(record.PromCode) _
                    & " AND Step = " & record.StepDisc
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromStep!" & VB.vbCrLf & ex.Message, "EditPromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Same UPDATE as EditPromStep, reporting only success or failure. Zero matched rows returns
    ''' False just as an exception does.
    ''' </summary>
    Public Function EditPromStep_Import(ByVal record As PromStepType) As Boolean
        Try
            cmdText = "UPDATE PromStep SET" _
                    & " BreakQty = " & record.BreakQty _
                    & ", BreakUnitCode = " & CSQ(record.BreakUnitCode) _
                    & ", BreakUnitFactor = " & record.BreakUnitFactor _
                    & ", BreakAmt = " & record.BreakAmt _
                    & ", DiscPerLevel1 = " & record.DiscPerLevel1 _
                    & ", DiscPerLevel2 = " & record.DiscPerLevel2 _
                    & ", DiscPerLevel3 = " & record.DiscPerLevel3 _
                    & ", DiscBaht = " & record.DiscBaht _
                    & ", FreeItemCode1 = " & CSQ(record.FreeItemCode1) _
                    & ", FreeQty1 = " & record.FreeQty1 _
                    & ", FreeUnitCode1 = " & CSQ(record.FreeUnitCode1) _
                    & ", FreeUnitFactor1 = " & record.FreeUnitFactor1 _
                    & ", FreeItemCode2 = " & CSQ(record.FreeItemCode2) _
                    & ", FreeQty2 = " & record.FreeQty2 _
                    & ", FreeUnitCode2 = " & CSQ(record.FreeUnitCode2) _
                    & ", FreeUnitFactor2 = " & record.FreeUnitFactor2 _
                    & ", FreeItemCode3 = " & CSQ(record.FreeItemCode3) _
                    & ", FreeQty3 = " & record.FreeQty3 _
                    & ", FreeUnitCode3 = " & CSQ(record.FreeUnitCode3) _
                    & ", FreeUnitFactor3 = " & record.FreeUnitFactor3 _
                    & ", FreeItemCode4 = " & CSQ(record.FreeItemCode4) _
                    & ", FreeQty4 = " & record.FreeQty4 _
                    & ", FreeUnitCode4 = " & CSQ(record.FreeUnitCode4) _
                    & ", FreeUnitFactor4 = " & record.FreeUnitFactor4 _
                    & ", Point = " & record.Point.ToString _
                    & ", GLAccount1 = " & CSQ(record.GLAccount1) _
                    & ", GLAccount2 = " & CSQ(record.GLAccount2) _
                    & ", GLAccount3 = " & CSQ(record.GLAccount3) _
                    & ", GLAccount4 = " & CSQ(record.GLAccount4) _
                    & " WHERE PromType = " & CSQ(record.PromType) _
                    & " AND PromNo = " & CSQ(record.PromNo) _
                    & " AND PromCode = " & CSQ(record.PromCode) _
                    & " AND Step = " & record.StepDisc
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Delete"

    '-----------------------------------------------------------------------
    ' Delete
    '-----------------------------------------------------------------------
    Public Function Delete_PromStep() As Boolean
        ' Empties the entire PromStep table, counting zero deleted rows as success.
        Try
            cmdText = "DELETE FROM PromStep"
            recordAffect = Execute_NonQuery()
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromStep!" & VB.vbCrLf & ex.Message, "Delete_PromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes every step of every code under one header. No log entry is written.
    ''' </summary>
    Public Function DeletePromStep(ByVal iPromType As String, ByVal iPromNo As String) As Short
        Try
            cmdText = "DELETE FROM PromStep"
            cmdText = cmdText & " WHERE PromType = " & CSQ(iPromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromStep!" & VB.vbCrLf & ex.Message, "DeletePromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Removes exactly one step, identified by all four keys. It writes no log entry and returns
    ''' the count.
    ''' </summary>
    Public Function DeletePromStep(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String, ByVal iStep As Short) As Short
        Try
            cmdText = "DELETE FROM PromStep"
            cmdText = cmdText & " WHERE PromType = " & CSQ(iPromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(iPromNo)
            cmdText = cmdText & " AND PromCode = " & CSQ(iPromCode)
            cmdText = cmdText & " AND Step = " & iStep
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromStep!" & VB.vbCrLf & ex.Message, "DeletePromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Removes every step under one code. This is the only PromStep delete that writes a log entry,
    ''' using the delete flag.
    ''' </summary>
    Public Function DeletePromStep(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As Short
        Try
            cmdText = "DELETE FROM PromStep"
            cmdText = cmdText & " WHERE PromType = " & CSQ(iPromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(iPromNo)
            cmdText = cmdText & " AND PromCode = " & CSQ(iPromCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromStep!" & VB.vbCrLf & ex.Message, "DeletePromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

#End Region

#Region "   Select"

    '-----------------------------------------------------------------------
    ' Select
    '-----------------------------------------------------------------------
    Public Function GetPromStepByTypeByPromNo(ByVal iPromType As String, ByVal iPromNo As String) As DataSet
        ' Lists all steps under a header, sorted by code and then step. The free-goods columns
        ' come back as code, unit, factor, quantity, which differs from the insert order, and
        ' FreeGroup is not selected.
        Dim dsGetPromStep As New DataSet
        Try
            cmdText = "SELECT PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeUnitCode1, FreeUnitFactor1, FreeQty1, FreeItemCode2, FreeUnitCode2, FreeUnitFactor2, FreeQty2, FreeItemCode3, FreeUnitCode3, FreeUnitFactor3, FreeQty3, FreeItemCode4, FreeUnitCode4, FreeUnitFactor4, FreeQty4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4 FROM PromStep WHERE PromType  = " & CSQ(iPromType) _
                    & " AND PromNo = " & CSQ(iPromNo) & " ORDER BY PromCode, Step"
            Fill_DataSet(dsGetPromStep, "PromStep")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion step data!" & VB.vbCrLf & ex.Message, "GetPromStepByTypeByPromNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsGetPromStep)
    End Function

    ''' <summary>
    ''' Lists the steps of one code in step order, including FreeGroup, in a DataSet table named
    ''' "PromStep".
    ''' </summary>
    Public Function GetPromStepByTypeByPromNoByPromCode(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As DataSet
        Dim dsGetPromStep As New DataSet
        Try
            cmdText = "SELECT PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeUnitCode1, FreeUnitFactor1, FreeQty1, FreeItemCode2, FreeUnitCode2, FreeUnitFactor2, FreeQty2, FreeItemCode3, FreeUnitCode3, FreeUnitFactor3, FreeQty3, FreeItemCode4, FreeUnitCode4, FreeUnitFactor4, FreeQty4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4 ,FreeGroup FROM PromStep WHERE PromType  = " & CSQ(iPromType) _
                    & " AND PromNo = " & CSQ(iPromNo) & " AND PromCode = " & CSQ(iPromCode) & " ORDER BY Step"
            Fill_DataSet(dsGetPromStep, "PromStep")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion step data!" & VB.vbCrLf & ex.Message, "GetPromStepByTypeByPromNoByPromCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsGetPromStep)
    End Function

    ''' <summary>
    ''' Same rows as GetPromStepByTypeByPromNoByPromCode, but returned as a DataTable and without
    ''' FreeGroup.
    ''' </summary>
    Public Function GetPromStep(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As DataTable
        Dim dtPromStep As New DataTable("PromStep")
        Try
            cmdText = "SELECT PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeUnitCode1, FreeUnitFactor1, FreeQty1, FreeItemCode2, FreeUnitCode2, FreeUnitFactor2, FreeQty2, FreeItemCode3, FreeUnitCode3, FreeUnitFactor3, FreeQty3, FreeItemCode4, FreeUnitCode4, FreeUnitFactor4, FreeQty4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4 FROM PromStep WHERE PromType  = " & CSQ(iPromType) _
                    & " AND PromNo = " & CSQ(iPromNo) & " AND PromCode = " & CSQ(iPromCode) & " ORDER BY Step"
            Fill_DataTable(dtPromStep, "PromStep")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion step data!" & VB.vbCrLf & ex.Message, "GetPromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dtPromStep)
    End Function

#End Region

#Region "   Exist Of PromItem & PromStep"

    ''' <summary>
    ''' Counts the item rows under a header. Any count above 0 gives True, and an exception gives
    ''' False, so a failed check reads the same as "no items".
    ''' </summary>
    Friend Function Exist_PromItem(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = " SELECT COUNT(PromNo) FROM PromItem" & _
                    " WHERE PromType  = " & CSQ(xPromType) & _
                    " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reports whether any step exists under a header, across all its codes. It uses the same count
    ''' test as Exist_PromItem.
    ''' </summary>
    Friend Function Exist_PromStep(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = " SELECT COUNT(PromNo) FROM PromStep" & _
                    " WHERE PromType  = " & CSQ(xPromType) & _
                    " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Narrows the step-existence check to one code. Errors report False.
    ''' </summary>
    Friend Function Exist_PromStep(ByVal xPromType As String, ByVal xPromNo As String, ByVal xPromCode As String) As Boolean
        Try
            cmdText = " SELECT COUNT(PromNo) FROM PromStep" & _
                    " WHERE PromType  = " & CSQ(xPromType) & _
                    " AND PromNo = " & CSQ(xPromNo) & _
                    " AND PromCode = " & CSQ(xPromCode)
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#End Region

#Region "----- PromGroup -----"

#Region "   Structure"
    ''' <summary>
    ''' One promotion group. For group promotions, PromItem.PromCode holds a GroupCode, as the join
    ''' in Select_PromotionGroup shows. BigUnit is read back by Exits_BigUnit and Get_Default_Unit.
    ''' </summary>
    Public Structure PromGroupType
        Dim GroupCode As String 'Length:20 Nchar
        Dim GroupDesc As String 'Length:100 Nvarchar
        Dim MinimumSKU As Integer 'Integer
        Dim BigUnit As Short 'Byte 0-1
        Dim EqualPackSize As Short 'Byte 0-1
    End Structure
#End Region

#Region "   Insert"

    '-----------------------------------------------------------------------
    ' Insert
    '-----------------------------------------------------------------------
    Public Function AddPromGroup(ByVal record As PromGroupType) As Short
        ' Inserts one group row. No log entry is written, and the count is returned as a Short.
        Try
            cmdText = "INSERT INTO PromGroup(GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize) VALUES(" _
                    & CSQ(record.GroupCode) & ", " _
                    & CSQ(record.GroupDesc) & ", " _
                    & record.MinimumSKU & ", " _
                    & record.BigUnit & ", " _
                    & record.EqualPackSize _
                    & ")"
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromGroup!" & VB.vbCrLf & ex.Message, "AddPromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import insert for groups that returns False instead of showing a dialog.
    ''' </summary>
    Public Function AddPromGroup_Import(ByVal record As PromGroupType) As Boolean
        Try
            cmdText = "INSERT INTO PromGroup(GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize) VALUES(" _
                    & CSQ(record.GroupCode) & ", " _
                    & CSQ(record.GroupDesc) & ", " _
                    & record.MinimumSKU & ", " _
                    & record.BigUnit & ", " _
                    & record.EqualPackSize _
                    & ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Update"

    '-----------------------------------------------------------------------
    ' Update
    '-----------------------------------------------------------------------
    Public Function EditPromGroup(ByVal record As PromGroupType) As Short
        ' Updates description, minimum SKU count and the two flags for one GroupCode. The code
        ' itself cannot change here.
        Try
            cmdText = "UPDATE PromGroup SET GroupDesc = " & CSQ(record.GroupDesc) _
                    & ", MinimumSKU = " & record.MinimumSKU _
                    & ", BigUnit = " & record.BigUnit _
                    & ", EqualPackSize = " & record.EqualPackSize
            cmdText = cmdText & " WHERE GroupCode = " & CSQ(record.GroupCode)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromGroup!" & VB.vbCrLf & ex.Message, "EditPromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import form of EditPromGroup. No matching row and an exception both return False.
    ''' </summary>
    Public Function EditPromGroup_Import(ByVal record As PromGroupType) As Boolean
        Try
            cmdText = "UPDATE PromGroup SET GroupDesc = " & CSQ(record.GroupDesc) _
                    & ", MinimumSKU = " & record.MinimumSKU _
                    & ", BigUnit = " & record.BigUnit _
                    & ", EqualPackSize = " & record.EqualPackSize
            cmdText = cmdText & " WHERE GroupCode = " & CSQ(record.GroupCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Delete"

    '-----------------------------------------------------------------------
    ' Delete
    '-----------------------------------------------------------------------
    Public Function Delete_PromGroup() As Boolean
        ' Empties the whole PromGroup table, counting zero rows as success.
        Try
            cmdText = "DELETE FROM PromGroup"
            recordAffect = Execute_NonQuery()
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromGroup!" & VB.vbCrLf & ex.Message, "Delete_PromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes one group row only. Its members in PromGroupItem remain until
    ''' DeletePromGroupItemByGroup is called with the same code.
    ''' </summary>
    Public Function DeletePromGroup(ByVal iGroupCode As String) As Short
        Try
            cmdText = "DELETE FROM PromGroup"
            cmdText = cmdText & " WHERE GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromGroup!" & VB.vbCrLf & ex.Message, "DeletePromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

#End Region

#End Region

#Region "----- PromGroupItem -----"

#Region "   Structure"
    ''' <summary>
    ''' One member item of a group together with its minimum order quantity.
    ''' </summary>
    Public Structure PromGroupItemType
        Dim GroupCode As String 'Length:20 Nchar
        Dim ItemCode As String 'Length:15 Nchar
        Dim MinimumOrder As Integer 'Integer
    End Structure

    ''' <summary>
    ''' Mirrors a CustomerPromotion row keyed by CustNo. Besides DiscSeq and PriceListNo, it has
    ''' three numbered slots in each of four kinds: discount by item, discount by group, free goods
    ''' by item and free goods by group. All fields are text.
    ''' </summary>
    Public Structure PromoCustType
        Dim CustNo As String
        Dim DiscSeq As String
        Dim PriceListNo As String
        Dim DiscPromByItem1 As String
        Dim DiscPromByItem2 As String
        Dim DiscPromByItem3 As String
        Dim DiscPromByGroup1 As String
        Dim DiscPromByGroup2 As String
        Dim DiscPromByGroup3 As String
        Dim FreeItemPromByItem1 As String
        Dim FreeItemPromByItem2 As String
        Dim FreeItemPromByItem3 As String
        Dim FreeItemPromByGroup1 As String
        Dim FreeItemPromByGroup2 As String
        Dim FreeItemPromByGroup3 As String
    End Structure
#End Region

#Region "   Insert"

    '-----------------------------------------------------------------------
    ' Insert
    '-----------------------------------------------------------------------
    Public Function AddPromoCust(ByVal record As PromoCustType) As Short
        ' Inserts all 15 CustomerPromotion columns, each passed through CSQ. The count is returned
        ' and no log is written.
        Try
            cmdText = " INSERT INTO CustomerPromotion(CustNo, DiscSeq, PriceListNo, DiscPromByItem1, DiscPromByItem2, DiscPromByItem3, DiscPromByGroup1, DiscPromByGroup2, DiscPromByGroup3, FreeItemPromByItem1, FreeItemPromByItem2 , FreeItemPromByItem3, FreeItemPromByGroup1, FreeItemPromByGroup2, FreeItemPromByGroup3) VALUES(" _
                    & CSQ(record.CustNo) & ", " _
                    & CSQ(record.DiscSeq) & ", " _
                    & CSQ(record.PriceListNo) & ", " _
                    & CSQ(record.DiscPromByItem1) & ", " _
                    & CSQ(record.DiscPromByItem2) & ", " _
                    & CSQ(record.DiscPromByItem3) & ", " _
                    & CSQ(record.DiscPromByGroup1) & ", " _
                    & CSQ(record.DiscPromByGroup2) & ", " _
                    & CSQ(record.DiscPromByGroup3) & ", " _
                    & CSQ(record.FreeItemPromByItem1) & ", " _
                    & CSQ(record.FreeItemPromByItem2) & ", " _
                    & CSQ(record.FreeItemPromByItem3) & ", " _
                    & CSQ(record.FreeItemPromByGroup1) & ", " _
                    & CSQ(record.FreeItemPromByGroup2) & ", " _
                    & CSQ(record.FreeItemPromByGroup3) & ")"
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not add new record to CustomerPromotion!" & VB.vbCrLf & ex.Message, "AddPromoCust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Rewrites every column except CustNo, which serves as the WHERE key.
    ''' </summary>
    Public Function EditPromoCust(ByVal record As PromoCustType) As Short
        Try
            cmdText = "UPDATE CustomerPromotion SET DiscSeq = " & CSQ(record.DiscSeq) _
                    & ", PriceListNo = " & CSQ(record.PriceListNo) _
                    & ", DiscPromByItem1 = " & CSQ(record.DiscPromByItem1) _
                    & ", DiscPromByItem2 = " & CSQ(record.DiscPromByItem2) _
                    & ", DiscPromByItem3 = " & CSQ(record.DiscPromByItem3) _
                    & ", DiscPromByGroup1 = " & CSQ(record.DiscPromByGroup1) _
                    & ", DiscPromByGroup2 = " & CSQ(record.DiscPromByGroup2) _
                    & ", DiscPromByGroup3 = " & CSQ(record.DiscPromByGroup3) _
                    & ", FreeItemPromByItem1 = " & CSQ(record.FreeItemPromByItem1) _
                    & ", FreeItemPromByItem2 = " & CSQ(record.FreeItemPromByItem2) _
                    & ", FreeItemPromByItem3 = " & CSQ(record.FreeItemPromByItem3) _
                    & ", FreeItemPromByGroup1 = " & CSQ(record.FreeItemPromByGroup1) _
                    & ", FreeItemPromByGroup2 = " & CSQ(record.FreeItemPromByGroup2) _
                    & ", FreeItemPromByGroup3 = " & CSQ(record.FreeItemPromByGroup3)
            cmdText = cmdText & " WHERE CustNo = " & CSQ(record.CustNo)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to CustomerPromotion!" & VB.vbCrLf & ex.Message, "EditPromoCust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Removes the CustomerPromotion row or rows for one customer number.
    ''' </summary>
    Public Function DeletePromoCust(ByVal iCustNo As String) As Short
        Try
            cmdText = "DELETE FROM CustomerPromotion"
            cmdText = cmdText & " WHERE CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not delete record from CustomerPromotion!" & VB.vbCrLf & ex.Message, "DeletePromoCust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Adds one item to a group with its minimum order. No existence check is made first;
    ''' IsExistPromGroupItem is available for that.
    ''' </summary>
    Public Function AddPromGroupItem(ByVal record As PromGroupItemType) As Short
        Try
            cmdText = "INSERT INTO PromGroupItem(GroupCode, ItemCode, MinimumOrder) VALUES(" _
                    & CSQ(record.GroupCode) & ", " _
                    & CSQ(record.ItemCode) & ", " _
                    & record.MinimumOrder _
                    & ")"
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromGroupItem!" & VB.vbCrLf & ex.Message, "AddPromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import insert for group members that returns False instead of showing a dialog.
    ''' </summary>
    Public Function AddPromGroupItem_Import(ByVal record As PromGroupItemType) As Boolean
        Try
            cmdText = "INSERT INTO PromGroupItem(GroupCode, ItemCode, MinimumOrder) VALUES(" _
                    & CSQ(record.GroupCode) & ", " _
                    & CSQ(record.ItemCode) & ", " _
                    & record.MinimumOrder _
                    & ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Update"

    '-----------------------------------------------------------------------
    ' Update
    '-----------------------------------------------------------------------
    Public Function EditPromGroupItem(ByVal record As PromGroupItemType) As Short
        ' Only MinimumOrder can change; GroupCode and ItemCode form the key.
        Try
            cmdText = "UPDATE PromGroupItem SET MinimumOrder = " & record.MinimumOrder _
                    & " WHERE GroupCode = " & CSQ(record.GroupCode) _
                    & " AND ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromGroupItem!" & VB.vbCrLf & ex.Message, "EditPromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import form of EditPromGroupItem with a Boolean result.
    ''' </summary>
    Public Function EditPromGroupItem_Import(ByVal record As PromGroupItemType) As Boolean
        Try
            cmdText = "UPDATE PromGroupItem SET MinimumOrder = " & record.MinimumOrder _
                    & " WHERE GroupCode = " & CSQ(record.GroupCode) _
                    & " AND ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Delete"

    '-----------------------------------------------------------------------
    ' Delete
    '-----------------------------------------------------------------------
    Public Function Delete_PromGroupItem() As Boolean
        ' Empties the entire PromGroupItem table, counting zero rows as success.
        Try
            cmdText = "DELETE FROM PromGroupItem"
            recordAffect = Execute_NonQuery()
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromGroupItem!" & VB.vbCrLf & ex.Message, "Delete_PromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes every member of one group. This pairs with DeletePromGroup to clear a group
    ''' completely.
    ''' </summary>
    Public Function DeletePromGroupItemByGroup(ByVal iGroupCode As String) As Short
        Try
            cmdText = "DELETE FROM PromGroupItem"
            cmdText = cmdText & " WHERE GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromGroupItem!" & VB.vbCrLf & ex.Message, "DeletePromGroupItemByGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Removes one member item from one group.
    ''' </summary>
    Public Function DeletePromGroupItemByGroupByItem(ByVal iGroupCode As String, ByVal iItemCode As String) As Short
        Try
            cmdText = "DELETE FROM PromGroupItem"
            cmdText = cmdText & " WHERE GroupCode = " & CSQ(iGroupCode)
            cmdText = cmdText & " AND ItemCode = " & mFunction.CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromGroupItem!" & VB.vbCrLf & ex.Message, "DeletePromGroupItemByGroupByItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

#End Region

#Region "   Select"

    '-----------------------------------------------------------------------
    ' Select
    '-----------------------------------------------------------------------
    Public Function IsExistPromGroupItem(ByVal iGroupCode As String, ByVal iItemCode As String) As Boolean
        ' Checks membership of one item in one group. The same rule applies as in IsExistPromItem:
        ' an empty or unassigned result reads as False.
        Dim strItemCode As String
        Try
            cmdText = "SELECT ItemCode"
            cmdText = cmdText & " FROM PromGroupItem"
            cmdText = cmdText _
                    & " WHERE GroupCode = " & CSQ(iGroupCode)
            cmdText = cmdText _
                    & " AND ItemCode = " & CSQ(iItemCode)
            strItemCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read PromGroupItem data!" & VB.vbCrLf & ex.Message, "IsExistPromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If strItemCode = "" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns a GroupCode of one group containing the item, or "" on failure. The query has no
    ''' ORDER BY, so if the item belongs to several groups it does not choose among them.
    ''' </summary>
    Public Function GetGroupCodeByItem(ByVal iItemCode As String) As String
        Dim strGroupCode As String = ""
        Try
            cmdText = "SELECT GroupCode"
            cmdText = cmdText & " FROM PromGroupItem"
            cmdText = cmdText _
                    & " WHERE ItemCode = " & CSQ(iItemCode)
            strGroupCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read PromGroupItem data!" & VB.vbCrLf & ex.Message, "GetGroupCodeByItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (strGroupCode)
    End Function

    ''' <summary>
    ''' Lists code and description of every group, sorted by code, in a table named "PromGroup".
    ''' </summary>
    Public Function GetPromGroup() As DataSet
        Dim dsPromGroup As New DataSet
        Try
            cmdText = "SELECT GroupCode, GroupDesc"
            cmdText = cmdText & " FROM PromGroup"
            cmdText = cmdText & " ORDER BY GroupCode"
            Fill_DataSet(dsPromGroup, "PromGroup")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion group data!" & VB.vbCrLf & ex.Message, "GetPromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsPromGroup)
    End Function

    ''' <summary>
    ''' Same two columns restricted to one GroupCode.
    ''' </summary>
    Public Function GetPromGroup(ByVal iGroupCode As String) As DataSet
        Dim dsPromGroup As New DataSet
        Try
            cmdText = "SELECT GroupCode, GroupDesc"
            cmdText = cmdText & " FROM PromGroup"
            cmdText = cmdText & " WHERE GroupCode = " & CSQ(iGroupCode)
            Fill_DataSet(dsPromGroup, "PromGroup")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion group data!" & VB.vbCrLf & ex.Message, "GetPromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsPromGroup)
    End Function

    ''' <summary>
    ''' Returns the description for one group, or "" when the read fails.
    ''' </summary>
    Public Function GetPromGroupDesc(ByVal iGroupCode As String) As String
        Dim strGroupDesc As String = ""
        Try
            cmdText = "SELECT GroupDesc"
            cmdText = cmdText & " FROM PromGroup"
            cmdText = cmdText _
                    & " WHERE GroupCode = " & CSQ(iGroupCode)
            strGroupDesc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read promotion group data!" & VB.vbCrLf & ex.Message, "GetPromGroupDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (strGroupDesc)
    End Function

    ''' <summary>
    ''' Lists every group member joined with its Item row. The inner join leaves out members whose
    ''' ItemCode has no Item row. The DataSet table is named "PromItem" even though the rows come
    ''' from PromGroupItem, so callers must use that name.
    ''' </summary>
    Public Function GetPromGroupItem() As DataSet
        Dim dsPromGroupItem As New DataSet
        Try
            cmdText = "SELECT g.GroupCode, g.ItemCode, i.ItemDesc, i.PackSize, i.Price"
            cmdText = cmdText & " FROM PromGroupItem g"
            cmdText = cmdText & " INNER JOIN Item i ON g.ItemCode = i.ItemCode"
            cmdText = cmdText & " ORDER BY g.GroupCode, g.ItemCode"
            Fill_DataSet(dsPromGroupItem, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "GetPromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsPromGroupItem)
    End Function

    ''' <summary>
    ''' Same join for one group, sorted by item code, again in a table named "PromItem".
    ''' </summary>
    Public Function GetPromGroupItem(ByVal iGroupCode As String) As DataSet
        Dim dsPromGroupItem As New DataSet
        Try
            cmdText = "SELECT g.GroupCode, g.ItemCode, i.ItemDesc, i.PackSize, i.Price"
            cmdText = cmdText & " FROM PromGroupItem g"
            cmdText = cmdText & " INNER JOIN Item i ON g.ItemCode = i.ItemCode"
            cmdText = cmdText & " WHERE g.GroupCode = " & CSQ(iGroupCode)
            cmdText = cmdText & " ORDER BY g.ItemCode"
            Fill_DataSet(dsPromGroupItem, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "GetPromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (dsPromGroupItem)
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Takes a promotion code but looks it up as a GroupCode in PromGroup, relying on group
    ''' promotions storing the group code in PromCode. It returns the group's BigUnit converted to
    ''' Boolean, or False on error.
    ''' </summary>
    Friend Function Exits_BigUnit(ByVal iPromCode As String) As Boolean
        Try
            cmdText = " SELECT BigUnit" & _
                    " FROM PromGroup" & _
                    " WHERE GroupCode = " & CSQ(iPromCode)
            Return CV.Boolean(Execute_Scalar_Integer())
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's DataSet with the PromType and PromNo of every header whose type is one of
    ''' the five listed group types. The table is named "PromItem". The same DataSet object is
    ''' passed ByRef and also returned.
    ''' </summary>
    Friend Function Select_PromItem_Group(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT PromType,PromNo FROM PromHeader" & _
                    " WHERE PromType IN ('DCG', 'FRG', 'DSG', 'POG', 'PUG')" & _
                    " ORDER BY PromType,PromNo"
            Fill_DataSet(dsData, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "Select_PromItem_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same header list, narrowed to promotion numbers that have a PromItem row whose PromCode
    ''' equals the given group code.
    ''' </summary>
    Friend Function Select_PromItem_Group(ByRef dsData As DataSet, ByVal iGroupCode As String) As DataSet
        Try
            cmdText = " SELECT PromType,PromNo FROM PromHeader" & _
                    " WHERE PromType IN ('DCG', 'FRG', 'DSG', 'POG', 'PUG')" & _
                    " AND PromNo IN (SELECT DISTINCT PromNo FROM PromItem WHERE PromCode = " & CSQ(iGroupCode) & ")" & _
                    " ORDER BY PromType,PromNo"
            Fill_DataSet(dsData, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & VB.vbCrLf & ex.Message, "Select_PromItem_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Approves a promotion once. The extra "AND Approved = 0" means a second call matches no row
    ''' and returns False without logging. Success is logged with the edit flag plus the fifth flag.
    ''' </summary>
    Friend Function Approved_Promotion(ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            cmdText = " UPDATE PromHeader SET Approved = 1" & _
                    " WHERE PromType = " & CSQ(iPromType) & _
                    " AND PromNo = " & CSQ(iPromNo) & _
                    " AND Approved = 0"
            ' A positive count here means this call did the approving, not some earlier one.
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 1)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Approved_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the Approved value for one header. Any value above 0 gives True; a missing row or an
    ''' error gives False.
    ''' </summary>
    Friend Function Get_Approved(ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            cmdText = " SELECT Approved" & _
                    " FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(iPromType) & _
                    " AND PromNo = " & CSQ(iPromNo)
            recordAffect = CV.Bit(Execute_Scalar_Integer)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads FreeGroup for one step, identified by all four keys, and turns it into a Boolean with
    ''' the same &gt; 0 test.
    ''' </summary>
    Friend Function Get_FreeGroup(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String, ByVal iStepNo As Short) As Boolean
        Try
            cmdText = " SELECT FreeGroup" & _
                    " FROM PromStep" & _
                    " WHERE PromType = " & CSQ(iPromType) & _
                    " AND PromNo = " & CSQ(iPromNo) & _
                    " AND PromCode = " & CSQ(iPromCode) & _
                    " AND Step = " & iStepNo
            recordAffect = CV.Bit(Execute_Scalar_Integer)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists headers that are active on the given date, either inside the StartDate to EndDate
    ''' range or flagged Alway = 1. The date is a caller argument here, whereas most other active
    ''' filters use CurrentDate.
    ''' </summary>
    Friend Function Select_PromHeader(ByRef dsData As DataSet, ByVal iCurrentDate As String) As DataSet
        Try
            cmdText = " SELECT PromType,PromNo FROM PromHeader" & _
                    " WHERE (" & CSQ(iCurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1)" & _
                    " ORDER BY PromType,PromNo"
            Fill_DataSet(dsData, "PromHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Replaces ActualQty and ActualAmt with the values passed in rather than adding to them. For
    ''' example, if the column holds 100 and the call passes 120, it ends up 120. Success is logged
    ''' with the same flags as Approved_Promotion.
    ''' </summary>
    Friend Function Update_Actual(ByVal iPromType As String, ByVal iPromNo As String, ByVal iActualQty As Integer, ByVal iActualAmt As Double) As Boolean
        Try
            cmdText = " UPDATE PromHeader SET ActualQty = " & CStr(iActualQty) & _
                    " ,ActualAmt = " & iActualAmt & _
                    " WHERE PromType = " & CSQ(iPromType) & _
                    " AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 1)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#Region "   Budget"

    ''' <summary>
    ''' Mirrors a Budget row. IsRecord steers Save_Budget between UPDATE and INSERT.
    ''' </summary>
    Public Structure Budget
        Friend IsRecord As Boolean
        Friend BudgetCode As String
        Friend BudgetDesc As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String
        ''' <summary>
        ''' Active is text, but Save_Budget concatenates it into the SQL without CSQ. Whatever
        ''' string it holds therefore becomes the literal column value in the statement.
        ''' </summary>
        Friend Active As String 'bit
    End Structure

    ''' <summary>
    ''' The budget codes attached to one promotion header. It is nested in PromotionHeader.Budget
    ''' and returned by Get_Budget_by_PromHeader.
    ''' </summary>
    Public Structure BudgetData
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend BudgetCode As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String
    End Structure

    ''' <summary>
    ''' True when at least one Budget row has the code. The count converts to Boolean, and errors
    ''' give False.
    ''' </summary>
    Friend Function Exist_Budget(ByVal xBudgetCode As String) As Boolean
        Try
            cmdText = " SELECT COUNT(*) FROM Budget" & _
                    " WHERE BudgetCode = " & CSQ(xBudgetCode)
            Return CV.Boolean(Execute_Scalar_Integer())
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves one budget through a single statement chosen by rBudget.IsRecord, which Get_Budget
    ''' sets according to whether the row was found. A positive count means success.
    ''' </summary>
    Friend Function Save_Budget(ByVal rBudget As Budget) As Boolean
        Try
            ' True means the row is expected to exist, so every column but BudgetCode is updated.
            ' False inserts a new row with all six columns.
            If rBudget.IsRecord Then
                cmdText = " UPDATE Budget SET" & _
                    " BudgetDesc = " & CSQ(rBudget.BudgetDesc) & _
                    ",AccountCode = " & CSQ(rBudget.AccountCode) & _
                    ",SubAccountCode = " & CSQ(rBudget.SubAccountCode) & _
                    ",CostCenterCode = " & CSQ(rBudget.CostCenterCode) & _
                    ",Active = " & rBudget.Active & _
                    " WHERE BudgetCode = " & CSQ(rBudget.BudgetCode)
            Else
                cmdText = " INSERT INTO Budget(BudgetCode,BudgetDesc,AccountCode,SubAccountCode,CostCenterCode,Active)" & _
                    " VALUES( " & CSQ(rBudget.BudgetCode) & _
                    "," & CSQ(rBudget.BudgetDesc) & _
                    "," & CSQ(rBudget.AccountCode) & _
                    "," & CSQ(rBudget.SubAccountCode) & _
                    "," & CSQ(rBudget.CostCenterCode) & _
                    "," & rBudget.Active & ")"
            End If
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes one budget and returns True whenever no exception occurs, even if no row matched,
    ''' because recordAffect is not checked.
    ''' </summary>
    Friend Function Delete_Budget(ByVal ibudgetcode As String) As Boolean
        Try
            cmdText = "DELETE FROM Budget" & _
                    " WHERE BudgetCode = " & CSQ(ibudgetcode)
            recordAffect = Execute_NonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills rBudget ByRef and also returns it. On a miss only IsRecord and BudgetCode are set, and
    ''' the other fields keep whatever the caller passed in. After an exception the caller's
    ''' structure comes back partly filled or unchanged.
    ''' </summary>
    Friend Function Get_Budget(ByRef rBudget As Budget, ByVal ibudgetcode As String) As Budget
        Try
            cmdText = " SELECT BudgetCode,BudgetDesc,AccountCode,SubAccountCode,CostCenterCode,Active" & _
                    " FROM Budget" & _
                    " WHERE BudgetCode = " & CSQ(ibudgetcode)
            Execute_Reader()
            If Odbc_Dr.Read Then
                rBudget.IsRecord = True
                rBudget.BudgetCode = ibudgetcode
                rBudget.BudgetDesc = CV.String(Odbc_Dr.Item("BudgetDesc"))
                rBudget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                rBudget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                rBudget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                rBudget.Active = CV.Bit(Odbc_Dr.Item("Active"))
            Else
                rBudget.IsRecord = False
                rBudget.BudgetCode = ibudgetcode
            End If
            Odbc_Dr.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rBudget
    End Function

    ''' <summary>
    ''' Reads the budget columns stored on one promotion header. Unlike Get_Budget, a miss clears
    ''' all four codes to "", so nothing is left over from earlier values.
    ''' </summary>
    Friend Function Get_Budget_by_PromHeader(ByRef rBudget As BudgetData, ByVal PromType As String, ByVal PromNo As String) As BudgetData
        Try
            cmdText = " SELECT PromType,PromNo ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode"
            cmdText = cmdText & " FROM PromHeader"
            cmdText = cmdText & " WHERE PromType = " & CSQ(PromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(PromNo)
            Execute_Reader()
            If Odbc_Dr.Read Then
                rBudget.IsRecord = True
                rBudget.PromType = PromType
                rBudget.PromNo = PromNo
                rBudget.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                rBudget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                rBudget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                rBudget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
            Else
                rBudget.IsRecord = False
                rBudget.PromType = PromType
                rBudget.PromNo = PromNo
                rBudget.BudgetCode = ""
                rBudget.AccountCode = ""
                rBudget.SubAccountCode = ""
                rBudget.CostCenterCode = ""
            End If
            Odbc_Dr.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Budget_by_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rBudget
    End Function

    ''' <summary>
    ''' Returns the description for one budget code, or "" when the read throws.
    ''' </summary>
    Friend Function Get_BudgetDesc(ByVal ibudgetcode As String) As String
        Try
            cmdText = " SELECT BudgetDesc" & _
                " FROM Budget" & _
                " WHERE BudgetCode = " & CSQ(ibudgetcode)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Lists all budgets with every column, sorted by code, in a table named "Budget".
    ''' </summary>
    Friend Function Select_Budget(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT BudgetCode,BudgetDesc,AccountCode,SubAccountCode,CostCenterCode,Active" & _
                    " FROM Budget" & _
                    " ORDER BY BudgetCode"
            Fill_DataSet(dsData, "Budget")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same columns for one code. The ORDER BY has no effect on a single key but keeps the shape
    ''' the same as the unfiltered overload.
    ''' </summary>
    Friend Function Select_Budget(ByRef dsData As DataSet, ByVal iBudgetCode As String) As DataSet
        Try
            cmdText = " SELECT BudgetCode,BudgetDesc,AccountCode,SubAccountCode,CostCenterCode,Active" & _
                    " FROM Budget" & _
                    " WHERE BudgetCode = " & CSQ(iBudgetCode) & _
                    " ORDER BY BudgetCode"
            Fill_DataSet(dsData, "Budget")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Lookup form that returns only code, description and Active for all budgets.
    ''' </summary>
    Friend Function Select_Budget_Lookup(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT BudgetCode,BudgetDesc,Active" & _
                    " FROM Budget" & _
                    " ORDER BY BudgetCode"
            Fill_DataSet(dsData, "Budget")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Prefix search. The % is appended before CSQ, so it sits inside the literal; for example,
    ''' "AB" becomes LIKE over "AB%" and matches every code starting with AB. An empty filter
    ''' matches all codes.
    ''' </summary>
    Friend Function Select_Budget_Lookup(ByRef dsData As DataSet, ByVal ifiltertext As String) As DataSet
        Try
            cmdText = " SELECT BudgetCode,BudgetDesc,Active" & _
                    " FROM Budget" & _
                    " WHERE BudgetCode LIKE " & CSQ(ifiltertext & "%") & _
                    " ORDER BY BudgetCode"
            Fill_DataSet(dsData, "Budget")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
#End Region

#Region "   PromProperty"

    ''' <summary>
    ''' One property link from a promotion to a table code and data code, with its own priority and
    ''' creation date.
    ''' </summary>
    Public Structure PromProperty
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend TableCode As String
        Friend DataCode As String
        Friend CreatedDate As String
        Friend Priority As Short
    End Structure

    ''' <summary>
    ''' Only ever inserts. When IsRecord is already True it returns False without running any SQL,
    ''' so existing properties are changed by deleting and re-saving.
    ''' </summary>
    Friend Function Save_PromProperty(ByVal rPromProperty As PromProperty) As Boolean
        Try
            If rPromProperty.IsRecord Then
                Return False
            Else
                cmdText = " INSERT INTO PromProperty(PromType,PromNo,TableCode,DataCode,CreatedDate,Priority)" & _
                    " VALUES( " & CSQ(rPromProperty.PromType) & _
                    "," & CSQ(rPromProperty.PromNo) & _
                    "," & CSQ(rPromProperty.TableCode) & _
                    "," & CSQ(rPromProperty.DataCode) & _
                    "," & CSQ(rPromProperty.CreatedDate) & _
                    "," & CStr(rPromProperty.Priority) & ")"
            End If
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_PromProperty", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes every property row of one promotion. Unlike the whole-table deletes, zero removed
    ''' rows returns False here.
    ''' </summary>
    Friend Function Delete_PromProperty(ByVal ipromtype As String, ByVal ipromno As String) As Boolean
        Try
            cmdText = "DELETE FROM PromProperty" & _
                    " WHERE PromType = " & CSQ(ipromtype) & _
                    " AND PromNo = " & CSQ(ipromno)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_PromProperty", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the promotion has at least one property row. Errors read as False.
    ''' </summary>
    Friend Function Exist_PromProperty(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = " SELECT COUNT(PromNo) FROM PromProperty" & _
                    " WHERE PromType = " & CSQ(xPromType) & _
                    " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "   Promotion"

    Public Structure FreeItem
        Dim Seq As Integer
        Dim ItemCode As String
        Dim Qty As Integer
        Dim QtyCS As Integer
        Dim UnitCode As String
        Dim UnitFactor As Double
        Dim GLAccount As String
    End Structure

    ''' <summary>
    ''' Read-side header shape filled by Get_PromHeader and the Get_Promotion_Header family. Budget
    ''' codes are grouped in the nested BudgetData, and there is no Ordering field.
    ''' </summary>
    Public Structure PromotionHeader
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend PromDesc As String
        Friend StartDate As String
        Friend EndDate As String
        Friend Alway As Short
        Friend Priority As Short
        Friend Note As String
        Friend Approved As Short
        Friend Budget As BudgetData
        Friend CreatedDate As String
        Friend TargetQty As Integer
        Friend TargetAmt As Double
        Friend ActualQty As Integer
        Friend ActualAmt As Double
        Friend UseAlway As Short
        Friend UseStartDate As String
        Friend UseEndDate As String
    End Structure

    ''' <summary>
    ''' Read-side item shape. BreakBy and DiscFor are Strings here, unlike the Char fields of
    ''' PromItemType, so Get_PromotionStep can call ToUpper on BreakBy.
    ''' </summary>
    Public Structure PromotionItem
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend PromCode As String
        Friend BreakBy As String
        Friend DiscFor As String
        Friend PerPC As Short
    End Structure

    ''' <summary>
    ''' Read-side step shape. Step is bracketed because it is a Visual Basic keyword. The
    ''' FreeUnitFactor fields are Strings and hold the text form of a number read from the table.
    ''' </summary>
    Public Structure PromotionStep
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend PromCode As String
        Friend [Step] As Short
        Friend BreakQty As Integer
        Friend BreakUnitCode As String
        Friend BreakUnitFactor As Double
        Friend BreakAmt As Double
        Friend DiscPerLevel1 As Double
        Friend DiscPerLevel2 As Double
        Friend DiscPerLevel3 As Double
        Friend DiscBaht As Double
        Friend FreeItemCode1 As String
        Friend FreeQty1 As Integer
        Friend FreeUnitCode1 As String
        Friend FreeUnitFactor1 As String
        Friend FreeItemCode2 As String
        Friend FreeQty2 As Integer
        Friend FreeUnitCode2 As String
        Friend FreeUnitFactor2 As String
        Friend FreeItemCode3 As String
        Friend FreeQty3 As Integer
        Friend FreeUnitCode3 As String
        Friend FreeUnitFactor3 As String
        Friend FreeItemCode4 As String
        Friend FreeQty4 As Integer
        Friend FreeUnitCode4 As String
        Friend FreeUnitFactor4 As String
        Friend Point As Double
        Friend GLAccount1 As String
        Friend GLAccount2 As String
        Friend GLAccount3 As String
        Friend GLAccount4 As String
    End Structure

    Public Structure PromotionDisc
        Friend AllDisc As Double
        Friend DiscBaht As Double
        Friend DiscPerAmt As Double
        Friend DiscLevel1 As Double
        Friend DiscLevel2 As Double
        Friend DiscLevel3 As Double
        Friend Point As Double
    End Structure

    ''' <summary>
    ''' Loads one header by both keys, without TargetQty, TargetAmt, ActualQty or ActualAmt. The
    ''' structure is not reset first, so on a miss every field except IsRecord and the keys keeps
    ''' what the caller passed in.
    ''' </summary>
    Friend Function Get_Promotion_Header(ByRef rPromHeader As PromotionHeader, ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note" & _
                    " ,Approved,CreatedDate" & _
                    " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                    " ,UseAlway,UseStartDate,UseEndDate" & _
                    " FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(iPromType) & _
                    " AND PromNo = " & CSQ(iPromNo)
            Execute_Reader()
            If Odbc_Dr.Read Then
                rPromHeader.IsRecord = True
                rPromHeader.PromType = iPromType
                rPromHeader.PromNo = iPromNo
                rPromHeader.PromDesc = CV.String(Odbc_Dr.Item("PromDesc"))
                rPromHeader.StartDate = CV.String(Odbc_Dr.Item("StartDate"))
                rPromHeader.EndDate = CV.String(Odbc_Dr.Item("EndDate"))
                rPromHeader.Alway = CV.Bit(Odbc_Dr.Item("Alway"))
                rPromHeader.Priority = CV.Short(Odbc_Dr.Item("Priority"))
                rPromHeader.Note = CV.String(Odbc_Dr.Item("Note"))
                rPromHeader.Approved = CV.Bit(Odbc_Dr.Item("Approved"))
                rPromHeader.CreatedDate = CV.String(Odbc_Dr.Item("CreatedDate"))
                rPromHeader.Budget.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                rPromHeader.Budget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                rPromHeader.Budget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                rPromHeader.Budget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                rPromHeader.UseAlway = CV.Bit(Odbc_Dr.Item("UseAlway"))
                rPromHeader.UseStartDate = CV.String(Odbc_Dr.Item("UseStartDate"))
                rPromHeader.UseEndDate = CV.String(Odbc_Dr.Item("UseEndDate"))
            Else
                rPromHeader.IsRecord = False
                rPromHeader.PromType = iPromType
                rPromHeader.PromNo = iPromNo
            End If
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Promotion_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Picks one approved promotion of the type that is active on CurrentDate. Rows are ordered by
    ''' StartDate, then EndDate, then PromNo, and only the first is read. For example, of two
    ''' approved active promotions, the one that started earlier is returned.
    ''' </summary>
    Friend Function Get_Promotion_Header(ByRef rPromHeader As PromotionHeader, ByVal iPromType As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note" & _
                    " ,Approved,CreatedDate" & _
                    " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                    " ,UseAlway,UseStartDate,UseEndDate" & _
                    " FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(iPromType) & _
                    " AND Approved = 1" & _
                    " AND (" & CSQ(CurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1)" & _
                    " ORDER BY StartDate,EndDate,PromType,PromNo"
            Execute_Reader()
            If Odbc_Dr.Read Then
                rPromHeader.IsRecord = True
                rPromHeader.PromType = iPromType
                ' PromNo comes from the row here because the caller only supplied the type.
                rPromHeader.PromNo = CV.String(Odbc_Dr.Item("PromNo"))
                rPromHeader.PromDesc = CV.String(Odbc_Dr.Item("PromDesc"))
                rPromHeader.StartDate = CV.String(Odbc_Dr.Item("StartDate"))
                rPromHeader.EndDate = CV.String(Odbc_Dr.Item("EndDate"))
                rPromHeader.Alway = CV.Bit(Odbc_Dr.Item("Alway"))
                rPromHeader.Priority = CV.Short(Odbc_Dr.Item("Priority"))
                rPromHeader.Note = CV.String(Odbc_Dr.Item("Note"))
                rPromHeader.Approved = CV.Bit(Odbc_Dr.Item("Approved"))
                rPromHeader.CreatedDate = CV.String(Odbc_Dr.Item("CreatedDate"))
                rPromHeader.Budget.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                rPromHeader.Budget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                rPromHeader.Budget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                rPromHeader.Budget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                rPromHeader.UseAlway = CV.Bit(Odbc_Dr.Item("UseAlway"))
                rPromHeader.UseStartDate = CV.String(Odbc_Dr.Item("UseStartDate"))
                rPromHeader.UseEndDate = CV.String(Odbc_Dr.Item("UseEndDate"))
            Else
                ' On a miss PromNo is left as it was, so callers must rely on IsRecord rather than
                ' on PromNo being cleared.
                rPromHeader.IsRecord = False
                rPromHeader.PromType = iPromType
            End If
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Promotion_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pick as the type-only overload, limited to promotions linked to the customer in
    ''' CustPromotion. The filters sit in the ON clause of an inner join, which restricts rows just
    ''' as a WHERE clause would.
    ''' </summary>
    Friend Function Get_Promotion_Header_by_CustProm(ByRef rPromHeader As PromotionHeader, ByVal xPromType As String, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT P.PromType,P.PromNo,P.PromDesc,P.StartDate,P.EndDate,P.Alway,P.Priority,P.Note" & _
                    " ,P.Approved,P.CreatedDate" & _
                    " ,P.BudgetCode,P.AccountCode,P.SubAccountCode,P.CostCenterCode" & _
                    " ,P.UseAlway,P.UseStartDate,P.UseEndDate" & _
                    " FROM PromHeader P" & _
                    " INNER JOIN CustPromotion C" & _
                    " ON P.PromType = C.PromType" & _
                    " AND P.PromNo = C.PromNo" & _
                    " AND P.PromType = " & CSQ(xPromType) & _
                    " AND P.Approved = 1" & _
                    " AND (" & CSQ(CurrentDate) & " BETWEEN P.StartDate AND P.EndDate OR P.Alway = 1)" & _
                    " AND C.CustNo = " & CSQ(xCustNo) & _
                    " ORDER BY P.StartDate,P.EndDate,P.PromType,P.PromNo"
            Execute_Reader()
            If Odbc_Dr.Read Then
                rPromHeader.IsRecord = True
                rPromHeader.PromType = xPromType
                rPromHeader.PromNo = CV.String(Odbc_Dr.Item("PromNo"))
                rPromHeader.PromDesc = CV.String(Odbc_Dr.Item("PromDesc"))
                rPromHeader.StartDate = CV.String(Odbc_Dr.Item("StartDate"))
                rPromHeader.EndDate = CV.String(Odbc_Dr.Item("EndDate"))
                rPromHeader.Alway = CV.Bit(Odbc_Dr.Item("Alway"))
                rPromHeader.Priority = CV.Short(Odbc_Dr.Item("Priority"))
                rPromHeader.Note = CV.String(Odbc_Dr.Item("Note"))
                rPromHeader.Approved = CV.Bit(Odbc_Dr.Item("Approved"))
                rPromHeader.CreatedDate = CV.String(Odbc_Dr.Item("CreatedDate"))
                rPromHeader.Budget.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                rPromHeader.Budget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                rPromHeader.Budget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                rPromHeader.Budget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                rPromHeader.UseAlway = CV.Bit(Odbc_Dr.Item("UseAlway"))
                rPromHeader.UseStartDate = CV.String(Odbc_Dr.Item("UseStartDate"))
                rPromHeader.UseEndDate = CV.String(Odbc_Dr.Item("UseEndDate"))
            Else
                rPromHeader.IsRecord = False
                rPromHeader.PromType = xPromType
            End If
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Promotion_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the promotion number of an active promotion of the given type linked to the
    ''' customer, or "" on error. PromNo is listed first because the scalar read yields the leading
    ''' column; the other selected columns are not returned.
    ''' </summary>
    Friend Function Get_PromNo_by_Cust(ByVal iCustNo As String, ByVal iPromType As String) As String
        Dim xPromNo As String = ""
        Try
            cmdText = " SELECT C.PromNo,C.CustNo,C.PromType" & _
                    " ,P.Alway,P.StartDate,P.EndDate" & _
                    " FROM CustPromotion C" & _
                    " INNER JOIN PromHeader P" & _
                    " ON C.PromType = P.PromType" & _
                    " AND C.PromNo = P.PromNo" & _
                    " WHERE C.CustNo =" & CSQ(iCustNo) & _
                    " AND C.PromType =" & CSQ(iPromType) & _
                    " AND (" & CSQ(CurrentDate) & " BETWEEN P.StartDate AND P.EndDate OR P.Alway = 1)"
            xPromNo = Execute_Scalar_String()
        Catch ex As Exception
            xPromNo = ""
            MessageBox.Show(ex.Message, "Get_PromNo_by_Cust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return xPromNo
    End Function

    ''' <summary>
    ''' Same join and filters as Get_PromNo_by_Cust, but with Priority listed first, so the scalar
    ''' read returns the priority as text. Its error dialog reuses the caption "Get_PromNo_by_Cust".
    ''' </summary>
    Friend Function Get_Piority(ByVal iCustNo As String, ByVal iPromType As String) As String
        Dim xPiority As String = ""
        Try
            cmdText = " SELECT P.Priority,C.CustNo,C.PromType,C.PromNo" & _
                    " ,P.Alway,P.StartDate,P.EndDate" & _
                    " FROM CustPromotion C" & _
                    " INNER JOIN PromHeader P" & _
                    " ON C.PromType = P.PromType" & _
                    " AND C.PromNo = P.PromNo" & _
                    " WHERE C.CustNo =" & CSQ(iCustNo) & _
                    " AND C.PromType =" & CSQ(iPromType) & _
                    " AND (" & CSQ(CurrentDate) & " BETWEEN P.StartDate AND P.EndDate OR P.Alway = 1)"
            xPiority = Execute_Scalar_String()
        Catch ex As Exception
            xPiority = ""
            MessageBox.Show(ex.Message, "Get_PromNo_by_Cust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return xPiority
    End Function

    ''' <summary>
    ''' Returns one PromNo of the given type that is active on CurrentDate, or "" when the read
    ''' throws.
    ''' </summary>
    Friend Function Get_Promotion_Point(ByVal xPromType As String) As String
        Try
            cmdText = " SELECT DISTINCT PromNo FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(xPromType) & _
                    " AND (" & CSQ(CurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1)"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Loads one item row into a PromotionItem. The result only means "no exception"; IsRecord
    ''' tells whether the row exists. On a miss only the keys are filled.
    ''' </summary>
    Friend Function Get_PromotionItem(ByRef rPromItem As PromotionItem, ByVal xPromType As String, ByVal xPromNo As String, ByVal xPromCode As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,PromCode,BreakBy,DiscFor,PerPC" & _
                  " FROM PromItem" & _
                  " WHERE PromType = " & CSQ(xPromType) & _
                  " AND PromNo = " & CSQ(xPromNo) & _
                  " AND PromCode = " & CSQ(xPromCode)
            Execute_Reader()
            If Odbc_Dr.Read Then
                rPromItem.IsRecord = True
                rPromItem.PromType = xPromType
                rPromItem.PromNo = xPromNo
                rPromItem.PromCode = xPromCode
                rPromItem.BreakBy = CV.String(Odbc_Dr.Item("BreakBy"))
                rPromItem.DiscFor = CV.String(Odbc_Dr.Item("DiscFor"))
                rPromItem.PerPC = CV.Bit(Odbc_Dr.Item("PerPC"))
            Else
                rPromItem.IsRecord = False
                rPromItem.PromType = xPromType
                rPromItem.PromNo = xPromNo
                rPromItem.PromCode = xPromCode
            End If
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_PromotionItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the highest step whose threshold the order meets. The filter depends on BreakBy, the
    ''' steps are sorted by Step descending and only the first row is read. For example, with steps
    ''' 1, 2 and 3 at BreakQty 10, 20 and 50 and a Qty of 25, steps 1 and 2 qualify and step 2 is
    ''' returned.
    ''' </summary>
    Friend Function Get_PromotionStep(ByRef rPromStep As PromotionStep, ByVal rPromotionItem As PromotionItem, ByVal Qty As Integer, ByVal Amount As Double) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,PromCode,Step,BreakQty,BreakUnitCode,BreakUnitFactor,BreakAmt"
            cmdText = cmdText & " ,DiscPerLevel1,DiscPerLevel2,DiscPerLevel3,DiscBaht"
            cmdText = cmdText & " ,FreeItemCode1,FreeQty1,FreeUnitCode1,FreeUnitFactor1"
            cmdText = cmdText & " ,FreeItemCode2,FreeQty2,FreeUnitCode2,FreeUnitFactor2"
            cmdText = cmdText & " ,FreeItemCode3,FreeQty3,FreeUnitCode3,FreeUnitFactor3"
            cmdText = cmdText & " ,FreeItemCode4,FreeQty4,FreeUnitCode4,FreeUnitFactor4,Point"
            cmdText = cmdText & " ,GLAccount1,GLAccount2,GLAccount3,GLAccount4"
            cmdText = cmdText & " FROM PromStep"
            cmdText = cmdText & " WHERE PromType = " & CSQ(rPromotionItem.PromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(rPromotionItem.PromNo)
            cmdText = cmdText & " AND PromCode = " & CSQ(rPromotionItem.PromCode)
            ' ToUpper lets lower-case codes match. If BreakBy is Nothing, for example because the
            ' item lookup missed, ToUpper throws, and the catch shows a message and returns False.
            Select Case rPromotionItem.BreakBy.ToUpper
                Case "Q" 'Qty 
                    cmdText = cmdText & " AND BreakQty <= " & Qty
                Case "A" 'Amount
                    cmdText = cmdText & " AND BreakAmt <= " & Amount
                ' "B" adds no threshold, so every step of the code qualifies and the highest Step
                ' is returned. Any other code behaves the same way.
                Case "B" 'BigQty
            End Select
            ' Descending order plus a single Read is what turns "all qualifying steps" into "the
            ' best one". This works only while higher step numbers carry higher thresholds.
            cmdText = cmdText & " ORDER BY Step DESC "
            Execute_Reader()
            If Odbc_Dr.Read Then
                rPromStep.IsRecord = True
                rPromStep.PromType = rPromotionItem.PromType
                rPromStep.PromNo = rPromotionItem.PromNo
                rPromStep.PromCode = rPromotionItem.PromCode
                rPromStep.Step = CV.Integer(Odbc_Dr.Item("Step"))
                rPromStep.BreakQty = CV.Integer(Odbc_Dr.Item("BreakQty"))
                rPromStep.BreakUnitCode = CV.String(Odbc_Dr.Item("BreakUnitCode"))
                rPromStep.BreakUnitFactor = CV.Double(Odbc_Dr.Item("BreakUnitFactor"))
                rPromStep.BreakAmt = CV.Double(Odbc_Dr.Item("BreakAmt"))
                rPromStep.DiscPerLevel1 = CV.Double(Odbc_Dr.Item("DiscPerLevel1"))
                rPromStep.DiscPerLevel2 = CV.Double(Odbc_Dr.Item("DiscPerLevel2"))
                rPromStep.DiscPerLevel3 = CV.Double(Odbc_Dr.Item("DiscPerLevel3"))
                rPromStep.DiscBaht = CV.Double(Odbc_Dr.Item("DiscBaht"))
                rPromStep.FreeItemCode1 = CV.String(Odbc_Dr.Item("FreeItemCode1"))
                rPromStep.FreeQty1 = CV.Integer(Odbc_Dr.Item("FreeQty1"))
                rPromStep.FreeUnitCode1 = CV.String(Odbc_Dr.Item("FreeUnitCode1"))
                ' The factor is read as a number and stored as its text form; for example, 12
                ' becomes "12".
                rPromStep.FreeUnitFactor1 = CStr(CV.Double(Odbc_Dr.Item("FreeUnitFactor1")))
                rPromStep.FreeItemCode2 = CV.String(Odbc_Dr.Item("FreeItemCode2"))
                rPromStep.FreeQty2 = CV.Integer(Odbc_Dr.Item("FreeQty2"))
                rPromStep.FreeUnitCode2 = CV.String(Odbc_Dr.Item("FreeUnitCode2"))
                rPromStep.FreeUnitFactor2 = CStr(CV.Double(Odbc_Dr.Item("FreeUnitFactor2")))
                rPromStep.FreeItemCode3 = CV.String(Odbc_Dr.Item("FreeItemCode3"))
                rPromStep.FreeQty3 = CV.Integer(Odbc_Dr.Item("FreeQty3"))
                rPromStep.FreeUnitCode3 = CV.String(Odbc_Dr.Item("FreeUnitCode3"))
                rPromStep.FreeUnitFactor3 = CStr(CV.Double(Odbc_Dr.Item("FreeUnitFactor3")))
                rPromStep.FreeItemCode4 = CV.String(Odbc_Dr.Item("FreeItemCode4"))
                rPromStep.FreeQty4 = CV.Integer(Odbc_Dr.Item("FreeQty4"))
                rPromStep.FreeUnitCode4 = CV.String(Odbc_Dr.Item("FreeUnitCode4"))
                rPromStep.FreeUnitFactor4 = CStr(CV.Double(Odbc_Dr.Item("FreeUnitFactor4")))
                rPromStep.Point = CV.Double(Odbc_Dr.Item("Point"))
                rPromStep.GLAccount1 = CV.String(Odbc_Dr.Item("GLAccount1"))
                rPromStep.GLAccount2 = CV.String(Odbc_Dr.Item("GLAccount2"))
                rPromStep.GLAccount3 = CV.String(Odbc_Dr.Item("GLAccount3"))
                rPromStep.GLAccount4 = CV.String(Odbc_Dr.Item("GLAccount4"))
            Else
                rPromStep.IsRecord = False
                rPromStep.PromType = rPromotionItem.PromType
                rPromStep.PromNo = rPromotionItem.PromNo
                rPromStep.PromCode = rPromotionItem.PromCode
            End If
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_PromotionStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same search as Get_PromotionStep, but the quantity threshold is compared in big units by
    ''' dividing BreakQty by BreakUnitFactor inside the SQL.
    ''' </summary>
    Friend Function Get_PromotionStep_BigUnit(ByRef rPromStep As PromotionStep, ByVal rPromotionItem As PromotionItem, ByVal QtyBigUnit As Integer, ByVal Amount As Double) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,PromCode,Step,BreakQty,BreakUnitCode,BreakUnitFactor,BreakAmt"
            cmdText = cmdText & " ,DiscPerLevel1,DiscPerLevel2,DiscPerLevel3,DiscBaht"
            cmdText = cmdText & " ,FreeItemCode1,FreeQty1,FreeUnitCode1,FreeUnitFactor1"
            cmdText = cmdText & " ,FreeItemCode2,FreeQty2,FreeUnitCode2,FreeUnitFactor2"
            cmdText = cmdText & " ,FreeItemCode3,FreeQty3,FreeUnitCode3,FreeUnitFactor3"
            cmdText = cmdText & " ,FreeItemCode4,FreeQty4,FreeUnitCode4,FreeUnitFactor4,Point"
            cmdText = cmdText & " ,GLAccount1,GLAccount2,GLAccount3,GLAccount4"
            cmdText = cmdText & " FROM PromStep"
            cmdText = cmdText & " WHERE PromType = " & CSQ(rPromotionItem.PromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(rPromotionItem.PromNo)
            cmdText = cmdText & " AND PromCode = " & CSQ(rPromotionItem.PromCode)
            Select Case rPromotionItem.BreakBy.ToUpper
                Case "Q" 'Qty BigUnit
                    ' For example, BreakQty 48 with BreakUnitFactor 12 is 4 big units, so a
                    ' QtyBigUnit of 5 qualifies that step and 3 does not. A zero factor in a row
                    ' makes the division fail in the database and lands in the catch.
                    cmdText = cmdText & " AND (BreakQty / BreakUnitFactor) <= " & QtyBigUnit
                Case "A" 'Amount
                    cmdText = cmdText & " AND BreakAmt <= " & Amount
                Case "B" 'BigQty
            End Select
            cmdText = cmdText & " ORDER BY Step DESC "
            Execute_Reader()
            If Odbc_Dr.Read Then
                rPromStep.IsRecord = True
                rPromStep.PromType = rPromotionItem.PromType
                rPromStep.PromNo = rPromotionItem.PromNo
                rPromStep.PromCode = rPromotionItem.PromCode
                rPromStep.Step = CV.Integer(Odbc_Dr.Item("Step"))
                rPromStep.BreakQty = CV.Integer(Odbc_Dr.Item("BreakQty"))
                rPromStep.BreakUnitCode = CV.String(Odbc_Dr.Item("BreakUnitCode"))
                rPromStep.BreakUnitFactor = CV.Double(Odbc_Dr.Item("BreakUnitFactor"))
                rPromStep.BreakAmt = CV.Double(Odbc_Dr.Item("BreakAmt"))
                rPromStep.DiscPerLevel1 = CV.Double(Odbc_Dr.Item("DiscPerLevel1"))
                rPromStep.DiscPerLevel2 = CV.Double(Odbc_Dr.Item("DiscPerLevel2"))
                rPromStep.DiscPerLevel3 = CV.Double(Odbc_Dr.Item("DiscPerLevel3"))
                rPromStep.DiscBaht = CV.Double(Odbc_Dr.Item("DiscBaht"))
                rPromStep.FreeItemCode1 = CV.String(Odbc_Dr.Item("FreeItemCode1"))
                rPromStep.FreeQty1 = CV.Integer(Odbc_Dr.Item("FreeQty1"))
                rPromStep.FreeUnitCode1 = CV.String(Odbc_Dr.Item("FreeUnitCode1"))
                rPromStep.FreeUnitFactor1 = CStr(CV.Double(Odbc_Dr.Item("FreeUnitFactor1")))
                rPromStep.FreeItemCode2 = CV.String(Odbc_Dr.Item("FreeItemCode2"))
                rPromStep.FreeQty2 = CV.Integer(Odbc_Dr.Item("FreeQty2"))
                rPromStep.FreeUnitCode2 = CV.String(Odbc_Dr.Item("FreeUnitCode2"))
                rPromStep.FreeUnitFactor2 = CStr(CV.Double(Odbc_Dr.Item("FreeUnitFactor2")))
                rPromStep.FreeItemCode3 = CV.String(Odbc_Dr.Item("FreeItemCode3"))
                rPromStep.FreeQty3 = CV.Integer(Odbc_Dr.Item("FreeQty3"))
                rPromStep.FreeUnitCode3 = CV.String(Odbc_Dr.Item("FreeUnitCode3"))
                rPromStep.FreeUnitFactor3 = CStr(CV.Double(Odbc_Dr.Item("FreeUnitFactor3")))
                rPromStep.FreeItemCode4 = CV.String(Odbc_Dr.Item("FreeItemCode4"))
                rPromStep.FreeQty4 = CV.Integer(Odbc_Dr.Item("FreeQty4"))
                rPromStep.FreeUnitCode4 = CV.String(Odbc_Dr.Item("FreeUnitCode4"))
                rPromStep.FreeUnitFactor4 = CStr(CV.Double(Odbc_Dr.Item("FreeUnitFactor4")))
                rPromStep.Point = CV.Double(Odbc_Dr.Item("Point"))
                rPromStep.GLAccount1 = CV.String(Odbc_Dr.Item("GLAccount1"))
                rPromStep.GLAccount2 = CV.String(Odbc_Dr.Item("GLAccount2"))
                rPromStep.GLAccount3 = CV.String(Odbc_Dr.Item("GLAccount3"))
                rPromStep.GLAccount4 = CV.String(Odbc_Dr.Item("GLAccount4"))
            Else
                rPromStep.IsRecord = False
                rPromStep.PromType = rPromotionItem.PromType
                rPromStep.PromNo = rPromotionItem.PromNo
                rPromStep.PromCode = rPromotionItem.PromCode
            End If
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_PromotionStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns every qualifying step, highest Step first, in a table named "PromotionStep" that
    ''' includes FreeGroup. Callers can look at all reachable levels instead of only the top one
    ''' that Get_PromotionStep reads.
    ''' </summary>
    Friend Function Select_PromotionStep(ByRef dsData As DataSet, ByVal rPromItem As PromotionItem, ByVal Qty As Integer, ByVal Amount As Double) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,PromCode,Step,BreakQty,BreakUnitCode,BreakUnitFactor,BreakAmt"
            cmdText = cmdText & " ,DiscPerLevel1,DiscPerLevel2,DiscPerLevel3,DiscBaht"
            cmdText = cmdText & " ,FreeItemCode1,FreeQty1,FreeUnitCode1,FreeUnitFactor1"
            cmdText = cmdText & " ,FreeItemCode2,FreeQty2,FreeUnitCode2,FreeUnitFactor2"
            cmdText = cmdText & " ,FreeItemCode3,FreeQty3,FreeUnitCode3,FreeUnitFactor3"
            cmdText = cmdText & " ,FreeItemCode4,FreeQty4,FreeUnitCode4,FreeUnitFactor4,Point"
            cmdText = cmdText & " ,GLAccount1,GLAccount2,GLAccount3,GLAccount4"
            cmdText = cmdText & " ,FreeGroup"
            cmdText = cmdText & " FROM PromStep"
            cmdText = cmdText & " WHERE PromType = " & CSQ(rPromItem.PromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(rPromItem.PromNo)
            cmdText = cmdText & " AND PromCode = " & CSQ(rPromItem.PromCode)
            Select Case rPromItem.BreakBy.ToUpper
                Case "Q" 'Qty 
                    cmdText = cmdText & " AND BreakQty <= " & Qty
                Case "A" 'Amount
                    cmdText = cmdText & " AND BreakAmt <= " & Amount
                Case "B" 'BigQty
            End Select
            cmdText = cmdText & " ORDER BY Step DESC"
            Fill_DataSet(dsData, "PromotionStep")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromotionStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the groups used by one promotion by joining PromItem.PromCode to PromGroup.GroupCode,
    ''' along with each group's rules. Codes without a matching group row are dropped by the inner
    ''' join.
    ''' </summary>
    Public Function Select_PromotionGroup(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' DISTINCT applies to the whole selected row; the parentheses only wrap the first
            ' column.
            cmdText = " SELECT DISTINCT(PromCode)"
            cmdText = cmdText & " ,GroupDesc,MinimumSKU,BigUnit,EqualPackSize"
            cmdText = cmdText & " FROM PromItem"
            cmdText = cmdText & " INNER JOIN PromGroup ON PromCode = GroupCode"
            cmdText = cmdText & " WHERE PromType = " & CSQ(xPromType)
            cmdText = cmdText & " AND PromNo = " & CSQ(xPromNo)
            cmdText = cmdText & " ORDER BY PromCode"
            Fill_DataSet(dsData, "PromGroup")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromotionGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the members of one group with their minimum order, in a table named "PromGroupItem".
    ''' </summary>
    Public Function Select_PromotionGroupItem(ByRef dsData As DataSet, ByVal PromCode As String) As Boolean
        Try
            cmdText = " SELECT GroupCode,ItemCode,MinimumOrder" & _
                    " FROM PromGroupItem" & _
                    " WHERE GroupCode = " & CSQ(PromCode) & _
                    " ORDER BY GroupCode,ItemCode"
            Fill_DataSet(dsData, "PromGroupItem")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromotionGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sums one customer's purchased Qty and Amount per member item of a group. Member items the
    ''' customer never bought still appear, with SumQty and SumAmount coming back as NULL rather
    ''' than 0.
    ''' </summary>
    Friend Function Select_PromGroupItem_for_Accumulate(ByRef dsData As DataSet, ByVal xCustNo As String, ByVal xPromCode As String) As Boolean
        Try
            cmdText = " SELECT PGI.GroupCode,PGI.ItemCode,PGI.MinimumOrder"
            cmdText = cmdText & " ,SUM(P.Qty) AS SumQty"
            cmdText = cmdText & " ,SUM(P.Amount) AS SumAmount"
            cmdText = cmdText & " FROM PromGroupItem PGI"
            ' The CustNo test sits in the ON clause, not in WHERE. That way it limits which
            ' purchases are joined without dropping member items that have no purchase.
            cmdText = cmdText & " LEFT OUTER JOIN Purchase P ON PGI.ItemCode = P.ItemCode"
            cmdText = cmdText & " AND P.CustNo = " & CSQ(xCustNo)
            cmdText = cmdText & " GROUP BY PGI.GroupCode,PGI.ItemCode,PGI.MinimumOrder"
            ' Because GroupCode is one of the grouping columns, filtering it in HAVING keeps the
            ' same rows as filtering it before grouping.
            cmdText = cmdText & " HAVING PGI.GroupCode = " & CSQ(xPromCode)
            cmdText = cmdText & " ORDER BY PGI.GroupCode,PGI.ItemCode"
            Fill_DataSet(dsData, "PromGroupItem")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromGroupItem_For_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists every header of a type in display order: Ordering first, then StartDate, then PromNo.
    ''' </summary>
    Friend Function Select_PromHeader_Ordering_All(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean
        Try
            cmdText = " SELECT Ordering,PromType,PromNo,PromDesc," & _
                    " Alway,StartDate,EndDate" & _
                    " FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(xPromType) & _
                    " ORDER BY Ordering,StartDate,PromNo"
            Fill_DataSet(dsData, "PromHeader")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Like the list above, but keeps only headers that are Alway, active today, or not yet started
    ''' (StartDate &gt;= CurrentDate). Expired promotions drop out.
    ''' </summary>
    Friend Function Select_PromHeader_Ordering_Active(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean
        Try
            cmdText = " SELECT Ordering,PromType,PromNo,PromDesc," & _
                    " Alway,StartDate,EndDate" & _
                    " FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(xPromType) & _
                    " AND (Alway = 1 OR " & CSQ(CurrentDate) & " BETWEEN StartDate AND EndDate" & _
                    " OR StartDate >= " & CSQ(CurrentDate) & ")" & _
                    " ORDER BY Ordering,StartDate,PromNo"
            Fill_DataSet(dsData, "PromHeader")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a PromHeader-shaped list from DiscSeqHeader so it can be shown and reordered
    ''' alongside real headers. DiscType serves as Ordering, DiscSeq as PromNo and IsPromotion as
    ''' Alway, and every row carries PromType 'BLL'.
    ''' </summary>
    Friend Function Select_PromHeader_Ordering_Active_BLL(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean
        Try
            ' The cast syntax depends on DB_DRIVER. The MySQL ODBC driver gets Cast(... as
            ' signed), and any other driver value gets Convert(Integer, ...).
            If DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT Cast(DiscType as signed) AS Ordering"
                cmdText = cmdText & ",'BLL' AS PromType,DiscSeq AS PromNo,FreeItemCode AS PromDesc"
                cmdText = cmdText & ",Cast(IsPromotion as signed) AS Alway"
            Else
                cmdText = " SELECT Convert(Integer,DiscType) AS Ordering"
                cmdText = cmdText & ",'BLL' AS PromType,DiscSeq AS PromNo,FreeItemCode AS PromDesc"
                cmdText = cmdText & ",Convert(Integer,IsPromotion) AS Alway"
            End If
            ' Aliases match the column names of the PromHeader ordering lists, and the DataSet
            ' table is also called "PromHeader". Callers can therefore read both lists the same
            ' way. A row is kept when IsPromotion = 1 or today falls between the promotion dates.
            cmdText = cmdText & " ,PromoStartDate AS StartDate,PromoEndDate AS EndDate FROM DiscSeqHeader" & _
                    " WHERE (IsPromotion = 1 OR (" & CSQ(CurrentDate) & " BETWEEN PromoStartDate AND PromoEndDate))" & _
                    " ORDER BY DiscType,PromoStartDate,DiscSeq"
            Fill_DataSet(dsData, "PromHeader")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered form of the list above, returning every DiscSeqHeader row in DiscType order.
    ''' </summary>
    Friend Function Select_PromHeader_Ordering_All_BLL(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean
        Try
            If DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT Cast(DiscType as signed) AS Ordering,Cast(IsPromotion as signed) AS Alway"
            Else
                cmdText = " SELECT Convert(Integer,DiscType) AS Ordering,Convert(Integer,IsPromotion) AS Alway"
            End If
            cmdText = cmdText & ",'BLL' AS PromType,DiscSeq AS PromNo,FreeItemCode AS PromDesc" & _
                    " ,PromoStartDate AS StartDate,PromoEndDate AS EndDate FROM DiscSeqHeader" & _
                    " ORDER BY DiscType,PromoStartDate,DiscSeq"
            Fill_DataSet(dsData, "PromHeader")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the new ordering into DiscSeqHeader.DiscType as quoted text, keyed by DiscSeq alone.
    ''' The select methods above cast it back to an integer.
    ''' </summary>
    Friend Function Update_PromHeader_Ordering_BLL(ByVal xPromType As String, ByVal xPromNo As String, ByVal xOrdering As Integer) As Boolean
        Try
            cmdText = " UPDATE DiscSeqHeader SET DiscType = " & CSQ(CStr(xOrdering)) & _
                    " WHERE DiscSeq = " & CSQ(xPromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_DiscSeqHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a new Ordering value to one header. False means no row matched or the statement
    ''' failed.
    ''' </summary>
    Friend Function Update_PromHeader_Ordering(ByVal xPromType As String, ByVal xPromNo As String, ByVal xOrdering As Integer) As Boolean
        Try
            cmdText = " UPDATE PromHeader SET Ordering = " & CStr(xOrdering) & _
                    " WHERE PromType = " & CSQ(xPromType) & _
                    " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads back the stored Ordering of one header, or 0 on error.
    ''' </summary>
    Friend Function Refresh_Ordering(ByVal xPromType As String, ByVal xPromNo As String) As Integer
        Try
            cmdText = " SELECT Ordering" & _
                    " FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(xPromType) & _
                    " AND PromNo = " & CSQ(xPromNo)
            Return Execute_Scalar_Integer()
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns one more than the highest Ordering of the type, so a new header can be placed last.
    ''' For example, a maximum of 7 yields 8, and an exception yields 0 + 1 = 1. The type is
    ''' upper-cased and trimmed before the lookup.
    ''' </summary>
    Friend Function Get_Max_Ordering(ByVal xPromType As String) As Integer
        Dim ExistOrdering As Integer = 0
        Try
            cmdText = " SELECT MAX(Ordering)" & _
                    " FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(xPromType.ToUpper.Trim)
            ExistOrdering = Execute_Scalar_Integer()
        Catch ex As Exception
            ExistOrdering = 0
        End Try
        Return (ExistOrdering + 1)
    End Function

#End Region

    ''' <summary>
    ''' True when the group row exists and its AllItem flag is 1.
    ''' </summary>
    Friend Function PromGroup_AllItem(ByVal xGroupCode As String) As Boolean
        Try
            cmdText = " SELECT COUNT(GroupCode) FROM PromGroup" & _
                    " WHERE GroupCode = " & CSQ(xGroupCode) & _
                    " AND AllItem = 1"
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Averages UnitFactor over every Item unit whose UnitStatus is '2'. It returns 0 when the read
    ''' throws.
    ''' </summary>
    Friend Function Get_AVG_UnitFactor_Default_AllItem() As Double
        Dim xDefaultUnitFactor As Double = 0
        Try

            cmdText = " SELECT  AVG(UI.UnitFactor) AS DefaultUnitFactor" & _
                    " FROM Item INNER JOIN UnitOfItem UI ON Item.ItemCode = UI.ItemCode" & _
                    " WHERE UI.UnitStatus = '2'"
            xDefaultUnitFactor = Execute_Scalar_Double()
        Catch ex As Exception
            xDefaultUnitFactor = 0
        End Try
        Return xDefaultUnitFactor
    End Function

    ''' <summary>
    ''' Same average restricted to the member items of one group, reached through PromGroupItem. It
    ''' returns 0 on error.
    ''' </summary>
    Friend Function Get_AVG_UnitFactor_Default(ByVal xGroupCode As String) As Double
        Dim xDefaultUnitFactor As Double = 0
        Try
            cmdText = " SELECT AVG(UI.UnitFactor) AS DefaultUnitFactor" & _
                    " FROM PromGroupItem PGI" & _
                    " INNER JOIN UnitOfItem UI ON PGI.ItemCode = UI.ItemCode" & _
                    " WHERE PGI.GroupCode = " & CSQ(xGroupCode) & _
                    " AND UI.UnitStatus = '2'"
            xDefaultUnitFactor = Execute_Scalar_Double()
        Catch ex As Exception
            xDefaultUnitFactor = 0
        End Try
        Return xDefaultUnitFactor
    End Function

    ''' <summary>
    ''' True when the group exists with BigUnit = 1. This is a count-based check of the same flag
    ''' Exits_BigUnit reads directly.
    ''' </summary>
    Friend Function Get_Default_Unit(ByVal xGroupCode As String) As Boolean
        Try
            cmdText = " SELECT COUNT(GroupCode)" & _
                    " FROM PromGroup" & _
                    " WHERE GroupCode = " & CSQ(xGroupCode) & _
                    " AND BigUnit = 1"
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Counts headers that are Alway or whose EndDate has not yet passed CurrentDate. A count of 0
    ''' reports True, meaning expired. A promotion number that does not exist therefore also reads
    ''' as expired, while an exception reads as not expired.
    ''' </summary>
    Friend Function Promotion_Expired(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = " SELECT COUNT(PromNo)" & _
                    " FROM PromHeader" & _
                    " WHERE PromType = " & CSQ(xPromType) & _
                    " AND PromNo = " & CSQ(xPromNo) & _
                    " AND (Alway = 1 OR " & CSQ(CurrentDate) & " <= EndDate)"
            recordAffect = Execute_Scalar_Integer()
            If recordAffect = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads DiscType back as an integer for one DiscSeq, the counterpart of Refresh_Ordering for
    ''' 'BLL' rows. It returns 0 on error.
    ''' </summary>
    Friend Function Refresh_Ordering_BLL(ByVal xPromType As String, ByVal xPromNo As String) As Integer
        Try
            cmdText = " SELECT DiscType" & _
                    " FROM DiscSeqHeader" & _
                    " WHERE DiscSeq = " & CSQ(xPromNo)
            Return Execute_Scalar_Integer()
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Class
