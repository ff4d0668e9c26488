' Reads and writes van and warehouse rows in the Van table, plus a few lookups in Sales, Company,
' Branch and supplier, by building SQL text and handing it to executor methods inherited from
' Database. Each query method first assigns the whole statement to sSQL, which stores it in the
' shared sSqlCmdText. It then calls Fill_DataSet, Fill_DataTable, Execute_NonQuery,
' Execute_Scalar_String, Execute_Scalar_Integer or Execute_Reader with no query argument, so the
' assignment must come first and each call replaces the previous text. Write methods record their
' outcome in the shared IsComplete field and, when rows change, pass the executed SQL to Save_Log.
' Errors are caught inside each method: most show a message box or return a blank or zero value,
' while the _Import methods keep the message in ERR instead.
Imports System.Data.Odbc

''' <summary>
''' Gets the executor methods and the command text field from Database; one Van instance holds a
''' single command text, so a second call that reassigns sSQL before the first one executes would
''' run the wrong statement.
''' </summary>
Public Class Van
    Inherits Database
    ''' <summary>
    ''' Private alias for the inherited command text and the only way a query reaches the executors
    ''' below; since += appends to whatever text is already stored, every method starts its
    ''' statement with a plain = assignment.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared result flag written by the add, edit, save, update and exists methods just before
    ''' they return it; between calls it only reflects the latest such call.
    ''' </summary>
    Private IsComplete As Boolean

    ''' <summary>
    ''' Holds the exception message from the latest failing _Import call; nothing in this class
    ''' clears it, so after a later successful import it still shows the older message.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property [ERR]() As String
        Get
            Return Me._ERR
        End Get
    End Property
    ''' <summary>
    ''' Returns a DataSet filled under the name Van with the matching row or none, and it includes
    ''' IsWarehouse, which GetVanAll does not select; on failure it shows a message and returns
    ''' Nothing.
    ''' </summary>
    Public Function GetVanByVanNo(ByVal iVanNo As String) As DataSet

        Try
            sSQL = "SELECT VanNo, VanDesc, CarLicense, CompanyID, Volume ,IsWarehouse"
            sSQL += " FROM Van"
            sSQL += " WHERE VanNo = " & mFunction.CSQ(iVanNo)
            Dim dsData As New DataSet
            Me.Fill_DataSet(dsData, "Van")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read van data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Lists every row of Van, warehouses included, with no WHERE clause; callers get Nothing
    ''' rather than an empty DataSet when the read fails.
    ''' </summary>
    Public Function GetVanAll() As DataSet

        Try
            sSQL = "SELECT VanNo, VanDesc, CarLicense, CompanyID, Volume"
            sSQL += " FROM Van"

            Dim dsData As New DataSet
            Me.Fill_DataSet(dsData, "Van")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read van data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads BranchCode through a scalar query; if that throws, the message is shown and the
    ''' function reaches End Function without a Return, so the caller receives Nothing.
    ''' </summary>
    Function GetBranchCodeByVanNO(ByVal vanNo As String) As String
        Try
            sSQL = "select branchCode from van where vanNo =" & CSQ(vanNo)
            Return Me.Execute_Scalar_String

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    ''' <summary>
    ''' Because result is initialised before the Try, a read error returns that initial blank value
    ''' after the message box instead of Nothing.
    ''' </summary>
    Public Function GetVanDesc(ByVal iVanNo As String) As String
        Dim result As String = ""
        Try
            sSQL = "SELECT VanDesc FROM Van"
            sSQL += " WHERE VanNo = " & mFunction.CSQ(iVanNo)
            result = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read van data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function
    Public Function TestError_insert() As Boolean
        Try
            sSQL = "INSERT INTO Vann(VanNo, VanDesc, CarLicense, CompanyID, Volume)"
            sSQL += " values ('989','989','','',0)"
            recordAffect = Me.Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TestError_insert")
        End Try
    End Function
    Public Function TestError_delete() As Boolean
        Try
            sSQL = "delete from Vann "
            sSQL += " where vanno='989'"
            recordAffect = Me.Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TestError_insert")
        End Try
    End Function
    Public Function TestError_select() As Boolean
        Dim dTable As DataTable
        dTable = New DataTable
        Try
            sSQL = "select vanno,vandd from Van "
            sSQL += " where vanno='989'"
            recordAffect = CInt(Me.Fill_DataTable(dTable, "vann") = True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TestError_insert")
        End Try
    End Function
    ''' <summary>
    ''' Inserts only the five base columns; BranchCode, PrefixCode, WHCode and the warehouse fields
    ''' are not part of this statement. String values pass through CSQ, and Volume through CStr,
    ''' which formats the Double using the current culture.
    ''' </summary>
    Public Function AddVan(ByVal record As VanType) As Boolean
        Try
            sSQL = "INSERT INTO Van(VanNo, VanDesc, CarLicense, CompanyID, Volume)"
            sSQL += " VALUES("
            sSQL += mFunction.CSQ(record.VanNo)
            sSQL += ", " & mFunction.CSQ(record.VanDesc)
            sSQL += ", " & mFunction.CSQ(record.CarLicense)
            sSQL += ", " & mFunction.CSQ(record.CompanyID)
            sSQL += ", " & CStr(record.Volume)
            sSQL += ")"
            recordAffect = Me.Execute_NonQuery(False)
            ' Success means at least one row changed, and only then is the statement logged. The 1
            ' sits in the second numeric slot of Save_Log, as in the other inserts here, while
            ' updates put it in the third slot and deletes in the fourth.
            If recordAffect > 0 Then
                IsComplete = True
                Save_Log(CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
            Else
                IsComplete = False
            End If
            Return IsComplete
        Catch ex As Exception
            MessageBox.Show("Could not add new record to van!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            IsComplete = False
            Return IsComplete
        End Try
    End Function
    ''' <summary>
    ''' Updates every base column except VanNo, which is the key; if no row has that number the
    ''' statement affects zero rows and the method returns False without any message.
    ''' </summary>
    Public Function EditVan(ByVal record As VanType) As Boolean
        Try
            sSQL = " UPDATE Van SET"
            sSQL += " VanDesc = " & mFunction.CSQ(record.VanDesc)
            sSQL += ", CarLicense = " & mFunction.CSQ(record.CarLicense)
            sSQL += ", CompanyID = " & mFunction.CSQ(record.CompanyID)
            sSQL += ", Volume = " & CStr(record.Volume)
            sSQL += " WHERE VanNo = " & mFunction.CSQ(record.VanNo)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsComplete = True
                Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                IsComplete = False
            End If
            Return IsComplete
        Catch ex As Exception
            MessageBox.Show("Could not edit record to van!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            IsComplete = False
            Return IsComplete
        End Try
    End Function
    ''' <summary>
    ''' Import form of AddVan: it also writes BranchCode and PrefixCode, does not call Save_Log and
    ''' raises no message box, so callers must read ERR to learn why it failed.
    ''' </summary>
    Public Function AddVan_Import(ByVal record As VanType) As Boolean
        Try
            sSQL = " INSERT INTO Van(VanNo,VanDesc,CarLicense,CompanyID,Volume"
            sSQL += " ,BranchCode,PrefixCode)"
            sSQL += " VALUES("
            sSQL += mFunction.CSQ(record.VanNo)
            sSQL += "," + mFunction.CSQ(record.VanDesc)
            sSQL += "," + mFunction.CSQ(record.CarLicense)
            sSQL += "," + mFunction.CSQ(record.CompanyID)
            sSQL += "," & CStr(record.Volume)
            sSQL += "," + mFunction.CSQ(record.BranchCode)
            sSQL += "," + mFunction.CSQ(record.PrefixCode)
            sSQL += ")"
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsComplete = True
            Else
                IsComplete = False
            End If
            Return IsComplete
        Catch ex As Exception
            ' Only exceptions reach ERR; a zero-row result returns False with ERR untouched.
            _ERR = ex.Message
            IsComplete = False
            Return IsComplete
        End Try
    End Function
    ''' <summary>
    ''' Import form of EditVan that also sets BranchCode and PrefixCode; when no row matches it
    ''' returns False and leaves ERR as it was, so ERR explains exceptions only, not missing vans.
    ''' </summary>
    Public Function EditVan_Import(ByVal record As VanType) As Boolean
        Try

            sSQL = " UPDATE Van SET"
            sSQL += " VanDesc = " & mFunction.CSQ(record.VanDesc)
            sSQL += ",CarLicense = " & mFunction.CSQ(record.CarLicense)
            sSQL += ",CompanyID = " & mFunction.CSQ(record.CompanyID)
            sSQL += ",Volume = " & CStr(record.Volume)
            sSQL += ",BranchCode = " & mFunction.CSQ(record.BranchCode)
            sSQL += ",PrefixCode = " & mFunction.CSQ(record.PrefixCode)
            sSQL += " WHERE VanNo = " & mFunction.CSQ(record.VanNo)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsComplete = True
            Else
                IsComplete = False
            End If
            Return IsComplete
        Catch ex As Exception
            _ERR = ex.Message
            IsComplete = False
            Return IsComplete
        End Try
    End Function
    ''' <summary>
    ''' Returns True whenever the DELETE runs without an exception, including when no row had that
    ''' number; only an exception gives False and fills ERR.
    ''' </summary>
    Public Function DeleteVan_Import(ByVal iVanNo As String) As Boolean
        Try
            sSQL = "DELETE FROM Van"
            sSQL += " WHERE VanNo = " & mFunction.CSQ(iVanNo)
            recordAffect = Me.Execute_NonQuery(False)
            Return True
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the number of deleted rows, or 0 after an error, and logs the statement only when at
    ''' least one row was removed.
    ''' </summary>
    Public Function DeleteVan(ByVal iVanNo As String) As Int16
        Try
            sSQL = "DELETE FROM Van"
            sSQL += " WHERE VanNo = " & mFunction.CSQ(iVanNo)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from van!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        ' The count is narrowed to Int16 outside the Try, so a count above 32767 would make CType
        ' throw to the caller.
        Return CType(recordAffect, Int16)
    End Function
    ''' <summary>
    ''' Lookup table named Van with VanNo, VanDesc and Volume sorted by number, covering warehouses
    ''' as well as vans; Nothing on failure.
    ''' </summary>
    Public Function GetVanLookup() As DataTable

        Try
            sSQL = "SELECT VanNo, VanDesc, Volume FROM Van ORDER BY VanNo"
            Dim dtVan As New DataTable("Van")
            Me.Fill_DataTable(dtVan, "Van")
            Return dtVan
        Catch ex As Exception
            MessageBox.Show("Could not read van data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Carries one Van table row for the Save, Update and Get methods; vans and warehouses share
    ''' it, and the warehouse methods add coordinates and four contacts. Fields that a given Get
    ''' method does not read keep their default values.
    ''' </summary>
    Structure VanType
        Friend VanNo As String
        Friend VanDesc As String
        Friend CarLicense As String
        Friend CompanyID As String
        Friend Volume As Double
        Friend BranchCode As String
        Friend PrefixCode As String
        ''' <summary>
        ''' Set only by Get_Van and Get_Warehouse: True when the SELECT found a row, False when it
        ''' did not.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend IsWarehouse As Int16
        Friend IsUpdateStock As Int16
        Friend WHCode As String
        Friend Latitude As String
        Friend Longitude As String
        ''' <summary>
        ''' Each numbered contact maps to the columns ContactN, PositionN, TelN and EmailN, with N
        ''' from 1 to 4; only Save_Warehouse, Update_Warehouse and Get_Warehouse read or write them.
        ''' </summary>
        Friend Contact_1 As Contact
        Friend Contact_2 As Contact
        Friend Contact_3 As Contact
        Friend Contact_4 As Contact
    End Structure
    Friend Structure Contact
        Friend Name As String
        Friend Position As String
        Friend Telephone As String
        Friend Email As String
    End Structure
    ''' <summary>
    ''' True when at least one Sales row references the van number; any error is swallowed and
    ''' reported as False, the same answer as no rows.
    ''' </summary>
    Friend Function Exist_Salesman(ByVal xVanNo As String) As Boolean
        IsComplete = False
        Try
            sSQL = " SELECT COUNT(SalesNo) FROM Sales WHERE VanNo = " & CSQ(xVanNo)
            recordAffect = Me.Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                IsComplete = True
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Moves every Sales row of the van to the given branch and WhsCode in one UPDATE; when no
    ''' Sales row references the van it shows no message but still returns False.
    ''' </summary>
    Friend Function Update_Sales_WH(ByVal xVanNo As String, ByVal xBranchCode As String, ByVal xWHCode As String) As Boolean
        Try
            sSQL = " UPDATE Sales SET BranchCode = " & CSQ(xBranchCode) & ", WhsCode = " & CSQ(xWHCode) & " WHERE VanNo = " & CSQ(xVanNo)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsComplete = True
                Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
            MessageBox.Show(ex.Message, "Update_Sales_WH", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Inserts a van with branch, prefix, warehouse code and the two Int16 flags written as plain
    ''' numbers via CStr; coordinates and contacts are left out, unlike Save_Warehouse.
    ''' </summary>
    Friend Function Save_Van(ByVal rVan As VanType) As Boolean
        Try
            sSQL = " INSERT INTO Van(VanNo,VanDesc,CarLicense,CompanyID,Volume,BranchCode,PrefixCode,WHCode,IsWarehouse,IsUpdateStock) VALUES ( " & _
                     CSQ(rVan.VanNo) & "," & _
                     CSQ(rVan.VanDesc) & "," & _
                     CSQ(rVan.CarLicense) & "," & _
                     CSQ(rVan.CompanyID) & "," & _
                     CStr(rVan.Volume) & "," & _
                     CSQ(rVan.BranchCode) & "," & _
                     CSQ(rVan.PrefixCode) & "," & _
                     CSQ(rVan.WHCode) & "," & _
                     CStr(rVan.IsWarehouse) & "," & _
                     CStr(rVan.IsUpdateStock) & ")"
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsComplete = True
                Save_Log(CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
            MessageBox.Show(ex.Message, "Save_Van", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Rewrites the columns Save_Van inserts, keyed by VanNo; Latitude, Longitude and the contact
    ''' columns are not in the SET list, so they keep their stored values.
    ''' </summary>
    Friend Function Update_Van(ByVal rVan As VanType) As Boolean
        Try
            sSQL = " UPDATE Van SET VanDesc = " & CSQ(rVan.VanDesc) & _
                   ",CarLicense = " & CSQ(rVan.CarLicense) & _
                   ",CompanyID = " & CSQ(rVan.CompanyID) & _
                   ",Volume = " & CStr(rVan.Volume) & _
                   ",BranchCode = " & CSQ(rVan.BranchCode) & _
                   ",PrefixCode = " & CSQ(rVan.PrefixCode) & _
                   ",WHCode = " & CSQ(rVan.WHCode) & _
                   ",IsWarehouse = " & CStr(rVan.IsWarehouse) & _
                   ",IsUpdateStock = " & CStr(rVan.IsUpdateStock) & _
                   " WHERE VanNo = " & mFunction.CSQ(rVan.VanNo)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsComplete = True
                Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
            MessageBox.Show(ex.Message, "Update_Van", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Fills the caller's DataSet with non-warehouse vans other than number 000, joined to Branch
    ''' for BranchName; the LEFT JOIN keeps vans whose BranchCode has no Branch row, with a null
    ''' BranchName.
    ''' </summary>
    Friend Function Select_Van_ListView(ByVal dsData As DataSet) As DataSet
        Try
            sSQL = "SELECT VanNo, VanDesc, CarLicense, Volume, "
            sSQL += "V.CompanyID, V.BranchCode, V.WHCode, B.BranchName "
            sSQL += "FROM Van V Left JOIN Branch B ON V.BranchCode = B.BranchCode "
            sSQL += "WHERE IsWarehouse = 0 AND VanNo <> '000'"
            ' Runs after the WHERE conditions are complete and gets the V. prefix because both
            ' joined tables have a BranchCode column.
            Filter_Security_Branch(sSQL, False, "V.")
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show("Could not read Van data!" & vbNewLine & ex.Message, "Select_Van_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The caller's own DataSet object is returned, both on success and after an error message.
        Return dsData
    End Function

    ''' <summary>
    ''' Single-van form with the same columns and join; only IsWarehouse = 0 and the given number
    ''' limit the rows, with no 000 exclusion and no Filter_Security_Branch call.
    ''' </summary>
    Friend Function Select_Van_ListView(ByVal dsData As DataSet, ByVal iVanNo As String) As DataSet
        Try
            sSQL = "SELECT VanNo, VanDesc, CarLicense, Volume, "
            sSQL += "V.CompanyID, V.BranchCode, V.WHCode, B.BranchName "
            sSQL += "FROM Van V Left JOIN Branch B ON V.BranchCode = B.BranchCode "
            sSQL += "WHERE IsWarehouse = 0 AND VanNo = " & CSQ(iVanNo)
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show("Could not read Van data!" & vbNewLine & ex.Message, "Select_Van_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Builds combobox rows: a synthetic first row whose VanNo is the literal ' #1ALL', leading
    ''' space included, captioned '==All Van==', unioned with the non-warehouse vans of the given
    ''' WHCode. UNION also drops duplicate rows, and with no ORDER BY the database decides the row
    ''' order.
    ''' </summary>
    Friend Function Select_Van_Combobox_All(ByRef dsData As DataSet, ByVal iWHCode As String) As DataSet
        Try
            sSQL = " SELECT ' #1ALL' AS VanNo, '==All Van==' AS VanDesc UNION"
            ' Column concatenation differs by driver: for DB_DRIVER 'MySQL ODBC' CONCAT is used
            ' and other drivers get the + operator; either way van V01 described as North shows as
            ' 'V01  North' with two spaces.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sSQL += " SELECT VanNo, CONCAT(VanNo,'  ',VanDesc) AS VanDesc"
                Case Else
                    sSQL += " SELECT VanNo, (VanNo+'  '+VanDesc) AS VanDesc"
            End Select
            sSQL += " FROM Van WHERE IsWarehouse = 0 AND WHCode = " & mFunction.CSQ(iWHCode)
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show("Could not read Warehouse data!" & vbNewLine & ex.Message, "Select_Van_Combobox_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Loads one van into a VanType. A found row sets IsRecord True and copies the selected
    ''' columns; a missing row sets IsRecord False and puts the requested number back into VanNo.
    ''' </summary>
    Friend Function Get_Van(ByVal iVanNo As String) As VanType
        Dim rVan As New VanType
        Try
            sSQL = " SELECT VanNo,VanDesc,CarLicense,CompanyID,Volume,BranchCode,PrefixCode,WHCode" & _
                   " FROM Van" & _
                   " WHERE VanNo = " & CSQ(iVanNo)
            ' Execute_Reader prepares the Odbc_Dr reader that the ODBC branch below reads, and
            ' only that branch closes it.
            Me.Execute_Reader()
            ' Only the ODBC connection type is handled; for any other value nothing is read and
            ' the default VanType comes back with IsRecord False and VanNo Nothing.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rVan.IsRecord = True
                        rVan.VanNo = CV.String(Odbc_Dr.Item("VanNo"))
                        rVan.VanDesc = CV.String(Odbc_Dr.Item("VanDesc"))
                        rVan.CarLicense = CV.String(Odbc_Dr.Item("CarLicense"))
                        rVan.CompanyID = CV.String(Odbc_Dr.Item("CompanyID"))
                        rVan.Volume = CV.Double(Odbc_Dr.Item("Volume"))
                        rVan.BranchCode = CV.String(Odbc_Dr.Item("BranchCode"))
                        rVan.PrefixCode = CV.String(Odbc_Dr.Item("PrefixCode"))
                        ' IsWarehouse and IsUpdateStock are not in this SELECT, so they are set to
                        ' 0 whatever is stored; Get_Warehouse or IsWarehouse read the stored
                        ' values.
                        rVan.IsWarehouse = 0
                        rVan.IsUpdateStock = 0
                        rVan.WHCode = CV.String(Odbc_Dr.Item("WHCode"))
                    Else
                        rVan.IsRecord = False
                        rVan.VanNo = iVanNo
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            ' After an exception the partly filled VanType is still returned, so IsRecord may
            ' already be True while later fields are unset.
            MessageBox.Show(ex.Message, "Get_Van", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rVan
    End Function
    ''' <summary>
    ''' Takes the CompanyID of whatever row the Company table yields first, as there is no WHERE or
    ''' ORDER BY; errors give a blank result with no message.
    ''' </summary>
    Friend Function Get_CompanyID() As String
        Try
            sSQL = " SELECT CompanyID FROM Company"
            Return Me.Execute_Scalar_String
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Per-van overload that reads CompanyID from the van's own row instead of the Company table.
    ''' </summary>
    Friend Function Get_CompanyID(ByVal iVanNo As String) As String
        Try
            sSQL = " SELECT CompanyID FROM Van" & _
                   " WHERE VanNo = " & CSQ(iVanNo)
            Return Me.Execute_Scalar_String
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the lowest branch code in sort order, for example B01 when Branch holds B02 and B01;
    ''' LIMIT 1 is MySQL-style syntax, so the query needs a database that accepts it.
    ''' </summary>
    Friend Function Get_BranchCode() As String
        Try
            sSQL = " SELECT distinct BranchCode FROM Branch order by branchcode limit 1"
            Return Me.Execute_Scalar_String
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Friend Function Get_BranchCode(ByVal iVanNo As String) As String
        Try
            sSQL = " SELECT BranchCode FROM Van" & _
                   " WHERE VanNo = " & CSQ(iVanNo)
            Return Me.Execute_Scalar_String
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the stored IsWarehouse value as Int16; a read error also yields 0, the same answer
    ''' as an ordinary van.
    ''' </summary>
    Friend Function IsWarehouse(ByVal iVanNo As String) As Int16
        Try
            sSQL = " SELECT IsWarehouse FROM Van" & _
                   " WHERE VanNo = " & CSQ(iVanNo)
            Return CType(Me.Execute_Scalar_Integer(False), Int16)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Friend Function Get_CompanyName(ByVal iCompanyID As String) As String
        Try
            sSQL = " SELECT CompanyName FROM Company" & _
                   " WHERE CompanyID = " & CSQ(iCompanyID)
            Return Me.Execute_Scalar_String
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Exact-number existence check against all Van rows, warehouses included; errors count as not
    ''' existing.
    ''' </summary>
    Friend Function Exist_Van(ByVal iVanNo As String) As Boolean
        Try
            sSQL = " SELECT COUNT(VanNo) FROM Van"
            sSQL += " WHERE VanNo = " & mFunction.CSQ(iVanNo)
            recordAffect = Me.Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                IsComplete = True
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Looks in the supplier table, not Van: True when some suppcode equals the argument; errors
    ''' count as False.
    ''' </summary>
    Friend Function Exist_Supplier(ByVal iVanNo As String) As Boolean
        Try
            sSQL = " SELECT COUNT(*) FROM supplier"
            sSQL += " WHERE suppcode = " & mFunction.CSQ(iVanNo)
            recordAffect = Me.Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                IsComplete = True
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Inserts the full warehouse record, with base columns, flags, WHCode, both coordinates and
    ''' all four contact slots, in the same order as the VALUES list. IsWarehouse comes from the
    ''' record, so it must be 1 for Get_Warehouse and the IsWarehouse = 1 lists to find the row.
    ''' </summary>
    Friend Function Save_Warehouse(ByVal rVan As VanType) As Boolean
        Try
            sSQL = " INSERT INTO Van(VanNo,VanDesc,CarLicense,CompanyID,Volume,BranchCode,PrefixCode,IsWarehouse,IsUpdateStock,WHCode,Latitude,Longitude,Contact1,Position1,Tel1,Email1,Contact2,Position2,Tel2,Email2,Contact3,Position3,Tel3,Email3,Contact4,Position4,Tel4,Email4) VALUES ( " & _
                     CSQ(rVan.VanNo) & "," & _
                     CSQ(rVan.VanDesc) & "," & _
                     CSQ(rVan.CarLicense) & "," & _
                     CSQ(rVan.CompanyID) & "," & _
                     CStr(rVan.Volume) & "," & _
                     CSQ(rVan.BranchCode) & "," & _
                     CSQ(rVan.PrefixCode) & "," & _
                     CStr(rVan.IsWarehouse) & "," & _
                     CStr(rVan.IsUpdateStock) & "," & _
                     CSQ(rVan.WHCode) & "," & _
                     CSQ(rVan.Latitude) & "," & _
                     CSQ(rVan.Longitude) & "," & _
                     CSQ(rVan.Contact_1.Name) & "," & _
                     CSQ(rVan.Contact_1.Position) & "," & _
                     CSQ(rVan.Contact_1.Telephone) & "," & _
                     CSQ(rVan.Contact_1.Email) & "," & _
                     CSQ(rVan.Contact_2.Name) & "," & _
                     CSQ(rVan.Contact_2.Position) & "," & _
                     CSQ(rVan.Contact_2.Telephone) & "," & _
                     CSQ(rVan.Contact_2.Email) & "," & _
                     CSQ(rVan.Contact_3.Name) & "," & _
                     CSQ(rVan.Contact_3.Position) & "," & _
                     CSQ(rVan.Contact_3.Telephone) & "," & _
                     CSQ(rVan.Contact_3.Email) & "," & _
                     CSQ(rVan.Contact_4.Name) & "," & _
                     CSQ(rVan.Contact_4.Position) & "," & _
                     CSQ(rVan.Contact_4.Telephone) & "," & _
                     CSQ(rVan.Contact_4.Email) & _
                     ")"
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsComplete = True
                Save_Log(CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
            MessageBox.Show(ex.Message, "Save_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Rewrites every column Save_Warehouse inserts except VanNo, including IsWarehouse, so an edit
    ''' that leaves rVan.IsWarehouse at 0 takes the row out of the warehouse queries.
    ''' </summary>
    Friend Function Update_Warehouse(ByVal rVan As VanType) As Boolean
        Try
            sSQL = " UPDATE Van SET VanDesc = " & CSQ(rVan.VanDesc) & _
                   ",CarLicense = " & CSQ(rVan.CarLicense) & _
                   ",CompanyID = " & CSQ(rVan.CompanyID) & _
                   ",Volume = " & CStr(rVan.Volume) & _
                   ",BranchCode = " & CSQ(rVan.BranchCode) & _
                   ",PrefixCode = " & CSQ(rVan.PrefixCode) & _
                   ",IsWarehouse = " & CStr(rVan.IsWarehouse) & _
                   ",IsUpdateStock = " & CStr(rVan.IsUpdateStock) & _
                   ",WHCode = " & CSQ(rVan.WHCode) & _
                   ",Latitude = " & CSQ(rVan.Latitude) & _
                   ",Longitude = " & CSQ(rVan.Longitude) & _
                   ",Contact1 = " & CSQ(rVan.Contact_1.Name) & _
                   ",Position1 = " & CSQ(rVan.Contact_1.Position) & _
                   ",Tel1 = " & CSQ(rVan.Contact_1.Telephone) & _
                   ",Email1 = " & CSQ(rVan.Contact_1.Email) & _
                   ",Contact2 = " & CSQ(rVan.Contact_2.Name) & _
                   ",Position2 = " & CSQ(rVan.Contact_2.Position) & _
                   ",Tel2 = " & CSQ(rVan.Contact_2.Telephone) & _
                   ",Email2 = " & CSQ(rVan.Contact_2.Email) & _
                   ",Contact3 = " & CSQ(rVan.Contact_3.Name) & _
                   ",Position3 = " & CSQ(rVan.Contact_3.Position) & _
                   ",Tel3 = " & CSQ(rVan.Contact_3.Telephone) & _
                   ",Email3 = " & CSQ(rVan.Contact_3.Email) & _
                   ",Contact4 = " & CSQ(rVan.Contact_4.Name) & _
                   ",Position4 = " & CSQ(rVan.Contact_4.Position) & _
                   ",Tel4 = " & CSQ(rVan.Contact_4.Telephone) & _
                   ",Email4 = " & CSQ(rVan.Contact_4.Email) & _
                   " WHERE VanNo = " & mFunction.CSQ(rVan.VanNo)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsComplete = True
                Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
            MessageBox.Show(ex.Message, "Update_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Warehouse counterpart of Get_Van that reads every warehouse column, coordinates and contacts
    ''' included, and fills the same IsRecord and VanNo fields on a miss.
    ''' </summary>
    Friend Function Get_Warehouse(ByVal iVanNo As String) As VanType
        Dim rVan As New VanType
        Try
            ' The IsWarehouse = 1 condition means a number belonging to an ordinary van comes back
            ' with IsRecord False, just as an unknown number does.
            sSQL = " SELECT VanNo,VanDesc,CarLicense,CompanyID,Volume,BranchCode,PrefixCode,IsWarehouse,IsUpdateStock,WHCode,Latitude,Longitude," & _
                   "Contact1,Position1,Tel1,Email1,Contact2,Position2,Tel2,Email2,Contact3,Position3,Tel3,Email3,Contact4,Position4,Tel4,Email4" & _
                   " FROM Van" & _
                   " WHERE VanNo = " & mFunction.CSQ(iVanNo) & " AND IsWarehouse = 1"
            Me.Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Me.Odbc_Dr.Read Then
                        rVan.IsRecord = True
                        rVan.VanNo = CV.String(Odbc_Dr.Item("VanNo"))
                        rVan.VanDesc = CV.String(Odbc_Dr.Item("VanDesc"))
                        rVan.CarLicense = CV.String(Odbc_Dr.Item("CarLicense"))
                        rVan.CompanyID = CV.String(Odbc_Dr.Item("CompanyID"))
                        rVan.Volume = CV.Double(Odbc_Dr.Item("Volume"))
                        rVan.BranchCode = CV.String(Odbc_Dr.Item("BranchCode"))
                        rVan.PrefixCode = CV.String(Odbc_Dr.Item("PrefixCode"))
                        rVan.IsWarehouse = CV.Bit(Odbc_Dr.Item("IsWarehouse"))
                        rVan.IsUpdateStock = CV.Bit(Odbc_Dr.Item("IsUpdateStock"))
                        rVan.WHCode = CV.String(Odbc_Dr.Item("WHCode"))
                        rVan.Latitude = CV.String(Odbc_Dr.Item("Latitude"))
                        rVan.Longitude = CV.String(Odbc_Dr.Item("Longitude"))
                        rVan.Contact_1.Name = CV.String(Odbc_Dr.Item("Contact1"))
                        rVan.Contact_1.Position = CV.String(Odbc_Dr.Item("Position1"))
                        rVan.Contact_1.Telephone = CV.String(Odbc_Dr.Item("Tel1"))
                        rVan.Contact_1.Email = CV.String(Odbc_Dr.Item("Email1"))
                        rVan.Contact_2.Name = CV.String(Odbc_Dr.Item("Contact2"))
                        rVan.Contact_2.Position = CV.String(Odbc_Dr.Item("Position2"))
                        rVan.Contact_2.Telephone = CV.String(Odbc_Dr.Item("Tel2"))
                        rVan.Contact_2.Email = CV.String(Odbc_Dr.Item("Email2"))
                        rVan.Contact_3.Name = CV.String(Odbc_Dr.Item("Contact3"))
                        rVan.Contact_3.Position = CV.String(Odbc_Dr.Item("Position3"))
                        rVan.Contact_3.Telephone = CV.String(Odbc_Dr.Item("Tel3"))
                        rVan.Contact_3.Email = CV.String(Odbc_Dr.Item("Email3"))
                        rVan.Contact_4.Name = CV.String(Odbc_Dr.Item("Contact4"))
                        rVan.Contact_4.Position = CV.String(Odbc_Dr.Item("Position4"))
                        rVan.Contact_4.Telephone = CV.String(Odbc_Dr.Item("Tel4"))
                        rVan.Contact_4.Email = CV.String(Odbc_Dr.Item("Email4"))
                    Else
                        rVan.IsRecord = False
                        rVan.VanNo = iVanNo
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Van", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rVan
    End Function
    ''' <summary>
    ''' Counts Van rows whose right-trimmed VanNo equals the argument, so a stored '01 ' matches
    ''' '01'; the count is not limited to IsWarehouse = 1. Unlike the other exists checks, an error
    ''' here shows a message.
    ''' </summary>
    Friend Function Exist_Warehouse(ByVal iBranchCode As String, ByVal iVanNo As String) As Boolean
        Try
            sSQL = " SELECT COUNT(VanNo) FROM Van WHERE RTRIM(VanNo) = " & mFunction.CSQ(iVanNo)
            recordAffect = Me.Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                IsComplete = True
            Else
                IsComplete = False
            End If
        Catch ex As Exception
            IsComplete = False
            MessageBox.Show(ex.Message, "SA-Exist_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return IsComplete
    End Function
    ''' <summary>
    ''' Finds a warehouse number for a branch, trimming trailing spaces of the stored BranchCode;
    ''' when a branch has several warehouses only the single scalar value comes back, and no ORDER
    ''' BY decides which.
    ''' </summary>
    Friend Function Get_WarehouseCode_ByBranch(ByVal iBranchCode As String) As String
        Try
            sSQL = " SELECT DISTINCT VanNo FROM Van WHERE RTRIM(BranchCode) = " & mFunction.CSQ(iBranchCode) & " AND IsWarehouse = 1"
            Return Me.Execute_Scalar_String
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Lp_BranchCode is pasted inside IN ( ) unchanged, so it must already be a comma-separated
    ''' list of quoted codes such as 'B01','B02'. On an exception the message is shown and the
    ''' function ends without a Return, giving Nothing.
    ''' </summary>
    Friend Function Get_WarehouseCode_ByBranchIn() As DataTable
        Try
            sSQL = " SELECT DISTINCT VanNo FROM Van WHERE RTRIM(BranchCode) IN (" & Lp_BranchCode & ") AND IsWarehouse = 1"
            sSQL += " ORDER BY VanNo"
            Dim dtWH As New DataTable("Warehouse")
            Me.Fill_DataTable(dtWH, "Warehouse")
            Return dtWH
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Returns the WHCode stored on the van's own row, the same column Select_Van_Combobox_All
    ''' filters on; a blank result on error.
    ''' </summary>
    Friend Function Get_WarehouseCode_ByVan(ByVal iVanNo As String) As String
        Try
            sSQL = " SELECT DISTINCT WHCode FROM Van WHERE VanNo = " & mFunction.CSQ(iVanNo)
            Return Me.Execute_Scalar_String
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Description lookup limited to warehouses; an ordinary van number finds no row.
    ''' </summary>
    Friend Function Get_WarehouseName(ByVal iVanNo As String) As String
        Try
            sSQL = " SELECT VanDesc FROM Van WHERE VanNo = " & mFunction.CSQ(iVanNo) & " AND IsWarehouse = 1"
            Return Me.Execute_Scalar_String
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Warehouse list narrowed by the branch security filter, which must run before ORDER BY is
    ''' appended; no alias prefix is passed because only Van is queried.
    ''' </summary>
    Friend Function Select_Warehouse(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT VanNo,VanDesc FROM Van WHERE IsWarehouse = 1"
            Filter_Security_Branch(sSQL, False)
            sSQL += " ORDER BY VanNo"
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Adds a branch list after the security filter; bybranchCode may hold several comma-separated
    ''' codes, quoted or not, which ToSqlInList turns into one IN list.
    ''' </summary>
    Friend Function Select_Warehouse(ByRef dsData As DataSet, ByVal bybranchCode As String) As DataSet
        Try
            sSQL = " SELECT VanNo,VanDesc FROM Van WHERE IsWarehouse = 1"
            Filter_Security_Branch(sSQL, False)
            sSQL += " and branchCode IN (" & ToSqlInList(bybranchCode) & ")"
            sSQL += " ORDER BY VanNo"
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' List-view rows for warehouses, joined to Branch, with the V. prefix passed to the security
    ''' filter because both tables have BranchCode.
    ''' </summary>
    Friend Function Select_Warehouse_ListView(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT V.VanNo, V.VanDesc, V.CompanyID, V.BranchCode, V.WHCode ,B.BranchName" & _
                   " FROM Van V" & _
                   " LEFT OUTER JOIN Branch B ON V.BranchCode = B.BranchCode" & _
                   " WHERE V.IsWarehouse = 1"
            Filter_Security_Branch(sSQL, False, "V.")
            sSQL += " ORDER BY V.VanNo"
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show("Could not read Warehouse data!" & vbNewLine & ex.Message, "Select_Warehouse_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Single-warehouse refresh with the same columns; ORDER BY is part of the fixed text because
    ''' nothing is appended after the WHERE here.
    ''' </summary>
    Friend Function Select_Warehouse_ListView(ByRef dsData As DataSet, ByVal iVanNo As String) As DataSet
        Try
            sSQL = " SELECT V.VanNo, V.VanDesc, V.CompanyID, V.BranchCode, V.WHCode ,B.BranchName" & _
                   " FROM Van V" & _
                   " LEFT OUTER JOIN Branch B ON V.BranchCode = B.BranchCode" & _
                   " WHERE V.IsWarehouse = 1 AND V.VanNo = " & CSQ(iVanNo) & _
                   " ORDER BY V.VanNo"
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show("Could not read Warehouse data!" & vbNewLine & ex.Message, "Select_Warehouse_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Prepends a synthetic ' #0Select' row captioned '== Select Warehouse ==' to the branch's
    ''' warehouses; UNION without ORDER BY leaves the row order to the database.
    ''' </summary>
    Friend Function Select_Warehouse_Combobox_Select(ByRef dsData As DataSet, ByVal iBranchCode As String) As DataSet
        Try
            sSQL = " SELECT ' #0Select' AS VanNo, '== Select Warehouse ==' AS VanDesc" & _
                   " UNION" & _
                   " SELECT VanNo, VanDesc FROM Van" & _
                   " WHERE IsWarehouse = 1 AND BranchCode = " & mFunction.CSQ(iBranchCode)
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show("Could not read Warehouse data!" & vbNewLine & ex.Message, "Select_Warehouse_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' All Van rows, vans and warehouses alike, as VanNo and VanDesc sorted by number; Nothing on
    ''' failure.
    ''' </summary>
    Public Function Select_LookUpVanNo() As DataTable
        Try
            sSQL = "SELECT VanNo, VanDesc FROM Van ORDER BY VanNo"
            Dim dtVan As New DataTable("Van")
            Me.Fill_DataTable(dtVan, "Van")
            Return dtVan
        Catch ex As Exception
            MessageBox.Show("Could not read van data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The Boolean parameter IsWarehouse hides the IsWarehouse function inside this method, so the
    ''' If tests the argument, choosing warehouses (1) or ordinary vans (0).
    ''' </summary>
    Friend Function Select_LookUpVanNo(ByRef dsData As DataSet, ByVal IsWarehouse As Boolean, Optional ByVal BranchCode As String = "") As DataSet
        Try
            sSQL = " SELECT VanNo, VanDesc, Volume FROM Van"
            If IsWarehouse Then
                sSQL += " WHERE IsWarehouse = 1"
            Else
                sSQL += " WHERE IsWarehouse = 0"
            End If
            ' The branch condition is added only when BranchCode has characters, and before the
            ' security filter and ORDER BY so every condition stays in the WHERE part; for example
            ' 01,02 becomes an IN list of the two codes, each passed through CSQ.
            If BranchCode IsNot Nothing AndAlso BranchCode.Length > 0 Then
                sSQL += " AND BranchCode IN (" & ToSqlInList(BranchCode) & ")"
            End If
            Filter_Security_Branch(sSQL, False, "")
            sSQL += " ORDER BY VanNo"
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_LookUpVanNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Like Select_LookUpVanNo but keeps only numbers that no Sales row uses, and compares
    ''' BranchCode as one code with = instead of a list.
    ''' </summary>
    Friend Function Select_LookUpVanNo_Not_Selected(ByRef dsData As DataSet, ByVal IsWarehouse As Boolean, Optional ByVal BranchCode As String = "") As DataSet
        Try
            sSQL = " SELECT VanNo, VanDesc, Volume FROM Van"
            If IsWarehouse Then
                sSQL += " WHERE IsWarehouse = 1"
            Else
                sSQL += " WHERE IsWarehouse = 0"
            End If
            If BranchCode IsNot Nothing AndAlso BranchCode.Length > 0 Then
                sSQL += " AND BranchCode =" & CSQ(BranchCode)
            End If
            ' The subquery's VanNo <> '000' test also drops null numbers, since a comparison with
            ' null is not true, so NOT IN never meets a null; van 000 itself is not excluded by
            ' this condition.
            sSQL += " AND VanNo NOT IN (SELECT distinct vanno from sales WHERE VanNo <> '000') "
            Filter_Security_Branch(sSQL, False, "")
            sSQL += " ORDER BY VanNo"
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_LookUpVanNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Turns a comma-separated code list into text for an SQL IN list. Each piece is trimmed, and a
    ''' piece wrapped in single quotes loses them and has doubled quotes collapsed, so bare and
    ''' pre-quoted input reach CSQ in the same form. Example: "'A1', B2" splits into "'A1'" and "
    ''' B2", becomes A1 and B2, and each goes through CSQ before the results are joined with commas.
    ''' </summary>
    Private Function ToSqlInList(ByVal codeList As String) As String
        Dim items As New System.Collections.Generic.List(Of String)
        For Each part As String In codeList.Split(","c)
            Dim code As String = part.Trim()
            ' The length of at least 2 keeps a lone quote character from being treated as an
            ' opening and closing pair.
            If code.Length >= 2 AndAlso code.StartsWith("'") AndAlso code.EndsWith("'") Then
                code = code.Substring(1, code.Length - 2).Replace("''", "'")
            End If
            items.Add(CSQ(code))
        Next
        Return String.Join(",", items)
    End Function
    ''' <summary>
    ''' Report form of Select_Warehouse for one branch compared with =; the security filter is
    ''' applied after the branch condition and before ORDER BY.
    ''' </summary>
    Friend Function Select_Warehouse_RPT(ByRef dsData As DataSet, ByVal xBranchCode As String) As DataSet
        Try
            sSQL = " SELECT VanNo,VanDesc FROM Van WHERE IsWarehouse = 1 AND BranchCode = " & CSQ(xBranchCode)
            Filter_Security_Branch(sSQL, False)
            sSQL += " ORDER BY VanNo"
            Me.Fill_DataSet(dsData, "Van")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Warehouse_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
End Class
