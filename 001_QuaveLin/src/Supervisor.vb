''' <summary>
''' Inserts, updates, deletes and reads rows of the Supervisor table, keyed by SupNo, using the
''' helpers inherited from Database. Each method first assigns a statement to SQL, which stores it
''' in sSqlCmdText. It then calls an inherited helper that takes no command text of its own, so the
''' assignment must come first and each call replaces the previous call's text. Write methods report
''' through the shared recordAffect field, and read methods return a DataSet, DataTable or string.
''' The interactive methods show an error dialog on failure, while the _Import variants fail with
''' False and no dialog.
''' </summary>
Public Class Supervisor
    Inherits Database
    ''' <summary>
    ''' Every method starts its statement with a plain assignment before appending with +=, so no
    ''' text from an earlier call is carried into the next statement.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Constructors/Destructors ............................................................"

#End Region

#Region "Constants ..........................................................................."

#End Region

#Region "Enumerations ......................................................................."

#End Region

#Region "Structures ........................................................................."
    ''' <summary>
    ''' Holds one row, and both fields pass through CSQ before they are placed in a statement.
    ''' </summary>
    Public Structure SupervisorType
        Dim SupNo As String
        Dim SupName As String
    End Structure

#End Region

#Region "Properties ........................................................................."

#End Region

#Region "Methods ..........................................................................."
    ''' <summary>
    ''' Returns True only when the insert reports at least one affected row; any exception is shown
    ''' in a message box and yields False.
    ''' </summary>
    Public Function AddSupervisor(ByVal record As SupervisorType) As Boolean
        Try
            SQL = "INSERT INTO Supervisor(SupNo, SupName)"
            SQL += " VALUES("
            SQL += CSQ(record.SupNo)
            SQL += ", " & CSQ(record.SupName)
            SQL += ")"

            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                AddSupervisor = True
            Else
                AddSupervisor = False
            End If

        Catch ex As Exception
            MessageBox.Show("Could not add new record to Supervisor!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            AddSupervisor = False
        End Try
    End Function

    ''' <summary>
    ''' SupNo selects the row and only SupName is changed; a SupNo that matches no row gives zero
    ''' affected rows and so returns False without a dialog.
    ''' </summary>
    Public Function EditSupervisor(ByVal record As SupervisorType) As Boolean
        Try
            SQL = " UPDATE Supervisor SET"
            SQL += " SupName = " & CSQ(record.SupName)
            SQL += " WHERE SupNo = " & CSQ(record.SupNo)

            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                EditSupervisor = True
            Else
                EditSupervisor = False
            End If

        Catch ex As Exception
            MessageBox.Show("Could not edit record to Supervisor!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            EditSupervisor = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the same insert as AddSupervisor but catches exceptions without a dialog, so a
    ''' failure appears to the caller only as a False return.
    ''' </summary>
    Public Function AddSupervisor_Import(ByVal record As SupervisorType) As Boolean
        Try
            SQL = "INSERT INTO Supervisor(SupNo, SupName)"
            SQL += " VALUES("
            SQL += CSQ(record.SupNo)
            SQL += ", " & CSQ(record.SupName)
            SQL += ")"

            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                AddSupervisor_Import = True
            Else
                AddSupervisor_Import = False
            End If

        Catch ex As Exception
            AddSupervisor_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the same update as EditSupervisor with no dialog on error; both zero rows matched and
    ''' an exception return False.
    ''' </summary>
    Public Function EditSupervisor_Import(ByVal record As SupervisorType) As Boolean
        Try
            SQL = " UPDATE Supervisor SET"
            SQL += " SupName = " & CSQ(record.SupName)
            SQL += " WHERE SupNo = " & CSQ(record.SupNo)

            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                EditSupervisor_Import = True
            Else
                EditSupervisor_Import = False
            End If

        Catch ex As Exception
            EditSupervisor_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the affected row count as Int16, so 0 means either that no SupNo matched or that an
    ''' exception occurred after its dialog was shown. recordAffect is reset in the catch so the
    ''' final line never returns a count left over from an earlier call.
    ''' </summary>
    Public Function DeleteSupervisor(ByVal iSupNo As String) As Int16
        Try
            SQL = "DELETE FROM Supervisor"
            SQL += " WHERE SupNo = " & CSQ(iSupNo)

            recordAffect = Me.Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of Supervisor!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        DeleteSupervisor = recordAffect
    End Function

    ''' <summary>
    ''' Returns all supervisors ordered by SupNo, in a table named Supervisor inside a new DataSet,
    ''' or Nothing on error, so callers must check for Nothing.
    ''' </summary>
    Public Function GetSupervisor() As DataSet
        Try
            Dim ds As DataSet

            SQL = "SELECT SupNo, SupName FROM Supervisor"
            SQL += " ORDER BY SupNo"

            ds = New DataSet
            Me.Fill_DataSet(ds, "Supervisor")

            GetSupervisor = ds
        Catch ex As Exception
            MessageBox.Show("Could not read Supervisor data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSupervisor = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses the same columns and table name as the overload above, filtered to one SupNo, and also
    ''' returns Nothing on error.
    ''' </summary>
    Public Function GetSupervisor(ByVal iSupNo As String) As DataSet
        Try
            Dim ds As DataSet

            SQL = "SELECT SupNo, SupName FROM Supervisor"
            SQL += " WHERE SupNo = " & CSQ(iSupNo)

            ds = New DataSet
            Me.Fill_DataSet(ds, "Supervisor")

            GetSupervisor = ds
        Catch ex As Exception
            MessageBox.Show("Could not read Supervisor data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSupervisor = Nothing
        End Try
    End Function

    Public Function GetSupervisorName(ByVal iSupNo As String) As String
        ' Starts as an empty string so that an exception, after its dialog, still returns a string
        ' instead of Nothing.
        Dim sName As String = ""
        Try
            SQL = "SELECT SupName FROM Supervisor"
            SQL += " WHERE SupNo = " & CSQ(iSupNo)

            sName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read Supervisor data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GetSupervisorName = sName
    End Function

    ''' <summary>
    ''' Runs the same query as the parameterless GetSupervisor but fills a standalone DataTable
    ''' instead of a DataSet, and returns Nothing on error.
    ''' </summary>
    Public Function GetSupLookup() As DataTable
        Try
            Dim dt As DataTable

            SQL = "SELECT SupNo, SupName FROM Supervisor"
            SQL += " ORDER BY SupNo"

            dt = New DataTable
            Me.Fill_DataTable(dt, "Supervisor")

            GetSupLookup = dt
        Catch ex As Exception
            MessageBox.Show("Could not read Supervisor data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSupLookup = Nothing
        End Try
    End Function

#End Region

End Class
