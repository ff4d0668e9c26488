''' <summary>
''' Maintains the Unit table of unit codes and names: counting by code, insert, rename, delete and
''' reads. As in TripSchedule, each method sets SQL (backed by sSqlCmdText) and then calls an
''' inherited helper that takes no query text. The interactive write methods return the affected row
''' count as Int16, log changes that touched rows and show a message box on error. The _Import
''' variants return Boolean, skip logging and leave the error text in ERR.
''' </summary>
Public Class Unit
    Inherits Database
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Private rResult As Boolean
    Public Structure UnitType
        Dim UnitCode As String
        Dim UnitName As String
        Friend CompanyID As String
    End Structure
    Dim _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of rows with this code, so 0 means absent. On an exception the message
    ''' box shows and the function returns 0, the default for an unassigned Int16 result.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Int16
        Try
            SQL = "select count(*) from Unit where UnitCode =" & CSQ(id)
            IsExist = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the affected row count and logs the insert with the second numeric flag only when it
    ''' is above 0.
    ''' </summary>
    Public Function AddUnit(ByVal record As UnitType) As Int16
        Try
            SQL = "INSERT INTO Unit(UnitCode, UnitName) VALUES(" & CSQ(record.UnitCode) & ", " & CSQ(record.UnitName) & ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to Unit table!" & vbCrLf & ex.Message, "AddUnit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Import variant: no log and no dialog. A failure such as a duplicate code returns False, with
    ''' the message kept in ERR.
    ''' </summary>
    Public Function AddUnit_Import(ByVal record As UnitType) As Boolean
        Try
            SQL = "INSERT INTO Unit(UnitCode, UnitName) VALUES(" & CSQ(record.UnitCode) & ", " & CSQ(record.UnitName) & ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Renames a unit by code. Only UnitName changes, so a code cannot be edited here. Returns 0
    ''' when no row has that code.
    ''' </summary>
    Public Function EditUnit(ByVal record As UnitType) As Int16
        Try
            SQL = "UPDATE Unit SET UnitName = " & CSQ(record.UnitName) & " WHERE UnitCode = " & CSQ(record.UnitCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to Unit table!" & vbCrLf & ex.Message, "EditUnit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    Public Function EditUnit_Import(ByVal record As UnitType) As Boolean
        Try
            SQL = "UPDATE Unit SET UnitName = " & CSQ(record.UnitName) & " WHERE UnitCode = " & CSQ(record.UnitCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Returns True whenever the statement ran, even if no row had that code, because recordAffect
    ''' is not checked.
    ''' </summary>
    Public Function DeleteUnit_Import(ByVal iUnitCode As String) As Boolean
        Try
            SQL = "DELETE FROM Unit WHERE UnitCode = " & CSQ(iUnitCode)
            recordAffect = Execute_NonQuery(False)
            rResult = True
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function
    Public Function DeleteUnit(ByVal iUnitCode As String) As Int16
        Try
            SQL = "DELETE FROM Unit WHERE UnitCode = " & CSQ(iUnitCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete out of record from Unit table!" & vbCrLf & ex.Message, "DeleteUnit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Creates the DataSet before the Try, so even after a failure the caller gets an object rather
    ''' than Nothing, though the Unit table may be missing from it.
    ''' </summary>
    Public Function GetUnit() As DataSet
        Dim ds As New DataSet
        Try
            SQL = "SELECT UnitCode, UnitName FROM Unit ORDER BY UnitCode"
            Fill_DataSet(ds, "Unit")
        Catch ex As Exception
            MessageBox.Show("Could not read Unit data!" & vbCrLf & ex.Message, "GetUnit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    Public Function GetUnit(ByVal iUnitCode As String) As DataSet
        Dim ds As New DataSet
        Try
            SQL = "SELECT UnitCode, UnitName FROM Unit WHERE UnitCode = " & CSQ(iUnitCode)
            Fill_DataSet(ds, "Unit")
        Catch ex As Exception
            MessageBox.Show("Could not read Unit data!" & vbCrLf & ex.Message, "GetUnit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    Public Function GetUnitName(ByVal iUnitCode As String) As String
        ' Starting from an empty string means a query that throws hands the caller "" after the
        ' dialog.
        GetUnitName = ""
        Try
            SQL = "SELECT UnitName FROM Unit WHERE UnitCode = " & CSQ(iUnitCode)
            GetUnitName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read Unit data!" & vbCrLf & ex.Message, "GetUnitName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
