' Reads and writes rows of the BroadCast table, where each row holds one message for one
' salesperson, keyed by SalesNo, BroadDate and Seq, with an IsRead flag. Every method builds its
' SQL into cmdText and then calls an inherited Execute_ or Fill_DataSet routine, which takes no
' SQL argument, so the text must be assigned before that call. A caller gets a record with
' Get_BroadCast and passes it to Save_BroadCast, whose IsRecord flag picks between UPDATE and
' INSERT. Select_Sales joins messages to salespeople and narrows the result with the two
' Filter_Security methods, which append WHERE or AND clauses based on Login_Account.
Option Explicit On
Public Class BroadCast
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText, so each assignment here sets the statement that the next
    ''' Execute_NonQuery, Execute_Reader, Execute_Scalar_Integer or Fill_DataSet call in this class
    ''' runs.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Private _ERR As String
    ''' <summary>
    ''' One message row; IsRecord is not a column but records whether Get_BroadCast found the row.
    ''' </summary>
    Public Structure BroadCastRec
        Friend SalesNo As String
        Friend BroadDate As String
        Friend Seq As Double
        Friend MessageBroad As String
        Friend IsRead As String
        Friend IsRecord As Boolean
    End Structure
    Friend ReadOnly Property ERR() As String
        Get
            ERR = _ERR
        End Get
    End Property
    Friend Function Save_BroadCast(ByVal rBroadCast As BroadCastRec) As Boolean
        Try
            ' IsRecord True updates only MessageBroad and IsRead, matching on all three key
            ' columns; False inserts a new row, so a record marked False whose key already exists
            ' goes down the INSERT branch anyway.
            If rBroadCast.IsRecord = True Then
                cmdText = " UPDATE BroadCast SET MessageBroad = " + CSQ(rBroadCast.MessageBroad) + ",IsRead = " + CSQ(rBroadCast.IsRead) + " WHERE SalesNo = " + CSQ(rBroadCast.SalesNo) + " AND BroadDate = " + CSQ(rBroadCast.BroadDate) + " AND Seq = " + CStr(rBroadCast.Seq)
            Else
                cmdText = " INSERT INTO BroadCast(SalesNo,BroadDate,Seq,MessageBroad,IsRead) VALUES( " + CSQ(rBroadCast.SalesNo) + "," + CSQ(rBroadCast.BroadDate) + "," + CStr(rBroadCast.Seq) + "," + CSQ(rBroadCast.MessageBroad) + "," + CSQ(rBroadCast.IsRead) + ")"
            End If
            ' Success means at least one row changed; zero rows, such as an UPDATE whose key
            ' matches nothing, returns False and writes no log entry.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_BroadCast = True
                If rBroadCast.IsRecord = True Then
                    ' The log call's numeric arguments differ only in which position holds the 1,
                    ' which the trailing comments tie to UPDATE here, INSERT below and DELETE in
                    ' the delete methods.
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0) 'UPDATE
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0) 'INSERT
                End If
            Else
                Save_BroadCast = False
            End If
        Catch ex As Exception
            Save_BroadCast = False
            MessageBox.Show(ex.Message, "Save_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Delete_BroadCast(ByVal iSalesNo As String, ByVal iBroadDate As String, ByVal iSeq As Integer) As Boolean
        Try
            ' Removes a single row by its full key; the Seq parameter is an Integer here while the
            ' record field is a Double.
            cmdText = "DELETE FROM BroadCast WHERE SalesNo = " + CSQ(iSalesNo) + " AND BroadDate = " + CSQ(iBroadDate) + " AND Seq = " + CStr(iSeq)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_BroadCast = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0) 'DELETE
            Else
                Delete_BroadCast = False
            End If
        Catch ex As Exception
            Delete_BroadCast = False
            MessageBox.Show(ex.Message, "Delete_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The three overloads remove one message text for a single date, for every date, or for an
    ''' inclusive date range; each may remove many rows at once, one per salesperson.
    ''' </summary>
    Friend Function Delete_BroadCast_ByMessage(ByVal iMessageBroad As String, ByVal iBroadDate As String) As Boolean
        Try
            cmdText = "DELETE FROM BroadCast WHERE MessageBroad = " + CSQ(iMessageBroad) + " AND BroadDate = " + CSQ(iBroadDate)

            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                Delete_BroadCast_ByMessage = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0) 'DELETE
            Else
                Delete_BroadCast_ByMessage = False
            End If
        Catch ex As Exception
            Delete_BroadCast_ByMessage = False
            MessageBox.Show(ex.Message, "Delete_BroadCast_ByMessage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Delete_BroadCast_ByMessage(ByVal iMessageBroad As String) As Boolean
        Try
            ' No date condition, so every row with this message text is deleted whatever its date
            ' or salesperson.
            cmdText = "DELETE FROM BroadCast WHERE MessageBroad = " + CSQ(iMessageBroad)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                Delete_BroadCast_ByMessage = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0) 'DELETE
            Else
                Delete_BroadCast_ByMessage = False
            End If
        Catch ex As Exception
            Delete_BroadCast_ByMessage = False
            MessageBox.Show(ex.Message, "Delete_BroadCast_ByMessage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Delete_BroadCast_ByMessage(ByVal iMessageBroad As String, ByVal iFromDate As String, ByVal iToDate As String) As Boolean
        Try
            ' BETWEEN includes both end dates.
            cmdText = "DELETE FROM BroadCast WHERE MessageBroad = " + CSQ(iMessageBroad) + " AND BroadDate BETWEEN " + CSQ(iFromDate) + " AND " + CSQ(iToDate)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                Delete_BroadCast_ByMessage = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0) 'DELETE
            Else
                Delete_BroadCast_ByMessage = False
            End If
        Catch ex As Exception
            Delete_BroadCast_ByMessage = False
            MessageBox.Show(ex.Message, "Delete_BroadCast_ByMessage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Get_BroadCast(ByVal iSalesNo As String, ByVal iBroadDate As String, ByVal iSeq As Integer) As BroadCastRec
        Dim rBroadCast As New BroadCastRec
        Try
            cmdText = " SELECT SalesNo,BroadDate,Seq,MessageBroad,IsRead " + _
                      "FROM BroadCast WHERE SalesNo = " + _
                      CSQ(iSalesNo) + " AND BroadDate = " + _
                      CSQ(iBroadDate) + " AND Seq = " + _
                      CStr(iSeq)

            ' Only the ODBC branch reads the result; with any other connection type the method
            ' returns the default record, with IsRecord False and empty keys.
            Call Execute_Reader()
            If LANRERO.Use_Connection_Type.ToUpper = "ODBC" Then
                If Odbc_Dr.Read Then
                    rBroadCast.IsRecord = True
                    ' The key fields are copied from the arguments, not read from the row, so the
                    ' record keeps the caller's key even when no row is found and can be passed
                    ' straight to Save_BroadCast to insert.
                    rBroadCast.SalesNo = iSalesNo
                    rBroadCast.BroadDate = iBroadDate
                    rBroadCast.Seq = iSeq
                    rBroadCast.MessageBroad = CV.String(Odbc_Dr.Item("MessageBroad"))
                    rBroadCast.IsRead = CV.String(Odbc_Dr.Item("IsRead"))
                Else
                    rBroadCast.IsRecord = False
                    rBroadCast.SalesNo = iSalesNo
                    rBroadCast.BroadDate = iBroadDate
                    rBroadCast.Seq = iSeq
                End If
                ' The reader is closed only on the ODBC path, after either branch.
                Odbc_Dr.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rBroadCast
    End Function

    ''' <summary>
    ''' Returns the next free Seq for a date: if the stored maximum is 4 the result is 5, and if the
    ''' query throws, the 0 set in the Catch makes the result 1.
    ''' </summary>
    Friend Function Get_MaxSeq(ByVal iBroadDate As String) As Integer
        Try
            cmdText = " SELECT MAX(Seq) FROM BroadCast WHERE BroadDate = " + CSQ(iBroadDate)
            Get_MaxSeq = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_MaxSeq = 0
        End Try
        Return Get_MaxSeq + 1
    End Function

    Friend Function Select_Sales(ByRef dsData As DataSet, ByVal iBroadDate As String, ByVal iMessage As String) As DataSet
        Try
            ' The date and message conditions sit in the ON clause, not the WHERE, so every
            ' salesperson with position P01 is still listed and IsRead comes back as an empty
            ' string when that person has no row for this message.
            cmdText = " SELECT S.SalesNo,S.SalesName, " + _
                      "ISNULL(B.IsRead,'') AS IsRead " + _
                      "FROM Sales S " + _
                      "LEFT OUTER JOIN BroadCast B ON S.SalesNo = B.SalesNo " + _
                      "AND B.BroadDate = " + CSQ(iBroadDate) + _
                      " AND B.MessageBroad = " + CSQ(iMessage) + _
                      " WHERE S.SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE PositionCode ='P01')"

            ' The sales filter is appended only when the branch filter reports that it added a
            ' clause; False is passed because the query already has a WHERE, so each filter adds
            ' AND.
            If Filter_Security_Branch(cmdText, False, "S.") = True Then
                Call Filter_Security_Sales(cmdText, False, "S.")
            End If

            ' ORDER BY must come last, after any security clauses have been appended.
            cmdText &= " ORDER BY S.SalesNo"
            Call Fill_DataSet(dsData, "Sales")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_BroadCast(ByRef dsData As DataSet) As DataSet
        Try
            ' Grouping collapses the per-salesperson rows to one row per distinct message and
            ' date.
            cmdText = " SELECT MessageBroad,BroadDate " + _
                      "FROM BroadCast " + _
                      "GROUP BY MessageBroad,BroadDate ORDER BY BroadDate"
            Call Fill_DataSet(dsData, "BroadCast")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_BroadCast(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            cmdText = " SELECT MessageBroad,BroadDate " + _
                      "FROM BroadCast " + _
                      "GROUP BY MessageBroad,BroadDate " + _
                      "HAVING BroadDate BETWEEN " + _
                      CSQ(iFromDate) + _
                      " AND " + CSQ(iToDate) + _
                      " ORDER BY BroadDate"
            Call Fill_DataSet(dsData, "BroadCast")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Lookup_BroadCast(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT MessageBroad,BroadDate"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    ' Assumes BroadDate is stored as YYYY-MM-DD text: characters 9-10, 6-7 and 1-4
                    ' are rearranged into DD/MM/YYYY.
                    cmdText &= " ,concat(substring(BroadDate,9,2) ,'/' , substring(BroadDate,6,2) ,'/', substring(BroadDate,1,4)) AS DisplayDate"
                Case Else '"MS SQL"
                    ' Style 103 formats the date as dd/mm/yyyy, so both branches yield the same
                    ' DisplayDate layout.
                    cmdText &= " ,CONVERT( VARCHAR(10), CAST(BroadDate AS DATETIME), 103 ) AS DisplayDate"
            End Select

            cmdText &= " FROM BroadCast GROUP BY MessageBroad,BroadDate"
            Call Fill_DataSet(dsData, "BroadCast")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' For the listed administrator groups nothing is appended and False is returned; every other
    ''' group receives a BranchCode clause limited to the branches mapped to the user in
    ''' EmpOfBranch, and True is returned.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
                Case Else
                    ' With no employee code, the branch lookup uses the login UserID as the
                    ' EmpCode to match.
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition = True Then : icmdtext &= " WHERE" : Else : icmdtext &= " AND" : End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition = True Then : icmdtext &= " WHERE" : Else : icmdtext &= " AND" : End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    Return True
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Unlike the branch filter, this returns True for non-administrator groups even when EmpCode
    ''' is blank and no clause was added.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
                Case Else
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition = True Then : icmdtext &= " WHERE" : Else : icmdtext &= " AND" : End If
                        ' Matches the user and everyone up to four reporting levels below: people
                        ' whose ManagerNo is the user, then people managed by those, and so on; a
                        ' fifth-level report is not included.
                        icmdtext &= " " & iPrefix_Table & " EmpCode =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ") OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")) OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))) )"
                    End If
                    Return True
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
