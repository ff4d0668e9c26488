' Reads and writes promotion headers in the PromHeader table and promotion items in the PromItem
' table by building SQL text in the inherited sSQL field and then calling a Database helper that
' runs whatever sSQL holds. Every method follows the same order: assign sSQL, call
' Execute_NonQuery, Fill_DataSet, Fill_DataTable, Execute_Scalar_String or Execute_Reader, then
' read recordAffect or the filled object. Headers are keyed by PromType and PromNo, and items by
' those two plus PromCode. The plain methods show failures in a message box and some record
' successful changes through Save_Log, while the _Import variants show nothing and return only
' True or False.
Partial Public Class Promotion
    Inherits Database

    ''' <summary>
    ''' Declared Friend Shared, so one value is held for the whole assembly rather than one per
    ''' Promotion instance.
    ''' </summary>
    Friend Shared PromNo As String = ""

#Region "Shared Function"
    
    ''' <summary>
    ''' Inserts one PromHeader row with every column the record carries, including the target,
    ''' actual and usage-period values, and returns the affected row count (normally 1) as Int16.
    ''' </summary>
    Public Function AddPromHeader(ByVal record As PromHeaderType) As Int16
        Try
            ' The statement is built in sSQL before the call, because Execute_NonQuery takes no SQL
            ' argument. Text values go through CSQ, while numeric values are appended by CStr
            ' without quotes.
            sSQL = " INSERT INTO PromHeader" & _
                "(PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note, Approved, " & _
                "BudgetCode,AccountCode,SubAccountCode,CostCenterCode, CreatedDate," & _
                "TargetQty,TargetAmt,ActualQty,ActualAmt, " & _
                "UseAlway,UseStartDate,UseEndDate ,Ordering) " & _
                "VALUES(" & _
                CSQ(record.PromType) & ", " & _
                CSQ(record.PromNo) & ", " & _
                CSQ(record.PromDesc) & ", " & _
                CSQ(record.StartDate) & ", " & _
                CSQ(record.EndDate) & ", " & _
                CStr(record.Alway) & ", " & _
                CStr(record.Priority) & ", " & _
                CSQ(record.Note) & ", " & _
                CStr(record.Approved) & ", " & _
                CSQ(record.BudgetCode) & ", " & _
                CSQ(record.AccountCode) & ", " & _
                CSQ(record.SubAccountCode) & ", " & _
                CSQ(record.CostCenterCode) & ", " & _
                CSQ(record.CreatedDate) & ", " & _
                CStr(record.TargetQty) & ", " & _
                CStr(record.TargetAmt) & ", " & _
                CStr(record.ActualQty) & ", " & _
                CStr(record.ActualAmt) & ", " & _
                CStr(record.UseAlway) & ", " & _
                CSQ(record.UseStartDate) & ", " & _
                CSQ(record.UseEndDate) & ", " & _
                CStr(record.Ordering) & ")"
            ' The False argument is passed the same way in every write in this class, so a change
            ' here should be matched in the other methods.
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            ' Resetting to 0 means a failed insert returns 0 rather than a count left over from an
            ' earlier call that shares recordAffect.
            recordAffect = 0
            MessageBox.Show("Could not add new record to PromHeader!" & vbCrLf & ex.Message, "AddPromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' No Save_Log call is made here, unlike AddPromItem, so a header insert leaves no log
        ' entry through this path.
        Return recordAffect
    End Function

    ' Add New Promotion Header - Import By Customer 
    Public Function AddPromHeader_Import(ByVal record As PromHeaderType) As Boolean
        ' The import insert fills only PromType through CostCenterCode plus Ordering and Approved.
        ' CreatedDate, the target and actual figures and the Use* columns are left to whatever the
        ' table supplies. Any exception is swallowed, so a caller only sees False and gets no
        ' message.
        Dim vReturnValue As Boolean
        Try
            sSQL = "INSERT INTO PromHeader" & _
                "(PromType, PromNo, PromDesc, StartDate, EndDate, Alway, Priority, Note, BudgetCode,AccountCode,SubAccountCode,CostCenterCode, Ordering ,Approved) " & _
                "VALUES(" & CSQ(record.PromType) & ", " & CSQ(record.PromNo) & ", " & CSQ(record.PromDesc) & ", " & CSQ(record.StartDate) & ", " & CSQ(record.EndDate) & ", " & _
                CStr(record.Alway) & ", " & CStr(record.Priority) & ", " & CSQ(record.Note) & ", " & CSQ(record.BudgetCode) & ", " & CSQ(record.AccountCode) & ", " & CSQ(record.SubAccountCode) & ", " & CSQ(record.CostCenterCode) & ", " & CStr(record.Ordering) & ", " & CStr(record.Approved) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                vReturnValue = True
            Else : vReturnValue = False
            End If
        Catch ex As Exception
            vReturnValue = False
        End Try
        Return vReturnValue
    End Function

    ''' <summary>
    ''' Updates the descriptive, budget, target and usage-period columns of the header matched by
    ''' PromType and PromNo. ActualQty, ActualAmt, CreatedDate and Ordering are not touched, and the
    ''' key columns themselves cannot be changed through this method.
    ''' </summary>
    Public Function EditPromHeader(ByVal record As PromHeaderType) As Int16
        Try
            sSQL = " UPDATE PromHeader" & _
                " SET PromDesc = " & CSQ(record.PromDesc) & _
                ", StartDate = " & CSQ(record.StartDate) & _
                ", EndDate = " & CSQ(record.EndDate) & _
                ", Alway = " & CStr(record.Alway) & _
                ", Priority = " & CStr(record.Priority) & _
                ", Note = " & CSQ(record.Note) & _
                ", Approved = " & CStr(record.Approved) & _
                ", BudgetCode = " & CSQ(record.BudgetCode) & _
                ", AccountCode = " & CSQ(record.AccountCode) & _
                ", SubAccountCode = " & CSQ(record.SubAccountCode) & _
                ", CostCenterCode = " & CSQ(record.CostCenterCode) & _
                ", TargetQty = " & CStr(record.TargetQty) & _
                ", TargetAmt = " & CStr(record.TargetAmt) & _
                ", UseAlway = " & CStr(record.UseAlway) & _
                ", UseStartDate = " & CSQ(record.UseStartDate) & _
                ", UseEndDate = " & CSQ(record.UseEndDate) & _
                " WHERE PromType = " & CSQ(record.PromType) & _
                " AND PromNo = " & CSQ(record.PromNo)
            ' A WHERE clause matching no row gives 0 here, which skips the log and is returned to
            ' the caller as 0.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Save_Log receives the exact SQL text just run. For edits the single 1 sits in
                ' the third of the five trailing flags, while AddPromItem puts it in the second
                ' and the deletes put it in the fourth.
                Call Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromHeader!" & vbCrLf & ex.Message, "EditPromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ' Edit PromHeader - Import By Customer
    Public Function EditPromHeader_Import(ByVal record As PromHeaderType) As Boolean
        Dim vReturnValue As Boolean
        Try
            ' The import edit touches only PromDesc, the two dates, Alway, Priority, Note and
            ' Approved. Budget codes, targets and usage dates keep their stored values. Unlike
            ' EditPromHeader it writes no log, and it returns True only when at least one row
            ' changed.
            sSQL = "UPDATE PromHeader" & _
                " SET PromDesc = " & CSQ(record.PromDesc) & _
                ", StartDate = " & CSQ(record.StartDate) & _
                ", EndDate = " & CSQ(record.EndDate) & _
                ", Alway = " & CStr(record.Alway) & _
                ", Priority = " & CStr(record.Priority) & _
                ", Note = " & CSQ(record.Note) & _
                ", Approved = " & CStr(record.Approved) & _
                " WHERE PromType = " & CSQ(record.PromType) & _
                " AND PromNo = " & CSQ(record.PromNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                vReturnValue = True
            Else : vReturnValue = False
            End If
        Catch ex As Exception
            vReturnValue = False
        End Try
        Return vReturnValue
    End Function

    ''' <summary>
    ''' Removes every row in PromHeader without any filter. PromItem rows are not touched, so
    ''' Delete_PromItem must be called separately to clear both tables.
    ''' </summary>
    Public Function Delete_PromHeader() As Boolean
        Try
            sSQL = "DELETE FROM PromHeader"
            recordAffect = Execute_NonQuery(False)
            ' The >= 0 test counts an already empty table, which deletes 0 rows, as success. Only
            ' a negative count or an exception yields False.
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromHeader!" & vbCrLf & ex.Message, "Delete_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes all headers of one PromType. Like the parameterless overload it treats 0 deleted
    ''' rows as success and writes no log.
    ''' </summary>
    Public Function Delete_PromHeader(ByVal iPromType As String) As Boolean
        Try
            sSQL = " DELETE FROM PromHeader" & _
                " WHERE PromType = " & CSQ(iPromType)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromHeader!" & vbCrLf & ex.Message, "Delete_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the single header matched by PromType and PromNo and returns the row count. Its
    ''' items stay in PromItem unless DeletePromItem is called as well.
    ''' </summary>
    Public Function DeletePromHeader(ByVal iPromType As String, ByVal iPromNo As String) As Int16
        Try
            sSQL = "DELETE FROM PromHeader" & _
                " WHERE PromType = " & CSQ(iPromType) & _
                " AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' The 1 in the fourth flag position matches the flag pattern used by
                ' DeletePromItem with three keys, so both delete paths log alike.
                Call Save_Log(CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromHeader!" & vbCrLf & ex.Message, "DeletePromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns all headers of one PromType ordered by PromNo in a DataSet table named PromHeader.
    ''' It returns a smaller column list than GetPromHeaderByTypeByPromNo, with no budget, target or
    ''' usage columns.
    ''' </summary>
    Public Function GetPromHeaderByType(ByVal iPromType As String) As DataSet
        ' The DataSet is created before the Try, so a failed query still returns an empty DataSet
        ' rather than Nothing.
        Dim vReturnValue As New DataSet
        Try
            sSQL = " SELECT PromType, PromNo, PromDesc, StartDate, EndDate, Alway, Priority, Note"
            sSQL &= " ,Approved"
            sSQL &= " FROM PromHeader"
            sSQL &= " WHERE PromType  = " & CSQ(iPromType)
            sSQL &= " ORDER BY PromNo"
            ' Fill_DataSet takes no SQL argument, so it depends on sSQL having been assigned by
            ' the lines above.
            Call Fill_DataSet(vReturnValue, "PromHeader")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion header data!" & vbCrLf & ex.Message, "GetPromHeaderByType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturnValue
    End Function

    ''' <summary>
    ''' Returns the full header row, including Ordering, for one PromType and PromNo.
    ''' </summary>
    Public Function GetPromHeaderByTypeByPromNo(ByVal iPromType As String, ByVal iPromNo As String) As DataSet
        Dim vReturnValue As New DataSet
        Try
            sSQL = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note"
            sSQL &= " ,Approved"
            sSQL &= " ,CreatedDate"
            sSQL &= " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode"
            sSQL &= " ,TargetQty,TargetAmt,ActualQty,ActualAmt"
            sSQL &= " ,UseAlway,UseStartDate,UseEndDate,Ordering"
            sSQL &= " FROM PromHeader"
            ' The column is right-trimmed and the argument trimmed on both sides before comparing.
            ' For example, a stored PromNo of "P1   " matches an argument of " P1 ", while a
            ' stored value with leading spaces would not match.
            sSQL &= " WHERE RTRIM(PromType)  = " & CSQ(iPromType.Trim)
            sSQL &= " AND RTRIM(PromNo) = " & CSQ(iPromNo.Trim)
            Call Fill_DataSet(vReturnValue, "PromHeader")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion header data!" & vbCrLf & ex.Message, "GetPromHeaderByTypeByPromNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturnValue
    End Function

    ''' <summary>
    ''' Returns the PromDesc of one header, or the initial empty string when the query throws. What
    ''' a missing row yields depends on Execute_Scalar_String.
    ''' </summary>
    Public Function GetPromDesc(ByVal iPromType As String, ByVal iPromNo As String) As String
        Dim vReturnValue As String = ""
        Try
            sSQL = "SELECT PromDesc FROM PromHeader WHERE PromType = " & CSQ(iPromType) & " AND PromNo = " & CSQ(iPromNo)
            vReturnValue = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read promotion group data!" & vbCrLf & ex.Message, "GetPromDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturnValue
    End Function

    ''' <summary>
    ''' Returns the basic header columns for one key as a DataTable named PromHeader. Unlike
    ''' GetPromHeaderByTypeByPromNo it compares PromType and PromNo exactly, without trimming.
    ''' </summary>
    Public Function GetPromHeader(ByVal iPromType As String, ByVal iPromNo As String) As DataTable
        ' Created before the Try, so on error the caller still receives an empty table with the
        ' PromHeader name.
        Dim vReturnValue As New DataTable("PromHeader")
        Try
            sSQL = "SELECT PromType, PromNo, PromDesc, StartDate, EndDate, Alway, Priority, Note"
            sSQL &= " FROM PromHeader"
            sSQL &= " WHERE PromType  = " & CSQ(iPromType)
            sSQL &= " AND PromNo = " & CSQ(iPromNo)
            Call Fill_DataTable(vReturnValue, "PromHeader")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion header data!" & vbCrLf & ex.Message, "GetPromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vReturnValue
    End Function

    ''' <summary>
    ''' Loads one header into a new PromotionHeader passed back through rPromHeader. The return
    ''' value only says whether the read ran without an exception. Whether a row was found is
    ''' reported separately in rPromHeader.IsRecord.
    ''' </summary>
    Friend Function Get_PromHeader(ByRef rPromHeader As PromotionHeader, ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            sSQL = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note" & _
                " ,Approved" & _
                " ,CreatedDate" & _
                " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                " ,TargetQty,TargetAmt,ActualQty,ActualAmt" & _
                " ,UseAlway,UseStartDate,UseEndDate" & _
                " FROM PromHeader" & _
                " WHERE PromType  = " & CSQ(iPromType) & _
                " AND PromNo = " & CSQ(iPromNo)
            ' Execute_Reader opens the reader for the current sSQL. It must run before the Select
            ' below, which reads from Odbc_Dr.
            Call Execute_Reader()
            ' A fresh object is assigned every time, so values from any PromotionHeader the caller
            ' passed in are discarded.
            rPromHeader = New PromotionHeader
            ' Use_Connection_Type is upper-cased first, so "odbc" or "Odbc" also takes the ODBC
            ' branch.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        ' Only the first row is read. PromType and PromNo are copied from the
                        ' arguments rather than the row, and the budget codes go into the nested
                        ' Budget member.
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
                        rPromHeader.TargetQty = CV.Integer(Odbc_Dr.Item("TargetQty"))
                        rPromHeader.TargetAmt = CV.Single(Odbc_Dr.Item("TargetAmt"))
                        rPromHeader.ActualQty = CV.Integer(Odbc_Dr.Item("ActualQty"))
                        rPromHeader.ActualAmt = CV.Single(Odbc_Dr.Item("ActualAmt"))
                        rPromHeader.UseAlway = CV.Bit(Odbc_Dr.Item("UseAlway"))
                        rPromHeader.UseStartDate = CV.String(Odbc_Dr.Item("UseStartDate"))
                        rPromHeader.UseEndDate = CV.String(Odbc_Dr.Item("UseEndDate"))
                    Else
                        ' When no row matches, the keys are still filled in, so a caller can tell
                        ' which header was missing and prepare a new one.
                        rPromHeader.IsRecord = False
                        rPromHeader.PromType = iPromType
                        rPromHeader.PromNo = iPromNo
                    End If
                    ' The reader is closed on both the found and not-found paths before the method
                    ' returns.
                    Odbc_Dr.Close()
            End Select
            ' Assigning to the function name sets the return value. True here means only that no
            ' exception occurred, even when IsRecord is False.
            Get_PromHeader = True
        Catch ex As Exception
            Get_PromHeader = False
            MessageBox.Show(ex.Message, "Get_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function AddPromItem(ByVal record As PromItemType) As Int16
        Try
            ' BreakBy and DiscFor are turned into text with CStr before CSQ, so they are stored in
            ' the text form of their values. PerPC is appended as a bare number.
            sSQL = "INSERT INTO PromItem" & _
                "(PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC)" & _
                " VALUES(" & _
                CSQ(record.PromType) & _
                ", " & CSQ(record.PromNo) & _
                ", " & CSQ(record.PromCode) & _
                ", " & CSQ(CStr(record.BreakBy)) & _
                ", " & CSQ(CStr(record.DiscFor)) & _
                ", " & CStr(record.PerPC) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Item inserts are logged with the 1 in the second flag position, so successful
                ' item adds leave a log entry while header adds through AddPromHeader do not.
                Call Save_Log(CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to PromItem!" & vbCrLf & ex.Message, "AddPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ' Add New Promotion Item - Import By Customer 
    Public Function AddPromItem_Import(ByVal record As PromItemType) As Boolean
        ' Uses the same INSERT as AddPromItem but writes no log and shows no message. It returns
        ' True when at least one row was inserted.
        Dim vReturnValue As Boolean
        Try
            sSQL = "INSERT INTO PromItem" & _
                "(PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC)" & _
                " VALUES(" & _
                CSQ(record.PromType) & _
                ", " & CSQ(record.PromNo) & _
                ", " & CSQ(record.PromCode) & _
                ", " & CSQ(CStr(record.BreakBy)) & _
                ", " & CSQ(CStr(record.DiscFor)) & _
                ", " & CStr(record.PerPC) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                vReturnValue = True
            Else : vReturnValue = False
            End If
        Catch ex As Exception
            vReturnValue = False
        End Try
        Return vReturnValue
    End Function
    ''' <summary>
    ''' Updates BreakBy, DiscFor and PerPC of the one item matched by all three keys. It writes no
    ''' log, and it returns 0 when no item has that key.
    ''' </summary>
    Public Function EditPromItem(ByVal record As PromItemType) As Int16
        Try
            sSQL = "UPDATE PromItem SET"
            sSQL &= " BreakBy = " & CSQ(CStr(record.BreakBy))
            sSQL &= " , DiscFor = " & CSQ(CStr(record.DiscFor))
            sSQL &= " , PerPC = " & CStr(record.PerPC)
            sSQL &= " WHERE PromType = " & CSQ(record.PromType)
            sSQL &= " AND PromNo = " & CSQ(record.PromNo)
            sSQL &= " AND PromCode = " & CSQ(record.PromCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to PromItem!" & vbCrLf & ex.Message, "EditPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ' Edit PromItem - Import By Customer
    Public Function EditPromItem_Import(ByVal record As PromItemType) As Boolean
        ' Runs the same UPDATE as EditPromItem and returns True only when a row changed, so a
        ' missing item and an exception both give False.
        Dim vReturnValue As Boolean
        Try
            sSQL = "UPDATE PromItem SET"
            sSQL &= " BreakBy = " & CSQ(CStr(record.BreakBy))
            sSQL &= " , DiscFor = " & CSQ(CStr(record.DiscFor))
            sSQL &= " , PerPC = " & CStr(record.PerPC)
            sSQL &= " WHERE PromType = " & CSQ(record.PromType)
            sSQL &= " AND PromNo = " & CSQ(record.PromNo)
            sSQL &= " AND PromCode = " & CSQ(record.PromCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                vReturnValue = True
            Else : vReturnValue = False
            End If
        Catch ex As Exception
            vReturnValue = False
        End Try
        Return vReturnValue
    End Function

    ''' <summary>
    ''' Clears the whole PromItem table. As with Delete_PromHeader, an empty table counts as success
    ''' because 0 is not negative.
    ''' </summary>
    Public Function Delete_PromItem() As Boolean
        Try
            sSQL = "DELETE FROM PromItem"
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromItem!" & vbCrLf & ex.Message, "Delete_PromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes every item of one PromType. Calling it together with Delete_PromHeader(iPromType)
    ''' clears that type from both tables.
    ''' </summary>
    Public Function Delete_PromItem(ByVal iPromType As String) As Boolean
        Try
            sSQL = " DELETE FROM PromItem" & _
                " WHERE PromType = " & CSQ(iPromType)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromItem!" & vbCrLf & ex.Message, "Delete_PromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes all items under one header and returns the count, which may be several rows. This
    ''' overload writes no log, unlike the three-key overload below.
    ''' </summary>
    Public Function DeletePromItem(ByVal iPromType As String, ByVal iPromNo As String) As Int16
        Try
            sSQL = "DELETE FROM PromItem"
            sSQL &= " WHERE PromType = " & CSQ(iPromType)
            sSQL &= " AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromItem!" & vbCrLf & ex.Message, "DeletePromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes one item identified by PromType, PromNo and PromCode. It logs only when a row was
    ''' actually deleted.
    ''' </summary>
    Public Function DeletePromItem(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As Int16
        Try
            sSQL = "DELETE FROM PromItem"
            sSQL &= " WHERE PromType = " & CSQ(iPromType)
            sSQL &= " AND PromNo = " & CSQ(iPromNo)
            sSQL &= " AND PromCode = " & CSQ(iPromCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Uses the same delete flag pattern as DeletePromHeader, so header and item
                ' deletions are logged alike.
                Call Save_Log(CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from PromItem!" & vbCrLf & ex.Message, "DeletePromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

#End Region

End Class
