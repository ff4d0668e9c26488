' Reads and writes the Branch table on top of the inherited Database helpers. Every method writes
' its SQL into sqlText and then calls a helper such as Execute_NonQuery or Fill_DataSet, which
' takes no SQL argument, so one statement must be built and run before the next one starts. The
' interactive add, edit and delete methods show failures in a message box and return a row count.
' The import methods return a Boolean and keep the error text in ERR. The list and combobox
' methods fill a caller's DataSet, often put a sentinel row first with UNION, and append a
' branch-security clause before ORDER BY.
Imports System.Data.SqlClient
Public Class Branch
    Inherits Database
    ''' <summary>
    ''' Every statement goes through the inherited sSqlCmdText. Each method overwrites it at the
    ''' start, so it holds only the latest statement, which is also the text later passed to
    ''' Save_Log.
    ''' </summary>
    Private Property sqlText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Set only in the import methods' catch blocks and never cleared, so ERR keeps the message of
    ''' the last failed import call even after later calls succeed.
    ''' </summary>
    Private _ERR As String

    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' One field per Branch column, shared by the add, edit and import methods. Every field is a
    ''' string and goes into the SQL through CSQ, Latitude and Longitude included. BranchCode acts
    ''' as the row selector in the edit WHERE clauses and is never updated.
    ''' </summary>
    Structure BranchType
        Friend CompanyID As String
        Friend BranchCode As String
        Friend BranchName As String
        Friend Addr1 As String
        Friend Addr2 As String
        Friend Tel As String
        Friend Fax As String
        Friend Website As String
        Friend TaxBranchID As String
        Friend TaxID As String
        Friend Latitude As String
        Friend Longitude As String
        Friend Person1 As String
        Friend Person2 As String
        Friend Person3 As String
        Friend Person4 As String
        Friend LinkMap As String
    End Structure

    ' Check existing branch
    Public Function IsExist(ByVal id As String) As Short
        ' Returns the count of Branch rows with this code as a Short, so 0 means absent and 1
        ' present. On an exception a message box appears and the function returns its default 0,
        ' which a caller cannot tell apart from "absent".
        Try
            sqlText = "select count(*) from Branch Where BranchCode =" & CSQ(id)
            IsExist = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Function
    ' Add new branch to database
    Public Function AddBranch(ByVal record As BranchType) As Short
        ' The column list and the VALUES list must stay in the same order, with 17 entries each. A
        ' new column has to go in at the same position in both.
        Try
            sqlText = " INSERT INTO Branch" _
                & "(BranchCode,BranchName,Addr1,Addr2,Tel,Fax,Website,TaxID" _
                & " ,Latitude,Longitude,Person1,Person2,Person3,Person4,LinkMap" _
                & " ,CompanyID ,TaxBranchID )" _
                & "VALUES(" _
                & CSQ(record.BranchCode) & "," _
                & CSQ(record.BranchName) & "," _
                & CSQ(record.Addr1) & "," _
                & CSQ(record.Addr2) & "," _
                & CSQ(record.Tel) & "," _
                & CSQ(record.Fax) & "," _
                & CSQ(record.Website) & "," _
                & CSQ(record.TaxID) & "," _
                & CSQ(record.Latitude) & "," _
                & CSQ(record.Longitude) & "," _
                & CSQ(record.Person1) & "," _
                & CSQ(record.Person2) & "," _
                & CSQ(record.Person3) & "," _
                & CSQ(record.Person4) & "," _
                & CSQ(record.LinkMap) & "," _
                & CSQ(record.CompanyID) & "," _
                & CSQ(record.TaxBranchID) & ")"

            ' recordAffect is not declared here. It carries the helper's row count to the
            ' assignment at the end of the function.
            recordAffect = Execute_NonQuery(False)

            ' Only an insert that changed a row is logged. The single 1 among Save_Log's five
            ' numeric arguments moves position by operation: second for add, third for edit,
            ' fourth for delete.
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sqlText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            ' Zeroed so that a failed insert returns 0 instead of a count left over from an
            ' earlier statement.
            recordAffect = 0
            MessageBox.Show("Could not add new record to branch!" & vbNewLine _
            & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        AddBranch = CShort(recordAffect)
    End Function

    ' Edit existing branch in database
    Public Function EditBranch(ByVal record As BranchType) As Short
        Try
            ' Every column except BranchCode is overwritten. Empty fields in record therefore
            ' replace the stored values; they are not skipped.
            sqlText = " UPDATE Branch SET" _
                & " BranchName = " & CSQ(record.BranchName) & "," _
                & "Addr1 = " & CSQ(record.Addr1) & "," _
                & "Addr2 = " & CSQ(record.Addr2) & "," _
                & "Tel = " & CSQ(record.Tel) & "," _
                & "Fax = " & CSQ(record.Fax) & "," _
                & "Website = " & CSQ(record.Website) & "," _
                & "TaxID = " & CSQ(record.TaxID) & "," _
                & "Latitude = " & CSQ(record.Latitude) & "," _
                & "Longitude = " & CSQ(record.Longitude) & "," _
                & "Person1 = " & CSQ(record.Person1) & "," _
                & "Person2 = " & CSQ(record.Person2) & "," _
                & "Person3 = " & CSQ(record.Person3) & "," _
                & "Person4 = " & CSQ(record.Person4) & "," _
                & "LinkMap = " & CSQ(record.LinkMap) & "," _
                & "CompanyID = " & CSQ(record.CompanyID) & "," _
                & "TaxBranchID = " & CSQ(record.TaxBranchID) & ""

            ' Appended after the SET list. An unknown code updates nothing, so the function
            ' returns 0 without showing a message.
            sqlText &= " WHERE BranchCode = " & CSQ(record.BranchCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                ' Logs the complete statement, WHERE clause included, because sqlText is read
                ' after the WHERE text was appended.
                Save_Log(CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to branch!" & vbNewLine _
            & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EditBranch = CShort(recordAffect)
    End Function

    ' Delete existing branch in database
    Public Function DeleteBranch(ByVal iBranchCode As String) As Short
        Try
            ' Returns 1 when the branch existed and was removed, and 0 when no row matched.
            sqlText = "DELETE FROM Branch WHERE BranchCode = " & CSQ(iBranchCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sqlText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record of out branch!" & vbNewLine _
            & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeleteBranch = CShort(recordAffect)
    End Function

#Region "Import excel"
    ''' <summary>
    ''' Import counterpart of AddBranch. It writes 16 columns and leaves TaxBranchID for the table
    ''' to supply. It writes no Save_Log entry and reports failure through its return value and ERR
    ''' instead of a message box, so a caller can loop over many records without dialogs appearing.
    ''' </summary>
    Public Function AddBranch_Import(ByVal record As BranchType) As Boolean
        Try
            sqlText = " INSERT INTO Branch" _
                & "(BranchCode,BranchName,Addr1,Addr2,Tel,Fax,Website,TaxID" _
                & " ,Latitude,Longitude,Person1,Person2,Person3,Person4,LinkMap" _
                & " ,CompanyID) VALUES(" _
                & CSQ(record.BranchCode) & "," _
                & CSQ(record.BranchName) & "," _
                & CSQ(record.Addr1) & "," _
                & CSQ(record.Addr2) & "," _
                & CSQ(record.Tel) & "," _
                & CSQ(record.Fax) & "," _
                & CSQ(record.Website) & "," _
                & CSQ(record.TaxID) & "," _
                & CSQ(record.Latitude) & "," _
                & CSQ(record.Longitude) & "," _
                & CSQ(record.Person1) & "," _
                & CSQ(record.Person2) & "," _
                & CSQ(record.Person3) & "," _
                & CSQ(record.Person4) & "," _
                & CSQ(record.LinkMap) & "," _
                & CSQ(record.CompanyID) & ")"

            recordAffect = Execute_NonQuery(False)
            ' True only when the insert reported at least one affected row.
            If recordAffect > 0 Then
                AddBranch_Import = True
            Else
                AddBranch_Import = False
            End If
            Exit Function
        Catch ex As Exception
            ' Kept so the caller can read the reason through ERR after a False return.
            _ERR = ex.Message
            AddBranch_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Same SET list as EditBranch without TaxBranchID, so an import update leaves that column
    ''' unchanged. No log entry is written.
    ''' </summary>
    Public Function EditBranch_Import(ByVal record As BranchType) As Boolean
        Try
            sqlText = " UPDATE Branch SET" _
                & " BranchName = " & CSQ(record.BranchName) & "," _
                & "Addr1 = " & CSQ(record.Addr1) & "," _
                & "Addr2 = " & CSQ(record.Addr2) & "," _
                & "Tel = " & CSQ(record.Tel) & "," _
                & "Fax = " & CSQ(record.Fax) & "," _
                & "Website = " & CSQ(record.Website) & "," _
                & "TaxID = " & CSQ(record.TaxID) & "," _
                & "Latitude = " & CSQ(record.Latitude) & "," _
                & "Longitude = " & CSQ(record.Longitude) & "," _
                & "Person1 = " & CSQ(record.Person1) & "," _
                & "Person2 = " & CSQ(record.Person2) & "," _
                & "Person3 = " & CSQ(record.Person3) & "," _
                & "Person4 = " & CSQ(record.Person4) & "," _
                & "LinkMap = " & CSQ(record.LinkMap) & "," _
                & "CompanyID = " & CSQ(record.CompanyID) & ""

            sqlText &= " WHERE BranchCode = " & CSQ(record.BranchCode)

            recordAffect = Execute_NonQuery(False)

            ' False covers both a failed statement and a BranchCode with no matching row. ERR is
            ' set only in the first case, so after a no-match False it still holds whatever an
            ' earlier failure left there.
            If recordAffect > 0 Then
                EditBranch_Import = True
            Else
                EditBranch_Import = False
            End If
            Exit Function
        Catch ex As Exception
            _ERR = ex.Message
            EditBranch_Import = False
        End Try
    End Function

    Public Function DeleteBranch_Import(ByVal iBranchCode As String) As Boolean
        Try
            sqlText = "DELETE FROM Branch WHERE BranchCode = " & CSQ(iBranchCode)
            recordAffect = Execute_NonQuery(False)
            ' True whenever the statement ran, even if no row had this code, because the row count
            ' in recordAffect is not checked.
            DeleteBranch_Import = True
            Exit Function
        Catch ex As Exception
            _ERR = ex.Message
            DeleteBranch_Import = False
        End Try
    End Function
#End Region

    ' Get branch code and name
    Public Function GetBranch() As DataTable
        ' Returns every branch code and name, ordered by code, with no security clause. Returns
        ' Nothing on failure, so callers must test for Nothing before binding.
        Try
            sqlText = "SELECT BranchCode,BranchName FROM Branch ORDER BY BranchCode"
            Dim dt As New DataTable("Branch")
            Fill_DataTable(dt, "Branch")
            GetBranch = dt
        Catch ex As Exception
            MessageBox.Show("Could not read branch data!" _
                & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetBranch = Nothing
        End Try
    End Function

    ' v236
    Public Function GetVan_FromBranchCode(ByVal iBranchCode As String, Optional ByVal IsEquipmentStore As Boolean = False) As DataTable
        ' The left join keeps vans that have no sales row, giving them a null salesno. A van
        ' matched by several sales rows appears once per match. There is no Try here, so database
        ' errors propagate to the caller instead of showing a message box.
        sqlText = " select v.vanNo,v.vanDesc,s.salesno from van v left join sales s on v.vanno = s.vanno"
        sqlText &= " where v.BranchCode = " & CSQ(iBranchCode)
        ' The table is named "Branch" even though it holds van rows, and callers that look it up
        ' by name must use that name.
        Dim dt As New DataTable("Branch")
        Fill_DataTable(dt, "Branch")
        Return dt
    End Function

    Public Function GetBranch(ByVal iBranchCode As String) As DataTable
        ' Returns the full record for one code, TaxBranchID included. An unknown code gives an
        ' empty table, while Nothing means the read itself failed.
        Try
            sqlText = " SELECT BranchCode,BranchName,Addr1,Addr2,Tel,Fax,Website,TaxID" _
                & " ,Latitude,Longitude,Person1,Person2,Person3,Person4,LinkMap" _
                & " ,CompanyID ,TaxBranchID" _
                & " FROM Branch" _
                & " WHERE BranchCode = " & CSQ(iBranchCode)

            Dim dt As New DataTable("Branch")
            Fill_DataTable(dt, "Branch")
            GetBranch = dt
        Catch ex As Exception
            MessageBox.Show("Could not read branch data!" _
                & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetBranch = Nothing
        End Try
    End Function

    Public Function GetBranchName(ByVal iBranchCode As String) As String
        ' Preset so the function returns "" when the read throws. The catch block assigns the same
        ' value again.
        GetBranchName = ""
        Try
            sqlText = " SELECT BranchName" _
               & " FROM Branch" _
               & " WHERE BranchCode = " & CSQ(iBranchCode)
            GetBranchName = Execute_Scalar_String()
        Catch ex As Exception
            GetBranchName = ""
        End Try
    End Function

#Region "Select record"
    ' Select all branch for select LANRERO grid
    Friend Function Select_Branch(ByVal dsBranch As DataSet) As DataSet
        ' BranchAddress joins Addr1 and Addr2 with one space using '+'. The caller's DataSet
        ' object is returned even when the read failed and a message box was shown.
        Try
            sqlText = " SELECT BranchCode, BranchName ,(Addr1+ ' '+ Addr2) AS BranchAddress ,Tel ,Fax ,TaxID FROM Branch ORDER BY BranchCode"
            Fill_DataSet(dsBranch, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch")
        End Try
        Return dsBranch
    End Function

    Public Function Select_BranchLookup() As DataTable
        Try
            sqlText = " SELECT BranchCode,BranchName FROM Branch"
            ' The branch-security clause is appended between FROM and ORDER BY. True is passed
            ' because this statement has no WHERE yet; the callers below that already have a WHERE
            ' pass False.
            Filter_Security_Branch(sqlText, True, "")
            sqlText &= " ORDER BY BranchCode"
            Dim dt As New DataTable("Branch")
            Fill_DataTable(dt, "Branch")
            ' Returns Nothing on failure, as GetBranch does.
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read branch data!" _
                & vbNewLine & ex.Message, "Select_BranchLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ' OLD
    Friend Function Select_Branch_ListView(ByRef dsData As DataSet) As DataSet
        ' Same query as Select_BranchLookup, but it fills the caller's DataSet and returns that
        ' same object.
        Try
            sqlText = " SELECT BranchCode,BranchName FROM Branch"
            Filter_Security_Branch(sqlText, True, "")
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Branch_ListView(ByRef dsData As DataSet, ByVal iBranchCode As String) As DataSet
        Try
            ' Looks up a single code with no security clause, unlike the overload above.
            sqlText = " SELECT BranchCode,BranchName FROM Branch WHERE BranchCode = " & CSQ(iBranchCode)
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ' Show branch list for combobox
    Friend Function Select_Branch_Combobox(ByVal dsData As DataSet, ByVal iCompanyID As String) As DataSet
        ' UNION merges the sentinel row with the real branches, and ORDER BY then sorts the whole
        ' result. Under ordinal ordering the leading space puts ' #1ALL' ahead of codes that start
        ' with a digit or letter, for example before '00' and '01', so it lands first. Changing
        ' this text changes where it sorts and what callers receive.
        Try
            sqlText = " SELECT ' #1ALL' AS BranchCode, '==All Branch==' AS BranchName UNION"
            ' MySQL treats + as numeric addition, so CONCAT is used there. Both forms produce '01
            ' Main' (two spaces) for code '01' and name 'Main'.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sqlText &= " SELECT BranchCode, CONCAT(BranchCode,'  ',BranchName) AS BranchName"
                Case Else   'SQL Server Driver
                    sqlText &= " SELECT BranchCode, (BranchCode+'  '+BranchName) AS BranchName"
            End Select
            ' Because a WHERE clause already exists at this point, False is passed to the security
            ' filter.
            sqlText &= " FROM Branch WHERE CompanyID = " & CSQ(iCompanyID)
            Filter_Security_Branch(sqlText, False, "")
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_Combobox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Branch_WH_Combobox(ByVal dsData As DataSet, ByVal iWHCode As String) As DataSet
        Try
            ' Same shape as Select_Branch_Combobox, but limited to branches that have at least one
            ' Van row with this WHCode and IsWarehouse = 1, whatever their company.
            sqlText = " SELECT ' #1ALL' AS BranchCode, '==All Branch==' AS BranchName UNION"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sqlText &= " SELECT BranchCode, CONCAT(BranchCode,'  ',BranchName) AS BranchName"
                Case Else   'SQL Server Driver
                    sqlText &= " SELECT BranchCode, (BranchCode+'  '+BranchName) AS BranchName"
            End Select
            sqlText &= " FROM Branch WHERE BranchCode IN (SELECT DISTINCT BranchCode FROM Van WHERE WHCode = " & CSQ(iWHCode) & " AND IsWarehouse = 1)"
            Filter_Security_Branch(sqlText, False, "")
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_WH_Combobox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    'Only Select AND
    Friend Function Select_Branch_Combobox_Select(ByVal dsData As DataSet) As DataSet
        Try
            ' The ' #0Select' sentinel also starts with a space, so it sorts ahead of real codes
            ' in the same way as ' #1ALL'. This overload lists branches of every company, limited
            ' only by the security clause.
            sqlText = " SELECT ' #0Select' AS BranchCode, '== Select Branch ==' AS BranchName UNION"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sqlText &= " SELECT BranchCode, CONCAT(BranchCode,'  ',BranchName) AS BranchName"
                Case Else   'SQL Server Driver
                    sqlText &= " SELECT BranchCode, (BranchCode+'  '+BranchName) AS BranchName"
            End Select
            sqlText &= " FROM Branch"
            Filter_Security_Branch(sqlText, True, "")
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_Combobox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Branch_Combobox_Select(ByVal dsData As DataSet, ByVal iCompanyID As String) As DataSet
        Try
            ' Company-limited version. Its label has no space before the closing '==', unlike the
            ' overload above, so the two sentinel rows differ textually.
            sqlText = " SELECT ' #0Select' AS BranchCode, '== Select Branch==' AS BranchName UNION"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sqlText &= " SELECT BranchCode, CONCAT(BranchCode,'  ',BranchName) AS BranchName"
                Case Else   'SQL Server Driver
                    sqlText &= " SELECT BranchCode, (BranchCode+'  '+BranchName) AS BranchName"
            End Select
            sqlText &= " FROM Branch WHERE CompanyID = " & CSQ(iCompanyID)
            Filter_Security_Branch(sqlText, False, "")
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_Combobox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    'v212
    Friend Function Select_Branch_Combobox_Select_NotInWarehouse(ByVal dsData As DataSet, ByVal iCompanyID As String, Optional ExceptBranch As String = "") As DataSet
        Try
            ' Lists the company's branches that own no warehouse van. For example, with
            ' ExceptBranch '05', branch '05' stays listed even if it owns a warehouse van.
            sqlText = " SELECT ' #0Select' AS BranchCode, '== Select Branch==' AS BranchName UNION"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sqlText &= " SELECT BranchCode, CONCAT(BranchCode,'  ',BranchName) AS BranchName"
                Case Else   'SQL Server Driver
                    sqlText &= " SELECT BranchCode, (BranchCode+'  '+BranchName) AS BranchName"
            End Select
            ' The parenthesis opened here and closed after the optional OR keeps that OR inside,
            ' so the CompanyID condition also applies to ExceptBranch. Without it, the OR would
            ' match ExceptBranch in any company.
            sqlText &= " FROM Branch WHERE CompanyID = " & CSQ(iCompanyID) & " and (BranchCode NOT IN ( select DISTINCT(BranchCode) from van where IsWarehouse = 1) "
            If ExceptBranch <> "" Then
                sqlText &= " or BranchCode = " & CSQ(ExceptBranch)
            End If
            sqlText &= ")"
            Filter_Security_Branch(sqlText, False, "")
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_Combobox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Branch_RPT(ByRef dsData As DataSet, ByVal iStrBranchCode As String) As Boolean
        Try
            ' The caller's list is parsed and each code is passed through CSQ again before it goes
            ' inside IN (...). Returns True when the fill completes, and False after showing the
            ' error.
            sqlText = " SELECT BranchCode, BranchName FROM Branch WHERE BranchCode IN (" & Quote_BranchCode_List(iStrBranchCode) & ") ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
            Select_Branch_RPT = True
        Catch ex As Exception
            Select_Branch_RPT = False
            MessageBox.Show(ex.Message, "Select_Branch_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ' Rebuild a comma separated branch code list with each code quoted
    Private Function Quote_BranchCode_List(ByVal iStrBranchCode As String) As String
        ' Parses a comma-separated list in which a code is either bare or wrapped in single
        ' quotes, with '' standing for one quote. Each code passes through CSQ and the results are
        ' joined with commas; for "01, 'A''B' ,03" the codes are 01, A'B and 03.
        Dim codes As New List(Of String)
        ' Nothing is treated as an empty list, which produces an empty result string.
        Dim text As String = If(iStrBranchCode, "")
        Dim pos As Integer = 0
        Do While pos < text.Length
            Dim code As String
            ' Whitespace before each entry is skipped. If only whitespace remains, as after the
            ' trailing comma in "01, ", parsing stops without adding an empty code.
            Do While pos < text.Length AndAlso Char.IsWhiteSpace(text(pos))
                pos += 1
            Loop
            If pos >= text.Length Then Exit Do
            If text(pos) = "'"c Then
                Dim value As New System.Text.StringBuilder()
                pos += 1
                ' A single quote ends the value, while a doubled quote adds one quote and
                ' continues. If the closing quote is missing, the value runs to the end of the
                ' text.
                Do While pos < text.Length
                    If text(pos) = "'"c Then
                        If pos + 1 < text.Length AndAlso text(pos + 1) = "'"c Then
                            value.Append("'"c)
                            pos += 2
                        Else
                            pos += 1
                            Exit Do
                        End If
                    Else
                        value.Append(text(pos))
                        pos += 1
                    End If
                Loop
                code = value.ToString()
                ' Anything between the closing quote and the next comma is dropped, so "'01' x,02"
                ' gives 01 and 02.
                Dim nextComma As Integer = text.IndexOf(","c, pos)
                pos = If(nextComma < 0, text.Length, nextComma + 1)
            Else
                Dim nextComma As Integer = text.IndexOf(","c, pos)
                If nextComma < 0 Then nextComma = text.Length
                ' A bare entry is trimmed. An empty entry between two commas, as in "01,,02",
                ' becomes an empty code and is still added.
                code = text.Substring(pos, nextComma - pos).Trim()
                ' When no comma remains, pos moves one past the end, which stops the outer loop.
                pos = nextComma + 1
            End If
            codes.Add(CSQ(code))
        Loop
        Return String.Join(",", codes)
    End Function

    ''' <summary>
    ''' Returns every branch, with no sentinel row and no security clause.
    ''' </summary>
    Friend Function Select_Branch_Combobox_All(ByVal dsData As DataSet) As DataSet
        Try
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sqlText = " SELECT BranchCode, CONCAT(BranchCode,'  ',BranchName) AS BranchName"
                Case Else   'SQL Server Driver
                    sqlText = " SELECT BranchCode, (BranchCode+'  '+BranchName) AS BranchName"
            End Select
            sqlText &= " FROM Branch"
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_Combobox_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Branch_Combobox_Select_All(ByVal dsData As DataSet) As DataSet
        Try
            ' Like Select_Branch_Combobox_Select without a company, but headed by the ' #1ALL'
            ' sentinel. Its label '== All Branch ==' has spaces that the company-limited ALL label
            ' lacks.
            sqlText = " SELECT ' #1ALL' AS BranchCode, '== All Branch ==' AS BranchName UNION"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sqlText &= " SELECT BranchCode, CONCAT(BranchCode,'  ',BranchName) AS BranchName"
                Case Else   'SQL Server Driver
                    sqlText &= " SELECT BranchCode, (BranchCode+'  '+BranchName) AS BranchName"
            End Select
            sqlText &= " FROM Branch"
            Filter_Security_Branch(sqlText, True, "")
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_Combobox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Public Function Get_CompanyID() As String
        Get_CompanyID = ""
        Try
            ' Returns the lowest CompanyID by sort order, or "" when the read throws.
            sqlText = " SELECT CompanyID FROM Company ORDER BY CompanyID LIMIT 1"
            Get_CompanyID = Execute_Scalar_String()
        Catch ex As Exception
            Get_CompanyID = ""
        End Try
    End Function

    ''' <summary>
    ''' Appends a branch restriction for the logged-in account to icmdtext, which is ByRef so the
    ''' caller's statement grows. Returns False and leaves the text unchanged for the listed
    ''' administrative groups, and returns True once a clause has been added.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            ' Group names are lowercased and trimmed before comparison, so " Admin " matches
            ' "admin".
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Filter_Security_Branch1 = False
                Case Else
                    ' A blank EmpCode falls back to UserID as the EmpOfBranch key. Otherwise
                    ' EmpCode is used.
                    If Login_Account.EmpCode.Trim = "" Then
                        ' True starts a WHERE clause for a statement that has none, while False
                        ' continues an existing clause with AND.
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        ' iPrefix_Table sits right before BranchCode after a space, so an empty
                        ' prefix yields " WHERE  BranchCode IN (...)". The caller adds ORDER BY
                        ' afterwards.
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    Filter_Security_Branch1 = True
            End Select

        Catch ex As Exception
            ' False is also returned on an exception, so False alone does not prove an
            ' administrative account.
            Filter_Security_Branch1 = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Branch combobox of every branch except the head office '00', headed by the ' #0Select' row
    ''' when xSelectRow is True.
    ''' </summary>
    Friend Function Select_Branch_without_00(ByVal dsData As DataSet, ByVal xSelectRow As Boolean) As DataSet
        ' Cleared first because sqlText still holds the previous statement. When xSelectRow is
        ' False, the following &= would otherwise append to that old statement.
        Try
            sqlText = ""
            If xSelectRow Then
                sqlText = " SELECT ' #0Select' AS BranchCode, '== Select Branch ==' AS BranchName UNION"
            End If
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sqlText &= " SELECT BranchCode, CONCAT(BranchCode,'  ',BranchName) AS BranchName"
                Case Else   'SQL Server Driver
                    sqlText &= " SELECT BranchCode, (BranchCode+'  '+BranchName) AS BranchName"
            End Select
            ' '00' is excluded as a literal code. Because this WHERE already exists, the security
            ' filter is passed False.
            sqlText &= " FROM Branch WHERE BranchCode <> '00'"
            Filter_Security_Branch(sqlText, False, "")
            sqlText &= " ORDER BY BranchCode"
            Fill_DataSet(dsData, "Branch")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_without_00", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' The branch's IsNew flag as stored; "" when the branch has none or the read fails.
    ''' </summary>
    Public Function Get_IsNew(ByVal iBranchCode As String) As String
        Get_IsNew = ""
        Try
            ' The only statement here that uses a parameter. '?' is a positional ODBC placeholder,
            ' so the name given to AddWithValue does not bind it, and the value is never spliced
            ' into the text.
            sqlText = " SELECT IsNew FROM Branch WHERE BranchCode = ?"
            ' Cleared first so that parameters left on the shared ODBC_Command cannot shift the
            ' placeholder's position.
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("?", iBranchCode)
            Get_IsNew = Execute_Scalar_String()
        Catch ex As Exception
            Get_IsNew = ""
        Finally
            ' Cleared again in Finally, on both success and failure, so later concatenated
            ' statements run on ODBC_Command without a leftover value.
            ODBC_Command.Parameters.Clear()
        End Try
    End Function

#End Region
End Class
