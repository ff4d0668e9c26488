''' <summary>
''' Reads and writes rows of the Region table by building SQL text into the inherited command string
''' and then calling the inherited executors (Execute_Scalar_String, Execute_Scalar_Integer,
''' Execute_NonQuery, Execute_Reader, Fill_DataSet), none of which take the statement as an
''' argument. So the SQL assignment must always come before the executor call in each method.
''' Interactive methods show a MessageBox on failure, and successful add, edit and delete also call
''' Save_Log. The _Import variants show no dialog; they return False and leave the exception text in
''' ERR. Results pass through the shared result and inherited recordAffect fields, so one instance
''' should not run two operations at once.
''' </summary>
Public Class Region : Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText, so each assignment here replaces the statement that the
    ''' next executor call will run.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared Boolean outcome, overwritten by every method that returns Boolean, and by the
    ''' two-argument DeleteRegion.
    ''' </summary>
    Private result As Boolean
    ''' <summary>
    ''' Set only by the _Import methods; it is never cleared, so it can still hold an older message
    ''' after a later successful call.
    ''' </summary>
    Dim _ERR As String
    ''' <summary>
    ''' IsRecord is filled only by Get_Region, to tell a found row apart from a lookup miss.
    ''' </summary>
    Public Structure RegionType
        Public IsRecord As Boolean
        Public RegionCode As String
        Public RegionDesc As String
        Friend CompanyID As String
    End Structure
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Returns "" when the query throws, because ret is set to "" before the Try block.
    ''' </summary>
    Public Function GetRegionDesc(ByVal iRegionCode As String) As String
        Dim ret As String
        ret = ""
        Try
            SQL = " SELECT RegionDesc FROM Region"
            SQL += " WHERE RegionCode = " & CSQ(iRegionCode)
            ret = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read Region data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Orders by code; SelectRegionAll_SortByName runs the same query ordered by description. Both
    ''' return Nothing on error, so callers must check for it.
    ''' </summary>
    Public Function SelectRegionAll() As DataSet

        Dim ds As DataSet
        Try
            SQL = " SELECT RegionCode, RegionDesc"
            SQL += " FROM Region"
            SQL += " ORDER BY RegionCode"
            ds = New DataSet
            Fill_DataSet(ds, "Region")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Region data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function SelectRegionAll_SortByName() As DataSet

        Dim ds As DataSet
        Try
            SQL = " SELECT RegionCode, RegionDesc"
            SQL += " FROM Region"
            SQL += " ORDER BY RegionDesc"

            ds = New DataSet
            Fill_DataSet(ds, "Region")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Region data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function SelectRegion(ByVal iRegionCode As String) As DataSet
        Dim ds As DataSet

        Try
            SQL = " SELECT RegionCode, RegionDesc FROM Region WHERE RegionCode = " & CSQ(iRegionCode)

            ds = New DataSet
            Fill_DataSet(ds, "Region")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the row count for the code. When the query throws, it returns 0, the default value
    ''' of Int16.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Int16
        Dim ret As Int16

        Try
            SQL = "select count(*) from Region where RegionCode =" + CSQ(id)
            ret = Execute_Scalar_Integer(False)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Returns the affected-row count from the inherited recordAffect, with 1 expected for a single
    ''' insert. The flag pattern 0,1,0,0,0 passed to Save_Log marks the log entry as an add.
    ''' </summary>
    Public Function AddRegion(ByVal record As RegionType) As Int16
        Try
            SQL = " INSERT INTO Region(RegionCode, RegionDesc, CompanyID)"
            SQL += " VALUES("
            SQL += CSQ(record.RegionCode)
            SQL += ", " & CSQ(record.RegionDesc)
            SQL += ", " & CSQ(record.CompanyID)
            SQL += ")"
            ' Logging depends on this count, so an insert that affects no rows writes no log
            ' entry.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to Region!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Same insert as AddRegion, but it does not log and shows no dialog. It returns False both on
    ''' zero rows and on an exception, and only the exception case sets ERR.
    ''' </summary>
    Public Function AddRegion_Import(ByVal record As RegionType) As Boolean
        Try
            SQL = " INSERT INTO Region(RegionCode, RegionDesc, CompanyID)"
            SQL += " VALUES("
            SQL += CSQ(record.RegionCode)
            SQL += ", " & CSQ(record.RegionDesc)
            SQL += ", " & CSQ(record.CompanyID)
            SQL += ")"
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                result = True
            Else : result = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Only RegionDesc changes. RegionCode acts as the key, and CompanyID is never updated. A code
    ''' that does not exist gives 0, and nothing is logged.
    ''' </summary>
    Public Function EditRegion(ByVal record As RegionType) As Int16
        Try
            SQL = " UPDATE Region SET"
            SQL += " RegionDesc = " & CSQ(record.RegionDesc)
            SQL += " WHERE RegionCode = " & CSQ(record.RegionCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to Region!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns True only if at least one row was updated, so an unknown code gives False with ERR
    ''' left as it was.
    ''' </summary>
    Public Function EditRegion_Import(ByVal record As RegionType) As Boolean
        Try
            SQL = " UPDATE Region SET"
            SQL += " RegionDesc = " & CSQ(record.RegionDesc)
            SQL += " WHERE RegionCode = " & CSQ(record.RegionCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                result = True
            Else : result = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            result = False
        End Try

        Return result
    End Function


    Public Function DeleteRegion_Import(ByVal iRegionCode As String) As Boolean
        Try
            SQL = "DELETE FROM Region"
            SQL += " WHERE RegionCode = " & CSQ(iRegionCode)

            recordAffect = Execute_NonQuery(False)
            ' Set to True whenever the statement runs without throwing, even if no row matched, so
            ' True does not prove a deletion happened.
            result = True
        Catch ex As Exception
            _ERR = ex.Message
            result = False
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Same result rule as the import variant: True on any non-throwing run. A log entry with flags
    ''' 0,0,0,1,0 is written only when rows were removed.
    ''' </summary>
    Public Function DeleteRegion(ByVal iRegionCode As String) As Boolean
        Try
            SQL = "DELETE FROM Region"
            SQL += " WHERE RegionCode = " & CSQ(iRegionCode)

            recordAffect = Execute_NonQuery(False)
            result = True
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from Region!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Also filters by CompanyID, so a code owned by another company deletes nothing but still
    ''' counts as success.
    ''' </summary>
    Public Function DeleteRegion(ByVal iRegionCode As String, ByVal iCompanyID As String) As Int16
        Try
            SQL = "DELETE FROM Region"
            SQL += " WHERE RegionCode = " & CSQ(iRegionCode)
            SQL += " AND CompanyID = " & CSQ(iCompanyID)
            recordAffect = Execute_NonQuery(False)
            result = True
        Catch ex As Exception
            MessageBox.Show("Could not delete record from Region!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try

        ' CShort turns True into -1 and False into 0, so callers should test for nonzero rather
        ' than for 1.
        Return CShort(result)
    End Function

    ''' <summary>
    ''' Runs a reader and copies the first row into a RegionType. On a miss, IsRecord is False and
    ''' the requested code is echoed back in RegionCode.
    ''' </summary>
    Friend Function Get_Region(ByVal iRegionCode As String) As RegionType
        Dim ret As New RegionType
        Try
            SQL = " SELECT RegionCode, RegionDesc, CompanyID FROM Region WHERE RegionCode = " & CSQ(iRegionCode)
            Execute_Reader()
            ' Only the ODBC case is handled, and the match ignores case. For any other connection
            ' type, the reader is left unread and the returned struct keeps IsRecord False with
            ' empty fields.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        ret.IsRecord = True
                        ret.RegionCode = CV.String(Odbc_Dr("RegionCode"))
                        ret.RegionDesc = CV.String(Odbc_Dr("RegionDesc"))
                        ret.CompanyID = CV.String(Odbc_Dr("CompanyID"))
                    Else
                        ret.IsRecord = False
                        ret.RegionCode = iRegionCode
                    End If
                    ' Closes the reader only on this path; if an exception occurs before this
                    ' line, the reader stays open.
                    Odbc_Dr.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show("Could not read Region data!" & ControlChars.NewLine & ex.Message, "Get_Region", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Fills the caller's DataSet, passed ByRef, with a "Region" table and returns that same
    ''' DataSet. On error, it returns the DataSet in whatever state the failed fill left it.
    ''' </summary>
    Friend Function Select_Region_View(ByRef dsData As DataSet) As DataSet
        Try
            SQL = " SELECT RegionCode, RegionDesc FROM Region ORDER BY RegionCode"
            Fill_DataSet(dsData, "Region")
        Catch ex As Exception
            MessageBox.Show("Could not read Region data!" & ControlChars.NewLine & ex.Message, "Select_Region_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same as the overload above but limited to one code, so the table gets zero or one row,
    ''' assuming RegionCode is unique.
    ''' </summary>
    Friend Function Select_Region_View(ByRef dsData As DataSet, ByVal iRegionCode As String) As DataSet
        Try
            SQL = " SELECT RegionCode, RegionDesc FROM Region WHERE RegionCode = " & CSQ(iRegionCode)
            Fill_DataSet(dsData, "Region")
        Catch ex As Exception
            MessageBox.Show("Could not read Region data!" & ControlChars.NewLine & ex.Message, "Select_Region_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


End Class
