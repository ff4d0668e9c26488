''' <summary>
''' Reads and writes rows of the Area table through helpers inherited from Database. Every method
''' first builds a statement in the sql property, which stores it in the inherited sSqlCmdText
''' field. It then calls a Database helper that takes no statement argument, so the two steps must
''' stay together with no other query in between. The interactive methods report failures in a
''' message box, while the _Import methods keep the message in ERR and return False. Add_Area,
''' Edit_Area and the single-argument DeleteArea also pass the executed statement to
''' LANRERO.Save_Log once rows have changed.
''' </summary>
Public Class Area
    Inherits Database
    ''' <summary>
    ''' Wrapper over the inherited command text; assigning it replaces whatever statement the
    ''' previous call left there.
    ''' </summary>
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the last exception message from an _Import method; a later success does not clear it,
    ''' so read it only right after a False return.
    ''' </summary>
    Private _ERR As String

    Friend ReadOnly Property ERR() As String
        Get
            Return (Me._ERR)
        End Get
    End Property

    ''' <summary>
    ''' Row shape for Area. IsRecord is set only by Get_Area, to tell a found row from a miss.
    ''' </summary>
    Public Structure AreaType
        Dim IsRecord As Boolean
        Dim AreaCode As String
        Dim AreaDesc As String
        Friend CompanyID As String
        Friend RegionCode As String
    End Structure

    ''' <summary>
    ''' Returns the AreaDesc for one code, or an empty string once the error dialog has been shown
    ''' for a failed query.
    ''' </summary>
    Public Function GetAreaDesc(ByVal iAreaCode As String) As String
        Dim areaDescription As String = ""
        Try
            sql = " SELECT AreaDesc FROM Area"
            sql += " WHERE AreaCode = " & CSQ(iAreaCode)
            areaDescription = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read Area data!" & vbCrLf & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return areaDescription
    End Function

    ''' <summary>
    ''' Returns every area ordered by code in a table named Area, or Nothing after showing an error;
    ''' SelectAreaAll_SortByName runs the same query ordered by description.
    ''' </summary>
    Public Function SelectAreaAll() As DataSet
        Try
            sql = " SELECT AreaCode, AreaDesc"
            sql += " FROM Area"
            sql += " ORDER BY AreaCode"
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "Area")
            SelectAreaAll = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read Area data!" & vbCrLf & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            SelectAreaAll = Nothing
        End Try
    End Function

    Public Function SelectAreaAll_SortByName() As DataSet
        Try
            sql = " SELECT AreaCode, AreaDesc"
            sql += " FROM Area"
            sql += " ORDER BY AreaDesc"
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "Area")
            SelectAreaAll_SortByName = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read Area data!" & vbCrLf & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            SelectAreaAll_SortByName = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The argument is compared with AreaCode, not RegionCode, so the DataSet holds only rows with
    ''' that code.
    ''' </summary>
    Public Function SelectArea(ByVal iRegionCode As String) As DataSet
        Try
            sql = " SELECT AreaCode, AreaDesc FROM Area WHERE AreaCode = " & CSQ(iRegionCode)
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "Area")
            SelectArea = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read Area data!" & vbCrLf & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            SelectArea = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inserts only code and description, leaving RegionCode and CompanyID out of the statement. It
    ''' returns the affected count held in the inherited recordAffect, which this method does not
    ''' reset before the insert.
    ''' </summary>
    Public Function AddArea(ByVal record As AreaType) As Short
        Try
            sql = " INSERT INTO Area(AreaCode, AreaDesc)"
            sql += " VALUES("
            sql += CSQ(record.AreaCode)
            sql += ", " & CSQ(record.AreaDesc)
            sql += ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to Area!" & vbCrLf & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Inserts all four columns and returns True only when at least one row was affected; no dialog
    ''' is shown and the error text goes to ERR.
    ''' </summary>
    Public Function AddArea_Import(ByVal record As AreaType) As Boolean
        Try
            sql = " INSERT INTO Area(AreaCode, AreaDesc, RegionCode, CompanyID)"
            sql += " VALUES("
            sql += CSQ(record.AreaCode)
            sql += ", " & CSQ(record.AreaDesc)
            sql += ", " & CSQ(record.RegionCode)
            sql += ", " & CSQ(record.CompanyID)
            sql += ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                AddArea_Import = True
            Else
                AddArea_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            AddArea_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Updates description and region for one code, limited to the record's CompanyID; a CompanyID
    ''' that does not match updates nothing, and the method returns 0.
    ''' </summary>
    Public Function EditArea(ByVal record As AreaType) As Short
        Try
            sql = " UPDATE Area SET"
            sql += " AreaDesc = " & CSQ(record.AreaDesc)
            sql += ", RegionCode = " & CSQ(record.RegionCode)
            sql += " WHERE AreaCode = " & CSQ(record.AreaCode)
            sql += " AND CompanyID = " & CSQ(record.CompanyID)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to Area!" & vbCrLf & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Changes only AreaDesc and matches on AreaCode alone, so it touches that code in every
    ''' company; True means at least one row changed.
    ''' </summary>
    Public Function EditArea_Import(ByVal record As AreaType) As Boolean
        Try
            sql = " UPDATE Area SET"
            sql += " AreaDesc = " & CSQ(record.AreaDesc)
            sql += " WHERE AreaCode = " & CSQ(record.AreaCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                EditArea_Import = True
            Else
                EditArea_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            EditArea_Import = False
        End Try
    End Function

    Public Function DeleteArea_Import(ByVal iAreaCode As String) As Boolean
        Try
            sql = "DELETE FROM Area"
            sql += " WHERE AreaCode = " & CSQ(iAreaCode)
            recordAffect = Execute_NonQuery(False)
            ' True whenever the statement runs, even if no row matched the code; only an exception
            ' gives False.
            DeleteArea_Import = True
        Catch ex As Exception
            _ERR = ex.Message
            DeleteArea_Import = False
        End Try
    End Function


#Region " Cerate 23.08.2010 "

    ''' <summary>
    ''' Deletes by code across all companies and logs the statement only when some row was removed;
    ''' a code with no rows still returns True, with no log entry.
    ''' </summary>
    Public Function DeleteArea(ByVal iAreaCode As String) As Boolean
        Try
            sql = "DELETE FROM Area"
            sql += " WHERE AreaCode = " & CSQ(iAreaCode)
            recordAffect = Execute_NonQuery(False)
            DeleteArea = True
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sql, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from Area!" & vbCrLf & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteArea = False
        End Try
    End Function

    ''' <summary>
    ''' Company-scoped delete; unlike the single-argument overload it writes no log entry.
    ''' </summary>
    Public Function DeleteArea(ByVal iAreaCode As String, ByVal iCompanyID As String) As Boolean
        Try
            sql = "DELETE FROM Area"
            sql += " WHERE AreaCode = " & CSQ(iAreaCode)
            sql += " AND CompanyID = " & CSQ(iCompanyID)
            recordAffect = Execute_NonQuery(False)
            DeleteArea = True
        Catch ex As Exception
            MessageBox.Show("Could not delete record from Area!" & vbCrLf & ex.Message, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteArea = False
        End Try
    End Function

#End Region

#Region "Check if Exist"
    ''' <summary>
    ''' Returns the number of Area rows with this code, so 0 means absent and 1 means present. After
    ''' an error the message box is shown and the function's default 0 is returned, which reads the
    ''' same as absent.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Short
        Try
            sql = "select count(*) from Area where AreaCode =" & CSQ(id)

            IsExist = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function
#End Region

#Region "Add Area"
    ''' <summary>
    ''' Inserts all four columns and logs the statement only on a positive row count; failures show
    ''' a dialog titled Add_Area and return False.
    ''' </summary>
    Public Function Add_Area(ByVal record As AreaType) As Boolean
        Try
            sql = " INSERT INTO Area(AreaCode, AreaDesc, RegionCode, CompanyID)"
            sql += " VALUES("
            sql += CSQ(record.AreaCode)
            sql += "," & CSQ(record.AreaDesc)
            sql += "," & CSQ(record.RegionCode)
            sql += "," & CSQ(record.CompanyID)
            sql += ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Add_Area = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sql, 0, 1, 0, 0, 0)
            Else
                Add_Area = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Add_Area")
            Add_Area = False
        End Try
    End Function
#End Region

#Region "Area modification "

    ''' <summary>
    ''' Updates AreaDesc and RegionCode for every row with the code, whatever its CompanyID, and
    ''' logs only when a row changed.
    ''' </summary>
    Friend Function Edit_Area(ByVal record As AreaType) As Boolean

        Try

            sql = " UPDATE Area SET"
            sql += " AreaDesc = " & CSQ(record.AreaDesc)
            sql += ",RegionCode = " & CSQ(record.RegionCode)
            sql += " WHERE AreaCode = " & CSQ(record.AreaCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Edit_Area = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sql, 0, 0, 1, 0, 0)
            Else
                Edit_Area = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Edit_Area")
            Edit_Area = False
        End Try

    End Function

#End Region

#Region "Get Area"
    ''' <summary>
    ''' Fills an AreaType from the first matching row. When no row exists, IsRecord is False and
    ''' AreaCode echoes the requested code, so a caller can start a new record with it.
    ''' </summary>
    Friend Function Get_Area(ByVal iAreaCode As String) As AreaType

        Dim area As New AreaType

        Try
            sql = " SELECT AreaCode, AreaDesc, RegionCode, CompanyID"
            sql += " FROM Area"
            sql += " WHERE AreaCode = " & CSQ(iAreaCode)
            Execute_Reader()
            ' The reader is consumed only for ODBC connections, compared case-insensitively, so
            ' "odbc" also matches. For any other type the returned AreaType keeps its defaults:
            ' IsRecord False and AreaCode Nothing.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        area.IsRecord = True
                        area.AreaCode = CV.String(Odbc_Dr("AreaCode"))
                        area.AreaDesc = CV.String(Odbc_Dr("AreaDesc"))
                        area.RegionCode = CV.String(Odbc_Dr("RegionCode"))
                        area.CompanyID = CV.String(Odbc_Dr("CompanyID"))

                    Else
                        area.IsRecord = False
                        area.AreaCode = iAreaCode
                    End If
                    Odbc_Dr.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show("Could not read Area data!" & vbCrLf & ex.Message, "Get_Area", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return area
    End Function

#End Region

#Region "Select Area_View(data grid)"

    ''' <summary>
    ''' Fills the caller's DataSet with all areas ordered by code and returns that same object, so
    ''' the argument and the result refer to one DataSet even after an error.
    ''' </summary>
    Friend Function Select_Area_View(ByRef dsData As DataSet) As DataSet
        Try
            sql = " SELECT AreaCode, AreaDesc FROM Area ORDER BY AreaCode"
            Fill_DataSet(dsData, "Area")
        Catch ex As Exception
            MessageBox.Show("Could not read Area data!" & vbCrLf & ex.Message, "Select_Area_View", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Overload filtered to a single AreaCode, filling the same caller-supplied DataSet.
    ''' </summary>
    Friend Function Select_Area_View(ByRef dsData As DataSet, ByVal iAreaCode As String) As DataSet
        Try
            sql = " SELECT AreaCode, AreaDesc FROM Area WHERE AreaCode = " & CSQ(iAreaCode)
            Fill_DataSet(dsData, "Area")
        Catch ex As Exception
            MessageBox.Show("Could not read Area data!" & vbCrLf & ex.Message, "Select_Area_View", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

#End Region
End Class
