''' <summary>
''' Loads every row of a named lookup table, sorted on one column, into a DataTable named after that
''' table.
''' </summary>
Public Class LookupDB : Inherits Database
    Private Property mySQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Function LoadLookupData(ByVal tbName As String, ByVal fldName As String, keyName As String) As DataTable
        Dim dt As DataTable = New DataTable(tbName)

        Try
            mySQL = "SELECT * FROM " & tbName & " ORDER BY " & fldName
            Fill_DataTable(dt, tbName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadLookupData", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' This is the table made before the Try, so callers get an empty table rather than Nothing
        ' after an error.
        Return dt
    End Function

    
End Class
