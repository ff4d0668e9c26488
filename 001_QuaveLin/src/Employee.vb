''' <summary>
''' Builds SQL text for employee maintenance and runs it through inherited Database helpers. It
''' adds, edits, deletes and reads Employee rows, their branch links in EmpOfBranch, and the linked
''' UserAccount and Sales rows, and it also fills lookup lists for positions, companies, branches,
''' provinces, Amphur and employees by position code. Every method first writes its statement into
''' CommandText and then calls a helper that takes no SQL argument, so the two steps must stay in
''' that order, and two calls on one instance must not interleave. The result comes back through the
''' inherited RecordAffect, a DataSet or a DataTable. The interactive methods show failures in a
''' message box and log successful changes with Save_Log. The _Import methods stay silent and leave
''' the error text in ERR. List queries are narrowed by security filters that append WHERE or AND
''' clauses based on Login_Account, and the lookup queries are narrowed by filter values held in
''' mDeclaration.
''' </summary>
Public Class Employee
    Inherits Database
    ''' <summary>
    ''' Reads and writes sSqlCmdText, which this class does not declare, so the statement lives in
    ''' inherited state. Execute_NonQuery, Execute_Scalar_Integer, Execute_Reader and the Fill_
    ''' helpers receive no SQL text, so whatever was last assigned here is what they act on.
    ''' </summary>
    Private Property CommandText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Declare Structure"
    ''' <summary>
    ''' One flat record that carries all nineteen Employee columns as strings, BirthDay included. No
    ''' date or number conversion happens in this class, so values go to SQL exactly as the caller
    ''' formatted them.
    ''' </summary>
    Public Structure EmployeeRecord
        ''' <summary>
        ''' Get_Employee sets this flag to tell a found row from the placeholder record it returns
        ''' for an unknown code.
        ''' </summary>
        Friend IsRecord As Boolean
        '----------------------------- B-Begin -------------------------------
        Friend EmpCode As String
        Friend EmpName As String
        Friend EmpStatus As String
        Friend PositionCode As String
        Friend ManagerNo As String
        Friend CompanyID As String
        Friend BranchCode As String
        Friend PersonelID As String
        Friend Address1 As String
        Friend Address2 As String
        Friend Tumbol As String
        Friend AmphurCode As String
        Friend ProvCode As String
        Friend Postcode As String
        Friend Phone As String
        Friend Email As String
        Friend Contact1 As String
        Friend Contact2 As String
        Friend BirthDay As String
        '----------------------------- B-End ---------------------------------
    End Structure

    ''' <summary>
    ''' Carries one employee-to-branch link. Save_EmpOfBranch uses IsRecord to choose between UPDATE
    ''' and INSERT, so the caller must set it to match whether the pair already exists.
    ''' </summary>
    Public Structure EmpOfBranchRecord
        Friend IsRecord As Boolean
        '----------------------------- B-Begin -------------------------------
        Friend EmpCode As String
        Friend CompanyID As String
        Friend BranchCode As String
        '----------------------------- B-End ---------------------------------
    End Structure
#End Region

    ''' <summary>
    ''' Only Add_Employee_Import and Edit_Employee_Import write this field, and nothing here clears
    ''' it. After a True return it may still hold an older message, so read it only right after one
    ''' of those two returns False.
    ''' </summary>
    Private _ERR As String

    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' The silent insert variant: it shows no message box and writes no Save_Log entry. It returns
    ''' True only when the database reports at least one inserted row. EmpCode is trimmed and the
    ''' other fields are sent as given. A Nothing EmpCode makes .Trim throw, which lands in the
    ''' Catch and returns False with the exception text in ERR.
    ''' </summary>
    Friend Function Add_Employee_Import(ByVal rEmployee As Employee.EmployeeRecord) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " INSERT INTO Employee(EmpCode,EmpName,EmpStatus,PositionCode,ManagerNo,CompanyID,BranchCode,PersonelID,Address1,Address2,Tumbol,AmphurCode,ProvCode,Postcode,Phone,Email,Contact1,Contact2,BirthDay) VALUES( " & _
                              CSQ(rEmployee.EmpCode.Trim) & "," & _
                              CSQ(rEmployee.EmpName) & "," & _
                              CSQ(rEmployee.EmpStatus) & "," & _
                              CSQ(rEmployee.PositionCode) & "," & _
                              CSQ(rEmployee.ManagerNo) & "," & _
                              CSQ(rEmployee.CompanyID) & "," & _
                              CSQ(rEmployee.BranchCode) & "," & _
                              CSQ(rEmployee.PersonelID) & "," & _
                              CSQ(rEmployee.Address1) & "," & _
                              CSQ(rEmployee.Address2) & "," & _
                              CSQ(rEmployee.Tumbol) & "," & _
                              CSQ(rEmployee.AmphurCode) & "," & _
                              CSQ(rEmployee.ProvCode) & "," & _
                              CSQ(rEmployee.Postcode) & "," & _
                              CSQ(rEmployee.Phone) & "," & _
                              CSQ(rEmployee.Email) & "," & _
                              CSQ(rEmployee.Contact1) & "," & _
                              CSQ(rEmployee.Contact2) & "," & _
                              CSQ(rEmployee.BirthDay) & ")"
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            ' A zero row count gives False without touching ERR. The caller can therefore tell "no
            ' row written" (ERR unchanged) from "statement failed" (ERR replaced).
            If RecordAffect > 0 Then
                Add_Employee_Import = True
            Else
                Add_Employee_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Add_Employee_Import = False
        End Try

    End Function

    ''' <summary>
    ''' The silent update variant. It rewrites only EmpName, EmpStatus, PositionCode, CompanyID and
    ''' BranchCode. ManagerNo, PersonelID, the address and contact fields and BirthDay keep their
    ''' stored values.
    ''' </summary>
    Friend Function Edit_Employee_Import(ByVal rEmployee As Employee.EmployeeRecord) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " UPDATE Employee SET " & _
                          "EmpName = " & CSQ(rEmployee.EmpName) & "," & _
                          "EmpStatus = " & CSQ(rEmployee.EmpStatus) & "," & _
                          "PositionCode = " & CSQ(rEmployee.PositionCode) & "," & _
                          "CompanyID = " & CSQ(rEmployee.CompanyID) & "," & _
                          "BranchCode = " & CSQ(rEmployee.BranchCode) & _
                          " WHERE EmpCode = " & CSQ(rEmployee.EmpCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            ' No Employee row with the trimmed code gives zero affected rows and therefore False,
            ' with ERR left as it was.
            If RecordAffect > 0 Then
                Edit_Employee_Import = True
            Else
                Edit_Employee_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Edit_Employee_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Same INSERT as Add_Employee_Import, but failures go to a message box instead of ERR. A
    ''' successful insert is logged with the full statement text.
    ''' </summary>
    Friend Function Add_Employee(ByVal rEmployee As Employee.EmployeeRecord) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " INSERT INTO Employee(EmpCode,EmpName,EmpStatus,PositionCode,ManagerNo,CompanyID,BranchCode,PersonelID,Address1,Address2,Tumbol,AmphurCode,ProvCode,Postcode,Phone,Email,Contact1,Contact2,BirthDay) VALUES( " & _
                              CSQ(rEmployee.EmpCode.Trim) & "," & _
                              CSQ(rEmployee.EmpName) & "," & _
                              CSQ(rEmployee.EmpStatus) & "," & _
                              CSQ(rEmployee.PositionCode) & "," & _
                              CSQ(rEmployee.ManagerNo) & "," & _
                              CSQ(rEmployee.CompanyID) & "," & _
                              CSQ(rEmployee.BranchCode) & "," & _
                              CSQ(rEmployee.PersonelID) & "," & _
                              CSQ(rEmployee.Address1) & "," & _
                              CSQ(rEmployee.Address2) & "," & _
                              CSQ(rEmployee.Tumbol) & "," & _
                              CSQ(rEmployee.AmphurCode) & "," & _
                              CSQ(rEmployee.ProvCode) & "," & _
                              CSQ(rEmployee.Postcode) & "," & _
                              CSQ(rEmployee.Phone) & "," & _
                              CSQ(rEmployee.Email) & "," & _
                              CSQ(rEmployee.Contact1) & "," & _
                              CSQ(rEmployee.Contact2) & "," & _
                              CSQ(rEmployee.BirthDay) & ")"
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Add_Employee = True
                ' Across this class the Save_Log numeric flags follow one pattern: the second
                ' number is 1 for inserts, the third for updates and the fourth for deletes. Any
                ' new write method should follow that pattern.
                Save_Log(CurrentTask, "", CommandText, 0,1, 0, 0 ,0)
            Else
                Add_Employee = False
            End If
        Catch ex As Exception
            Add_Employee = False
            MessageBox.Show(ex.Message, "Add_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Makes sure a Position row with this name exists. A new row always gets PositionCode "06" and
    ''' PositionLevel 6, whatever the name. Example: the name already exists twice, so the count is
    ''' 2, nothing is inserted and the result is True. The name is absent, so the count is 0, one
    ''' row is inserted, RecordAffect becomes 1 and the result is True.
    ''' </summary>
    Friend Function CheckingAndSavePosition(ByVal PositionName As String) As Boolean
        Try
            CommandText = "select count(*) from Position WHERE PositionName = " & CSQ(PositionName)
            RecordAffect = Execute_Scalar_Integer(False)
            If RecordAffect = 0 Then
                CommandText = "insert into position (PositionCode,PositionName,PositionLevel) values "
                ' The code "06" is a fixed literal, so every position added through this method
                ' shares it.
                CommandText &= "(" & CSQ("06")
                CommandText &= "," & CSQ(PositionName)
                CommandText &= ",6)"
                RecordAffect = Execute_NonQuery(False)
            End If
            ' RecordAffect holds either the count from the first query or the insert's row count.
            ' True therefore means "already present or just added", and False means the insert
            ' changed nothing.
            CheckingAndSavePosition = RecordAffect > 0
        Catch ex As Exception
            ' The Catch does not assign the return value, so after the message box the function
            ' returns the Boolean default, False.
            MessageBox.Show(ex.Message, "CheckingAndSavePosition")
        End Try
    End Function
    ''' <summary>
    ''' Full interactive update: it rewrites all eighteen non-key columns from the record, keyed by
    ''' the trimmed EmpCode. Fields left as Nothing in the record are still included in the SET
    ''' list.
    ''' </summary>
    Friend Function Edit_Employee(ByVal rEmployee As Employee.EmployeeRecord) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " UPDATE Employee SET " & _
                          "EmpName = " & CSQ(rEmployee.EmpName) & "," & _
                          "EmpStatus = " & CSQ(rEmployee.EmpStatus) & "," & _
                          "PositionCode = " & CSQ(rEmployee.PositionCode) & "," & _
                          "ManagerNo = " & CSQ(rEmployee.ManagerNo) & "," & _
                          "CompanyID = " & CSQ(rEmployee.CompanyID) & "," & _
                          "BranchCode = " & CSQ(rEmployee.BranchCode) & "," & _
                          "PersonelID = " & CSQ(rEmployee.PersonelID) & "," & _
                          "Address1 = " & CSQ(rEmployee.Address1) & "," & _
                          "Address2 = " & CSQ(rEmployee.Address2) & "," & _
                          "Tumbol = " & CSQ(rEmployee.Tumbol) & "," & _
                          "AmphurCode = " & CSQ(rEmployee.AmphurCode) & "," & _
                          "ProvCode = " & CSQ(rEmployee.ProvCode) & "," & _
                          "Postcode = " & CSQ(rEmployee.Postcode) & "," & _
                          "Phone = " & CSQ(rEmployee.Phone) & "," & _
                          "Email = " & CSQ(rEmployee.Email) & "," & _
                          "Contact1 = " & CSQ(rEmployee.Contact1) & "," & _
                          "Contact2 = " & CSQ(rEmployee.Contact2) & "," & _
                          "BirthDay = " & CSQ(rEmployee.BirthDay) & _
                          " WHERE EmpCode = " & CSQ(rEmployee.EmpCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            ' Only an update that matched a row is logged. An unknown code returns False silently,
            ' with no message box.
            If RecordAffect > 0 Then
                Edit_Employee = True
                Save_Log(CurrentTask, "", CommandText, 0,0, 1,0,0)
            Else
                Edit_Employee = False
            End If
        Catch ex As Exception
            Edit_Employee = False
            MessageBox.Show(ex.Message, "Edit_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' RTRIM on the column and Trim on the argument let a stored code with trailing spaces still
    ''' match. Only the Employee row is removed; EmpOfBranch and UserAccount links have their own
    ''' delete methods further down.
    ''' </summary>
    Friend Function Delete_Employee(ByVal iEmpCode As String) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = "DELETE FROM Employee WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Delete_Employee = True
                Save_Log(CurrentTask, "", CommandText, 0,0, 0,1 ,0)
            Else
                Delete_Employee = False
            End If
        Catch ex As Exception
            Delete_Employee = False
            MessageBox.Show(ex.Message, "Delete_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' COUNT(DISTINCT EmpCode) with one code in the WHERE clause yields 0 or 1, and anything above
    ''' 0 means the employee exists. Errors are swallowed and also give False, so a failed query
    ''' looks the same as "not found".
    ''' </summary>
    Friend Function Exist_Employee(ByVal iEmpCode As String) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " SELECT COUNT(DISTINCT EmpCode) FROM Employee WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_Scalar_Integer(False)
            If RecordAffect > 0 Then
                Exist_Employee = True
            Else
                Exist_Employee = False
            End If
        Catch ex As Exception
            Exist_Employee = False
        End Try

    End Function

    ''' <summary>
    ''' Same existence check as Exist_Employee, run against Sales.SalesNo with the same trimming on
    ''' both sides.
    ''' </summary>
    Friend Function Exist_Sales(ByVal iSalesNo As String) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " SELECT COUNT(DISTINCT SalesNo) FROM Sales WHERE RTRIM(SalesNo) = " & CSQ(iSalesNo.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_Scalar_Integer(False)
            If RecordAffect > 0 Then
                Exist_Sales = True
            Else
                Exist_Sales = False
            End If
        Catch ex As Exception
            Exist_Sales = False
        End Try

    End Function

    ''' <summary>
    ''' Same delete pattern as Delete_Employee, run against Sales. Success is logged with the delete
    ''' flag in the fourth position.
    ''' </summary>
    Friend Function Delete_Sales(ByVal iSalesNo As String) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = "DELETE FROM Sales WHERE RTRIM(SalesNo) = " & CSQ(iSalesNo.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Delete_Sales = True
                Save_Log(CurrentTask, "", CommandText, 0,0, 0, 1,0)
            Else
                Delete_Sales = False
            End If
        Catch ex As Exception
            Delete_Sales = False
            MessageBox.Show(ex.Message, "Delete_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Loads one employee through a data reader. Only the first returned row is read. Rows are read
    ''' only when Use_Connection_Type is "ODBC" in any letter case. For other connection types no
    ''' Case matches, and the method returns the empty record with IsRecord False and every string
    ''' Nothing.
    ''' </summary>
    Friend Function Get_Employee(ByVal iEmpCode As String) As Employee.EmployeeRecord

        Dim _Record As New EmployeeRecord

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " SELECT EmpCode,EmpName,EmpStatus,PositionCode,ManagerNo,CompanyID,BranchCode,PersonelID,Address1,Address2,Tumbol,AmphurCode,ProvCode,Postcode,Phone,Email,Contact1,Contact2,BirthDay FROM Employee " & _
                          "WHERE EmpCode = " & CSQ(iEmpCode)
            '----------------------------- B-End ---------------------------------

            Execute_Reader()
            ' ToUpper lets a setting such as "odbc" or "Odbc" match the "ODBC" case.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read = True Then
                        _Record.IsRecord = True
                        '----------------------------- B-Begin -------------------------------
                        _Record.EmpCode = CV.String(Odbc_Dr.Item("EmpCode"))
                        _Record.EmpName = CV.String(Odbc_Dr.Item("EmpName"))
                        _Record.EmpStatus = CV.String(Odbc_Dr.Item("EmpStatus"))
                        _Record.PositionCode = CV.String(Odbc_Dr.Item("PositionCode"))
                        _Record.ManagerNo = CV.String(Odbc_Dr.Item("ManagerNo"))
                        _Record.CompanyID = CV.String(Odbc_Dr.Item("CompanyID"))
                        _Record.BranchCode = CV.String(Odbc_Dr.Item("BranchCode"))
                        _Record.PersonelID = CV.String(Odbc_Dr.Item("PersonelID"))
                        _Record.Address1 = CV.String(Odbc_Dr.Item("Address1"))
                        _Record.Address2 = CV.String(Odbc_Dr.Item("Address2"))
                        _Record.Tumbol = CV.String(Odbc_Dr.Item("Tumbol"))
                        _Record.AmphurCode = CV.String(Odbc_Dr.Item("AmphurCode"))
                        _Record.ProvCode = CV.String(Odbc_Dr.Item("ProvCode"))
                        _Record.Postcode = CV.String(Odbc_Dr.Item("Postcode"))
                        _Record.Phone = CV.String(Odbc_Dr.Item("Phone"))
                        _Record.Email = CV.String(Odbc_Dr.Item("Email"))
                        _Record.Contact1 = CV.String(Odbc_Dr.Item("Contact1"))
                        _Record.Contact2 = CV.String(Odbc_Dr.Item("Contact2"))
                        _Record.BirthDay = CV.String(Odbc_Dr.Item("BirthDay"))
                        '----------------------------- B-End ---------------------------------
                    Else
                        ' When no row is found, the record carries the requested code back with an
                        ' empty name and status "N". The remaining fields stay Nothing, so callers
                        ' should test IsRecord before using them.
                        _Record.IsRecord = False
                        _Record.EmpCode = iEmpCode
                        _Record.EmpName = ""
                        _Record.EmpStatus = "N"
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The assignment sits after Try, so a record is returned even after an error. If the
        ' failure happens mid-read, IsRecord may already be True while only some fields are
        ' filled.
        Get_Employee = _Record

    End Function

    ''' <summary>
    ''' Builds the employee grid. The LEFT joins keep employees whose position, user account or
    ''' group is missing, and those columns come back null. An employee with several UserAccount
    ''' rows appears once per account. BranchNameX joins the code, two spaces and the branch name,
    ''' e.g. "B01" and "Central" give "B01  Central". Employees with PositionCode 'OTHER' are left
    ''' out.
    ''' </summary>
    Friend Function Select_Employee_ListView(ByRef dsData As DataSet) As DataSet

        Try
            CommandText = " SELECT E.EmpCode,E.EmpName,P.PositionName,E.ManagerNo,E.EmpStatus " & _
                          ",G.GroupName " & _
                          ",CONCAT(BranchCode,'  ',(select branchname from branch where branch.branchcode = E.branchcode)) AS BranchNameX " & _
                          "FROM Employee E LEFT OUTER JOIN Position P ON E.PositionCode = P.PositionCode " & _
                          "LEFT OUTER JOIN UserAccount U ON E.EmpCode = U.EmpCode " & _
                          "LEFT OUTER JOIN GroupAccount G ON U.GroupID = G.GroupID " & _
                          "WHERE E.PositionCode NOT IN ('OTHER')"

            ' False is passed because the base query already has a WHERE, so the filters must
            ' start with AND. "E." matches the Employee alias. The sales-hierarchy filter is
            ' appended only when Filter_Security_Branch reports True.
            If Filter_Security_Branch(CommandText, False, "E.") Then

                Filter_Security_Sales(CommandText, False, "E.")

            End If

            ' ORDER BY is appended last, because the filters above add their conditions to the end
            ' of the text.
            CommandText &= " ORDER BY E.EmpCode"
            ' The rows go into a table named "Employee" inside dsData. The same DataSet object is
            ' also returned, so the caller can use either reference.
            Fill_DataSet(dsData, "Employee")
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_Employee_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' This runs after the Catch, so the DataSet is returned even when filling failed.
        Select_Employee_ListView = dsData

    End Function

    ''' <summary>
    ''' Single-employee overload with the same column list as the grid query, so its rows fit the
    ''' same table shape. It applies no security filter, no 'OTHER' exclusion and no ordering.
    ''' </summary>
    Friend Function Select_Employee_ListView(ByRef dsData As DataSet, ByVal iEmpCode As String) As DataSet

        Try
            CommandText = " SELECT E.EmpCode,E.EmpName,P.PositionName,E.ManagerNo,E.EmpStatus " & _
                          ",G.GroupName " & _
                          ",CONCAT(BranchCode,'  ',(select branchname from branch where branch.branchcode = E.branchcode)) AS BranchNameX " & _
                          "FROM Employee E LEFT OUTER JOIN Position P ON E.PositionCode = P.PositionCode LEFT OUTER JOIN UserAccount U ON E.EmpCode = U.EmpCode LEFT OUTER JOIN GroupAccount G ON U.GroupID = G.GroupID WHERE E.EmpCode = " & CSQ(iEmpCode)
            Fill_DataSet(dsData, "Employee")
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_Employee_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Employee_ListView = dsData

    End Function

    ''' <summary>
    ''' The INNER JOIN drops employees whose PositionCode has no matching Position row. This differs
    ''' from the LEFT join used by the ListView queries.
    ''' </summary>
    Friend Function Select_Employee_View(ByRef dsData As DataSet) As DataSet

        Try
            CommandText = " SELECT E.EmpCode,E.EmpName,E.EmpStatus,E.PositionCode,E.ManagerNo " & _
                          ",P.PositionName " & _
                          "FROM Employee E INNER JOIN Position P ON E.PositionCode = P.PositionCode " & _
                          "ORDER BY E.EmpCode"
            Fill_DataSet(dsData, "Employee")
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_Employee_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Employee_View = dsData

    End Function

    ''' <summary>
    ''' iPositionLevel is concatenated without CSQ, so it must be numeric text: "3" gives "WHERE
    ''' P.PositionLevel = 3". An empty string leaves the comparison without a value, the statement
    ''' fails, and the method shows the error and returns dsData anyway.
    ''' </summary>
    Friend Function Select_Employee_View(ByRef dsData As DataSet, ByVal iPositionLevel As String) As DataSet

        Try
            CommandText = " SELECT E.EmpCode,E.EmpName,E.EmpStatus,E.PositionCode,E.ManagerNo " & _
                          ",P.PositionName " & _
                          "FROM Employee E INNER JOIN Position P ON E.PositionCode = P.PositionCode " & _
                          "WHERE P.PositionLevel = " & iPositionLevel & _
                          " ORDER BY E.EmpCode"
            Fill_DataSet(dsData, "Employee")
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_Employee_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Employee_View = dsData

    End Function

    ''' <summary>
    ''' Further keeps only employees linked in EmpOfBranch to one of the given branches.
    ''' IN_BranchCodeString is inserted as-is, so it must already be a comma-separated list in SQL
    ''' literal form, such as 'B01','B02'. An empty string produces "IN ()", which fails.
    ''' </summary>
    Friend Function Select_Employee_View(ByRef dsData As DataSet, ByVal iPositionLevel As String, ByVal IN_BranchCodeString As String) As DataSet

        Try
            CommandText = " SELECT E.EmpCode,E.EmpName,E.EmpStatus,E.PositionCode,E.ManagerNo " & _
                          ",P.PositionName " & _
                          "FROM Employee E INNER JOIN Position P ON E.PositionCode = P.PositionCode " & _
                          "WHERE P.PositionLevel = " & iPositionLevel & _
                          " AND E.EmpCode IN (SELECT DISTINCT EmpCode FROM EmpOfBranch WHERE BranchCode IN (" & _
                          IN_BranchCodeString & "))" & _
                          " ORDER BY E.EmpCode"
            Fill_DataSet(dsData, "Employee")
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_Employee_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Employee_View = dsData
    End Function

    ''' <summary>
    ''' Lists employees at the given position level whose code does not yet appear as a SalesNo.
    ''' Under standard SQL null rules, a NULL SalesNo in Sales makes NOT IN return no rows.
    ''' </summary>
    Friend Function Select_Employee_Sales_View(ByRef dsData As DataSet, ByVal iPositionLevel As String) As DataSet

        Try
            CommandText = " SELECT E.EmpCode,E.EmpName,E.EmpStatus,E.PositionCode,E.ManagerNo " & _
                          ",P.PositionName " & _
                          "FROM Employee E INNER JOIN Position P ON E.PositionCode = P.PositionCode " & _
                          "WHERE P.PositionLevel = " & iPositionLevel & _
                          " AND EmpCode NOT IN (SELECT DISTINCT SalesNo FROM Sales)" & _
                          " ORDER BY E.EmpCode"
            Fill_DataSet(dsData, "Employee")
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_Employee_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Employee_Sales_View = dsData
    End Function

    ''' <summary>
    ''' Lists employees that have no UserAccount row yet. The same NOT IN null rule applies to
    ''' UserAccount.EmpCode.
    ''' </summary>
    Friend Function Select_Employee_Login_View(ByRef dsData As DataSet) As DataSet

        Try
            CommandText = " SELECT E.EmpCode,E.EmpName,E.EmpStatus,E.PositionCode,E.ManagerNo " & _
                          ",P.PositionName " & _
                          "FROM Employee E INNER JOIN Position P ON E.PositionCode = P.PositionCode " & _
                          "WHERE EmpCode NOT IN (SELECT DISTINCT EmpCode FROM UserAccount)" & _
                          " ORDER BY E.EmpCode"
            Fill_DataSet(dsData, "Employee")
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_Employee_Login_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Employee_Login_View = dsData
    End Function

    ''' <summary>
    ''' Checks that iEmpCode sits exactly one level above iPositionLevel and is linked to one of the
    ''' listed branches. In VB, + binds tighter than &amp;, so iPositionLevel 2 is written as
    ''' "P.PositionLevel = 3". A Short overflow at 32767 or any query error returns False.
    ''' </summary>
    Friend Function Exist_Employee_Manager(ByVal iPositionLevel As Short, ByVal IN_BranchCodeString As String, ByVal iEmpCode As String) As Boolean

        Try
            CommandText = " SELECT COUNT(DISTINCT(E.EmpCode)) " & _
                          "FROM Employee E INNER JOIN Position P ON E.PositionCode = P.PositionCode " & _
                          "WHERE P.PositionLevel = " & iPositionLevel + 1 & _
                          " AND E.EmpCode IN (SELECT DISTINCT EmpCode FROM EmpOfBranch WHERE BranchCode IN (" & _
                          IN_BranchCodeString & "))" & _
                          " AND E.EmpCode = " & CSQ(iEmpCode)
            RecordAffect = Execute_Scalar_Integer(False)
            If RecordAffect > 0 Then
                Exist_Employee_Manager = True
            Else
                Exist_Employee_Manager = False
            End If
        Catch ex As Exception
            Exist_Employee_Manager = False
        End Try

    End Function

    ''' <summary>
    ''' The UNION puts a placeholder row in front of the real positions: code ' #0Select', label '==
    ''' Select Position==', level -1. ORDER BY applies to the whole union result, so the placeholder
    ''' takes part in the sort. UNION also removes duplicate rows.
    ''' </summary>
    Friend Function Select_Position_View(ByRef dsData As DataSet) As DataSet

        Try
            CommandText = " SELECT ' #0Select' AS PositionCode,'== Select Position==' AS PositionName,-1 AS PositionLevel UNION"
            CommandText &= " SELECT PositionCode,PositionName,PositionLevel FROM Position ORDER BY PositionCode,PositionLevel"
            Fill_DataSet(dsData, "Position")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Position_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Position_View = dsData

    End Function

    ''' <summary>
    ''' The integer scalar is narrowed into the Short return type. Any exception, including one
    ''' raised by that narrowing, gives 0.
    ''' </summary>
    Friend Function Get_PositionLevel(ByVal iPositionCode As String) As Short

        Try
            CommandText = " SELECT PositionLevel FROM Position WHERE PositionCode = " & CSQ(iPositionCode)
            Get_PositionLevel = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_PositionLevel = 0
        End Try

    End Function

    ''' <summary>
    ''' Uses the string scalar helper, which takes no connection flag unlike the integer one. An
    ''' exception gives an empty name.
    ''' </summary>
    Friend Function Get_EmployeeName(ByVal iEmpCode As String) As String

        Try
            CommandText = " SELECT EmpName FROM Employee WHERE EmpCode = " & CSQ(iEmpCode)
            Get_EmployeeName = Execute_Scalar_String()
        Catch ex As Exception
            Get_EmployeeName = ""
        End Try

    End Function

    ''' <summary>
    ''' Rewrites only CompanyID and BranchCode for the trimmed EmpCode. Success is logged with the
    ''' update flag.
    ''' </summary>
    Friend Function Update_Employee(ByVal rEmployee As Employee.EmployeeRecord) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " UPDATE Employee SET " & _
                          "CompanyID = " & CSQ(rEmployee.CompanyID) & "," & _
                          "BranchCode = " & CSQ(rEmployee.BranchCode) & _
                          " WHERE EmpCode = " & CSQ(rEmployee.EmpCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Update_Employee = True
                Save_Log(CurrentTask, "", CommandText, 0,0, 1, 0,0)
            Else
                Update_Employee = False
            End If
        Catch ex As Exception
            Update_Employee = False
            MessageBox.Show(ex.Message, "Update_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Same placeholder-plus-UNION pattern as Select_Position_View, filling a "Company" table
    ''' ordered by CompanyID.
    ''' </summary>
    Friend Function Select_Company_View(ByRef dsData As DataSet) As DataSet

        Try
            CommandText = " SELECT ' #0Select' AS CompanyID,'== Select Company==' AS CompanyName UNION"
            CommandText &= " SELECT CompanyID,CompanyName FROM Company ORDER BY CompanyID"
            Fill_DataSet(dsData, "Company")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Company_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Company_View = dsData

    End Function

    ''' <summary>
    ''' Only the second SELECT is filtered by company, so the placeholder row appears for every
    ''' iCompanyID, including one with no branches.
    ''' </summary>
    Friend Function Select_Branch_View(ByRef dsData As DataSet, ByVal iCompanyID As String) As DataSet

        Try
            CommandText = " SELECT ' #0Select' AS BranchCode,'== Select Branch==' AS BranchName UNION"
            CommandText &= " SELECT BranchCode,BranchName FROM Branch WHERE CompanyID = " & CSQ(iCompanyID) & " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Branch_View = dsData

    End Function

    ''' <summary>
    ''' The query has no WHERE or ORDER BY. With several Company rows, this query does not decide
    ''' which CompanyID comes back. An exception gives "".
    ''' </summary>
    Friend Function Get_CompanyID() As String

        Try
            CommandText = " SELECT CompanyID FROM Company"
            Get_CompanyID = Execute_Scalar_String()
        Catch ex As Exception
            Get_CompanyID = ""
        End Try

    End Function

    ''' <summary>
    ''' Reads the single BranchCode stored on the Employee row itself, not the EmpOfBranch links.
    ''' </summary>
    Friend Function Get_Employee_BranchCode(ByVal xEmpCode As String) As String

        Try
            CommandText = " SELECT BranchCode FROM Employee WHERE EmpCode = " & CSQ(xEmpCode)
            Get_Employee_BranchCode = Execute_Scalar_String()
        Catch ex As Exception
            Get_Employee_BranchCode = ""
        End Try

    End Function
    ''' <summary>
    ''' Picks the alphabetically lowest linked branch: links B02 and B01 give B01. An error gives
    ''' "", and the LIMIT clause depends on a database that accepts that syntax.
    ''' </summary>
    Friend Function Get_EmpOfBranch_BranchCode(ByVal xEmpCode As String) As String

        Try
            CommandText = " SELECT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(xEmpCode) & " order by BranchCode limit 1"
            Get_EmpOfBranch_BranchCode = Execute_Scalar_String()
        Catch ex As Exception
            Get_EmpOfBranch_BranchCode = ""
        End Try

    End Function

    ''' <summary>
    ''' Provinces are ordered by description. The placeholder row takes part in that ordering
    ''' through its ProvDesc text.
    ''' </summary>
    Friend Function Select_Province_View(ByRef dsData As DataSet) As DataSet

        Try
            CommandText = " SELECT ' #0Select' AS ProvCode,'== Select Province ==' AS ProvDesc UNION"
            CommandText &= " SELECT ProvCode,ProvDesc FROM Province ORDER BY ProvDesc"
            Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Province_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Province_View = dsData

    End Function

    ''' <summary>
    ''' Only Amphur rows of the given province are listed; the placeholder row is added regardless
    ''' of iProvCode.
    ''' </summary>
    Friend Function Select_Amphur_View(ByRef dsData As DataSet, ByVal iProvCode As String) As DataSet

        Try
            CommandText = " SELECT ' #0Select' AS AmphurCode,'== Select Amphur==' AS AmphurDesc UNION"
            CommandText &= " SELECT AmphurCode,AmphurDesc FROM Amphur WHERE ProvCode = " & CSQ(iProvCode) & " ORDER BY AmphurDesc"
            Fill_DataSet(dsData, "Amphur")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Amphur_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_Amphur_View = dsData

    End Function

    ''' <summary>
    ''' Writes one employee-branch link. IsRecord True updates the existing pair and False inserts a
    ''' new one. All three fields are trimmed first, so any of them being Nothing throws and ends in
    ''' the Catch with False.
    ''' </summary>
    Friend Function Save_EmpOfBranch(ByVal rEmpBranch As Employee.EmpOfBranchRecord) As Boolean

        Try

            If rEmpBranch.IsRecord = True Then

                ' The WHERE clause uses the record's own EmpCode and BranchCode as the key and
                ' sets them to the same values. In effect this branch rewrites only CompanyID and
                ' cannot move a link to another branch.
                CommandText = " UPDATE EmpOfBranch SET " & _
                              "CompanyID = " & CSQ(rEmpBranch.CompanyID.Trim) & "," & _
                              "BranchCode = " & CSQ(rEmpBranch.BranchCode.Trim) & "," & _
                              "EmpCode = " & CSQ(rEmpBranch.EmpCode.Trim) & _
                              " WHERE RTRIM(EmpCode) = " & CSQ(rEmpBranch.EmpCode.Trim) & " AND RTRIM(BranchCode) = " & CSQ(rEmpBranch.BranchCode.Trim)

            Else

                CommandText = " INSERT INTO EmpOfBranch(EmpCode,CompanyID,BranchCode) VALUES( " & _
                                      CSQ(rEmpBranch.EmpCode.Trim) & "," & _
                                      CSQ(rEmpBranch.CompanyID.Trim) & "," & _
                                      CSQ(rEmpBranch.BranchCode.Trim) & ")"

            End If

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Save_EmpOfBranch = True
                ' The log flag is chosen with the same IsRecord test, so updates log the third
                ' flag and inserts the second.
                If rEmpBranch.IsRecord = True Then
                    Save_Log(CurrentTask, "", CommandText, 0,0,  1,0 ,0)
                Else
                    Save_Log(CurrentTask, "", CommandText, 0,1, 0, 0,0)
                End If
            Else
                Save_EmpOfBranch = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_EmpOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save_EmpOfBranch = False
        End Try

    End Function

    ''' <summary>
    ''' Removes every branch link of one employee. An employee with no links affects zero rows and
    ''' returns False without a message.
    ''' </summary>
    Friend Function Delete_EmpOfBranch(ByVal iEmpCode As String) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = "DELETE FROM EmpOfBranch WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Delete_EmpOfBranch = True
                Save_Log(CurrentTask, "", CommandText, 0, 0, 0, 1,0)
            Else
                Delete_EmpOfBranch = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_EmpOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_EmpOfBranch = False
        End Try

    End Function

    ''' <summary>
    ''' Removes only the one link matching both trimmed codes. RTRIM on both columns tolerates
    ''' trailing spaces in stored values.
    ''' </summary>
    Friend Function Delete_EmpOfBranch(ByVal iEmpCode As String, ByVal iBranchCode As String) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = "DELETE FROM EmpOfBranch WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim) & " AND RTRIM(BranchCode) = " & CSQ(iBranchCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Delete_EmpOfBranch = True
                Save_Log(CurrentTask, "", CommandText, 0,0, 0, 1,0)
            Else
                Delete_EmpOfBranch = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_EmpOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_EmpOfBranch = False
        End Try

    End Function

    ''' <summary>
    ''' Lists every company branch and shows whether this employee is linked to it. The EmpCode
    ''' filter sits in the ON clause rather than WHERE, so unlinked branches stay in the result with
    ''' EmpCode ''. Example: branches B01 and B02, linked only to B02, give B01 with '' and B02 with
    ''' the employee's code.
    ''' </summary>
    Friend Function Select_EmpOfBranch(ByRef dsData As DataSet, ByVal iEmpCode As String) As DataSet

        Try
            CommandText = " SELECT B.BranchCode,B.BranchName,B.CompanyID ,C.CompanyName " & _
                          ",ISNULL(EB.EmpCode,'') AS EmpCode " & _
                          "FROM Branch B INNER JOIN Company C ON B.CompanyID = C.CompanyID " & _
                          "LEFT OUTER JOIN EmpOfBranch EB ON B.BranchCode = EB.BranchCode AND B.CompanyID = EB.CompanyID " & _
                          "AND EB.EmpCode = " & CSQ(iEmpCode.Trim)

            ' True is passed because the query has no WHERE yet, so the branch filter must open
            ' one. "B." matches the Branch alias.
            Filter_Security_Branch(CommandText, True, "B.")

            CommandText &= " ORDER BY B.CompanyID,B.BranchCode"

            Fill_DataSet(dsData, "EmpOfBranch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_EmpOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Select_EmpOfBranch = dsData

    End Function

    ''' <summary>
    ''' Counts distinct UserIDs tied to the trimmed EmpCode. Any count above zero, or no error,
    ''' decides the result; errors give False.
    ''' </summary>
    Friend Function Exist_UserAccount(ByVal iEmpCode As String) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = " SELECT COUNT(DISTINCT UserID) FROM UserAccount WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_Scalar_Integer(False)
            If RecordAffect > 0 Then
                Exist_UserAccount = True
            Else
                Exist_UserAccount = False
            End If
        Catch ex As Exception
            Exist_UserAccount = False
        End Try

    End Function

    ''' <summary>
    ''' Removes all user accounts of the employee. Zero matches give False without a message, and
    ''' success is logged with the delete flag.
    ''' </summary>
    Friend Function Delete_UserAccount(ByVal iEmpCode As String) As Boolean

        Try
            '----------------------------- B-Begin -------------------------------
            CommandText = "DELETE FROM UserAccount WHERE RTRIM(EmpCode) = " & CSQ(iEmpCode.Trim)
            '----------------------------- B-End ---------------------------------

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Delete_UserAccount = True
                Save_Log(CurrentTask, "", CommandText, 0,0,  0,  1,0)
            Else
                Delete_UserAccount = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_UserAccount = False
        End Try

    End Function

    ''' <summary>
    ''' Appends a branch restriction to icmdtext, which is passed ByRef, for every group except the
    ''' four listed ones. The group name is compared lower-cased and trimmed, so "Admin " matches.
    ''' Those groups get False and the text is untouched. Example: EmpCode "S001", WHERE_Condition
    ''' False, prefix "E." appends " AND E. BranchCode IN (SELECT DISTINCT BranchCode FROM
    ''' EmpOfBranch WHERE EmpCode = …)".
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean

        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Filter_Security_Branch1 = False
                    Exit Function
                Case Else
                    ' An account without an EmpCode is matched by its UserID against
                    ' EmpOfBranch.EmpCode instead.
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition = True Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition = True Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If

                    ' True tells the caller a condition was appended, so any further filter must
                    ' begin with AND.
                    Filter_Security_Branch1 = True
            End Select

        Catch ex As Exception
            ' On an exception, icmdtext may already hold a partial WHERE or AND from above, and
            ' the function returns False.
            Filter_Security_Branch1 = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Restricts rows to the logged-in employee and up to four levels of reports beneath them,
    ''' following ManagerNo links. Example: X manages A, A manages B, B manages C, C manages D and D
    ''' manages E. For user X the rows kept are X, A, B, C and D; E is five levels down and is
    ''' excluded.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean

        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Filter_Security_Sales = False
                    Exit Function
                Case Else
                    ' A non-admin account with a blank EmpCode appends nothing, yet the function
                    ' still returns True below.
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition = True Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        ' Each further "ManagerNo =ANY(" block nests one more Employee lookup.
                        ' Adding a level means wrapping the deepest subquery once more and closing
                        ' one more parenthesis.
                        icmdtext &= " " & iPrefix_Table & " EmpCode =ANY(" & _
                                             "SELECT DISTINCT EmpCode FROM Employee WHERE " & _
                                             "EmpCode = " & CSQ(Login_Account.EmpCode) & " OR " & _
                                             "ManagerNo = " & CSQ(Login_Account.EmpCode) & " OR " & _
                                             "ManagerNo =ANY(" & _
                                             "SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ") OR " & _
                                             "ManagerNo =ANY(" & _
                                             "SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(" & _
                                             "SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")) OR " & _
                                             "ManagerNo =ANY(" & _
                                             "SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(" & _
                                             "SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(" & _
                                             "SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")))" & _
                                             " )"
                    End If

                    ' True here only means the account is not in an admin group. It does not mean
                    ' a clause was written, as the blank-EmpCode case shows.
                    Filter_Security_Sales = True
            End Select

        Catch ex As Exception
            Filter_Security_Sales = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Lists employees with PositionCode "P01", optionally narrowed by branch and by the supervisor
    ''' codes in mDeclaration.Lp_SupCode. The result is a new DataTable, or Nothing after an error,
    ''' so callers must check for Nothing.
    ''' </summary>
    Public Function Select_EmployeeLookupSales(Optional ByVal IsAll As Boolean = False) As DataTable

        Dim _PosCode As String = "P01"
        Try
            CommandText = " SELECT EmpCode,EmpName FROM Employee WHERE PositionCode = " & CSQ(_PosCode)

            ' Lp_BranchCode is inserted raw and must be a ready SQL list such as 'B01','B02'. An
            ' empty value or "ALL" skips the branch condition.
            If mDeclaration.Lp_BranchCode <> "" And mDeclaration.Lp_BranchCode <> "ALL" Then
                CommandText &= " AND EmpCode IN  (" & _
                           " SELECT DISTINCT EmpCode FROM EmpOfBranch WHERE BranchCode" & _
                           " IN  (" & mDeclaration.Lp_BranchCode & "))"
            End If

            ' With filtering by code switched on, an empty Lp_SupCode is still applied, passed
            ' through CSQ, instead of being skipped. A filled Lp_SupCode is used raw as a list.
            If mDeclaration.IsFilterSearchByCode = True Then
                If mDeclaration.Lp_SupCode = "" Then
                    ' Appends an ANDed ManagerNo IN condition followed by an OR on Sales rows
                    ' whose SalesNo equals SupNo and whose SupNo is in the same list.
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & CSQ(mDeclaration.Lp_SupCode) & ")) OR EmpCode IN (SELECT SalesNo FROM Sales WHERE SalesNo = SupNo AND SupNo IN (" & CSQ(mDeclaration.Lp_SupCode) & "))"
                Else
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & mDeclaration.Lp_SupCode & ")) OR EmpCode IN (SELECT SalesNo FROM Sales WHERE SalesNo = SupNo AND SupNo IN (" & mDeclaration.Lp_SupCode & "))"
                End If
            Else
                ' With filtering by code off, an empty Lp_SupCode adds no supervisor condition.
                If mDeclaration.Lp_SupCode <> "" Then
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & mDeclaration.Lp_SupCode & ")) OR EmpCode IN (SELECT SalesNo FROM Sales WHERE SalesNo = SupNo AND SupNo IN (" & mDeclaration.Lp_SupCode & "))"
                End If
            End If
            CommandText &= " ORDER BY EmpCode"

            Dim _Data As New DataTable("Employee")
            ' Fill_DataTable reads CommandText, so every clause must already be appended when this
            ' runs.
            Fill_DataTable(_Data, "Employee")
            Select_EmployeeLookupSales = _Data
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_EmployeeLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_EmployeeLookupSales = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Lists "P04" employees. Only the branch filter from mDeclaration applies, and Nothing is
    ''' returned after an error.
    ''' </summary>
    Public Function Select_EmployeeLookupGMgr() As DataTable

        Dim _PosCode As String = "P04"
        Try
            CommandText = " SELECT EmpCode,EmpName"
            CommandText += " FROM Employee WHERE PositionCode = " & CSQ(_PosCode)
            If mDeclaration.Lp_BranchCode <> "" And mDeclaration.Lp_BranchCode <> "ALL" Then
                CommandText += " AND EmpCode IN  (" & _
                           " SELECT DISTINCT EmpCode FROM EmpOfBranch WHERE BranchCode" & _
                           " IN  (" & mDeclaration.Lp_BranchCode & "))"
            End If
            CommandText += " ORDER BY EmpCode"

            Dim _Data As New DataTable("Employee")
            Fill_DataTable(_Data, "Employee")
            Select_EmployeeLookupGMgr = _Data
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_EmployeeLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_EmployeeLookupGMgr = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Lists "P03" employees, narrowed by branch and by ManagerNo within the codes in Lp_GMCode.
    ''' </summary>
    Public Function Select_EmployeeLookup() As DataTable

        Dim _PosCode As String = "P03"
        Try
            CommandText = " SELECT EmpCode,EmpName"
            CommandText &= " FROM Employee WHERE PositionCode = " & CSQ(_PosCode)
            If mDeclaration.Lp_BranchCode <> "" And mDeclaration.Lp_BranchCode <> "ALL" Then
                CommandText &= " AND EmpCode IN  (" & _
                           " SELECT DISTINCT EmpCode FROM EmpOfBranch WHERE BranchCode" & _
                           " IN  (" & mDeclaration.Lp_BranchCode & "))"
            End If
            ' As in the "P01" lookup, filtering by code applies an empty Lp_GMCode through CSQ
            ' instead of skipping it.
            If mDeclaration.IsFilterSearchByCode = True Then
                If mDeclaration.Lp_GMCode = "" Then
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & CSQ(mDeclaration.Lp_GMCode) & "))"
                Else
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & mDeclaration.Lp_GMCode & "))"
                End If
            Else
                ' The empty Then branch means an empty Lp_GMCode or "ALL" adds no manager
                ' condition. Any other value is used raw as an IN list.
                If mDeclaration.Lp_GMCode = "" Or mDeclaration.Lp_GMCode = "ALL" Then
                Else
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & mDeclaration.Lp_GMCode & "))"
                End If
            End If
            CommandText &= " ORDER BY EmpCode"

            Dim _Data As New DataTable("Employee")
            Fill_DataTable(_Data, "Employee")
            Select_EmployeeLookup = _Data
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_EmployeeLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_EmployeeLookup = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Lists "P02" employees, narrowed by branch and by ManagerNo within the codes in Lp_MGRCode,
    ''' with the same empty and "ALL" handling as the "P03" lookup.
    ''' </summary>
    Public Function Select_EmployeeLookupSupervisor() As DataTable

        Dim _PosCode As String = "P02"
        Try
            CommandText = " SELECT EmpCode,EmpName"
            CommandText &= " FROM Employee WHERE PositionCode = " & CSQ(_PosCode)
            If mDeclaration.Lp_BranchCode <> "" And mDeclaration.Lp_BranchCode <> "ALL" Then
                CommandText &= " AND EmpCode IN  (" & _
                           " SELECT DISTINCT EmpCode FROM EmpOfBranch WHERE BranchCode" & _
                           " IN  (" & mDeclaration.Lp_BranchCode & "))"
            End If
            If mDeclaration.IsFilterSearchByCode = True Then
                If mDeclaration.Lp_MGRCode = "" Then
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & CSQ(mDeclaration.Lp_MGRCode) & "))"
                Else
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & mDeclaration.Lp_MGRCode & "))"
                End If
            Else
                ' Here too an empty or "ALL" Lp_MGRCode adds nothing when filtering by code is
                ' off.
                If mDeclaration.Lp_MGRCode = "" Or mDeclaration.Lp_MGRCode = "ALL" Then
                Else
                    CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & mDeclaration.Lp_MGRCode & "))"
                End If
            End If
            CommandText &= " ORDER BY EmpCode"

            Dim _Data As New DataTable("Employee")
            Fill_DataTable(_Data, "Employee")
            Select_EmployeeLookupSupervisor = _Data
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_EmployeeLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_EmployeeLookupSupervisor = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Same "P01" query as Select_EmployeeLookupSales, but the supervisor list comes from iSup
    ''' instead of mDeclaration. An empty iSup skips the supervisor condition entirely.
    ''' </summary>
    Public Function Select_EmployeeViewSales(ByVal iSup As String) As DataTable

        Dim _PosCode As String = "P01"
        Try
            CommandText = " SELECT EmpCode,EmpName"
            CommandText &= " FROM Employee WHERE PositionCode = " & CSQ(_PosCode)
            If mDeclaration.Lp_BranchCode <> "" And mDeclaration.Lp_BranchCode <> "ALL" Then
                CommandText &= " AND EmpCode IN  (" & _
                           " SELECT DISTINCT EmpCode FROM EmpOfBranch WHERE BranchCode" & _
                           " IN  (" & mDeclaration.Lp_BranchCode & "))"
            End If
            If iSup <> "" Then
                ' iSup is inserted raw into both IN lists, so it must be a ready SQL list such as
                ' 'S01','S02'.
                CommandText += "   AND EmpCode  IN ( SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo IN  (" & iSup & ")) OR EmpCode IN (SELECT SalesNo FROM Sales WHERE SalesNo = SupNo AND SupNo IN (" & iSup & "))"
            End If
            CommandText &= " ORDER BY EmpCode"

            Dim _Data As New DataTable("Employee")
            Fill_DataTable(_Data, "Employee")
            Select_EmployeeViewSales = _Data
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_EmployeeViewSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_EmployeeViewSales = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Returns "P01" employees whose codes are in iStringSalesNo, after the optional branch filter.
    ''' The list is inserted raw, so an empty string gives "IN ()", which fails, shows the error and
    ''' returns Nothing.
    ''' </summary>
    Public Function Select_Employee_Sales(ByVal iStringSalesNo As String) As DataTable

        Dim _PosCode As String = "P01"
        Try
            CommandText = " SELECT EmpCode,EmpName"
            CommandText &= " FROM Employee WHERE PositionCode = " & CSQ(_PosCode)
            If mDeclaration.Lp_BranchCode <> "" And mDeclaration.Lp_BranchCode <> "ALL" Then
                CommandText &= " AND EmpCode IN  (" & _
                           " SELECT DISTINCT EmpCode FROM EmpOfBranch WHERE BranchCode" & _
                           " IN  (" & mDeclaration.Lp_BranchCode & "))"
            End If
            ' This condition is always added, so the method can only narrow to a given set of
            ' codes and never lists all "P01" employees.
            CommandText += " AND EmpCode IN (" & iStringSalesNo & ")"

            CommandText &= " ORDER BY EmpCode"

            Dim _Data As New DataTable("Employee")
            Fill_DataTable(_Data, "Employee")
            Select_Employee_Sales = _Data
        Catch ex As Exception
            MessageBox.Show("Could not read Employee data!" & vbNewLine & ex.Message, "Select_EmployeeViewSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_Employee_Sales = Nothing
        End Try

    End Function

End Class
