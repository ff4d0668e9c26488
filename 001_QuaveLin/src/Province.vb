''' <summary>
''' Reads and maintains rows of the Province table (code, description, area code) on top of the
''' inherited Database helpers. Each method writes its SQL into SqlStr and then calls an inherited
''' executor (Fill_DataSet, Execute_Scalar_*, Execute_NonQuery, Execute_Reader) that takes no SQL
''' argument, so the text must be set right before that call, and all methods share one command
''' buffer. The interactive methods report failures in a message box and log successful writes with
''' Save_Log. The _Import variants stay silent, store the exception text in ERR and return a
''' Boolean. The combobox loaders add placeholder rows that sort ahead of the real provinces.
''' </summary>
Public Class Province
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText; the executor calls below take no SQL text, so every method
    ''' assigns this first.
    ''' </summary>
    Private Property SqlStr() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Row shape for one province, used as input to the Add and Edit methods and as the result of
    ''' Get_Province, where IsRecord says whether a row was found. CompanyID is neither set nor read
    ''' in this class.
    ''' </summary>
    Public Structure ProvinceType
        Friend IsRecord As Boolean
        Public ProvCode As String
        Public ProvDesc As String
        Friend CompanyID As String
        'New Column Safety Module 
        Friend AreaCode As String
    End Structure

    ''' <summary>
    ''' Set only by the _Import methods and never cleared on success, so it is meaningful only right
    ''' after one of them returns False.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property


    ''' <summary>
    ''' Returns a single description through a scalar query; on a database error it shows a message
    ''' box and returns the empty string it started with.
    ''' </summary>
    Public Function GetProvinceDesc(ByVal iProvCode As String) As String
        Dim myReturnVal As String = ""
        Try
            SqlStr = "SELECT ProvDesc FROM Province"
            SqlStr += " WHERE ProvCode = " & CSQ(iProvCode)
            myReturnVal = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "GetProvinceDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myReturnVal
    End Function
    ''' <summary>
    ''' Loads every province, including AreaCode, into a table named "Province" sorted by
    ''' description; on error the DataSet comes back empty rather than Nothing.
    ''' </summary>
    Public Function GetProvinceAll() As DataSet
        Dim ds As New DataSet
        Try
            SqlStr = "SELECT ProvCode, ProvDesc, AreaCode"
            SqlStr += " FROM Province"
            SqlStr += " ORDER BY ProvDesc"
            Fill_DataSet(ds, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "GetProvinceAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Same ordering as GetProvinceAll but without the AreaCode column.
    ''' </summary>
    Public Function GetProvinceAll_SortByName() As DataSet
        Dim ds As New DataSet
        Try
            SqlStr = "SELECT ProvCode, ProvDesc"
            SqlStr += " FROM Province"
            SqlStr += " ORDER BY ProvDesc"
            Fill_DataSet(ds, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "GetProvinceAll_SortByName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Returns the rows for one code without AreaCode; Select_Province gives the same filter with
    ''' AreaCode.
    ''' </summary>
    Public Function GetProvince(ByVal iProvCode As String) As DataSet
        Dim ds As New DataSet
        Try
            SqlStr = "SELECT ProvCode, ProvDesc FROM Province WHERE ProvCode = " & CSQ(iProvCode)
            Fill_DataSet(ds, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "GetProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
#Region "Maintenance Data"
    ''' <summary>
    ''' Returns the count of rows with this code, so a value above 0 means it exists; on error
    ''' sRecord keeps its default 0, which looks the same as a missing code.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Short
        Dim sRecord As Short
        Try
            SqlStr = "select count(*) from Province where ProvCode =" & CSQ(id)
            sRecord = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return sRecord
    End Function
    ''' <summary>
    ''' Inserts all three columns and returns the rows affected, or 0 on error. A log entry is
    ''' written only when the count is nonzero, with the flag in the second count position;
    ''' EditProvince and DeleteProvince set the third and fourth positions instead.
    ''' </summary>
    Public Function AddProvince(ByVal record As ProvinceType) As Short
        Try
            SqlStr = " INSERT INTO Province(ProvCode, ProvDesc, AreaCode)"
            SqlStr += " VALUES("
            SqlStr += CSQ(record.ProvCode)
            SqlStr += ", " & CSQ(record.ProvDesc)
            SqlStr += "," & CSQ(record.AreaCode)
            SqlStr += ")"
            ' recordAffect is not declared here; it is the inherited field that every write method
            ' overwrites.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' SqlStr is complete at this point, so the log records the exact statement that
                ' ran.
                Save_Log(CurrentTask, "", SqlStr, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to province!" & vbCrLf & ex.Message, "AddProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    'For Import
    Public Function AddProvince_Import(ByVal record As ProvinceType) As Boolean
        Try
            SqlStr = "INSERT INTO Province(ProvCode, ProvDesc)"
            SqlStr += " VALUES("
            SqlStr += CSQ(record.ProvCode)
            SqlStr += ", " & CSQ(record.ProvDesc)
            SqlStr += ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                AddProvince_Import = True
            Else
                AddProvince_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            AddProvince_Import = False
        End Try
    End Function
    ''' <summary>
    ''' Updates the description and AreaCode for a given ProvCode, so the code itself can't change
    ''' here. It returns 0 both when no row has that code and on error.
    ''' </summary>
    Public Function EditProvince(ByVal record As ProvinceType) As Short
        Try
            SqlStr = " UPDATE Province SET"
            SqlStr += " ProvDesc = " & CSQ(record.ProvDesc)
            SqlStr += ", AreaCode = " & CSQ(record.AreaCode)
            SqlStr += " WHERE ProvCode = " & CSQ(record.ProvCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", SqlStr, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to province!" & vbCrLf & ex.Message, "EditProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    'For Import
    Public Function EditProvince_Import(ByVal record As ProvinceType) As Boolean
        Try
            SqlStr = "UPDATE Province SET"
            SqlStr += " ProvDesc = " & CSQ(record.ProvDesc)
            SqlStr += " WHERE ProvCode = " & CSQ(record.ProvCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                EditProvince_Import = True
            Else
                EditProvince_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            EditProvince_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes by code without logging or prompting; an exception is reported through ERR and a
    ''' False result.
    ''' </summary>
    Public Function DeleteProvince_Import(ByVal iProvCode As String) As Boolean
        Try
            SqlStr = "DELETE FROM Province"
            SqlStr += " WHERE ProvCode = " & CSQ(iProvCode)
            recordAffect = Execute_NonQuery(False)
            DeleteProvince_Import = True
        Catch ex As Exception
            _ERR = ex.Message
            DeleteProvince_Import = False
        End Try
    End Function
    ''' <summary>
    ''' Logs only when a row was actually removed, so deleting a missing code returns 0 and writes
    ''' no log entry.
    ''' </summary>
    Public Function DeleteProvince(ByVal iProvCode As String) As Short
        Try
            SqlStr = "DELETE FROM Province"
            SqlStr += " WHERE ProvCode = " & CSQ(iProvCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", SqlStr, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from province!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
#End Region
    ''' <summary>
    ''' Same filter as GetProvince but with AreaCode, and declared Friend.
    ''' </summary>
    Friend Function Select_Province(ByVal iProvCode As String) As DataSet
        Dim ds As New DataSet
        Try
            SqlStr = "SELECT ProvCode, ProvDesc, AreaCode FROM Province WHERE ProvCode = " & CSQ(iProvCode)
            Fill_DataSet(ds, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "Select_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    'Province View
    Friend Function Select_Province_View(ByRef dsData As DataSet) As DataSet
        Try
            SqlStr = " SELECT ProvCode, ProvDesc FROM Province ORDER BY ProvCode"
            Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "Select_Province_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    'Province View
    Friend Function Select_Province_View(ByRef dsData As DataSet, ByVal iProvCode As String) As DataSet
        Try
            SqlStr = " SELECT ProvCode, ProvDesc FROM Province WHERE ProvCode = " + CSQ(iProvCode)
            Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "Select_Province_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Builds a combobox source: a placeholder row at Seq 0, an optional "all" row at Seq 1, then
    ''' the real provinces at Seq 2. Sorting by Seq first keeps the synthetic rows on top whatever
    ''' their text. For example, with HaveAllSelect False and provinces named B and A, the order is
    ''' placeholder, A, B. Callers can spot the synthetic rows by the ProvCode values ' #0Select'
    ''' and ' #1ALL'.
    ''' </summary>
    Public Function Select_Province_Combobox_Select(ByRef dsData As DataSet, ByVal HaveAllSelect As Boolean) As DataSet
        Try
            SqlStr = " SELECT ' #0Select' AS ProvCode,'== Select Province ==' AS ProvDesc, 0 AS Seq"
            ' UNION, unlike UNION ALL, also drops duplicate rows across the parts.
            SqlStr += " UNION "
            If HaveAllSelect = True Then
                SqlStr += " SELECT ' #1ALL' AS ProvCode,'== Select All ==' AS ProvDesc, 1 AS Seq"
                SqlStr += " UNION "
            End If
            SqlStr += " SELECT ProvCode,ProvDesc, 2 AS Seq"
            SqlStr += " FROM Province"
            ' This ORDER BY sorts the whole union result, not just the last SELECT.
            SqlStr += " ORDER BY Seq,ProvDesc"
            Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "Select_Province_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Matches the HaveAllSelect path without the placeholder, so the "all" entry is the first row.
    ''' </summary>
    Public Function Select_Province_Combobox_SelectALL(ByRef dsData As DataSet) As DataSet
        Try
            SqlStr = " SELECT ' #1ALL' AS ProvCode,'== Select All ==' AS ProvDesc, 1 AS Seq"
            SqlStr += " UNION "
            SqlStr += " SELECT ProvCode,ProvDesc, 2 AS Seq"
            SqlStr += " FROM Province"
            SqlStr += " ORDER BY Seq,ProvDesc"
            Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "Select_Province_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    'Delivery Zone
    Friend Function Select_Province_Combobox_Select(ByRef dsData As DataSet) As DataSet
        Try
            SqlStr = " SELECT ' #0Select' AS ProvCode,'== Select Province ==' AS ProvDesc, 0 AS Seq UNION"
            SqlStr += " SELECT ProvCode,ProvDesc, 1 AS Seq FROM Province ORDER BY Seq,ProvDesc"
            Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" + vbCrLf + ex.Message, "Select_Province_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Reads one province into ProvinceType through a data reader. When nothing matches, IsRecord
    ''' is False and ProvCode echoes the requested code, while the other strings stay Nothing.
    ''' </summary>
    Friend Function Get_Province(ByVal iProvCode As String) As ProvinceType
        ' Starts from the structure's default, so after an exception IsRecord is False and every
        ' string is Nothing.
        Get_Province = Nothing
        Try
            SqlStr = " SELECT ProvCode,ProvDesc,AreaCode"
            SqlStr += " FROM Province"
            SqlStr += " WHERE ProvCode = " & CSQ(iProvCode)

            Execute_Reader()
            ' ToUpper makes the connection-type match case-insensitive; only the ODBC reader is
            ' read here.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_Province.IsRecord = True
                        Get_Province.ProvCode = CV.String(Odbc_Dr.Item("ProvCode"))
                        Get_Province.ProvDesc = CV.String(Odbc_Dr.Item("ProvDesc"))
                        Get_Province.AreaCode = CV.String(Odbc_Dr.Item("AreaCode"))
                    Else
                        Get_Province.IsRecord = False
                        Get_Province.ProvCode = iProvCode
                    End If
                    ' Read runs once before the reader is closed, so only the first matching row
                    ' is used.
                    Odbc_Dr.Close()

            End Select

        Catch ex As Exception
            MessageBox.Show("Could not read Province data!" + vbCrLf + ex.Message, "Get_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
