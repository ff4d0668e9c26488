''' <summary>
''' Inserts rows into the F0312 table through an inherited command object, binding all fifty string
''' fields of F0312Type as positional parameters. The constructor hands the database path to
''' DatabaseText, and AddF0312 then builds the statement and executes it on that same shared
''' command.
''' </summary>
Public Class F0312
    Inherits DatabaseText

    ''' <summary>
    ''' Passes the path to the DatabaseText constructor, which sets up the connection and the
    ''' command that AddF0312 uses.
    ''' </summary>
    Public Sub New(ByVal iDatabasePath As String)
        MyBase.New(iDatabasePath)
    End Sub
    ''' <summary>
    ''' Fifty string fields, Field001 to Field050, each mapped by its number to the column of the
    ''' same name; a newly declared instance has every field set to Nothing until assigned.
    ''' </summary>
    Structure F0312Type
        Dim Field001 As String
        Dim Field002 As String
        Dim Field003 As String
        Dim Field004 As String
        Dim Field005 As String
        Dim Field006 As String
        Dim Field007 As String
        Dim Field008 As String
        Dim Field009 As String
        Dim Field010 As String
        Dim Field011 As String
        Dim Field012 As String
        Dim Field013 As String
        Dim Field014 As String
        Dim Field015 As String
        Dim Field016 As String
        Dim Field017 As String
        Dim Field018 As String
        Dim Field019 As String
        Dim Field020 As String
        Dim Field021 As String
        Dim Field022 As String
        Dim Field023 As String
        Dim Field024 As String
        Dim Field025 As String
        Dim Field026 As String
        Dim Field027 As String
        Dim Field028 As String
        Dim Field029 As String
        Dim Field030 As String
        Dim Field031 As String
        Dim Field032 As String
        Dim Field033 As String
        Dim Field034 As String
        Dim Field035 As String
        Dim Field036 As String
        Dim Field037 As String
        Dim Field038 As String
        Dim Field039 As String
        Dim Field040 As String
        Dim Field041 As String
        Dim Field042 As String
        Dim Field043 As String
        Dim Field044 As String
        Dim Field045 As String
        Dim Field046 As String
        Dim Field047 As String
        Dim Field048 As String
        Dim Field049 As String
        Dim Field050 As String
    End Structure

    ''' <summary>
    ''' Returns the number of rows inserted, normally 1, or 0 if the statement raised an exception.
    ''' </summary>
    Function AddF0312(ByVal record As F0312Type) As Int16
        Dim Sql As String
        ' Starts at 0 so that any caught failure returns 0 without extra assignment.
        Dim result As Int16 = 0
        Sql = "INSERT INTO F0312"
        Sql += "(Field001,Field002,Field003,Field004,Field005,Field006,Field007,Field008,Field009,Field010"
        Sql += ",Field011,Field012,Field013,Field014,Field015,Field016,Field017,Field018,Field019,Field020"
        Sql += ",Field021,Field022,Field023,Field024,Field025,Field026,Field027,Field028,Field029,Field030"
        Sql += ",Field031,Field032,Field033,Field034,Field035,Field036,Field037,Field038,Field039,Field040"
        Sql += ",Field041,Field042,Field043,Field044,Field045,Field046,Field047,Field048,Field049,Field050)"
        ' The command object is shared by the instance, so parameters left from an earlier call
        ' are cleared before new ones are added.
        Sql += " VALUES(" : cmd.Parameters.Clear()
        ' Each "?" placeholder is added together with its parameter on the same line. Positional
        ' OleDb parameters bind by order, not by name, so the column list, the placeholders and
        ' the AddWithValue calls must stay in the same Field001 to Field050 sequence.
        Sql += "?" : cmd.Parameters.AddWithValue("?", record.Field001)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field002)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field003)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field004)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field005)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field006)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field007)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field008)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field009)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field010)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field011)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field012)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field013)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field014)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field015)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field016)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field017)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field018)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field019)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field020)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field021)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field022)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field023)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field024)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field025)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field026)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field027)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field028)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field029)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field030)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field031)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field032)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field033)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field034)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field035)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field036)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field037)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field038)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field039)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field040)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field041)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field042)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field043)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field044)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field045)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field046)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field047)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field048)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field049)
        Sql += ", ?" : cmd.Parameters.AddWithValue("?", record.Field050)
        ' Closes the VALUES list after fifty placeholders, one for each column named above.
        Sql += ")"
        Try
            ' The finished text is assigned only after every parameter is in place, and
            ' CommandType.Text makes it run as a plain SQL statement.
            cmd.CommandType = CommandType.Text : cmd.CommandText = Sql
            ' ExecuteNonQuery returns an Integer row count that is narrowed to Int16, which fits
            ' the single row inserted here.
            result = CType(cmd.ExecuteNonQuery, Int16)
        Catch ex As OleDb.OleDbException
            MessageBox.Show("Could not add new record to F0312!" & vbCrLf & ex.Message, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to F0312!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Callers can treat 0 as a failed insert, because both catch paths leave result unchanged.
        Return result
    End Function

End Class
