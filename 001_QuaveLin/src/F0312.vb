Public Class F0312
    Inherits DatabaseText

    Public Sub New(ByVal iDatabasePath As String)
        MyBase.New(iDatabasePath)
    End Sub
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

    Function AddF0312(ByVal record As F0312Type) As Int16
        Dim Sql As String
        Dim result As Int16 = 0
        Sql = "INSERT INTO F0312"
        Sql += "(Field001,Field002,Field003,Field004,Field005,Field006,Field007,Field008,Field009,Field010"
        Sql += ",Field011,Field012,Field013,Field014,Field015,Field016,Field017,Field018,Field019,Field020"
        Sql += ",Field021,Field022,Field023,Field024,Field025,Field026,Field027,Field028,Field029,Field030"
        Sql += ",Field031,Field032,Field033,Field034,Field035,Field036,Field037,Field038,Field039,Field040"
        Sql += ",Field041,Field042,Field043,Field044,Field045,Field046,Field047,Field048,Field049,Field050)"
        Sql += " VALUES("
        Sql += record.Field001
        Sql += ", " + record.Field002
        Sql += ", " + record.Field003
        Sql += ", " + record.Field004
        Sql += ", " + record.Field005
        Sql += ", " + record.Field006
        Sql += ", " + record.Field007
        Sql += ", " + record.Field008
        Sql += ", " + record.Field009
        Sql += ", " + record.Field010
        Sql += ", " + record.Field011
        Sql += ", " + record.Field012
        Sql += ", " + record.Field013
        Sql += ", " + record.Field014
        Sql += ", " + record.Field015
        Sql += ", " + record.Field016
        Sql += ", " + record.Field017
        Sql += ", " + record.Field018
        Sql += ", " + record.Field019
        Sql += ", " + record.Field020
        Sql += ", " + record.Field021
        Sql += ", " + record.Field022
        Sql += ", " + record.Field023
        Sql += ", " + record.Field024
        Sql += ", " + record.Field025
        Sql += ", " + record.Field026
        Sql += ", " + record.Field027
        Sql += ", " + record.Field028
        Sql += ", " + record.Field029
        Sql += ", " + record.Field030
        Sql += ", " + record.Field031
        Sql += ", " + record.Field032
        Sql += ", " + record.Field033
        Sql += ", " + record.Field034
        Sql += ", " + record.Field035
        Sql += ", " + record.Field036
        Sql += ", " + record.Field037
        Sql += ", " + record.Field038
        Sql += ", " + record.Field039
        Sql += ", " + record.Field040
        Sql += ", " + record.Field041
        Sql += ", " + record.Field042
        Sql += ", " + record.Field043
        Sql += ", " + record.Field044
        Sql += ", " + record.Field045
        Sql += ", " + record.Field046
        Sql += ", " + record.Field047
        Sql += ", " + record.Field048
        Sql += ", " + record.Field049
        Sql += ", " + record.Field050
        Sql += ")"
        Try
            cmd.CommandType = CommandType.Text : cmd.CommandText = Sql
            result = CType(cmd.ExecuteNonQuery, Int16)
        Catch ex As OleDb.OleDbException
            MessageBox.Show("Could not add new record to F0312!" & vbCrLf & ex.Message, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to F0312!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

End Class
