''' <summary>
''' Runs a backup into a given directory by setting the inherited command text through mySQL,
''' executing it as a non-query and returning the stored recordAffect value.
''' </summary>
Public Class MaintainDB : Inherits Database
    Private Property mySQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Function BackupDB(ByVal BackupPath As String) As Short
        Try
            mySQL = "BACKUP DATABASE DIRECTORY " & CSQ(BackupPath)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to outstanding!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

End Class
