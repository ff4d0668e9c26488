''' <summary>
''' Reads and updates stock-count documents for vans: CountStkHeader rows, one per count, and their
''' CountStkDetail item lines joined to Item. Each method builds its SQL text in STR_SQL, which
''' writes the inherited sSqlCmdText, and then calls the inherited Fill_DataSet or Execute_NonQuery
''' with no SQL argument, so the statement has to be fully built before that call. The header
''' queries pick a MySQL or a T-SQL date-display expression based on LANRERO.DB_DRIVER. Update
''' methods change CountStatus or the Export flag, and most of them pass the executed SQL to
''' LANRERO.Save_Log when rows change. Errors are shown in a message box and turned into Nothing, 0
''' or False instead of being thrown.
''' </summary>
Public Class CountStockOnVan
    Inherits Database
    ''' <summary>
    ''' Private wrapper over the shared sSqlCmdText. Assigning it replaces the whole statement, and
    ''' each later "&amp;=" appends to the same text.
    ''' </summary>
    Private Property STR_SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region " CountStkHeader "

    ''' <summary>
    ''' Typed fields for one CountStkHeader row, plus the admin columns CompanyID through TimeOut.
    ''' No method in this class fills or reads it.
    ''' </summary>
    Structure HEADER
        Friend IsRecord As Boolean
        Friend CountNo As String
        Friend CountDate As String
        Friend VanNo As String
        Friend SalesNo As String
        Friend TotalOnhandAmt As Double
        Friend TotalCountAmt As Double
        Friend TotalDiffAmt As Double
        Friend CountStatus As String
        Friend Export As Short
        ' Admin Flags
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure

    ''' <summary>
    ''' Typed fields for one CountStkDetail line, with per-item cost, price, pack size and the
    ''' on-hand, counted and difference quantities and amounts.
    ''' </summary>
    Structure DETAIL
        Friend IsRecord As Boolean
        Friend CountNo As String
        Friend ItemCode As String
        Friend Cost As Double
        Friend Price As Double
        Friend PackSize As Integer
        Friend OnhandQty As Integer
        Friend OnhandAmt As Double
        Friend CountQty As Integer
        Friend CountAmt As Double
        Friend DiffQty As Integer
        Friend DiffAmt As Double
        ' Admin Flags
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure

    ''' <summary>
    ''' Returns headers in a date range. When xByDocument is True the range applies to CountDate,
    ''' otherwise to the date part of last_modified. Both branches compare yyyy/mm/dd text, so
    ''' iFromDate and iToDate must use that form. Because only the day is compared, BETWEEN includes
    ''' all of iToDate.
    ''' </summary>
    Public Function GetCountStkHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim dsCount As DataSet

        Try
            STR_SQL = " SELECT CountNo, CountDate, VanNo, SalesNo, TotalOnhandAmt, TotalCountAmt, TotalDiffAmt, CountStatus"
            ' Only the exact driver name "MySQL ODBC" gets MySQL syntax, and any other value falls
            ' to T-SQL. Both branches add CountDate_Display in dd/mm/yyyy form: MySQL parses
            ' CountDate as %Y/%m/%d and reformats it, while T-SQL casts it to DATETIME and uses
            ' style 103.
            Select Case LANRERO.DB_DRIVER
                Case Is = "MySQL ODBC"
                    STR_SQL &= " , date_format(STR_TO_DATE(CountDate,'%Y/%m/%d'),'%d/%m/%Y') AS CountDate_Display"
                Case Else
                    STR_SQL &= ", CONVERT(VARCHAR(10), CAST(CountDate AS DATETIME), 103) AS CountDate_Display"
            End Select

            STR_SQL &= " FROM CountStkHeader"
            If xByDocument = True Then
                STR_SQL &= " WHERE CountDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                ' last_modified is cut to date-only text in the same yyyy/mm/dd layout as
                ' CountDate (style 111 on T-SQL), so the plain string BETWEEN orders correctly.
                Select Case LANRERO.DB_DRIVER
                    Case Is = "MySQL ODBC"
                        STR_SQL &= " WHERE date_format(last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        STR_SQL &= " WHERE CONVERT(VARCHAR(10), last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            ' The WHERE clause already exists above, and both security filters are called with
            ' False. They append their conditions to the end of the string, so they must run
            ' before ORDER BY is added.
            Filter_Security_Branch(STR_SQL, False)
            Filter_Security_Sales(STR_SQL, False)

            STR_SQL &= " ORDER BY CountDate, CountNo"

            dsCount = New DataSet
            ' The rows land in a table named CountStkHeader inside a new DataSet.
            Fill_DataSet(dsCount, "CountStkHeader")

            Return dsCount

        Catch ex As Exception
            ' On any failure the user sees the message and the caller gets Nothing, so callers
            ' must test for Nothing before using the result.
            MessageBox.Show("Could not read CountStkHeader data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function

    'for get row from countstkHeader by sales
    Public Function GetCountStkHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        ' Same columns and date logic as GetCountStkHeaderByTime, but first restricted to one
        ' SalesNo. This version applies no branch or sales security filter.
        Dim dsCount As DataSet

        Try
            STR_SQL = "SELECT CountNo, CountDate, VanNo, SalesNo, TotalOnhandAmt, TotalCountAmt, TotalDiffAmt, CountStatus"
            Select Case LANRERO.DB_DRIVER
                Case Is = "MySQL ODBC"
                    STR_SQL &= " , date_format(STR_TO_DATE(CountDate,'%Y/%m/%d'),'%d/%m/%Y') AS CountDate_Display"
                Case Else
                    STR_SQL &= ", CONVERT(VARCHAR(10), CAST(CountDate AS DATETIME), 103) AS CountDate_Display"
            End Select

            STR_SQL &= " FROM CountStkHeader"

            STR_SQL &= " WHERE SalesNo = " & CSQ(iSalesNo)

            ' Because WHERE SalesNo is already written, the date condition is joined with AND
            ' here.
            If xByDocument = True Then
                STR_SQL &= " AND CountDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case Is = "MySQL ODBC"
                        STR_SQL &= " AND date_format(last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        STR_SQL &= " AND CONVERT(VARCHAR(10), last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            STR_SQL &= " ORDER BY CountDate, CountNo"

            dsCount = New DataSet
            Fill_DataSet(dsCount, "CountStkHeader")

            Return dsCount

        Catch ex As Exception
            MessageBox.Show("Could not read CountStkHeader data!" & ControlChars.CrLf & ex.Message, "GetCountStkHeaderBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Headers for one van whose status falls in iStatus, oldest first.
    ''' </summary>
    Public Function GetCountStkHeaderByVanByStatus(ByVal iVanNo As String, ByVal iStatus As String) As DataSet
        Dim dsData As DataSet

        Try
            STR_SQL = "SELECT CountNo, CountDate, VanNo, SalesNo, TotalOnhandAmt, TotalCountAmt, TotalDiffAmt, CountStatus"
            Select Case LANRERO.DB_DRIVER
                Case Is = "MySQL ODBC"
                    STR_SQL &= " , date_format(STR_TO_DATE(CountDate,'%Y/%m/%d'),'%d/%m/%Y') AS CountDate_Display"
                Case Else
                    STR_SQL &= ", CONVERT(VARCHAR(10), CAST(CountDate AS DATETIME), 103) AS CountDate_Display"
            End Select
            ' iStatus is placed inside IN (...) exactly as given, without CSQ, so the caller must
            ' pass a ready-formed list, for example two quoted codes separated by a comma. An
            ' empty string gives "IN ()", which makes the query fail and return Nothing.
            STR_SQL &= " FROM CountStkHeader WHERE VanNo = " & CSQ(iVanNo) & " AND CountStatus in (" & iStatus & ") ORDER BY CountDate, CountNo"

            dsData = New DataSet
            Fill_DataSet(dsData, "CountStkHeader")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read CountStkHeader data!" & ControlChars.CrLf & ex.Message, "GetCountStkHeaderByVanByStatus", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Headers for every van whose CountStatus is in the caller-built iStatus list, with the same
    ''' display column as the other header queries.
    ''' </summary>
    Public Function GetCountStkHeaderByStatus(ByVal iStatus As String) As DataSet
        Dim dsData As DataSet

        Try
            STR_SQL = "SELECT CountNo, CountDate, VanNo, SalesNo, TotalOnhandAmt, TotalCountAmt, TotalDiffAmt, CountStatus"
            Select Case LANRERO.DB_DRIVER
                Case Is = "MySQL ODBC"
                    STR_SQL &= " , date_format(STR_TO_DATE(CountDate,'%Y/%m/%d'),'%d/%m/%Y') AS CountDate_Display"
                Case Else
                    STR_SQL &= ", CONVERT(VARCHAR(10), CAST(CountDate AS DATETIME), 103) AS CountDate_Display"
            End Select
            STR_SQL &= " FROM CountStkHeader"
            STR_SQL &= " WHERE CountStatus in (" & iStatus & ")"
            STR_SQL &= " ORDER BY CountDate, CountNo"

            dsData = New DataSet
            Fill_DataSet(dsData, "CountStkHeader")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read CountStkHeader data!" & ControlChars.CrLf & ex.Message, "GetCountStkHeaderByStatus", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Looks up one CountNo, but only if its status is in iStatus. An empty DataSet therefore means
    ''' the document is missing or has another status.
    ''' </summary>
    Public Function GetCountStkHeaderByStatus_byDocNo(ByVal iStatus As String, ByVal byDocNo As String) As DataSet
        Dim dsData As DataSet

        Try
            STR_SQL = "SELECT CountNo, CountDate"

            Select Case LANRERO.DB_DRIVER
                Case Is = "MySQL ODBC"
                    STR_SQL &= ", date_format(STR_TO_DATE(CountDate,'%Y/%m/%d'),'%d/%m/%Y') AS CountDate_Display"
                Case Else
                    STR_SQL &= ", CONVERT(VARCHAR(10), CAST(CountDate AS DATETIME), 103) AS CountDate_Display"
            End Select

            ' The column order differs from the other header queries: CountDate_Display comes
            ' right after CountDate here.
            STR_SQL &= " , VanNo, SalesNo, TotalOnhandAmt, TotalCountAmt, TotalDiffAmt, CountStatus" & _
                       " FROM CountStkHeader WHERE CountStatus in (" & iStatus & ") AND CountNo =" & CSQ(byDocNo) & _
                       " ORDER BY CountDate, CountNo"

            dsData = New DataSet
            Fill_DataSet(dsData, "CountStkHeader")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read CountStkHeader data!" & ControlChars.CrLf & ex.Message, "GetCountStkHeaderByStatus_byDocNo", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function

#End Region

#Region " CountStkDetail "

    ''' <summary>
    ''' All lines of one count with the item description. The INNER JOIN drops any line whose
    ''' ItemCode has no Item row.
    ''' </summary>
    Public Function GetCountStkDetailByCountNo(ByVal iCountNo As String) As DataSet
        Dim dsData As DataSet

        Try
            STR_SQL = "SELECT c.CountNo, c.ItemCode, i.ItemDesc, c.Cost, c.Price, c.PackSize" & _
                      ", c.OnhandQty, c.OnhandAmt, c.CountQty, c.CountAmt, c.DiffQty, c.DiffAmt" & _
                      " FROM CountStkDetail c INNER JOIN Item i ON c.ItemCode = i.ItemCode" & _
                      " WHERE c.CountNo = " & CSQ(iCountNo) & _
                      " ORDER BY c.ItemCode"

            dsData = New DataSet
            Fill_DataSet(dsData, "CountStkDetail")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read CountStkDetail data!" & ControlChars.CrLf & ex.Message, "GetCountStkDetailByCountNo", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Returns the quantity columns next to empty-string placeholder columns (OnhandQty_Display,
    ''' CountQty_Display, DiffQty_Display) that nothing in this class fills. The amount columns are
    ''' left out.
    ''' </summary>
    Public Function GetCountStkDetailByCountNo_With_Unit(ByVal iCountNo As String) As DataSet
        Dim dsData As DataSet

        Try

            ' Lines where both OnhandQty and CountQty are 0 are skipped. A line with 0 on hand and
            ' 3 counted stays, and one with 0 and 0 is dropped.
            STR_SQL = " SELECT c.CountNo, c.ItemCode, i.ItemDesc, c.Cost, c.Price, c.PackSize" & _
                      ", c.OnhandQty, '' AS OnhandQty_Display" & _
                      ", c.CountQty, '' AS CountQty_Display" & _
                      ", c.DiffQty, '' AS DiffQty_Display" & _
                      " FROM CountStkDetail c INNER JOIN Item i ON c.ItemCode = i.ItemCode" & _
                      " WHERE c.CountNo = " & CSQ(iCountNo) & _
                      " AND (c.OnhandQty <> 0 OR c.CountQty <> 0)" & _
                      " ORDER BY c.ItemCode ASC"

            dsData = New DataSet
            Fill_DataSet(dsData, "CountStkDetail")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read CountStkDetail data!" & ControlChars.CrLf & ex.Message, "GetCountStkDetailByCountNo_With_Unit", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same zero-line filter as the method above, but it returns the stored OnhandAmt, CountAmt and
    ''' DiffAmt instead of placeholder display columns.
    ''' </summary>
    Public Function Get_CountStkDetailByCountNo_With_Unit(ByVal iCountNo As String) As DataSet
        Dim dsData As DataSet

        Try

            STR_SQL = " SELECT c.CountNo, c.ItemCode, i.ItemDesc, c.Cost, c.Price, c.PackSize" & _
                      ", c.OnhandQty, c.OnhandAmt" & _
                      ", c.CountQty, c.CountAmt" & _
                      ", c.DiffQty, c.DiffAmt" & _
                      " FROM CountStkDetail c INNER JOIN Item i ON c.ItemCode = i.ItemCode" & _
                      " WHERE c.CountNo = " & CSQ(iCountNo) & _
                      " AND (c.OnhandQty <> 0 OR c.CountQty <> 0)" & _
                      " ORDER BY c.ItemCode ASC"

            dsData = New DataSet
            Fill_DataSet(dsData, "CountStkDetail")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read CountStkDetail data!" & ControlChars.CrLf & ex.Message, "Get_CountStkDetailByCountNo_With_Unit", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function

#End Region

#Region " Synchronization Methods "

    ''' <summary>
    ''' Flattens headers and lines into one row per counted item, with date, van, item, description
    ''' and CountQty, for synchronisation. Lines without a matching Item row are dropped by the
    ''' inner join.
    ''' </summary>
    Public Function GetCountStkHeaderByDate(ByVal iFromDate As String _
                                            , ByVal iToDate As String _
                                            , ByVal iDocStatus As String _
                                            , ByVal iModifiedOnly As Boolean) As DataSet

        Dim dsCount As DataSet

        Try

            STR_SQL = "SELECT h.CountDate, h.VanNo, d.ItemCode, i.ItemDesc, d.CountQty"
            STR_SQL &= " FROM CountStkHeader h"
            STR_SQL &= " INNER JOIN CountStkDetail d ON h.CountNo = d.CountNo"
            STR_SQL &= " INNER JOIN Item i ON d.ItemCode = i.ItemCode"
            STR_SQL &= " WHERE h.CountDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            ' Unlike the iStatus parameters elsewhere, iDocStatus goes through CSQ, so this IN
            ' list is built from that single argument.
            STR_SQL &= " AND h.CountStatus In (" & CSQ(iDocStatus) & ")"
            ' With iModifiedOnly set, only headers not yet exported are kept. NULL counts as not
            ' exported, just like 0.
            If iModifiedOnly Then
                STR_SQL &= " AND (h.Export = 0 Or h.Export IS NULL)"
            End If
            STR_SQL &= " ORDER BY h.CountDate, h.VanNo, d.ItemCode"

            dsCount = New DataSet
            ' The result table is named CountStk, not CountStkHeader, so callers must use that
            ' name.
            Fill_DataSet(dsCount, "CountStk")

            Return dsCount

        Catch ex As Exception
            MessageBox.Show("Could not read CountStk data!" & ControlChars.CrLf & ex.Message, "GetCountStkHeaderByDate", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Header-only form of GetCountStkHeaderByDate, with the same date, status and export filters,
    ''' ordered by CountNo alone.
    ''' </summary>
    Public Function GetCountStkHeaderByDate2(ByVal iFromDate As String _
                                             , ByVal iToDate As String _
                                             , ByVal iDocStatus As String _
                                             , ByVal iModifiedOnly As Boolean) As DataSet
        Dim dsCount As DataSet

        Try

            STR_SQL = "SELECT CountNo, CountDate, VanNo, SalesNo, TotalOnhandAmt, TotalCountAmt, TotalDiffAmt, CountStatus"
            STR_SQL &= " FROM CountStkHeader"
            STR_SQL &= " WHERE CountDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            STR_SQL &= " AND CountStatus In (" & CSQ(iDocStatus) & ")"
            If iModifiedOnly Then
                STR_SQL &= " AND (Export = 0 Or Export IS NULL)"
            End If
            STR_SQL &= " ORDER BY CountNo"

            dsCount = New DataSet
            Fill_DataSet(dsCount, "CountStk")

            Return dsCount

        Catch ex As Exception
            MessageBox.Show("Could not read CountStk data!" & ControlChars.CrLf & ex.Message, "GetCountStkHeaderByDate2", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Sets one document to status 'C', but only if its current status is in the iStatus list. A
    ''' document in another status is left as it is, and the method returns 0.
    ''' </summary>
    Public Function Update_Status_Remove_ByDocNoSalesNo(ByVal iStatus As String, ByVal docNo As String) As Integer

        Try

            STR_SQL = " UPDATE CountStkHeader SET"
            STR_SQL &= " CountStatus = 'C'"
            STR_SQL &= " WHERE CountStatus IN (" & iStatus & ")"
            STR_SQL &= " and CountNo =" & CSQ(docNo)
            ' recordAffect keeps the row count from Execute_NonQuery, and the logging below only
            ' happens when that count is above zero.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", STR_SQL, 0, 0, 1, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_Status_Remove")
            recordAffect = 0
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Sets every header whose status is in iStatus to 'C', across all vans and documents.
    ''' </summary>
    Public Function Update_Status_Remove(ByVal iStatus As String) As Integer

        Try

            STR_SQL = " UPDATE CountStkHeader SET"
            STR_SQL &= " CountStatus = 'C'"
            STR_SQL &= " WHERE CountStatus IN (" & iStatus & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", STR_SQL, 0, 0, 1, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "SA_Update_Status_Remove")
            recordAffect = 0
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Overload that limits the move to 'C' to one van.
    ''' </summary>
    Public Function Update_Status_Remove(ByVal iVanNo As String, ByVal iStatus As String) As Integer

        Try

            STR_SQL = " UPDATE CountStkHeader SET"
            STR_SQL &= " CountStatus = 'C'"
            ' The stored VanNo is right-trimmed and the argument is fully trimmed, so a stored
            ' value with trailing spaces still matches an argument with stray spaces.
            STR_SQL &= " WHERE RTRIM(VanNo) = " & CSQ(iVanNo.Trim)
            STR_SQL &= " AND CountStatus IN (" & iStatus & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", STR_SQL, 0, 0, 1, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "SA_Update_Status_Remove")
            recordAffect = 0
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Sets Export on every header whose CountDate lies in the range, whatever its status or
    ''' current flag. Unlike the status updates, this one writes nothing to Save_Log.
    ''' </summary>
    Public Function UpdateExportFlag(ByVal iFromDate As String, ByVal iToDate As String, ByVal iExport As Int16) As Int16

        Try
            STR_SQL = "UPDATE CountStkHeader SET Export = " & CInt(iExport)
            ' last_modified is assigned its own value. The by-modified-date header queries filter
            ' on this column.
            STR_SQL &= ", last_modified = last_modified"
            STR_SQL &= " WHERE CountDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message, "UpdateExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            recordAffect = 0
        End Try

        ' CShort runs outside the Try, so a row count above 32767 raises an OverflowException to
        ' the caller instead of showing the message box.
        Return CShort(recordAffect)

    End Function

    ''' <summary>
    ''' Writes any status to one CountNo, logs the SQL when a row changed, and returns the row
    ''' count, or 0 on error.
    ''' </summary>
    Public Function UpdateCountStatus(ByVal iCountNo As String, ByVal iStatus As String) As Int16

        Try
            STR_SQL = "UPDATE CountStkHeader SET CountStatus = " & CSQ(iStatus)
            STR_SQL &= ", last_modified = last_modified"
            STR_SQL &= " WHERE CountNo = " & CSQ(iCountNo)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", STR_SQL, 0, 0, 1, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not update status flag!" & ControlChars.CrLf & ex.Message, "UpdateCountStatus", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            recordAffect = 0
        End Try

        Return CShort(recordAffect)

    End Function
#End Region

#Region "Filter_Security"
    ''' <summary>
    ''' Appends a branch restriction to the caller's SQL through ByRef and also returns the changed
    ''' text. WHERE_Condition chooses whether the restriction starts with WHERE or AND.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String

        Try

            'Check is allow to access All Branch
            Select Case Login_Account.GroupID.ToLower.Trim
                ' GroupID is lower-cased and trimmed first, so " Admin " matches. These groups get
                ' no restriction, and the text comes back unchanged.
                Case Is = "melvero", "admin", "administrator", "administrators"
                    'Administrators access all branches

                Case Else
                    'Other Employee Access Single and Rank Branch
                    If WHERE_Condition Then
                        icmdtext &= " WHERE"
                    Else
                        icmdtext &= " AND"
                    End If

                    ' Both UserID and EmpCode must be non-blank. The employee's branches come from
                    ' EmpOfBranch by EmpCode.
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext &= " BranchCode IN" & _
                                    " (" & _
                                        "SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & _
                                    ")"
                    Else
                        ' If the login has no user or employee code, the condition "1 = 0" is
                        ' added, so the query returns no rows instead of all rows.
                        icmdtext &= " 1 = 0"
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return icmdtext

    End Function
    ''' <summary>
    ''' Same structure as Filter_Security_Branch1, but it restricts SalesNo to the logged-in
    ''' employee and the employees whose ManagerNo is that employee.
    ''' </summary>
    Friend Function Filter_Security_Sales1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String

        Try

            'Check is allow to access All Sales
            Select Case Login_Account.GroupID.ToLower.Trim
                Case Is = "melvero", "admin", "administrator", "administrators"
                    'Administrators access all sales

                Case Else
                    'Other Employee Access own and managed Sales
                    If WHERE_Condition Then
                        icmdtext &= " WHERE"
                    Else
                        icmdtext &= " AND"
                    End If

                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        ' An employee who manages others sees their own rows plus the rows of each
                        ' direct report. Only one level of ManagerNo is followed.
                        icmdtext &= " SalesNo IN" & _
                                    " (" & _
                                        "SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & _
                                    ")"
                    Else
                        icmdtext &= " 1 = 0"
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return icmdtext

    End Function

#End Region

#Region " Children Methods "

    ''' <summary>
    ''' Fills the caller's DataSet instead of a new one and returns the same reference, or Nothing
    ''' on error. The status and export filters match GetCountStkHeaderByDate2, with no date range.
    ''' </summary>
    Friend Function Select_CountStkHeader(ByRef dsData As DataSet, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet

        Try
            STR_SQL = " SELECT CountNo,CountDate,VanNo,SalesNo,TotalOnhandAmt,TotalCountAmt,TotalDiffAmt,CountStatus"
            STR_SQL &= " FROM CountStkHeader"
            STR_SQL &= " WHERE CountStatus IN (" & CSQ(iDocStatus) & ")"
            If iModifiedOnly Then
                STR_SQL &= " AND (Export = 0 Or Export IS NULL)"
            End If
            STR_SQL &= " ORDER BY CountNo"

            ' The table name here is CountStkHeader, while GetCountStkHeaderByDate2 uses CountStk
            ' for similar rows.
            Fill_DataSet(dsData, "CountStkHeader")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read CountStk data!" & ControlChars.CrLf & ex.Message, "Select_CountStkHeader", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same query as GetCountStkDetailByCountNo, but the rows go into the DataSet supplied by the
    ''' caller.
    ''' </summary>
    Friend Function Select_CountStkDetail(ByRef dsData As DataSet, ByVal iCountNo As String) As DataSet

        Try
            STR_SQL = "SELECT c.CountNo, c.ItemCode, i.ItemDesc, c.Cost, c.Price, c.PackSize" & _
                      ", c.OnhandQty, c.OnhandAmt, c.CountQty, c.CountAmt, c.DiffQty, c.DiffAmt" & _
                      " FROM CountStkDetail c INNER JOIN Item i ON c.ItemCode = i.ItemCode" & _
                      " WHERE c.CountNo = " & CSQ(iCountNo) & _
                      " ORDER BY c.ItemCode"

            Fill_DataSet(dsData, "CountStkDetail")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read CountStkDetail data!" & ControlChars.CrLf & ex.Message, "Select_CountStkDetail", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sets Export on every header in one status that has not been exported yet.
    ''' </summary>
    Public Function Update_ExportFlag(ByVal iCountStatus As String, ByVal iExport As Int16) As Boolean

        Try

            STR_SQL = " UPDATE CountStkHeader SET Export = " & CInt(iExport)
            STR_SQL &= ", last_modified = last_modified"
            STR_SQL &= " WHERE CountStatus = " & CSQ(iCountStatus)
            ' Only rows with Export 0 or NULL are touched, so a header that already carries a
            ' non-zero flag keeps it. Calling with iExport = 0 therefore changes nothing.
            STR_SQL &= " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            ' True means only that no exception occurred. It is still True when no row matched.
            ' The count is in recordAffect.
            Update_ExportFlag = True

        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message, "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Update_ExportFlag = False
        End Try

    End Function

    ''' <summary>
    ''' Same as the overload above, but limited to one CountNo. It has Friend access, while the
    ''' status-only overload is Public.
    ''' </summary>
    Friend Function Update_ExportFlag(ByVal iCountNo As String, ByVal iCountStatus As String, ByVal iExport As Int16) As Boolean

        Try

            STR_SQL = " UPDATE CountStkHeader SET Export = " & CInt(iExport)
            STR_SQL &= ", last_modified = last_modified"
            STR_SQL &= " WHERE CountNo = " & CSQ(iCountNo)
            STR_SQL &= " AND CountStatus = " & CSQ(iCountStatus)
            STR_SQL &= " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            Update_ExportFlag = True

        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message, "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Update_ExportFlag = False
        End Try

    End Function

#End Region

End Class
