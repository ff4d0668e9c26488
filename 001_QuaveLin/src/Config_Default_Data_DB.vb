''' <summary>
''' Seeds two sets of default lookup data, each only when it is missing. When the position table
''' holds no rows, six Position rows are inserted: 'OTHER' at level '6' and P01 to P05 at levels '1'
''' to '5'. When no van numbered '000' exists, one default van is inserted. Each check sets cmdText
''' to a count query and reads it with Execute_Scalar_Integer. Only on a zero count does it replace
''' cmdText with the insert text and run it between BEGIN_TRANS and COMMIT_TRANS. The two checks sit
''' in separate Try blocks, so an error seeding positions shows a message and rolls back without
''' skipping the van check. Nothing assigns the Boolean result, so the function returns False on
''' every path.
''' </summary>
Public Class Config_Default_Data_DB
    Inherits Database
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Function Checking_Detault_Data() As Boolean

        Try
            cmdText = "SELECT COUNT(*) FROM position"
            If Execute_Scalar_Integer(False) = 0 Then
                ' The six INSERT statements are joined into one command text, so they run as a
                ' single batch under one transaction.
                cmdText = " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('OTHER','OTHER','6');"
                cmdText &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P01','Sales','1');"
                cmdText &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P02','Supervisor','2');"
                cmdText &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P03','Manager','3');"
                cmdText &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P04','General Manager','4');"
                cmdText &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P05','Director Manager','5');"
                BEGIN_TRANS()
                If Execute_NonQuery(False) > 0 Then
                    COMMIT_TRANS()
                Else
                    ROLLBACK_TRANS()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Checking_Detault_Data-position")
            ROLLBACK_TRANS()
        End Try

        Try
            'Checking van '000' for warehouse
            cmdText = "SELECT COUNT(*) FROM VAN WHERE VanNo ='000'"
            If Execute_Scalar_Integer(False) = 0 Then
                cmdText = "INSERT INTO Van (VanNo,VanDesc) VALUES ('000','Van Default')"
                BEGIN_TRANS()
                If Execute_NonQuery(False) > 0 Then
                    COMMIT_TRANS()
                Else
                    ROLLBACK_TRANS()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Checking_Detault_Data-VAN")
            ROLLBACK_TRANS()
        End Try

    End Function
End Class
