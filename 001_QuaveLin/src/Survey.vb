''' <summary>
''' Reads and writes three survey tables: set headers keyed by SetNo, questions keyed by SetNo and
''' QuesNo, and customer answers keyed by CustNo, SurveyDate, SetNo and QuesNo. Each method builds
''' one SQL statement as text in fSQLStmt, then calls a helper that is given no statement text, so
''' the assignment must always come before that call. Write methods leave their row count in the
''' shared recordAffect and return it as a Short, and reads return a DataSet or Nothing. Errors show
''' a message box and are not rethrown; Exist_SurveyMaster and the two bulk update methods at the
''' end show nothing.
''' </summary>
Public Class Survey : Inherits Database
    ''' <summary>
    ''' The execute and fill calls take no SQL argument, so the statement that runs is whatever text
    ''' was last assigned here.
    ''' </summary>
    Private Property fSQLStmt() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region " Data Structure "
#Region " Master Header "
    ''' <summary>
    ''' One row of SurveyMasterHeader. SetNo selects the row in every header lookup, edit and delete
    ''' below, and SetDesc is the only column an edit can change.
    ''' </summary>
    Structure SurveyMasterHeaderType
        Public SetNo As String
        Public SetDesc As String
    End Structure

#End Region

#Region " Master Detail "
    ''' <summary>
    ''' One question of a set. SetNo and QuesNo together select the row in edits and in
    ''' single-question reads and deletes, so EditSurveyMasterDetail cannot change either one.
    ''' AnsType is stored and returned as text, and nothing in this class interprets it.
    ''' </summary>
    Structure SurveyMasterDetailType
        Public SetNo As String
        Public QuesNo As Short
        Public QuesDesc As String
        Public AnsType As String
        Public Choice1 As String
        Public Choice2 As String
        Public Choice3 As String
        Public Choice4 As String
        Public Choice5 As String
        Public Choice6 As String
        Public Choice7 As String
        Public Choice8 As String
        Public Choice9 As String
        Public Choice10 As String
    End Structure

#End Region

#Region " Transac "
    ''' <summary>
    ''' One customer's answer to one question. CustNo, SurveyDate, SetNo and QuesNo select the row
    ''' in EditSurveyTransac, and the other fields are the only ones an edit rewrites. SurveyDate is
    ''' a String compared with = in every filter, so callers must pass it in the form that matches
    ''' the stored value. QuesNo, AnswerYesNo and the ten AnswerChoice values go into the SQL as
    ''' bare numbers, not through CSQ.
    ''' </summary>
    Structure SurveyTransacType
        Public CustNo As String
        Public SurveyDate As String
        Public SetNo As String
        Public QuesNo As Short
        Public AnswerDesc As String
        Public AnswerYesNo As Short
        Public AnswerChoice1 As Short
        Public AnswerChoice2 As Short
        Public AnswerChoice3 As Short
        Public AnswerChoice4 As Short
        Public AnswerChoice5 As Short
        Public AnswerChoice6 As Short
        Public AnswerChoice7 As Short
        Public AnswerChoice8 As Short
        Public AnswerChoice9 As Short
        Public AnswerChoice10 As Short
    End Structure

#End Region

#End Region

#Region " Method "

#Region " Master Header "
    ''' <summary>
    ''' Returns CV.Boolean applied to the scalar from a SetNo lookup. Any exception, from the query
    ''' or the conversion, gives False with no message, so a failed lookup looks the same as a
    ''' missing set.
    ''' </summary>
    Friend Function Exist_SurveyMaster(ByVal xSetNo As String) As Boolean
        Try
            fSQLStmt = " SELECT SetNo FROM SurveyMasterHeader WHERE SetNo = " & CSQ(xSetNo)
            Exist_SurveyMaster = CV.Boolean(Execute_Scalar_Integer(False))
        Catch ex As Exception
            Exist_SurveyMaster = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one header row. On success the statement text is passed to LANRERO.Save_Log with 1
    ''' in the second of its five trailing numeric arguments, the same position the detail insert
    ''' uses.
    ''' </summary>
    Public Function AddSurveyMasterHeader(ByVal record As SurveyMasterHeaderType) As Short
        Try
            fSQLStmt = "INSERT INTO SurveyMasterHeader(SetNo, SetDesc)"
            fSQLStmt &= " VALUES("
            fSQLStmt &= CSQ(record.SetNo)
            fSQLStmt &= ", " & CSQ(record.SetDesc)
            fSQLStmt &= ")"
            recordAffect = Execute_NonQuery(False)

            ' Logging needs at least one inserted row, so a zero-row result leaves no log entry.
            If (recordAffect > 0) Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", fSQLStmt, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to SurveyMasterHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Resetting here makes a failed insert return 0. Methods that skip this reset return
            ' whatever count recordAffect last held when their statement fails.
            recordAffect = 0
        End Try

        ' The narrowing to Short happens after End Try. If recordAffect is wider than Short and
        ' holds more than 32767, the OverflowException reaches the caller uncaught. A failed
        ' statement returns 0.
        Return CType(recordAffect, Short)
    End Function


    ''' <summary>
    ''' Rewrites SetDesc of the header whose SetNo matches, and SetNo itself cannot be renamed here.
    ''' A match logs with 1 in the third trailing argument. When nothing matches the count is 0 and
    ''' nothing is logged.
    ''' </summary>
    Public Function EditSurveyMasterHeader(ByVal record As SurveyMasterHeaderType) As Short
        Try
            fSQLStmt = "UPDATE SurveyMasterHeader SET"
            fSQLStmt &= " SetDesc = " & CSQ(record.SetDesc)

            fSQLStmt &= " WHERE SetNo = " & CSQ(record.SetNo)

            recordAffect = Execute_NonQuery(False)
            If (recordAffect > 0) Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", fSQLStmt, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to SurveyMasterHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Removes the header row and issues no statement against SurveyMasterDetail or SurveyTransac,
    ''' so a set's questions and answers need their own delete calls. Unlike the add and edit above,
    ''' this writes no log entry.
    ''' </summary>
    Public Function DeleteSurveyMasterHeader(ByVal iSetNo As String) As Short
        Try
            fSQLStmt = "DELETE FROM SurveyMasterHeader"
            fSQLStmt &= " WHERE SetNo = " & CSQ(iSetNo)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of SurveyMasterHeader!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Returns all headers sorted by SetNo. On any error a message box is shown and Nothing is
    ''' returned, so callers must test for Nothing before reading the result.
    ''' </summary>
    Public Function GetSurveyMasterHeader() As DataSet
        Try
            fSQLStmt = "SELECT SetNo, SetDesc"
            fSQLStmt &= " FROM SurveyMasterHeader"
            fSQLStmt &= " ORDER BY SetNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyMasterHeader")
            GetSurveyMasterHeader = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyMasterHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyMasterHeader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the same columns filtered to one SetNo. There is no ORDER BY because the filter fixes
    ''' the only sort key used above.
    ''' </summary>
    Public Function GetSurveyMasterHeader(ByVal iSetNo As String) As DataSet
        Try
            fSQLStmt = "SELECT SetNo, SetDesc"
            fSQLStmt &= " FROM SurveyMasterHeader"
            fSQLStmt &= " WHERE SetNo = " & CSQ(iSetNo)

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyMasterHeader")
            GetSurveyMasterHeader = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyMasterHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyMasterHeader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the text from Execute_Scalar_String for the matching SetDesc. If the query throws,
    ''' the function name is never assigned, so VB returns Nothing for this String.
    ''' </summary>
    Public Function GetSetDesc(ByVal iSetNo As String) As String
        Try
            fSQLStmt = "SELECT SetDesc"
            fSQLStmt &= " FROM SurveyMasterHeader"
            fSQLStmt &= " WHERE SetNo = " & CSQ(iSetNo)

            GetSetDesc = Execute_Scalar_String()

        Catch ex As Exception
            MessageBox.Show("Could not read SurveyMasterHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region " Master Detail "
    ''' <summary>
    ''' Inserts one question. QuesNo is appended as a bare number and every text field goes through
    ''' CSQ. The fourteen names in the column list must stay in the same order as the fourteen
    ''' appended values; for example, Choice10 is fourteenth in both.
    ''' </summary>
    Public Function AddSurveyMasterDetail(ByVal record As SurveyMasterDetailType) As Short
        Try
            fSQLStmt = "INSERT INTO SurveyMasterDetail(SetNo, QuesNo, QuesDesc, AnsType, Choice1, Choice2, Choice3, Choice4, Choice5, Choice6, Choice7, Choice8, Choice9, Choice10)"
            fSQLStmt &= " VALUES("
            fSQLStmt &= CSQ(record.SetNo)
            fSQLStmt &= ", " & record.QuesNo
            fSQLStmt &= ", " & CSQ(record.QuesDesc)
            fSQLStmt &= ", " & CSQ(record.AnsType)
            fSQLStmt &= ", " & CSQ(record.Choice1)
            fSQLStmt &= ", " & CSQ(record.Choice2)
            fSQLStmt &= ", " & CSQ(record.Choice3)
            fSQLStmt &= ", " & CSQ(record.Choice4)
            fSQLStmt &= ", " & CSQ(record.Choice5)
            fSQLStmt &= ", " & CSQ(record.Choice6)
            fSQLStmt &= ", " & CSQ(record.Choice7)
            fSQLStmt &= ", " & CSQ(record.Choice8)
            fSQLStmt &= ", " & CSQ(record.Choice9)
            fSQLStmt &= ", " & CSQ(record.Choice10)
            fSQLStmt &= ")"
            recordAffect = Execute_NonQuery(False)

            ' Logs with 1 in the same argument position as the header insert, and only when a row
            ' was added.
            If (recordAffect > 0) Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", fSQLStmt, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to SurveyMasterDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Rewrites every non-key column of one question, all ten choices included. A caller changing
    ''' only QuesDesc must still pass the current choice texts, or they are overwritten. This writes
    ''' no log entry, unlike the header edit.
    ''' </summary>
    Public Function EditSurveyMasterDetail(ByVal record As SurveyMasterDetailType) As Short
        Try
            fSQLStmt = "UPDATE SurveyMasterDetail SET"
            fSQLStmt &= " QuesDesc = " & CSQ(record.QuesDesc)
            fSQLStmt &= ", AnsType = " & CSQ(record.AnsType)
            fSQLStmt &= ", Choice1 = " & CSQ(record.Choice1)
            fSQLStmt &= ", Choice2 = " & CSQ(record.Choice2)
            fSQLStmt &= ", Choice3 = " & CSQ(record.Choice3)
            fSQLStmt &= ", Choice4 = " & CSQ(record.Choice4)
            fSQLStmt &= ", Choice5 = " & CSQ(record.Choice5)
            fSQLStmt &= ", Choice6 = " & CSQ(record.Choice6)
            fSQLStmt &= ", Choice7 = " & CSQ(record.Choice7)
            fSQLStmt &= ", Choice8 = " & CSQ(record.Choice8)
            fSQLStmt &= ", Choice9 = " & CSQ(record.Choice9)
            fSQLStmt &= ", Choice10 = " & CSQ(record.Choice10)

            fSQLStmt &= " WHERE SetNo = " & CSQ(record.SetNo)
            fSQLStmt &= " AND QuesNo = " & record.QuesNo

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to SurveyMasterDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Deletes every question of a set in one statement. A log entry needs at least one removed row
    ''' and has 1 in the fourth trailing argument. Answers for the set in SurveyTransac are not
    ''' touched.
    ''' </summary>
    Public Function DeleteSurveyMasterDetail(ByVal iSetNo As String) As Short
        Try
            fSQLStmt = "DELETE FROM SurveyMasterDetail"
            fSQLStmt &= " WHERE SetNo = " & CSQ(iSetNo)

            recordAffect = Execute_NonQuery(False)

            If (recordAffect >= 1) Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", fSQLStmt, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of SurveyMasterDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Removes one question by SetNo and QuesNo. This overload writes no log entry, unlike the
    ''' one-argument form.
    ''' </summary>
    Public Function DeleteSurveyMasterDetail(ByVal iSetNo As String, ByVal iQuesNo As Short) As Short
        Try
            fSQLStmt = "DELETE FROM SurveyMasterDetail"
            fSQLStmt &= " WHERE SetNo = " & CSQ(iSetNo)
            fSQLStmt &= " AND QuesNo = " & iQuesNo
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of SurveyMasterDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Returns every question of every set, ordered by SetNo and then QuesNo, so each set's
    ''' questions come out together and in question order.
    ''' </summary>
    Public Function GetSurveyMasterDetail() As DataSet
        Try
            fSQLStmt = "SELECT SetNo, QuesNo, QuesDesc, AnsType, Choice1, Choice2, Choice3, Choice4, Choice5, Choice6, Choice7, Choice8, Choice9, Choice10"
            fSQLStmt &= " FROM SurveyMasterDetail"
            fSQLStmt &= " ORDER BY SetNo, QuesNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyMasterDetail")
            GetSurveyMasterDetail = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyMasterDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyMasterDetail = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one set's questions in QuesNo order. SetNo needs no sort key because the filter
    ''' fixes it.
    ''' </summary>
    Public Function GetSurveyMasterDetail(ByVal iSetNo As String) As DataSet
        Try
            fSQLStmt = "SELECT SetNo, QuesNo, QuesDesc, AnsType, Choice1, Choice2, Choice3, Choice4, Choice5, Choice6, Choice7, Choice8, Choice9, Choice10"
            fSQLStmt &= " FROM SurveyMasterDetail"
            fSQLStmt &= " WHERE SetNo = " & CSQ(iSetNo)
            fSQLStmt &= " ORDER BY QuesNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyMasterDetail")
            GetSurveyMasterDetail = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyMasterDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyMasterDetail = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the question at SetNo and QuesNo. Nothing comes only from the Catch branch, so a
    ''' question that does not exist gives the DataSet filled from a query that matched no rows.
    ''' </summary>
    Public Function GetSurveyMasterDetail(ByVal iSetNo As String, ByVal iQuesNo As Short) As DataSet
        Try
            fSQLStmt = "SELECT SetNo, QuesNo, QuesDesc, AnsType, Choice1, Choice2, Choice3, Choice4, Choice5, Choice6, Choice7, Choice8, Choice9, Choice10"
            fSQLStmt &= " FROM SurveyMasterDetail"
            fSQLStmt &= " WHERE SetNo = " & CSQ(iSetNo)
            fSQLStmt &= " AND QuesNo = " & iQuesNo

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyMasterDetail")
            GetSurveyMasterDetail = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyMasterDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyMasterDetail = Nothing
        End Try
    End Function

#End Region

#Region " Transac "

    ''' <summary>
    ''' Answer writes are never logged. If the insert fails, the return value is whatever
    ''' recordAffect last held.
    ''' </summary>
    Public Function AddSurveyTransac(ByVal record As SurveyTransacType) As Short
        Try
            ' Builds sixteen columns and sixteen values in the same order. CustNo, SurveyDate,
            ' SetNo and AnswerDesc pass through CSQ. The twelve Short fields are appended as
            ' digits, so a value of -1 appears as -1 in the SQL.
            fSQLStmt = "INSERT INTO SurveyTransac(CustNo, SurveyDate, SetNo, QuesNo, AnswerDesc, AnswerYesNo, AnswerChoice1, AnswerChoice2, AnswerChoice3, AnswerChoice4, AnswerChoice5, AnswerChoice6, AnswerChoice7, AnswerChoice8, AnswerChoice9, AnswerChoice10)"
            fSQLStmt &= " VALUES("
            fSQLStmt &= CSQ(record.CustNo)
            fSQLStmt &= ", " & CSQ(record.SurveyDate)
            fSQLStmt &= ", " & CSQ(record.SetNo)
            fSQLStmt &= ", " & record.QuesNo
            fSQLStmt &= ", " & CSQ(record.AnswerDesc)
            fSQLStmt &= ", " & record.AnswerYesNo
            fSQLStmt &= ", " & record.AnswerChoice1
            fSQLStmt &= ", " & record.AnswerChoice2
            fSQLStmt &= ", " & record.AnswerChoice3
            fSQLStmt &= ", " & record.AnswerChoice4
            fSQLStmt &= ", " & record.AnswerChoice5
            fSQLStmt &= ", " & record.AnswerChoice6
            fSQLStmt &= ", " & record.AnswerChoice7
            fSQLStmt &= ", " & record.AnswerChoice8
            fSQLStmt &= ", " & record.AnswerChoice9
            fSQLStmt &= ", " & record.AnswerChoice10
            fSQLStmt &= ")"
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to SurveyTransac!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Replaces the answer text, the AnswerYesNo value and all ten choice values of one answer row.
    ''' The four key fields only locate the row and are never changed here;
    ''' EditSurveyTran_CustomerNo handles renaming a customer. This writes no log entry.
    ''' </summary>
    Public Function EditSurveyTransac(ByVal record As SurveyTransacType) As Short
        Try
            fSQLStmt = "UPDATE SurveyTransac SET"
            fSQLStmt &= " AnswerDesc = " & CSQ(record.AnswerDesc)
            fSQLStmt &= ", AnswerYesNo = " & record.AnswerYesNo
            fSQLStmt &= ", AnswerChoice1 = " & record.AnswerChoice1
            fSQLStmt &= ", AnswerChoice2 = " & record.AnswerChoice2
            fSQLStmt &= ", AnswerChoice3 = " & record.AnswerChoice3
            fSQLStmt &= ", AnswerChoice4 = " & record.AnswerChoice4
            fSQLStmt &= ", AnswerChoice5 = " & record.AnswerChoice5
            fSQLStmt &= ", AnswerChoice6 = " & record.AnswerChoice6
            fSQLStmt &= ", AnswerChoice7 = " & record.AnswerChoice7
            fSQLStmt &= ", AnswerChoice8 = " & record.AnswerChoice8
            fSQLStmt &= ", AnswerChoice9 = " & record.AnswerChoice9
            fSQLStmt &= ", AnswerChoice10 = " & record.AnswerChoice10

            ' All four key parts must match. If any part differs from the stored row, the update
            ' affects 0 rows and no error is shown, because nothing checks the count.
            fSQLStmt &= " WHERE CustNo = " & CSQ(record.CustNo)
            fSQLStmt &= " AND SurveyDate = " & CSQ(record.SurveyDate)
            fSQLStmt &= " AND SetNo = " & CSQ(record.SetNo)
            fSQLStmt &= " AND QuesNo = " & record.QuesNo

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to SurveyTransac!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Removes all of a customer's answers across every date and set. The overloads that follow
    ''' narrow the match step by step, each adding one more key column to the WHERE clause, and none
    ''' of them writes a log entry.
    ''' </summary>
    Public Function DeleteSurveyTransac(ByVal iCustNo As String) As Short
        Try
            fSQLStmt = "DELETE FROM SurveyTransac"
            fSQLStmt &= " WHERE CustNo = " & CSQ(iCustNo)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of SurveyTransac!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Removes one customer's answers for a single SurveyDate value, across all sets.
    ''' </summary>
    Public Function DeleteSurveyTransac(ByVal iCustNo As String, ByVal iSurveyDate As String) As Short
        Try
            fSQLStmt = "DELETE FROM SurveyTransac"
            fSQLStmt &= " WHERE CustNo = " & CSQ(iCustNo)
            fSQLStmt &= " AND SurveyDate = " & CSQ(iSurveyDate)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of SurveyTransac!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Adding SetNo limits the delete to that set's answers on that date.
    ''' </summary>
    Public Function DeleteSurveyTransac(ByVal iCustNo As String, ByVal iSurveyDate As String, ByVal iSetNo As String) As Short
        Try
            fSQLStmt = "DELETE FROM SurveyTransac"
            fSQLStmt &= " WHERE CustNo = " & CSQ(iCustNo)
            fSQLStmt &= " AND SurveyDate = " & CSQ(iSurveyDate)
            fSQLStmt &= " AND SetNo = " & CSQ(iSetNo)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of SurveyTransac!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Matches on all four key fields, so it removes the same rows EditSurveyTransac would update
    ''' for these values.
    ''' </summary>
    Public Function DeleteSurveyTransac(ByVal iCustNo As String, ByVal iSurveyDate As String, ByVal iSetNo As String, ByVal iQuesNo As Short) As Short
        Try
            fSQLStmt = "DELETE FROM SurveyTransac"
            fSQLStmt &= " WHERE CustNo = " & CSQ(iCustNo)
            fSQLStmt &= " AND SurveyDate = " & CSQ(iSurveyDate)
            fSQLStmt &= " AND SetNo = " & CSQ(iSetNo)
            fSQLStmt &= " AND QuesNo = " & iQuesNo

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of SurveyTransac!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Returns all answers ordered by the four key columns, so rows are grouped by customer, then
    ''' by date, set and question.
    ''' </summary>
    Public Function GetSurveyTransac() As DataSet
        Try
            fSQLStmt = "SELECT CustNo, SurveyDate, SetNo, QuesNo, AnswerDesc, AnswerYesNo, AnswerChoice1, AnswerChoice2, AnswerChoice3, AnswerChoice4, AnswerChoice5, AnswerChoice6, AnswerChoice7, AnswerChoice8, AnswerChoice9, AnswerChoice10"
            fSQLStmt &= " FROM SurveyTransac"
            fSQLStmt &= " ORDER BY CustNo, SurveyDate, SetNo, QuesNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyTransac")
            GetSurveyTransac = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyTransac data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyTransac = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sorts by the key columns left after CustNo is fixed. Each narrower overload below follows
    ''' the same pattern, down to the four-key form, which has no ORDER BY.
    ''' </summary>
    Public Function GetSurveyTransac(ByVal iCustNo As String) As DataSet
        Try
            fSQLStmt = "SELECT CustNo, SurveyDate, SetNo, QuesNo, AnswerDesc, AnswerYesNo, AnswerChoice1, AnswerChoice2, AnswerChoice3, AnswerChoice4, AnswerChoice5, AnswerChoice6, AnswerChoice7, AnswerChoice8, AnswerChoice9, AnswerChoice10"
            fSQLStmt &= " FROM SurveyTransac"
            fSQLStmt &= " WHERE CustNo = " & CSQ(iCustNo)
            fSQLStmt &= " ORDER BY SurveyDate, SetNo, QuesNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyTransac")
            GetSurveyTransac = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyTransac data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyTransac = Nothing
        End Try
    End Function

    ''' <summary>
    ''' CustNo and SurveyDate are fixed, so rows are sorted by SetNo and then QuesNo.
    ''' </summary>
    Public Function GetSurveyTransac(ByVal iCustNo As String, ByVal iSurveyDate As String) As DataSet
        Try
            fSQLStmt = "SELECT CustNo, SurveyDate, SetNo, QuesNo, AnswerDesc, AnswerYesNo, AnswerChoice1, AnswerChoice2, AnswerChoice3, AnswerChoice4, AnswerChoice5, AnswerChoice6, AnswerChoice7, AnswerChoice8, AnswerChoice9, AnswerChoice10"
            fSQLStmt &= " FROM SurveyTransac"
            fSQLStmt &= " WHERE CustNo = " & CSQ(iCustNo)
            fSQLStmt &= " AND SurveyDate = " & CSQ(iSurveyDate)
            fSQLStmt &= " ORDER BY SetNo, QuesNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyTransac")
            GetSurveyTransac = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyTransac data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyTransac = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Three key parts are fixed, so QuesNo is the only sort key left.
    ''' </summary>
    Public Function GetSurveyTransac(ByVal iCustNo As String, ByVal iSurveyDate As String, ByVal iSetNo As String) As DataSet
        Try
            fSQLStmt = "SELECT CustNo, SurveyDate, SetNo, QuesNo, AnswerDesc, AnswerYesNo, AnswerChoice1, AnswerChoice2, AnswerChoice3, AnswerChoice4, AnswerChoice5, AnswerChoice6, AnswerChoice7, AnswerChoice8, AnswerChoice9, AnswerChoice10"
            fSQLStmt &= " FROM SurveyTransac"
            fSQLStmt &= " WHERE CustNo = " & CSQ(iCustNo)
            fSQLStmt &= " AND SurveyDate = " & CSQ(iSurveyDate)
            fSQLStmt &= " AND SetNo = " & CSQ(iSetNo)
            fSQLStmt &= " ORDER BY QuesNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyTransac")
            GetSurveyTransac = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyTransac data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyTransac = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows that match all four key values, with no sort.
    ''' </summary>
    Public Function GetSurveyTransac(ByVal iCustNo As String, ByVal iSurveyDate As String, ByVal iSetNo As String, ByVal iQuesNo As Short) As DataSet
        Try
            fSQLStmt = "SELECT CustNo, SurveyDate, SetNo, QuesNo, AnswerDesc, AnswerYesNo, AnswerChoice1, AnswerChoice2, AnswerChoice3, AnswerChoice4, AnswerChoice5, AnswerChoice6, AnswerChoice7, AnswerChoice8, AnswerChoice9, AnswerChoice10"
            fSQLStmt &= " FROM SurveyTransac"
            fSQLStmt &= " WHERE CustNo = " & CSQ(iCustNo)
            fSQLStmt &= " AND SurveyDate = " & CSQ(iSurveyDate)
            fSQLStmt &= " AND SetNo = " & CSQ(iSetNo)
            fSQLStmt &= " AND QuesNo = " & iQuesNo

            Dim ds As New DataSet
            Fill_DataSet(ds, "SurveyTransac")
            GetSurveyTransac = ds
        Catch ex As Exception
            MessageBox.Show("Could not read SurveyTransac data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSurveyTransac = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Moves every answer row from OldCustNo to NewCustNo in one statement. Errors are caught with
    ''' no message and return 0, so a caller cannot tell a failure from a customer who has no
    ''' answers.
    ''' </summary>
    Public Function EditSurveyTran_CustomerNo(ByVal OldCustNo As String, ByVal NewCustNo As String) As Short
        Try
            fSQLStmt = "UPDATE SurveyTransac SET "
            fSQLStmt &= " CustNo  = " & CSQ(NewCustNo)

            fSQLStmt &= " WHERE CustNo = " & CSQ(OldCustNo)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
        End Try

        Return CType(recordAffect, Short)
    End Function

    ''' <summary>
    ''' Changes SalesNo from OldCode to NewCode on every matching answer row, and errors are handled
    ''' the same silent way, returning 0. SalesNo is not in SurveyTransacType or in any SELECT in
    ''' this class, so this class's reads do not show the change.
    ''' </summary>
    Public Function EditSurveyTran_SalesCode(ByVal OldCode As String, ByVal NewCode As String) As Short
        Try
            fSQLStmt = "UPDATE SurveyTransac SET"
            fSQLStmt &= " SalesNo = " & CSQ(NewCode)

            fSQLStmt &= " WHERE SalesNo = " & CSQ(OldCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
        End Try

        Return CType(recordAffect, Short)
    End Function

#End Region

#End Region

End Class
