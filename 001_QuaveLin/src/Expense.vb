''' <summary>
''' Reads and writes expense code definitions (ExpenseMaster) and per-sale expense lines
''' (ExpenseTransac) by building SQL text, storing it in Sql, and then calling inherited helpers
''' that are given no query text. Two method groups overlap: Add/Edit/Delete/Get return row counts
''' or DataSets and report failures in a message box, while Get_/Save_/Delete_ for ExpenseMaster
''' return Boolean, fill a structure by reference and log successful writes through Save_Log. A
''' typical edit reads with Get_ExpenseMaster, changes the structure, then passes it to
''' Save_ExpenseMaster, whose IsRecord flag picks UPDATE or INSERT. Because Sql is shared instance
''' state, each method sets it right before its own execute call.
''' </summary>
Public Class Expense
    Inherits Database
    ''' <summary>
    ''' Private wrapper over the inherited sSqlCmdText field; Execute_NonQuery, Fill_DataSet,
    ''' Execute_Reader and Execute_Scalar_Integer take no SQL argument, so whatever was last
    ''' assigned here is the statement they run.
    ''' </summary>
    Private Property Sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
#Region "Structure"
    ''' <summary>
    ''' One ExpenseMaster row, keyed by ExpenseType plus ExpenseCode; IsRecord is set by
    ''' Get_ExpenseMaster and tells Save_ExpenseMaster whether the row already exists.
    ''' </summary>
    Structure ExpenseMasterType
        Dim IsRecord As Boolean
        Dim ExpenseType As String
        Dim ExpenseCode As String
        Dim ExpenseDesc As String
        Dim ExpClassCode As String
    End Structure
    ''' <summary>
    ''' One ExpenseTransac row, keyed by SalesNo, ExpenseDate and Seq together; ExpenseDate is kept
    ''' as a string and written quoted, and Seq is written as an unquoted number.
    ''' </summary>
    Structure ExpenseTransacType
        Dim IsRecord As Boolean
        Dim SalesNo As String
        Dim ExpenseDate As String
        Dim Seq As Int16
        Dim ExpenseType As String
        Dim ExpenseCode As String
        Dim ExpenseDesc As String
        Dim Recipient As String
        Dim ExpenseAmt As Double
    End Structure
#End Region

#Region "Access ExpenseMaster"
    ''' <summary>
    ''' Returns the affected-row count from Execute_NonQuery, normally 1, or 0 after an exception
    ''' has been shown to the user.
    ''' </summary>
    Function AddExpenseMaster(ByVal record As ExpenseMasterType) As Int16

        Try
            Sql = "INSERT INTO ExpenseMaster(ExpenseType, ExpenseCode, ExpenseDesc) VALUES(" & CSQ(record.ExpenseType) & ", " & CSQ(record.ExpenseCode) & ", " & CSQ(record.ExpenseDesc) & ")"
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to ExpenseMaster!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect

    End Function

    ''' <summary>
    ''' Only ExpenseDesc changes; the type and code act as the key, so renaming a code means
    ''' deleting and re-adding the row.
    ''' </summary>
    Function EditExpenseMaster(ByVal record As ExpenseMasterType) As Int16

        Try
            Sql = "UPDATE ExpenseMaster SET ExpenseDesc = " & CSQ(record.ExpenseDesc) & " WHERE ExpenseType = " & CSQ(record.ExpenseType) & " AND ExpenseCode = " & CSQ(record.ExpenseCode)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to ExpenseMaster!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect

    End Function

    ''' <summary>
    ''' Removes the single row matching both key parts and returns the affected-row count.
    ''' </summary>
    Function DeleteExpenseMaster(ByVal iExpenseType As String, ByVal iExpenseCode As String) As Int16

        Try
            Sql = "DELETE FROM ExpenseMaster WHERE ExpenseType = " & CSQ(iExpenseType) & " AND ExpenseCode = " & CSQ(iExpenseCode)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of ExpenseMaster!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect

    End Function

    ''' <summary>
    ''' All three GetExpenseMaster overloads return a new DataSet with its rows in a table named
    ''' "ExpenseMaster", or Nothing after showing an error, so callers must check for Nothing before
    ''' using Tables.
    ''' </summary>
    Function GetExpenseMaster() As DataSet

        Dim ds As DataSet

        Try
            Sql = "SELECT ExpenseType, ExpenseCode, ExpenseDesc FROM ExpenseMaster ORDER By ExpenseType, ExpenseCode"
            ds = New DataSet()
            Fill_DataSet(ds, "ExpenseMaster")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ExpenseMaster data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Lists every code under one expense type, sorted by code.
    ''' </summary>
    Function GetExpenseMaster(ByVal iExpenseType As String) As DataSet

        Dim ds As DataSet

        Try
            Sql = "SELECT ExpenseType, ExpenseCode, ExpenseDesc FROM ExpenseMaster WHERE ExpenseType = " & CSQ(iExpenseType) & " ORDER BY ExpenseCode"
            ds = New DataSet()
            Fill_DataSet(ds, "ExpenseMaster")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ExpenseMaster data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns at most one row because both key parts are matched; an empty table means the code
    ''' does not exist.
    ''' </summary>
    Function GetExpenseMaster(ByVal iExpenseType As String, ByVal iExpenseCode As String) As DataSet

        Dim ds As DataSet

        Try
            Sql = "SELECT ExpenseType, ExpenseCode, ExpenseDesc FROM ExpenseMaster WHERE ExpenseType = " & CSQ(iExpenseType) & " AND ExpenseCode = " & CSQ(iExpenseCode)
            ds = New DataSet()
            Fill_DataSet(ds, "ExpenseMaster")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ExpenseMaster data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Proposes the next code for an expense type as the largest existing numeric code plus one,
    ''' returned as text.
    ''' </summary>
    Function AutoRunExpenseCode(ByVal iExpenseType As String) As String
        Dim iNumber As Object
        Dim iStr As String
        Dim iInt As Integer

        Sql = "SELECT Max(CONVERT(integer, ExpenseCode)) As LastCode FROM ExpenseMaster"
        ' The cast syntax differs by database: MySQL accepts CAST AS UNSIGNED, the other branch
        ' uses CONVERT(integer, ...). Converting to a number matters because a text MAX of "7" and
        ' "12" would give "7".
        If DB_DRIVER = "MySQL ODBC" Then
            Sql = "SELECT Max(CAST(ExpenseCode AS UNSIGNED)) As LastCode FROM ExpenseMaster"
        Else
            Sql = "SELECT Max(CONVERT(integer, ExpenseCode)) As LastCode FROM ExpenseMaster"
        End If
        ' The WHERE clause is appended after the driver choice so both SELECT forms are filtered
        ' by the same type.
        Sql &= " WHERE ExpenseType = " & CSQ(iExpenseType)
        iNumber = Execute_Scalar_Integer(True)
        ' MAX over no rows returns NULL, so the first code for a new expense type is "1".
        If IsDBNull(iNumber) Then
            iStr = "1"
        Else
            ' Example: existing codes "7" and "12" give a maximum of 12, so the method returns
            ' "13".
            iInt = CInt(iNumber) + 1
            iStr = iInt.ToString
        End If

        Return iStr
    End Function
#End Region

#Region "Access ExpenseTransac"
    ''' <summary>
    ''' Returns the affected-row count from Execute_NonQuery.
    ''' </summary>
    Function AddExpenseTransac(ByVal record As ExpenseTransacType) As Int16

        Try
            Sql = "INSERT INTO ExpenseTransac(SalesNo, ExpenseDate, Seq, ExpenseType, ExpenseCode, ExpenseDesc, Recipient, ExpenseAmt) "
            ' The amount is formatted with the invariant culture so the decimal separator is
            ' always a period; 1234.5 becomes "1234.5" and not "1234,5", which would add an extra
            ' value to the VALUES list.
            Sql &= "VALUES(" & CSQ(record.SalesNo) & ", " & CSQ(record.ExpenseDate) & ", " & record.Seq.ToString & ", " & CSQ(record.ExpenseType) & ", " & CSQ(record.ExpenseCode) & ", " & CSQ(record.ExpenseDesc) & ", " & CSQ(record.Recipient) & ", " & record.ExpenseAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to ExpenseTransac!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect

    End Function

    ''' <summary>
    ''' Every non-key column is overwritten from the record, so a caller must fill all of them, not
    ''' only the ones it changed.
    ''' </summary>
    Function EditExpenseTransac(ByVal record As ExpenseTransacType) As Int16

        Try
            Sql = "UPDATE ExpenseTransac "
            Sql &= "SET "
            Sql &= "ExpenseType = " & CSQ(record.ExpenseType) & ", "
            Sql &= "ExpenseCode = " & CSQ(record.ExpenseCode) & ", "
            Sql &= "ExpenseDesc = " & CSQ(record.ExpenseDesc) & ", "
            Sql &= "Recipient = " & CSQ(record.Recipient) & ", "
            Sql &= "ExpenseAmt = " & record.ExpenseAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            ' The three key columns identify the row; SalesNo, ExpenseDate and Seq themselves are
            ' never changed by this statement.
            Sql &= "WHERE SalesNo = " & CSQ(record.SalesNo) & " AND ExpenseDate = " & CSQ(record.ExpenseDate) & " AND Seq = " & record.Seq.ToString

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to ExpenseTransac!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect

    End Function

    ''' <summary>
    ''' Seq arrives as a string here, unlike the Int16 in the structure.
    ''' </summary>
    Function DeleteExpenseTransac(ByVal iSalesNo As String, ByVal iExpenseDate As String, ByVal iSeq As String) As Int16

        Try
            ' Val turns the Seq text into a number before it is placed unquoted in SQL: "3" gives
            ' 3, "12x" gives 12 and "abc" gives 0.
            Sql = "DELETE FROM ExpenseTransac WHERE SalesNo = " & CSQ(iSalesNo) & " AND ExpenseDate = " & CSQ(iExpenseDate) & " AND Seq = " & Val(iSeq).ToString
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of ExpenseTransac!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect

    End Function

    ''' <summary>
    ''' Each GetExpenseTransac overload fixes one more key part and sorts by the key parts that
    ''' remain. All of them return a DataSet table named "ExpenseTransac", or Nothing after an error
    ''' message.
    ''' </summary>
    Function GetExpenseTransac() As DataSet

        Dim ds As DataSet

        Try
            Sql = "SELECT SalesNo, ExpenseDate, Seq, ExpenseType, ExpenseCode, ExpenseDesc, Recipient, ExpenseAmt FROM ExpenseTransac ORDER By SalesNo, ExpenseDate, Seq"
            ds = New DataSet()
            Fill_DataSet(ds, "ExpenseTransac")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ExpenseTransac data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' All expense lines of one sale, ordered by date and then sequence.
    ''' </summary>
    Function GetExpenseTransac(ByVal iSalesNo As String) As DataSet

        Dim ds As DataSet

        Try
            Sql = "SELECT SalesNo, ExpenseDate, Seq, ExpenseType, ExpenseCode, ExpenseDesc, Recipient, ExpenseAmt FROM ExpenseTransac WHERE SalesNo = " & CSQ(iSalesNo) & " ORDER By ExpenseDate, Seq"
            ds = New DataSet()
            Fill_DataSet(ds, "ExpenseTransac")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ExpenseTransac data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Lines for one sale on one date, ordered by sequence.
    ''' </summary>
    Function GetExpenseTransac(ByVal iSalesNo As String, ByVal iExpenseDate As String) As DataSet

        Dim ds As DataSet

        Try
            Sql = "SELECT SalesNo, ExpenseDate, Seq, ExpenseType, ExpenseCode, ExpenseDesc, Recipient, ExpenseAmt FROM ExpenseTransac WHERE SalesNo = " & CSQ(iSalesNo) & " AND ExpenseDate = " & CSQ(iExpenseDate) & " ORDER By Seq"
            ds = New DataSet()
            Fill_DataSet(ds, "ExpenseTransac")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ExpenseTransac data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Matches the full key, so at most one row; Seq goes through Val in the same way as in
    ''' DeleteExpenseTransac.
    ''' </summary>
    Function GetExpenseTransac(ByVal iSalesNo As String, ByVal iExpenseDate As String, ByVal iSeq As String) As DataSet

        Dim ds As DataSet

        Try
            Sql = "SELECT SalesNo, ExpenseDate, Seq, ExpenseType, ExpenseCode, ExpenseDesc, Recipient, ExpenseAmt FROM ExpenseTransac WHERE SalesNo = " & CSQ(iSalesNo) & " AND ExpenseDate = " & CSQ(iExpenseDate) & " AND Seq = " & Val(iSeq).ToString
            ds = New DataSet()
            Fill_DataSet(ds, "ExpenseTransac")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ExpenseTransac data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function


#End Region

#Region "ExpenseMaster"
    ''' <summary>
    ''' Fills rExpenseMaster by reference and returns True whenever the query ran, whether or not a
    ''' row was found; the caller checks IsRecord to tell them apart, and False means an exception
    ''' was shown.
    ''' </summary>
    Friend Function Get_ExpenseMaster(ByRef rExpenseMaster As ExpenseMasterType, ByVal xExpenseType As String, ByVal xExpenseCode As String) As Boolean
        Try
            Sql = " SELECT ExpenseType, ExpenseCode, ExpenseDesc FROM ExpenseMaster " & _
                  " WHERE ExpenseType = " & CSQ(xExpenseType) & _
                  " AND ExpenseCode = " & CSQ(xExpenseCode)
            Execute_Reader()

            ' The reader is read through Odbc_Dr in the ODBC case, which is matched without regard
            ' to letter case.
            Select Case Use_Connection_Type.ToUpper

                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rExpenseMaster.IsRecord = True
                        rExpenseMaster.ExpenseType = CV.String(Odbc_Dr("ExpenseType"))
                        rExpenseMaster.ExpenseCode = CV.String(Odbc_Dr("ExpenseCode"))
                        rExpenseMaster.ExpenseDesc = CV.String(Odbc_Dr("ExpenseDesc"))
                    Else
                        ' When no row exists, the requested keys are copied back with an empty
                        ' description, so the structure is ready for Save_ExpenseMaster to INSERT
                        ' as a new code.
                        rExpenseMaster.IsRecord = False
                        rExpenseMaster.ExpenseType = xExpenseType
                        rExpenseMaster.ExpenseCode = xExpenseCode
                        rExpenseMaster.ExpenseDesc = ""
                    End If
                    Odbc_Dr.Close()

            End Select

            ' Returned after the reader has been closed in the ODBC branch, even when no row was
            ' found.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_ExpenseMaster", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chooses UPDATE when IsRecord is True and INSERT otherwise, and returns True only if at least
    ''' one row was affected.
    ''' </summary>
    Friend Function Save_ExpenseMaster(ByVal rExpenseMaster As ExpenseMasterType) As Boolean
        Try
            ' IsRecord normally comes from a prior Get_ExpenseMaster call; setting it by hand to
            ' the wrong value makes the UPDATE match nothing or the INSERT repeat an existing key.
            If rExpenseMaster.IsRecord Then
                Sql = " UPDATE ExpenseMaster SET ExpenseDesc = " & CSQ(rExpenseMaster.ExpenseDesc) & _
                      " WHERE ExpenseType = " & CSQ(rExpenseMaster.ExpenseType) & _
                      " AND ExpenseCode = " & CSQ(rExpenseMaster.ExpenseCode)
            Else
                Sql = " INSERT INTO ExpenseMaster(ExpenseType,ExpenseCode,ExpenseDesc)" & _
                      " VALUES( " & CSQ(rExpenseMaster.ExpenseType) & "," & _
                      CSQ(rExpenseMaster.ExpenseCode) & "," & _
                      CSQ(rExpenseMaster.ExpenseDesc) & ")"
            End If
            recordAffect = Execute_NonQuery(False)
            ' Save_Log runs only after a successful write, and the executed SQL text is passed to
            ' it.
            If recordAffect >= 1 Then
                Save_ExpenseMaster = True
                If rExpenseMaster.IsRecord Then
                    ' The position of the 1 among Save_Log's numeric arguments differs by
                    ' operation: fifth for an insert, sixth for an update and seventh for a delete
                    ' in Delete_ExpenseMaster.
                    Save_Log(CurrentTask, "", Sql, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", Sql, 0, 1, 0, 0, 0)
                End If
            Else
                Save_ExpenseMaster = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_ExpenseMaster", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only if a row was deleted, and logs only in that case.
    ''' </summary>
    Friend Function Delete_ExpenseMaster(ByVal iExpenseType As String, ByVal iExpenseCode As String) As Boolean
        Try
            Sql = "DELETE FROM ExpenseMaster WHERE ExpenseType = " & CSQ(iExpenseType) & " AND ExpenseCode = " & CSQ(iExpenseCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect >= 1 Then
                Delete_ExpenseMaster = True
                Save_Log(CurrentTask, "", Sql, 0, 0, 0, 1, 0)
            Else
                Delete_ExpenseMaster = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_ExpenseMaster", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        ' The result is recomputed from recordAffect, which the Catch block sets to 0, so an
        ' exception yields False.
        Return recordAffect > 0
    End Function
#End Region

End Class
