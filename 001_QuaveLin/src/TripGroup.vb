Imports System.Data.Odbc

Public Class TripGroup
    Inherits Database
    Private Property Query() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Private blnExecuted As Boolean

#Region "Declare Variable"

    Private _ERR As String
    Public Structure TripGroupType
        Public GroupCode As String
        Public GroupName As String
        Public BranchCode As String
    End Structure

#End Region

#Region "Property"
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property
#End Region

#Region "Method"


    ''' <summary>
    ''' Looks up the company of a branch. If the query throws, the error is shown in a dialog and
    ''' the empty string set at the start is returned. GetGroupBranchCompany runs the same query but
    ''' returns Nothing on failure.
    ''' </summary>
    Public Function GetCompanyID_byBranchCode(ByVal _branchCode As String) As String
        Dim tmp As String = ""

        Query = "select companyID from Branch where BranchCode =" & CSQ(_branchCode)

        Try
            tmp = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCompanyID_byBranchCode")
        End Try

        Return tmp
    End Function

    ''' <summary>
    ''' Sets the branch and company on every Customer row in the group, not just one. It returns
    ''' True only when at least one row changed, so a group with no customers gives False even
    ''' though nothing failed. A log entry is written only on success.
    ''' </summary>
    Public Function UpdateBranch_IN_Customer(ByVal _groupCode As String, ByVal _branchCode As String, ByVal _companyID As String) As Boolean

        Query = "  update Customer SET BranchCode =" & CSQ(_branchCode)
        Query += " ,CompanyID = " & CSQ(_companyID)
        Query += " where GroupCode =" & CSQ(_groupCode)

        Try
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                blnExecuted = True
                Save_Log(LANRERO.CurrentTask, "", Query, 0, 1, 0, 0, 0)
            Else
                blnExecuted = False
            End If
        Catch ex As Exception
            blnExecuted = False
            MessageBox.Show(ex.Message, "UpdateBranch_IN_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return blnExecuted
    End Function

    ''' <summary>
    ''' Returns the lowest BranchCode in sort order, or an empty string if the query fails. The
    ''' query uses LIMIT, so it depends on a database that accepts that syntax.
    ''' </summary>
    Friend Function Get_BranchCode() As String

        Dim strget As String
        Try

            Query = " SELECT distinct BranchCode FROM Branch order by branchcode limit 1"

            strget = Execute_Scalar_String()

        Catch ex As Exception
            strget = ""
        End Try

        Return strget

    End Function

    ''' <summary>
    ''' Returns the raw count of rows with this code as a Short, so callers test for a value above
    ''' zero. After a failure tmp is still at its default of 0, so an error reads the same as "not
    ''' found" once the dialog is closed.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Short
        Dim tmp As Short

        Try

            Query = "select count(*) from TripGroup where GroupCode =" & CSQ(id)
            tmp = Execute_Scalar_Integer(False)

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

        Return tmp

    End Function
    ''' <summary>
    ''' Inserts a group and logs the statement only if a row was inserted. The shared blnExecuted
    ''' flag is set on every path before it is returned, so a result left by an earlier call cannot
    ''' leak through.
    ''' </summary>
    Public Function AddTripGroup(ByVal record As TripGroupType) As Boolean

        Try
            ' Add new record

            Query = " INSERT INTO TripGroup(GroupCode, GroupName,  BranchCode) VALUES(" & _
            CSQ(record.GroupCode) & ", " & _
            CSQ(record.GroupName) & ", " & _
            CSQ(record.BranchCode) & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                blnExecuted = True
                Save_Log(LANRERO.CurrentTask, "", Query, 0, 1, 0, 0, 0)
            Else
                blnExecuted = False
            End If

        Catch ex As Exception
            blnExecuted = False
            MessageBox.Show("Could not add new record to TripGroup!" + vbNewLine & ex.Message, "AddTripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return blnExecuted

    End Function

    ''' <summary>
    ''' Runs the same insert as AddTripGroup, but it writes no log and shows no dialog. A failure
    ''' only stores the message in ERR for the caller to read.
    ''' </summary>
    Public Function AddTripGroup_Import(ByVal record As TripGroupType) As Boolean

        Try
            ' Add new record

            Query = " INSERT INTO TripGroup(GroupCode, GroupName, BranchCode) VALUES(" & _
            CSQ(record.GroupCode) & ", " & _
            CSQ(record.GroupName) & ", " & _
            CSQ(record.BranchCode) & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                blnExecuted = True
            Else
                blnExecuted = False
            End If

        Catch ex As Exception
            _ERR = ex.Message
            blnExecuted = False
        End Try

        Return blnExecuted

    End Function

    ''' <summary>
    ''' Updates the name and branch, keyed by GroupCode. The code itself cannot be changed here,
    ''' because it is the WHERE key. The Save_Log flags put the 1 in a different position than the
    ''' insert does, so each kind of change is logged under its own position.
    ''' </summary>
    Public Function EditTripGroup(ByVal record As TripGroupType) As Boolean

        Try

            Query = "UPDATE TripGroup SET GroupName = " & CSQ(record.GroupName) & ", BranchCode =" & CSQ(record.BranchCode) & _
            " WHERE GroupCode = " & CSQ(record.GroupCode)


            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                blnExecuted = True
                Save_Log(LANRERO.CurrentTask, "", Query, 0, 0, 1, 0, 0)
            Else
                blnExecuted = False
            End If

        Catch ex As Exception
            blnExecuted = False
            MessageBox.Show("Could not edit record to TripGroup!" + vbNewLine & ex.Message, "EditTripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return blnExecuted

    End Function

    ''' <summary>
    ''' Runs the same update as EditTripGroup without logging. Errors go to ERR instead of a dialog.
    ''' </summary>
    Public Function EditTripGroup_Import(ByVal record As TripGroupType) As Boolean

        Try

            Query = "UPDATE TripGroup SET GroupName = " & CSQ(record.GroupName) & ", BranchCode =" & CSQ(record.BranchCode) & _
            " WHERE GroupCode = " & CSQ(record.GroupCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                blnExecuted = True
            Else
                blnExecuted = False
            End If

        Catch ex As Exception
            _ERR = ex.Message
            blnExecuted = False
        End Try

        Return blnExecuted

    End Function
    ''' <summary>
    ''' Returns the number of rows deleted rather than a Boolean: 0 when the code was not found or
    ''' the delete threw, and 1 for a normal delete. The log call uses yet another flag position.
    ''' </summary>
    Public Function DeleteTripGroup(ByVal iGroupCode As String) As Short

        Try
            ' Delete a existing record
            Query = "DELETE FROM TripGroup WHERE GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", Query, 0, 0, 0, 1, 0)
            End If

        Catch ex As Exception

            recordAffect = 0
            MessageBox.Show("Could not delete record out of TripGroup!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Fills the caller's DataSet into its "TripGroup" table and returns the same object. The
    ''' security filter must be applied before ORDER BY is appended, because each step adds text to
    ''' the end of Query.
    ''' </summary>
    Friend Function Lookup_TripGroup(ByRef dsData As DataSet) As DataSet
        Try

            Query = " SELECT GroupCode, GroupName" & _
                    " FROM TripGroup T LEFT JOIN Branch B ON T.BranchCode = B.BranchCode "

            Filter_Security_Branch(Query, True, "T.")

            Query &= " ORDER BY GroupCode"

            Fill_DataSet(dsData, "TripGroup")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_TripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function


    ''' <summary>
    ''' The sales list is inserted verbatim inside IN (...), so the caller must pass a non-empty,
    ''' comma-separated list that is already in SQL form. The inner join to TripSchedule keeps only
    ''' the groups scheduled for those sales numbers.
    ''' </summary>
    Friend Function Lookup_TripGroup(ByRef dsData As DataSet, ByVal xSelectedSalesNo As String) As DataSet
        Try

            Query = " SELECT T.GroupCode, T.GroupName" & _
                    " FROM TripGroup T LEFT JOIN Branch B ON T.BranchCode = B.BranchCode" & _
                    " INNER JOIN TripSchedule TS ON T.GroupCode = TS.GroupCode" & _
                    " WHERE TS.SalesNo IN (" & xSelectedSalesNo & ")"

            Filter_Security_Branch(Query, True, "T.")

            Query &= " ORDER BY T.GroupCode"

            Fill_DataSet(dsData, "TripGroup")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_TripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function
    ''' <summary>
    ''' inBranchCode is placed verbatim inside IN (...), so for example "'B1','B2'" returns the
    ''' groups of both branches. The LEFT JOIN keeps a group whose branch row is missing, with
    ''' BranchName left null.
    ''' </summary>
    Public Function GetTripGroup_Branch(ByVal inBranchCode As String) As DataTable

        Dim dtTripGroup As New DataTable

        Try

            Query = " SELECT GroupCode, GroupName,T.BranchCode,BranchName" & _
                " FROM TripGroup T LEFT JOIN Branch B ON T.BranchCode = B.BranchCode " & _
                " WHERE T.BranchCode IN (" & inBranchCode & ")"

            Filter_Security_Branch(Query, False, "T.")

            Query &= " ORDER BY GroupCode"

            Fill_DataTable(dtTripGroup, "TripGroup")

        Catch ex As Exception
            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dtTripGroup

    End Function


    ''' <summary>
    ''' The LEFT JOIN to tripschedule gives one row per schedule, so a group with three schedules
    ''' would come out three times. DISTINCT collapses these back to one row, because only TripGroup
    ''' and Branch columns are selected.
    ''' </summary>
    Public Function GetTripGroup() As DataTable

        Dim dtTripGroup As DataTable

        Try

            Query = " SELECT distinct t.GroupCode, t.GroupName, t.BranchCode, b.BranchName" & _
                    " FROM TripGroup t LEFT JOIN Branch b ON t.BranchCode = b.BranchCode " & _
                    " left join tripschedule ts on t.groupcode = ts.groupcode"

            ' The sales filter on the ts. alias is added only when the branch filter call returns
            ' True. When it returns False, the ts columns are not restricted at all.
            If Filter_Security_Branch(Query, True, "t.") Then
                Filter_Security_Sales(Query, False, "ts.")

            End If

            Query &= " ORDER BY t.GroupCode"

            dtTripGroup = New DataTable("TripGroup")
            Fill_DataTable(dtTripGroup, "TripGroup")
            ' Returns an empty table when no group is visible. It returns Nothing only when the
            ' query threw, so callers must check for both.
            Return dtTripGroup

        Catch ex As Exception
            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Looks up a single group by code, with its branch name from the LEFT JOIN. An unknown code
    ''' gives an empty table, not Nothing.
    ''' </summary>
    Public Function GetTripGroup(ByVal iGroupCode As String) As DataTable

        Try

            ' Get a existing record
            Query = "SELECT T.GroupCode, T.GroupName ,T.BranchCode,BranchName" & _
                  " FROM TripGroup T LEFT JOIN Branch B ON T.BranchCode = B.BranchCode " & _
                  " WHERE T.GroupCode = " & CSQ(iGroupCode)

            Dim dtTripGroup As New DataTable("TripGroup")
            Fill_DataTable(dtTripGroup, "TripGroup")
            Return dtTripGroup

        Catch ex As Exception

            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Selects the code back out of the table, so a non-empty result confirms that the group
    ''' exists. The function falls through to Nothing only after an exception has been shown.
    ''' </summary>
    Public Function GetGroupCode(ByVal iGroupCode As String) As String

        Try
            ' Get a existing record
            Query = "SELECT GroupCode FROM TripGroup WHERE GroupCode = " & CSQ(iGroupCode)

            Return Execute_Scalar_String()

        Catch ex As Exception

            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return Nothing

    End Function
    ''' <summary>
    ''' Same pattern as GetGroupCode, but returns the group's name. On error, the dialog is shown
    ''' and the function returns Nothing.
    ''' </summary>
    Public Function GetGroupName(ByVal iGroupCode As String) As String

        Try
            ' Get a existing record
            Query = "SELECT GroupName FROM TripGroup WHERE GroupCode = " & CSQ(iGroupCode)

            Return Execute_Scalar_String()

        Catch ex As Exception

            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return Nothing

    End Function
    ''' <summary>
    ''' Query is assigned outside the Try block here, which makes no difference, because assigning
    ''' the property cannot throw. Only the execution step is guarded.
    ''' </summary>
    Public Function GetGroupBranch(ByVal iGroupCode As String) As String

        ' Get a existing record
        Query = "SELECT BranchCode FROM TripGroup WHERE GroupCode = " & CSQ(iGroupCode)

        Try

            Return Execute_Scalar_String()

        Catch ex As Exception

            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return Nothing

    End Function
    ''' <summary>
    ''' Resolves a branch to its CompanyId. Callers can chain it after GetGroupBranch to go from a
    ''' group to its company.
    ''' </summary>
    Public Function GetGroupBranchCompany(ByVal iBranchCode As String) As String

        Query = "SELECT CompanyId FROM Branch WHERE BranchCode = " & CSQ(iBranchCode)
        Try
            Return Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetGroupBranchCompany", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Builds a combo list with two placeholder rows followed by every code. Each constant SELECT
    ''' reads FROM TripGroup, so it yields one copy per table row, and UNION (not UNION ALL) reduces
    ''' these to a single row. If TripGroup is empty, the placeholders disappear as well.
    ''' </summary>
    Public Function GetTripGroup_Code() As DataSet

        Try

            ' The leading space and "#" make the placeholder codes sort before codes that begin
            ' with a letter or digit in the usual collations. "0" keeps Select above ALL.
            Query = " SELECT  ' #0Select' AS GroupCode ,'== Select ==' AS GroupName"

            Query += " FROM TripGroup "

            Query += " UNION"

            Query += " SELECT  ' #1ALL' AS GroupCode ,'== ALL ==' AS GroupName"

            Query += " FROM TripGroup "

            Query += " UNION"

            Query += " SELECT  GroupCode, GroupCode AS GroupName"

            Query += " FROM TripGroup "

            Query += " ORDER BY GroupCode  "

            Dim ds As New DataSet

            Fill_DataSet(ds, "TripGroup")

            Return ds

        Catch ex As Exception

            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Here ordering uses Seq instead of relying on the leading space, so the ALL row (Seq 1) stays
    ''' first whatever the collation. Groups follow by code.
    ''' </summary>
    Public Function Select_TripGroup_Combobox_SelectALL() As DataSet

        Try

            Query = " SELECT  ' #1ALL' AS GroupCode ,'== Select All ==' AS GroupName , 1 AS Seq"

            Query += " FROM TripGroup "

            Query += " UNION"

            Query += " SELECT  GroupCode, GroupCode AS GroupName, 2 AS Seq"

            Query += " FROM TripGroup "

            Query += " ORDER BY Seq,GroupCode  "

            Dim ds As New DataSet

            Fill_DataSet(ds, "TripGroup")

            Return ds

        Catch ex As Exception

            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Works like GetTripGroup_Code, but the real rows show GroupName instead of repeating the
    ''' code. A name equal to a placeholder label is still kept apart, because UNION compares the
    ''' code as well.
    ''' </summary>
    Public Function GetTripGroup_Name() As DataSet

        Try

            Query = " SELECT  ' #0Select' AS GroupCode ,'== Select ==' AS GroupName"

            Query += " FROM TripGroup "

            Query += " UNION"

            Query += " SELECT  ' #1ALL' AS GroupCode ,'== Select ALL ==' AS GroupName"

            Query += " FROM TripGroup "

            Query += " UNION"

            Query += " SELECT  GroupCode,GroupName "

            Query += " FROM TripGroup "

            Query += " ORDER BY GroupCode  "

            Dim ds As New DataSet

            Fill_DataSet(ds, "TripGroup")

            Return ds

        Catch ex As Exception

            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Builds the displayed text as code, two spaces, then name. Concatenation syntax differs by
    ''' database, so the branch is chosen from LANRERO.DB_DRIVER.
    ''' </summary>
    Public Function Select_TripGroup_Name_Combobox_SelectALL() As DataSet

        Try

            Query = " SELECT  ' #1ALL' AS GroupCode ,'== Select ALL ==' AS GroupName, 1 AS Seq"

            Query += " FROM TripGroup "

            Query += " UNION"

            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    Query += " SELECT GroupCode, CONCAT(GroupCode,'  ',GroupName) AS GroupName, 2 AS Seq"
                Case Else
                    ' Every driver other than "MySQL ODBC" gets "+" string concatenation. A driver
                    ' whose SQL lacks that operator would fail here.
                    Query += " SELECT GroupCode, (GroupCode+'  '+GroupName) AS GroupName, 2 AS Seq"
            End Select

            Query += " FROM TripGroup "
            ' The filter is appended after the second SELECT's FROM, so it applies only to the
            ' group rows, and the ALL row is kept. An empty alias is passed because this part uses
            ' no table alias.
            Filter_Security_Branch(Query, True, "")

            Query += " ORDER BY Seq,GroupCode  "

            Dim ds As New DataSet

            Fill_DataSet(ds, "TripGroup")

            Return ds

        Catch ex As Exception

            MessageBox.Show("Could not read TripGroup data!" + vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Boolean counterpart of IsExist that shows no dialog. A failure returns False and leaves the
    ''' message in ERR. It reuses the inherited recordAffect field to hold the count.
    ''' </summary>
    Friend Function Exist_TripGroup(ByVal xGroupCode As String) As Boolean

        Try

            Query = " SELECT COUNT(GroupCode) FROM TripGroup" & _
                    " WHERE GroupCode = " & CSQ(xGroupCode)

            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                blnExecuted = True
            Else
                blnExecuted = False
            End If

        Catch ex As Exception

            _ERR = ex.Message
            blnExecuted = False

        End Try

        Return blnExecuted

    End Function

    ''' <summary>
    ''' Takes the same kind of verbatim IN list as GetTripGroup_Branch. The results are sorted by
    ''' branch first, so the groups of each branch stay together.
    ''' </summary>
    Friend Function Select_TripGroupLookup(ByVal xQueryBranchCode As String) As DataTable

        Try

            Query = " SELECT GroupCode,GroupName FROM TripGroup WHERE BranchCode IN (" & xQueryBranchCode & ")"

            Filter_Security_Branch(Query, False, "")

            Query &= " ORDER BY BranchCode,GroupCode"

            Dim dt As New DataTable("TripGroup")

            Fill_DataTable(dt, "TripGroup")

            Return dt


        Catch ex As Exception
            MessageBox.Show("Could not read tripgroup data!" & vbNewLine & ex.Message, "Select_TripGroupLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function
#End Region

End Class
