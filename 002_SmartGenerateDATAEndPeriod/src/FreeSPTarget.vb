''' <summary>
''' Reads and writes three related tables: PromTargetHeader, PromTargetDetail and PromTargetSales.
''' All three are keyed by TargetCode; detail rows add an ItemCode, and sales rows add a SalesNo and
''' an ItemCode. Each method first builds its SQL text in the inherited cmdText field and then calls
''' an inherited executor with no arguments, so one instance must not run two of these calls at
''' once. Writers judge success by the inherited recordAffect count and, on success, pass the same
''' cmdText to LANRERO.Save_Log. Errors are caught: most methods show a message box, while
''' Get_Header_Actual, Get_TargetDesc and Get_Last_Modified quietly return 0 or an empty string.
''' </summary>
Public Class FreeSPTarget
    Inherits Database

    ''' <summary>
    ''' One PromTargetHeader row held in memory, with one field per column handled by
    ''' Save_TargetHeader and Get_Header, plus IsRecord.
    ''' </summary>
    Public Structure HEADER
        ''' <summary>
        ''' True when the row already exists in the table. Get_Header sets it, and Save_TargetHeader
        ''' relies on it to choose UPDATE over INSERT.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend TargetCode As String
        Friend TargetDesc As String
        Friend CreatedDate As String
        Friend StartDate As String
        Friend EndDate As String
        ''' <summary>
        ''' The date-filtered Select_TargetHeader compares this field with 1; a value of 1 returns
        ''' the row whatever its StartDate and EndDate.
        ''' </summary>
        Friend Alway As Short
        Friend TargetStatus As String
        Friend Approved As Short
        Friend RefCode As String
        Friend UserID As String
        Friend Note As String
        Friend TargetAmt As Double
        Friend ActualAmt As Double
        Friend BudgetCode As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String
    End Structure
    ''' <summary>
    ''' Writes a whole header in one statement, chosen by IsRecord, and returns True only when the
    ''' database reports at least one affected row.
    ''' </summary>
    Friend Function Save_TargetHeader(ByVal rHeader As HEADER) As Boolean
        Try
            If rHeader.IsRecord Then
                ' The update is matched on TargetCode and never changes CreatedDate, so
                ' CreatedDate is written once by the INSERT and then kept.
                cmdText = " UPDATE PromTargetHeader SET TargetDesc = " & CSQ(rHeader.TargetDesc)
                cmdText &= ",StartDate = " & CSQ(rHeader.StartDate)
                cmdText &= ",EndDate = " & CSQ(rHeader.EndDate)
                ' Alway, Approved and the two amounts are appended as plain numbers, not through
                ' CSQ like the text fields.
                cmdText &= ",Alway = " & rHeader.Alway
                cmdText &= ",TargetStatus = " & CSQ(rHeader.TargetStatus)
                cmdText &= ",Approved = " & rHeader.Approved
                cmdText &= ",RefCode = " & CSQ(rHeader.RefCode)
                cmdText &= ",UserID = " & CSQ(rHeader.UserID)
                cmdText &= ",Note = " & CSQ(rHeader.Note)
                cmdText &= ",TargetAmt = " & rHeader.TargetAmt
                cmdText &= ",ActualAmt = " & rHeader.ActualAmt
                cmdText &= ",BudgetCode = " & CSQ(rHeader.BudgetCode)
                cmdText &= ",AccountCode = " & CSQ(rHeader.AccountCode)
                cmdText &= ",SubAccountCode = " & CSQ(rHeader.SubAccountCode)
                cmdText &= ",CostCenterCode = " & CSQ(rHeader.CostCenterCode)
                cmdText &= " WHERE TargetCode = " & CSQ(rHeader.TargetCode)
            Else
                ' This column list and the VALUES list below must stay in the same order:
                ' seventeen columns, one per HEADER field except IsRecord.
                cmdText = " INSERT INTO PromTargetHeader(TargetCode,TargetDesc,CreatedDate,StartDate,EndDate,Alway,TargetStatus,Approved,RefCode,UserID,Note,TargetAmt,ActualAmt, "
                cmdText &= "BudgetCode,AccountCode,SubAccountCode,CostCenterCode) VALUES("
                cmdText &= CSQ(rHeader.TargetCode) & ","
                cmdText &= CSQ(rHeader.TargetDesc) & ","
                cmdText &= CSQ(rHeader.CreatedDate) & ","
                cmdText &= CSQ(rHeader.StartDate) & ","
                cmdText &= CSQ(rHeader.EndDate) & ","
                cmdText &= CStr(rHeader.Alway) & ","
                cmdText &= CSQ(rHeader.TargetStatus) & ","
                cmdText &= CStr(rHeader.Approved) & ","
                cmdText &= CSQ(rHeader.RefCode) & ","
                cmdText &= CSQ(rHeader.UserID) & ","
                cmdText &= CSQ(rHeader.Note) & ","
                cmdText &= CStr(rHeader.TargetAmt) & ","
                cmdText &= CStr(rHeader.ActualAmt) & ","
                cmdText &= CSQ(rHeader.BudgetCode) & ","
                cmdText &= CSQ(rHeader.AccountCode) & ","
                cmdText &= CSQ(rHeader.SubAccountCode) & ","
                cmdText &= CSQ(rHeader.CostCenterCode) & ")"
            End If
            ' An UPDATE whose TargetCode has no row affects zero rows, so the method returns False
            ' and does not fall back to an insert.
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_TargetHeader = True
                ' Save_Log receives the executed SQL text. An update puts the 1 in the third flag
                ' position and an insert puts it in the second, and the other writers in this
                ' class use the same positions.
                If rHeader.IsRecord Then
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 0)
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                End If
            Else
                Save_TargetHeader = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Replaces ActualAmt and ActualQty on one header with the given values instead of adding to
    ''' them. ActualQty is not a HEADER field, so Save_TargetHeader and Get_Header never read or
    ''' write it.
    ''' </summary>
    Friend Function Update_PromTargetHeader_Actual(ByVal iTargetCode As String, ByVal iActualAmt As Double, ByVal iActualQty As Integer) As Boolean
        Try
            cmdText = " UPDATE PromTargetHeader SET"
            cmdText &= " ActualAmt = " & iActualAmt
            cmdText &= " ,ActualQty = " & iActualQty
            cmdText &= " WHERE TargetCode = " & CSQ(iTargetCode)
            recordAffect = Execute_NonQuery()
            ' Returns False when the code has no header row; no row is created.
            If recordAffect > 0 Then
                Update_PromTargetHeader_Actual = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Update_PromTargetHeader_Actual = False
            End If
        Catch ex As Exception
            Update_PromTargetHeader_Actual = False
            MessageBox.Show(ex.Message, "Update_PromTargetHeader_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Removes one header row. Because the check is &gt;= 0, a code that matches nothing still
    ''' returns True and still writes a log entry. The statement touches only PromTargetHeader;
    ''' detail and sales rows have their own Delete methods.
    ''' </summary>
    Friend Function Delete_TargetHeader(ByVal iTargetCode As String) As Boolean
        Try
            cmdText = "DELETE FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            recordAffect = Execute_NonQuery()
            If recordAffect >= 0 Then
                Delete_TargetHeader = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 0, 1, 0)
            Else
                Delete_TargetHeader = False
            End If
        Catch ex As Exception
            Delete_TargetHeader = False
            MessageBox.Show(ex.Message, "Delete_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads every header, ordered by TargetCode, into dsData under the table name
    ''' PromTargetHeader. dsData is both passed ByRef and returned, and it is returned even after a
    ''' failure has been shown.
    ''' </summary>
    Friend Function Select_TargetHeader(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT TargetCode,TargetDesc,CreatedDate,StartDate,EndDate,Alway,TargetStatus,Approved,RefCode,UserID,Note "
            cmdText &= ",TargetAmt,ActualAmt "
            cmdText &= ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode "
            cmdText &= "FROM PromTargetHeader "
            cmdText &= "ORDER BY TargetCode"
            Call Fill_DataSet(dsData, "PromTargetHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Unlike the other header queries, this one also loads TargetQty and ActualQty. iCurrentDate
    ''' is sent as text, so it must be in a form the database compares correctly against StartDate
    ''' and EndDate.
    ''' </summary>
    Friend Function Select_TargetHeader(ByRef dsData As DataSet, ByVal iCurrentDate As String) As DataSet
        Try
            cmdText = " SELECT TargetCode,TargetDesc,CreatedDate,StartDate,EndDate,Alway,TargetStatus,Approved,RefCode,UserID,Note "
            cmdText &= ",TargetAmt,ActualAmt "
            cmdText &= ",TargetQty,ActualQty "
            cmdText &= ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode "
            cmdText &= "FROM PromTargetHeader "
            ' BETWEEN includes both bounds. With Alway 0, a row is kept only when StartDate <=
            ' iCurrentDate <= EndDate; with Alway 1, it is kept even when the date falls outside
            ' that range.
            cmdText &= "WHERE (" & CSQ(iCurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1) "
            cmdText &= "ORDER BY TargetCode"
            Call Fill_DataSet(dsData, "PromTargetHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns lookup columns with both dates reshaped into day/month/year text. LANRERO.DB_DRIVER
    ''' picks the SQL: the "MySQL ODBC" value uses string slicing, and any other value uses the SQL
    ''' Server CONVERT form.
    ''' </summary>
    Friend Function Select_TargetHeader_Lookup(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT TargetCode,TargetDesc,Approved,Alway,RefCode"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    ' Characters 9–10 become the day, 6–7 the month and 1–4 the year. This only
                    ' works when StartDate is stored as year-month-day text with separators at
                    ' positions 5 and 8.
                    cmdText &= " ,concat(substring(StartDate,9,2) ,'/' , substring(StartDate,6,2) ,'/', substring(StartDate,1,4)) AS StartDate"
                    cmdText &= " ,concat(substring(EndDate,9,2) ,'/' , substring(EndDate,6,2) ,'/', substring(EndDate,1,4)) AS EndDate"
                Case Else
                    ' CONVERT style 103 gives dd/mm/yyyy, which matches the MySQL branch. The CAST
                    ' to DATETIME fails for any stored value the server cannot read as a date.
                    cmdText &= " ,CONVERT( VARCHAR(10), CAST(StartDate AS DATETIME), 103 ) AS StartDate"
                    cmdText &= " ,CONVERT( VARCHAR(10), CAST(EndDate AS DATETIME), 103 ) AS EndDate"
            End Select
            cmdText &= " FROM PromTargetHeader"
            cmdText &= " ORDER BY TargetCode"
            Call Fill_DataSet(dsData, "PromTargetHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Both sides of the comparison are trimmed, so a stored code with trailing spaces still
    ''' matches the argument. The returned TargetCode is iTargetCode exactly as passed, not the
    ''' stored text.
    ''' </summary>
    Friend Function Get_Header(ByVal iTargetCode As String) As HEADER
        Dim rHeader As New HEADER
        Try
            cmdText = " SELECT TargetCode,TargetDesc,CreatedDate,StartDate,EndDate,Alway,TargetStatus,Approved,RefCode,UserID,Note "
            cmdText &= ",TargetAmt,ActualAmt "
            cmdText &= ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode "
            cmdText &= "FROM PromTargetHeader WHERE RTRIM(TargetCode) = " & CSQ(iTargetCode.Trim)
            ' Execute_Reader leaves its result in the inherited Odbc_Dr, and only the first row is
            ' read.
            Call Execute_Reader()
            If Odbc_Dr.Read Then
                ' A found row becomes an UPDATE on the next Save_TargetHeader call.
                rHeader.IsRecord = True
                rHeader.TargetCode = iTargetCode
                rHeader.TargetDesc = CV.String(Odbc_Dr("TargetDesc"))
                rHeader.CreatedDate = CV.String(Odbc_Dr("CreatedDate"))
                rHeader.StartDate = CV.String(Odbc_Dr("StartDate"))
                rHeader.EndDate = CV.String(Odbc_Dr("EndDate"))
                rHeader.Alway = CV.Short(Odbc_Dr("Alway"))
                rHeader.TargetStatus = CV.String(Odbc_Dr("TargetStatus"))
                rHeader.Approved = CV.Short(Odbc_Dr("Approved"))
                rHeader.RefCode = CV.String(Odbc_Dr("RefCode"))
                rHeader.UserID = CV.String(Odbc_Dr("UserID"))
                rHeader.Note = CV.String(Odbc_Dr("Note"))
                rHeader.TargetAmt = CV.Double(Odbc_Dr("TargetAmt"))
                rHeader.ActualAmt = CV.Double(Odbc_Dr("ActualAmt"))
                rHeader.BudgetCode = CV.String(Odbc_Dr("BudgetCode"))
                rHeader.AccountCode = CV.String(Odbc_Dr("AccountCode"))
                rHeader.SubAccountCode = CV.String(Odbc_Dr("SubAccountCode"))
                rHeader.CostCenterCode = CV.String(Odbc_Dr("CostCenterCode"))
            Else
                rHeader.IsRecord = False
                rHeader.TargetCode = iTargetCode
                rHeader.TargetDesc = ""
                rHeader.CreatedDate = ""
                rHeader.StartDate = ""
                rHeader.EndDate = ""
                rHeader.Alway = 0
                rHeader.TargetStatus = "N"
                rHeader.Approved = 0
                rHeader.RefCode = ""
                rHeader.UserID = ""
                rHeader.Note = ""
                rHeader.TargetAmt = 0
                rHeader.ActualAmt = 0
                rHeader.BudgetCode = ""
                rHeader.AccountCode = ""
                rHeader.SubAccountCode = ""
                rHeader.CostCenterCode = ""
            End If
            Odbc_Dr.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rHeader
    End Function
    ''' <summary>
    ''' Returns only the stored ActualAmt. Any exception yields 0 with no message, so a failure
    ''' looks the same as a real zero.
    ''' </summary>
    Friend Function Get_Header_Actual(ByVal iTargetCode As String) As Double
        Try
            cmdText = " SELECT ActualAmt FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            Get_Header_Actual = Execute_Scalar_Double()
        Catch ex As Exception
            Get_Header_Actual = 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the description of one target, or an empty string with no message if the query
    ''' throws.
    ''' </summary>
    Friend Function Get_TargetDesc(ByVal iTargetCode As String) As String
        Try
            cmdText = " SELECT TargetDesc FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The extra Approved = 0 condition makes approval one-way. The first call on an unapproved
    ''' target changes one row and returns True; a repeat call, or an unknown code, changes zero
    ''' rows and returns False.
    ''' </summary>
    Friend Function Approved_Target(ByVal iTargetCode As String) As Boolean
        Try
            cmdText = " UPDATE PromTargetHeader SET Approved = 1 WHERE TargetCode = " & CSQ(iTargetCode) & " AND Approved = 0"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Approved_Target = True
                ' Unlike the plain update log calls, approval also puts 1 in the last flag
                ' position.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 1)
            Else
                Approved_Target = False
            End If
        Catch ex As Exception
            Approved_Target = False
            MessageBox.Show(ex.Message, "Approved_Target", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns last_modified as text (char on MySQL ODBC, varchar otherwise) so a caller can hold
    ''' it and later hand it to Exist_Last_Modified; errors return an empty string.
    ''' </summary>
    Friend Function Get_Last_Modified(ByVal iTargetCode As String) As String
        Try
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    cmdText = " SELECT CAST( last_modified AS char ) "
                Case Else
                    cmdText = " SELECT CAST( last_modified AS varchar )"
            End Select
            cmdText &= " FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the stored last_modified text differs from iLast_Modified_on_Use, and
    ''' False only when the two strings are equal. For example, if a caller kept value A from
    ''' Get_Last_Modified and the row now holds B, the result is True.
    ''' </summary>
    Friend Function Exist_Last_Modified(ByVal iTargetCode As String, ByVal iLast_Modified_on_Use As String) As Boolean
        Dim rValue As String = ""
        Try
            ' The cast here must match Get_Last_Modified exactly, because the test is plain string
            ' equality and a different text form of the same value would count as a change.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    cmdText = " SELECT CAST( last_modified AS char ) "
                Case Else
                    cmdText = " SELECT CAST( last_modified AS varchar )"
            End Select
            cmdText &= " FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            rValue = Execute_Scalar_String()
            ' If the target row no longer exists, the scalar text is compared as returned; it
            ' reads as unchanged only when it equals the held string.
            If iLast_Modified_on_Use = rValue Then
                Exist_Last_Modified = False
            Else
                Exist_Last_Modified = True
            End If
        Catch ex As Exception
            Exist_Last_Modified = True
            MessageBox.Show(ex.Message, "Exist_Last_Modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' One PromTargetDetail row, keyed by TargetCode and ItemCode; IsRecord makes Save_TargetDetail
    ''' choose UPDATE or INSERT.
    ''' </summary>
    Public Structure DETAIL
        Friend IsRecord As Boolean
        Friend TargetCode As String
        Friend ItemCode As String
        Friend TargetQty As Integer
        Friend ActualQty As Integer
        Friend TargetAmt As Double
        Friend ActualAmt As Double
    End Structure
    ''' <summary>
    ''' Saves one item row under a target, with the same success rule and log flags as
    ''' Save_TargetHeader. Unlike that method, it also sets False explicitly in its catch.
    ''' </summary>
    Friend Function Save_TargetDetail(ByVal rDetail As DETAIL) As Boolean
        Try
            If rDetail.IsRecord Then
                ' The update rewrites only TargetAmt and TargetQty, so the stored actual figures
                ' survive a save. The insert writes all four numbers, taking the actuals from the
                ' structure.
                cmdText = " UPDATE PromTargetDetail SET TargetAmt = " & rDetail.TargetAmt & ",TargetQty = " & rDetail.TargetQty & " WHERE TargetCode = " & CSQ(rDetail.TargetCode) & " AND ItemCode = " & CSQ(rDetail.ItemCode)
            Else
                cmdText = " INSERT INTO PromTargetDetail(TargetCode,ItemCode,TargetAmt,ActualAmt,TargetQty,ActualQty) VALUES("
                cmdText &= CSQ(rDetail.TargetCode) & ","
                cmdText &= CSQ(rDetail.ItemCode) & ","
                cmdText &= rDetail.TargetAmt & ","
                cmdText &= rDetail.ActualAmt & ","
                cmdText &= rDetail.TargetQty & ","
                cmdText &= rDetail.ActualQty & ")"
            End If
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_TargetDetail = True
                If rDetail.IsRecord Then
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 0)
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 1, 0, 0, 0)
                End If
            Else
                Save_TargetDetail = False
            End If
        Catch ex As Exception
            Save_TargetDetail = False
            MessageBox.Show(ex.Message, "Save_TargetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Replaces the actuals of one item row. It returns False, and inserts nothing, when the
    ''' TargetCode and ItemCode pair has no row.
    ''' </summary>
    Friend Function Update_PromTargetDetail_Actual(ByVal iTargetCode As String, ByVal iItemCode As String, ByVal iActualAmt As Double, ByVal iActualQty As Integer) As Boolean
        Try
            cmdText = " UPDATE PromTargetDetail SET"
            cmdText &= " ActualAmt = " & iActualAmt
            cmdText &= " ,ActualQty = " & iActualQty
            cmdText &= " WHERE TargetCode = " & CSQ(iTargetCode)
            cmdText &= " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Update_PromTargetDetail_Actual = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Update_PromTargetDetail_Actual = False
            End If
        Catch ex As Exception
            Update_PromTargetDetail_Actual = False
            MessageBox.Show(ex.Message, "Update_PromTargetDetail_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Removes every item row of the target. As with the header delete, deleting zero rows still
    ''' returns True and is logged.
    ''' </summary>
    Friend Function Delete_TargetDetail(ByVal iTargetCode As String) As Boolean
        Try
            cmdText = "DELETE FROM PromTargetDetail WHERE TargetCode = " & CSQ(iTargetCode)
            recordAffect = Execute_NonQuery()
            If recordAffect >= 0 Then
                Delete_TargetDetail = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 0, 1, 0)
            Else
                Delete_TargetDetail = False
            End If
        Catch ex As Exception
            Delete_TargetDetail = False
            MessageBox.Show(ex.Message, "Delete_TargetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' This overload needs at least one row removed (&gt; 0 rather than &gt;= 0), so an absent item
    ''' returns False and writes no log entry.
    ''' </summary>
    Friend Function Delete_TargetDetail(ByVal iTargetCode As String, ByVal iItemCode As String) As Boolean
        Try
            cmdText = "DELETE FROM PromTargetDetail WHERE TargetCode = " & CSQ(iTargetCode) & " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Delete_TargetDetail = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            Else
                Delete_TargetDetail = False
            End If
        Catch ex As Exception
            Delete_TargetDetail = False
            MessageBox.Show(ex.Message, "Delete_TargetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Raw item rows for one target, ordered by ItemCode. Items with no matching Item record are
    ''' still included here, unlike in Select_TargetDetail_View.
    ''' </summary>
    Friend Function Select_TargetDetail(ByRef dsData As DataSet, ByVal iTargetCode As String) As DataSet
        Try
            cmdText = " SELECT TargetCode,ItemCode,TargetAmt,ActualAmt,TargetQty,ActualQty FROM PromTargetDetail"
            cmdText &= " WHERE TargetCode = " & CSQ(iTargetCode)
            cmdText &= " ORDER BY TargetCode,ItemCode"
            Call Fill_DataSet(dsData, "PromTargetDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetDetail_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The INNER JOIN with Item drops detail rows whose ItemCode has no Item row. SeqNo and
    ''' QtyDisplay are constant columns (0 and empty text on every row), so any numbering or display
    ''' text has to be set in the DataSet after the fill.
    ''' </summary>
    Friend Function Select_TargetDetail_View(ByRef dsData As DataSet, ByVal iTargetCode As String) As DataSet
        Try
            cmdText = " SELECT 0 AS SeqNo,D.ItemCode,D.TargetAmt,D.ActualAmt,D.TargetQty,D.ActualQty,'' AS QtyDisplay ,Item.ItemDesc"
            cmdText &= " FROM PromTargetDetail D"
            cmdText &= " INNER JOIN Item ON D.ItemCode = Item.ItemCode"
            cmdText &= " WHERE TargetCode = " & CSQ(iTargetCode)
            cmdText &= " ORDER BY D.TargetCode,D.ItemCode"
            Call Fill_DataSet(dsData, "PromTargetDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetDetail_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' One PromTargetSales row, splitting a target by SalesNo and ItemCode. Its quantities are
    ''' Double, while DETAIL holds them as Integer.
    ''' </summary>
    Public Structure TARGET_SALES
        Friend IsRecord As Boolean
        Friend TargetCode As String
        Friend SalesNo As String
        Friend ItemCode As String
        Friend TargetAmt As Double
        Friend ActualAmt As Double
        Friend TargetQty As Double
        Friend ActualQty As Double
    End Structure
    ''' <summary>
    ''' Saves one sales row, using IsRecord, the success rule and the log flags in the same way as
    ''' Save_TargetDetail.
    ''' </summary>
    Friend Function Save_TargetSales(ByVal rTargetSales As TARGET_SALES) As Boolean
        Try
            If rTargetSales.IsRecord Then
                ' The update is matched on TargetCode and SalesNo only. Every item row for that
                ' pair receives the same TargetAmt and TargetQty, the structure's ItemCode is not
                ' used, and the stored actuals are kept.
                cmdText = " UPDATE PromTargetSales SET TargetAmt = " & rTargetSales.TargetAmt & ",TargetQty = " & rTargetSales.TargetQty & " WHERE TargetCode = " & CSQ(rTargetSales.TargetCode) & " AND SalesNo = " & CSQ(rTargetSales.SalesNo)
            Else
                cmdText = " INSERT INTO PromTargetSales(TargetCode,SalesNo,ItemCode,TargetAmt,ActualAmt,TargetQty,ActualQty) VALUES( "
                cmdText &= CSQ(rTargetSales.TargetCode) & ","
                cmdText &= CSQ(rTargetSales.SalesNo) & ","
                cmdText &= CSQ(rTargetSales.ItemCode) & ","
                cmdText &= rTargetSales.TargetAmt & ","
                cmdText &= rTargetSales.ActualAmt & ","
                cmdText &= rTargetSales.TargetQty & ","
                cmdText &= rTargetSales.ActualQty & ")"
            End If
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_TargetSales = True
                If rTargetSales.IsRecord Then
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 0)
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 1, 0, 0, 0)
                End If
            Else
                Save_TargetSales = False
            End If
        Catch ex As Exception
            Save_TargetSales = False
            MessageBox.Show(ex.Message, "Save_TargetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Replaces the actuals on the single row matched by all three keys. iActualQty is Integer even
    ''' though TARGET_SALES holds quantities as Double, so this call can only store whole
    ''' quantities.
    ''' </summary>
    Friend Function Update_PromTargetSales_Actual(ByVal iTargetCode As String, ByVal iSalesNo As String, ByVal iItemCode As String, ByVal iActualAmt As Double, ByVal iActualQty As Integer) As Boolean
        Try
            cmdText = " UPDATE PromTargetSales SET"
            cmdText &= " ActualAmt = " & iActualAmt
            cmdText &= " ,ActualQty = " & iActualQty
            cmdText &= " WHERE TargetCode = " & CSQ(iTargetCode)
            cmdText &= " AND SalesNo = " & CSQ(iSalesNo)
            cmdText &= " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Update_PromTargetSales_Actual = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Update_PromTargetSales_Actual = False
            End If
        Catch ex As Exception
            Update_PromTargetSales_Actual = False
            MessageBox.Show(ex.Message, "Update_PromTargetSales_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Clears every sales row of the target; zero rows deleted still returns True and is logged.
    ''' </summary>
    Friend Function Delete_TargetSales(ByVal iTargetCode As String) As Boolean
        Try
            cmdText = "DELETE FROM PromTargetSales WHERE TargetCode = " & CSQ(iTargetCode)
            recordAffect = Execute_NonQuery()
            If recordAffect >= 0 Then
                Delete_TargetSales = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 0, 1, 0)
            Else
                Delete_TargetSales = False
            End If
        Catch ex As Exception
            Delete_TargetSales = False
            MessageBox.Show(ex.Message, "Delete_TargetSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Removes all item rows for one SalesNo under the target. It returns False, without logging,
    ''' when no row was found.
    ''' </summary>
    Friend Function Delete_TargetSales(ByVal iTargetCode As String, ByVal iSalesNo As String) As Boolean
        Try
            cmdText = "DELETE FROM PromTargetSales WHERE TargetCode = " & CSQ(iTargetCode) & " AND SalesNo = " & CSQ(iSalesNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Delete_TargetSales = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            Else
                Delete_TargetSales = False
            End If
        Catch ex As Exception
            Delete_TargetSales = False
            MessageBox.Show(ex.Message, "Delete_TargetSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' All sales rows of one target, ordered by SalesNo and then ItemCode.
    ''' </summary>
    Friend Function Select_TargetSales(ByRef dsData As DataSet, ByVal iTargetCode As String) As DataSet
        Try
            cmdText = " SELECT TargetCode,SalesNo,ItemCode,TargetAmt,ActualAmt,TargetQty,ActualQty FROM PromTargetSales"
            cmdText &= " WHERE TargetCode = " & CSQ(iTargetCode)
            cmdText &= " ORDER BY TargetCode,SalesNo,ItemCode"
            Call Fill_DataSet(dsData, "PromTargetSales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' DISTINCT reduces the per-item rows to one row per SalesNo and SalesName, giving the list of
    ''' SalesNo values on the target. A SalesNo with no Sales row is dropped by the INNER JOIN, and
    ''' SeqNo is always 0.
    ''' </summary>
    Friend Function Select_TargetSales_View(ByRef dsData As DataSet, ByVal iTargetCode As String) As DataSet
        Try
            cmdText = " SELECT DISTINCT 0 AS SeqNo,PT.SalesNo ,S.SalesName"
            cmdText &= " FROM PromTargetSales PT"
            cmdText &= " INNER JOIN Sales S ON PT.SalesNo = S.SalesNo"
            cmdText &= " WHERE PT.TargetCode = " & CSQ(iTargetCode)
            cmdText &= " ORDER BY PT.SalesNo"
            Call Fill_DataSet(dsData, "PromTargetSales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetSales_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Item lines for one SalesNo within the target, joined with Item for ItemDesc. The columns
    ''' match Select_TargetDetail_View, including the constant SeqNo and QtyDisplay, and items
    ''' missing from Item are dropped.
    ''' </summary>
    Friend Function Select_TargetSales_Actual(ByRef dsData As DataSet, ByVal iTargetCode As String, ByVal iSalesNo As String) As DataSet
        Try
            cmdText = " SELECT 0 AS SeqNo,PT.ItemCode,PT.TargetAmt,PT.ActualAmt,PT.TargetQty,PT.ActualQty,'' AS QtyDisplay ,Item.ItemDesc"
            cmdText &= " FROM PromTargetSales PT"
            cmdText &= " INNER JOIN Item ON PT.ItemCode = Item.ItemCode"
            cmdText &= " WHERE PT.TargetCode = " & CSQ(iTargetCode)
            cmdText &= " AND PT.SalesNo = " & CSQ(iSalesNo)
            cmdText &= " ORDER BY PT.SalesNo,PT.ItemCode"
            Call Fill_DataSet(dsData, "PromTargetSales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetSales_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
End Class
