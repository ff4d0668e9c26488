''' <summary>
''' Reads the RunningNumber table and runs caller-supplied SQL, sharing the inherited command-text
''' field through the cmdText property.
''' </summary>
Public Class RunningNo
    Inherits Database
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' After Execute_Reader, returns the base class's Odbc_Dr only when the upper-cased connection
    ''' type is "ODBC"; for any other type no Case matches and the untyped function returns Nothing.
    ''' </summary>
    Public Function GetRunningNo()
        Try

            cmdText = "Select * From RunningNumber"
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    Return Odbc_Dr
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetRunningNo")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Filters TransacNo by the given code; on error the table is still returned, empty, rather
    ''' than Nothing.
    ''' </summary>
    Public Function GetRunningNo_DT(ByVal xBranchCode As String) As DataTable
        Dim dt As New DataTable
        Try
            cmdText = "Select * From RunningNumber WHERE TransacNo = " & mFunction.CSQ(xBranchCode)

            Fill_DataTable(dt, "RunningNumber")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetRunningNo")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Runs any SQL text; NewRecord only decides whether the 1 goes in the fifth or sixth Save_Log
    ''' argument. Returns True only when rows were affected; after a caught exception it falls off
    ''' the end and returns False.
    ''' </summary>
    Public Function SaveData(ByVal sql As String, ByVal NewRecord As Boolean) As Boolean
        Try
            cmdText = sql

            Dim iRst As Int32 = Execute_NonQuery(False)

            If iRst > 0 Then
                If NewRecord = True Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                End If
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveData")
        End Try

    End Function

End Class
