''' <summary>
''' Reads and changes rows of the Position table using SQL text built by string concatenation, and
''' runs that text through members inherited from Database. Each method first puts its statement
''' into sSql, then calls Execute_NonQuery, Execute_Reader or Fill_DataSet, none of which takes the
''' SQL as an argument. Add, edit and delete return True only when at least one row was affected,
''' and only in that case pass the statement to Save_Log. Errors are shown in a message box and not
''' rethrown, so a caller sees False, a record with IsRecord False, or the DataSet it passed in.
''' </summary>
Public Class Position
    Inherits Database
    ''' <summary>
    ''' Reads and writes the inherited sSqlCmdText, so setting sSql replaces whatever statement was
    ''' there before.
    ''' </summary>
    Private Property sSql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the result for Add, Edit and Delete, and each of them sets it on every path before
    ''' returning it.
    ''' </summary>
    Private myFlag As Boolean

    ''' <summary>
    ''' Get_Position sets IsRecord to tell a found row from a missing one.
    ''' </summary>
    Public Structure PositionType
        Friend IsRecord As Boolean
        Friend PositionCode As String
        Friend PositionName As String
        Friend PositionLevel As Short
        Friend CompanyID As String
    End Structure

    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return Me._ERR
        End Get
    End Property

    Friend Function Add_Position(ByVal record As PositionType) As Boolean

        Try
            sSql = " INSERT INTO Position (PositionCode, PositionName, PositionLevel)" _
                    & " VALUES( " _
                    & CSQ(record.PositionCode) & "," _
                    & CSQ(record.PositionName) & "," _
                    & CSQ(record.PositionLevel) _
                    & ")"

            recordAffect = Execute_NonQuery(False)
            ' A statement that matches no row gives zero here, for example an edit of a code not
            ' in the table, so the method returns False and writes no log entry.
            If recordAffect > 0 Then
                myFlag = True
                ' The single 1 among the trailing numbers sits in a different slot for each
                ' operation: fifth for add, sixth for edit, seventh for delete.
                Save_Log(CurrentTask, "", sSql, 0, 1, 0, 0, 0)
            Else
                myFlag = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to position.!" & vbNewLine & ex.Message, "Add_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myFlag = False
        End Try

        Return myFlag
    End Function

    Friend Function Edit_Position(ByVal record As PositionType) As Boolean

        Try
            sSql = " UPDATE Position SET" _
                 & " PositionName = " & CSQ(record.PositionName) _
                 & ",PositionLevel = " & CSQ(record.PositionLevel) _
                 & " WHERE PositionCode = " & CSQ(record.PositionCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                myFlag = True
                Save_Log(CurrentTask, "", sSql, 0, 0, 1, 0, 0)
            Else
                myFlag = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to position.!" & vbNewLine & ex.Message, "Edit_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myFlag = False
        End Try

        Return myFlag
    End Function

    Friend Function Delete_Position(ByVal iPositionCode As String) As Boolean

        Try
            sSql = "DELETE FROM Position WHERE PositionCode = " & CSQ(iPositionCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                myFlag = True
                Save_Log(CurrentTask, "", sSql, 0, 0, 0, 1, 0)
            Else
                myFlag = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record to position.!" & vbNewLine & ex.Message, "Delete_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myFlag = False
        End Try

        Return myFlag
    End Function

    Friend Function Get_Position(ByVal iPositionCode As String) As PositionType
        Dim myResult As New PositionType

        Try
            sSql = " SELECT PositionCode,PositionName,PositionLevel FROM Position" _
                 & " WHERE PositionCode = " & CSQ(iPositionCode)

            Execute_Reader()

            ' ToUpper makes the match case-insensitive, so "odbc" works too. Any other connection
            ' type leaves myResult at its defaults, with IsRecord False and empty fields.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        myResult.IsRecord = True
                        myResult.PositionCode = CV.String(Odbc_Dr.Item("PositionCode"))
                        myResult.PositionName = CV.String(Odbc_Dr.Item("PositionName"))
                        ' CShort throws for values outside -32768..32767, and the Catch below
                        ' handles it, so the caller gets back a partly filled record.
                        myResult.PositionLevel = CShort(CV.Integer(Odbc_Dr.Item("PositionLevel")))
                    Else
                        myResult.IsRecord = False
                        ' When no row is found, the requested code is still copied into the
                        ' returned record.
                        myResult.PositionCode = iPositionCode
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show("Could not read Coupon data!" & vbNewLine & ex.Message, "Select_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myResult
    End Function

    Friend Function Select_Position(ByRef dsData As DataSet) As DataSet
        Try
            sSql = " SELECT PositionCode,PositionName,PositionLevel" _
                 & " FROM Position" _
                 & " WHERE PositionName <> 'OTHER'" _
                 & " ORDER BY PositionCode,PositionLevel"

            Fill_DataSet(dsData, "Position")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Position(ByRef dsData As DataSet, _
                            ByVal iPosition As String) As DataSet
        Try
            sSql = " SELECT PositionCode,PositionName,PositionLevel" _
                 & " FROM Position" _
                 & " WHERE PositionCode = " & CSQ(iPosition)

            Fill_DataSet(dsData, "Position")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Position_View(ByRef dsData As DataSet) As DataSet
        Try
            ' The placeholder code starts with a space, which sorts before codes that begin with a
            ' digit or letter under ordinary ordering, so the prompt row comes first.
            sSql = " SELECT " _
                & " ' #0Select' AS PositionCode" _
                & ",'== Select Position==' AS PositionName" _
                & ",'-1' AS PositionLevel" _
                & " UNION"
            ' The ORDER BY sorts the whole union, and UNION also removes duplicate rows.
            ' PositionLevel is the text '-1' in the first branch, so the database has to reconcile
            ' the two column types.
            sSql = sSql & " SELECT PositionCode,PositionName,PositionLevel" _
                        & " FROM Position" _
                        & " ORDER BY PositionCode,PositionLevel"


            Fill_DataSet(dsData, "Position")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

End Class
