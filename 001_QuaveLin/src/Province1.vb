Public Class Province1
    Inherits Database
    Private Property Command_Text() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Private Is_Success As Boolean
    ''' <summary>
    ''' IsRecord is set by Get_Province to tell a found row from a miss. CompanyID is never filled
    ''' in this class.
    ''' </summary>
    Public Structure ProvinceType
        Friend IsRecord As Boolean
        Public ProvCode As String
        Public ProvDesc As String
        Friend CompanyID As String
        Friend AreaCode As String
    End Structure
    Private _ERR As String
    ''' <summary>
    ''' Set only in the catch blocks of the import methods and never cleared, so after a successful
    ''' call it may still hold an older message.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

#Region "Getting"
    Public Function GetProvinceDesc(ByVal iProvCode As String) As String
        ' Returns an empty string if the query throws.
        GetProvinceDesc = ""
        Try
            Command_Text = "SELECT ProvDesc FROM Province"
            Command_Text &= " WHERE ProvCode = " & CSQ(iProvCode)
            GetProvinceDesc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "GetProvinceDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function GetProvinceAll() As DataSet
        Dim DS As New DataSet
        Try
            ' This is the only list query that also returns AreaCode.
            Command_Text = "SELECT ProvCode, ProvDesc, AreaCode"
            Command_Text &= " FROM Province"
            Command_Text &= " ORDER BY ProvDesc"
            Me.Fill_DataSet(DS, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "GetProvinceAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return DS
    End Function
    Public Function GetProvinceAll_SortByName() As DataSet
        Dim DS As New DataSet
        Try
            Command_Text = "SELECT ProvCode, ProvDesc"
            Command_Text &= " FROM Province"
            Command_Text &= " ORDER BY ProvDesc"
            Me.Fill_DataSet(DS, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "GetProvinceAll_SortByName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return DS
    End Function
    Public Function GetProvince(ByVal iProvCode As String) As DataSet
        Dim DS As New DataSet
        Try
            Command_Text = "SELECT ProvCode, ProvDesc FROM Province WHERE ProvCode = " & CSQ(iProvCode)
            Me.Fill_DataSet(DS, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "GetProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return DS
    End Function
#End Region
#Region "IsExist"
    ''' <summary>
    ''' Returns the number of rows with this code: 0 when absent, normally 1.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Short
        Try
            Command_Text = "select count(*) from Province where ProvCode =" & CSQ(id)

            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function
#End Region
#Region "Adding"
    Public Function AddProvince(ByVal record As ProvinceType) As Short
        Try
            Command_Text = " INSERT INTO Province(ProvCode, ProvDesc, AreaCode)"
            Command_Text &= " VALUES("
            Command_Text &= CSQ(record.ProvCode)
            Command_Text &= ", " & CSQ(record.ProvDesc)
            Command_Text &= "," & CSQ(record.AreaCode)
            Command_Text &= ")"
            recordAffect = Execute_NonQuery(False)
            ' A log entry is written only when a row changed. It stores the exact SQL text, and
            ' only the flag position differs between add, edit and delete.
            If recordAffect > 0 Then Save_Log(CurrentTask, "", Command_Text, 0, 1, 0, 0, 0)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to province!" & vbNewLine & ex.Message, "AddProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Import variants report errors through ERR instead of a dialog, so a bulk run is not stopped
    ''' by a message box per row.
    ''' </summary>
    Public Function AddProvince_Import(ByVal record As ProvinceType) As Boolean
        Try
            ' AreaCode is not written on import, so imported rows get the column default.
            Command_Text = "INSERT INTO Province(ProvCode, ProvDesc)"
            Command_Text &= " VALUES("
            Command_Text &= CSQ(record.ProvCode)
            Command_Text &= ", " & CSQ(record.ProvDesc)
            Command_Text &= ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then Is_Success = True Else Is_Success = False
        Catch ex As Exception
            _ERR = ex.Message
            Is_Success = False
        End Try
        Return Is_Success
    End Function
#End Region
#Region "Editing"
    Public Function EditProvince(ByVal record As ProvinceType) As Short
        Try
            Command_Text = " UPDATE Province SET"
            Command_Text &= " ProvDesc = " & CSQ(record.ProvDesc)
            Command_Text &= ", AreaCode = " & CSQ(record.AreaCode)
            Command_Text &= " WHERE ProvCode = " & CSQ(record.ProvCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then Save_Log(CurrentTask, "", Command_Text, 0, 0, 1, 0, 0)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to province!" & vbNewLine & ex.Message, "EditProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    Public Function EditProvince_Import(ByVal record As ProvinceType) As Boolean
        Try
            ' Import edits change only the description and leave AreaCode as it was.
            Command_Text = "UPDATE Province SET"
            Command_Text &= " ProvDesc = " & CSQ(record.ProvDesc)
            Command_Text &= " WHERE ProvCode = " & CSQ(record.ProvCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then Is_Success = True Else Is_Success = False
        Catch ex As Exception
            _ERR = ex.Message
            Is_Success = False
        End Try
        Return Is_Success
    End Function
#End Region
#Region "Deleting"
    Public Function DeleteProvince_Import(ByVal iProvCode As String) As Boolean
        Try
            Command_Text = "DELETE FROM Province"
            Command_Text &= " WHERE ProvCode = " & CSQ(iProvCode)
            recordAffect = Execute_NonQuery(False)
            ' Success here means only that no exception was raised. A code with no matching row
            ' still returns True.
            Is_Success = True
        Catch ex As Exception
            _ERR = ex.Message
            Is_Success = False
        End Try
        Return Is_Success
    End Function
    Public Function DeleteProvince(ByVal iProvCode As String) As Short
        Try
            Command_Text = "DELETE FROM Province"
            Command_Text &= " WHERE ProvCode = " & CSQ(iProvCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then Save_Log(CurrentTask, "", Command_Text, 0, 0, 0, 1, 0)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from province!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
#End Region
#Region "Select For Combobox"
    Friend Function Select_Province(ByVal iProvCode As String) As DataSet
        Dim DS As New DataSet
        Try
            Command_Text = "SELECT ProvCode, ProvDesc, AreaCode FROM Province WHERE ProvCode = " & CSQ(iProvCode)
            Me.Fill_DataSet(DS, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "Select_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return DS
    End Function
#End Region
#Region "Select for View Dropdown"
    Friend Function Select_Province_View(ByRef dsData As DataSet) As DataSet
        Try
            ' Unlike the other lists, this one is ordered by code, not description.
            Command_Text = " SELECT ProvCode, ProvDesc FROM Province ORDER BY ProvCode"
            Me.Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "Select_Province_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Select_Province_View(ByRef dsData As DataSet, ByVal iProvCode As String) As DataSet
        Try
            Command_Text = " SELECT ProvCode, ProvDesc FROM Province WHERE ProvCode = " & CSQ(iProvCode)
            Me.Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "Select_Province_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
#End Region
#Region "Select for Combobox"
    Public Function Select_Province_Combobox_Select(ByRef dsData As DataSet, ByVal HaveAllSelect As Boolean) As DataSet
        Try
            ' Seq pins the placeholder rows above the real provinces whatever their text sorts to:
            ' 0 for the placeholder, 1 for the optional All row, 2 for table rows. The leading
            ' space and # in the fake codes keep them apart from real ProvCode values in the
            ' result.
            Command_Text = " SELECT ' #0Select' AS ProvCode,'== Select Province ==' AS ProvDesc, 0 AS Seq"
            ' UNION rather than UNION ALL drops duplicate rows, so the placeholder rows appear
            ' once each.
            Command_Text &= " UNION "
            If HaveAllSelect = True Then
                Command_Text &= " SELECT ' #1ALL' AS ProvCode,'== Select All ==' AS ProvDesc, 1 AS Seq"
                Command_Text &= " UNION "
            End If
            Command_Text &= " SELECT ProvCode,ProvDesc, 2 AS Seq"
            Command_Text &= " FROM Province"
            Command_Text &= " ORDER BY Seq,ProvDesc"
            Me.Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "Select_Province_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Public Function Select_Province_Combobox_SelectALL(ByRef dsData As DataSet) As DataSet
        Try
            ' Only the All row heads this list. It keeps Seq 1 so the same ORDER BY as the other
            ' combobox queries applies.
            Command_Text = " SELECT ' #1ALL' AS ProvCode,'== Select All ==' AS ProvDesc, 1 AS Seq"
            Command_Text &= " UNION "
            Command_Text &= " SELECT ProvCode,ProvDesc, 2 AS Seq"
            Command_Text &= " FROM Province"
            Command_Text &= " ORDER BY Seq,ProvDesc"
            Me.Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "Select_Province_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Select_Province_Combobox_Select(ByRef dsData As DataSet) As DataSet
        Try
            ' This overload never adds the All row, so table rows take Seq 1 and still follow the
            ' placeholder at Seq 0.
            Command_Text = " SELECT ' #0Select' AS ProvCode,'== Select Province ==' AS ProvDesc, 0 AS Seq UNION"
            Command_Text &= " SELECT ProvCode,ProvDesc, 1 AS Seq FROM Province ORDER BY Seq,ProvDesc"
            Me.Fill_DataSet(dsData, "Province")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & vbNewLine & ex.Message, "Select_Province_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
#End Region
    Friend Function Get_Province(ByVal iProvCode As String) As ProvinceType
        ' A fresh structure is the result if the query throws, so IsRecord is False in that case
        ' too.
        Get_Province = New ProvinceType
        Try
            Command_Text = " SELECT ProvCode,ProvDesc,AreaCode"
            Command_Text &= " FROM Province"
            Command_Text &= " WHERE ProvCode = " & CSQ(iProvCode)
            Execute_Reader()
            ' Only an ODBC connection fills the structure. With any other connection type the
            ' caller gets the default ProvinceType, with IsRecord False and empty fields.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Me.Odbc_Dr.Read Then
                        With Get_Province
                            .IsRecord = True
                            .ProvCode = CV.String(Odbc_Dr!ProvCode)
                            .ProvDesc = CV.String(Odbc_Dr!ProvDesc)
                            .AreaCode = CV.String(Odbc_Dr!AreaCode)
                        End With
                    Else
                        Get_Province.IsRecord = False
                        ' With no match, the requested code is echoed back so the caller can still
                        ' show what was looked up.
                        Get_Province.ProvCode = iProvCode
                    End If
                    ' The reader is closed only after a successful read attempt. A throw before
                    ' this line skips the close.
                    Me.Odbc_Dr.Close()
                Case Else
            End Select
        Catch ex As Exception
            MessageBox.Show("Could not read Province data!" & vbNewLine & ex.Message, "Get_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
