''' <summary>
''' Reads and writes promotion sales targets, kept in three tables: a header per target code,
''' per-item detail rows, and per-salesperson item rows. Each method builds one SQL statement into
''' the shared strSQL text and then runs it through a base Database call such as Execute_NonQuery,
''' Fill_DataSet, Execute_Reader or an Execute_Scalar helper. None of those calls takes the SQL as
''' an argument, so the statement must be built just before the call that runs it. The HEADER,
''' DETAIL and TARGET_SALES structures carry one row each, and their IsRecord flag makes a save an
''' UPDATE or an INSERT. Successful writes are passed to LANRERO.Save_Log along with the statement
''' text, and failures are shown in a message box and turned into a False or empty result.
''' </summary>
Public Class FreeSPTarget
    Inherits Database
    ''' <summary>
    ''' Wraps the base class's sSqlCmdText, so every method in the class builds its statement into
    ''' the same field. A statement built here stays in place until the next method call replaces
    ''' it.
    ''' </summary>
    Private Property strSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property


    ''' <summary>
    ''' One PromTargetHeader row passed by value. Get_Header sets IsRecord when the row was found,
    ''' and Save_TargetHeader reads it to choose UPDATE (True) or INSERT (False). Dates travel as
    ''' text and go into the SQL exactly as given. The header's quantity columns, TargetQty and
    ''' ActualQty, have no field here and are only touched by Update_PromTargetHeader_Actual and the
    ''' dated Select_TargetHeader.
    ''' </summary>
    Public Structure HEADER
        ''' <summary>
        ''' True for record exist
        ''' </summary>
        Friend IsRecord As Boolean

        ''' <summary>
        ''' PromTargetHeader.TargetCode
        ''' </summary>
        Friend TargetCode As String

        ''' <summary>
        ''' PromTargetHeader.TargetDesc
        ''' </summary>
        Friend TargetDesc As String

        ''' <summary>
        ''' PromTargetHeader.CreatedDate
        ''' </summary>
        Friend CreatedDate As String

        ''' <summary>
        ''' PromTargetHeader.StartDate
        ''' </summary>
        Friend StartDate As String

        ''' <summary>
        ''' PromTargetHeader.EndDate
        ''' </summary>
        Friend EndDate As String

        ''' <summary>
        ''' PromTargetHeader.Alway
        ''' </summary>
        Friend Alway As Short

        ''' <summary>
        ''' PromTargetHeader.TargetStatus
        ''' </summary>
        Friend TargetStatus As String

        ''' <summary>
        ''' PromTargetHeader.Approved
        ''' </summary>
        Friend Approved As Short

        ''' <summary>
        ''' PromTargetHeader.RefCode
        ''' </summary>
        Friend RefCode As String

        ''' <summary>
        ''' PromTargetHeader.UserID
        ''' </summary>
        Friend UserID As String

        ''' <summary>
        ''' PromTargetHeader.Note
        ''' </summary>
        Friend Note As String

        ''' <summary>
        ''' PromTargetHeader.TargetAmt
        ''' </summary>
        Friend TargetAmt As Double

        ''' <summary>
        ''' PromTargetHeader.ActualAmt
        ''' </summary>
        Friend ActualAmt As Double

        ''' <summary>
        ''' PromTargetHeader.BudgetCode
        ''' </summary>
        Friend BudgetCode As String

        ''' <summary>
        ''' PromTargetHeader.AccountCode
        ''' </summary>
        Friend AccountCode As String

        ''' <summary>
        ''' PromTargetHeader.SubAccountCode
        ''' </summary>
        Friend SubAccountCode As String

        ''' <summary>
        ''' PromTargetHeader.CostCenterCode
        ''' </summary>
        Friend CostCenterCode As String
    End Structure


    ''' <summary>
    ''' One PromTargetDetail row, keyed by TargetCode plus ItemCode. IsRecord picks UPDATE or INSERT
    ''' in Save_TargetDetail. The quantities here are Integer, while TARGET_SALES holds them as
    ''' Double.
    ''' </summary>
    Public Structure DETAIL
        ''' <summary>
        ''' True for record exist
        ''' </summary>
        Friend IsRecord As Boolean

        ''' <summary>
        ''' PromTargetDetail.TargetCode
        ''' </summary>
        Friend TargetCode As String

        ''' <summary>
        ''' PromTargetDetail.ItemCode
        ''' </summary>
        Friend ItemCode As String

        ''' <summary>
        ''' PromTargetDetail.TargetQty
        ''' </summary>
        Friend TargetQty As Integer

        ''' <summary>
        ''' PromTargetDetail.ActualQty
        ''' </summary>
        Friend ActualQty As Integer

        ''' <summary>
        ''' PromTargetDetail.TargetAmt
        ''' </summary>
        Friend TargetAmt As Double

        ''' <summary>
        ''' PromTargetDetail.ActualAmt
        ''' </summary>
        Friend ActualAmt As Double
    End Structure

    
    ''' <summary>
    ''' One PromTargetSales row, keyed by TargetCode, SalesNo and ItemCode together. The
    ''' per-salesperson deletes and view queries all filter on these keys.
    ''' </summary>
    Public Structure TARGET_SALES
        ''' <summary>
        ''' True for record exist
        ''' </summary>
        Friend IsRecord As Boolean

        ''' <summary>
        ''' PromTargetSales.TargetCode
        ''' </summary>
        Friend TargetCode As String

        ''' <summary>
        ''' PromTargetSales.SalesNo
        ''' </summary>
        Friend SalesNo As String

        ''' <summary>
        ''' PromTargetSales.ItemCode
        ''' </summary>
        Friend ItemCode As String

        ''' <summary>
        ''' PromTargetSales.TargetQty
        ''' </summary>
        Friend TargetQty As Double

        ''' <summary>
        ''' PromTargetSales.ActualQty
        ''' </summary>
        Friend ActualQty As Double

        ''' <summary>
        ''' PromTargetSales.TargetAmt
        ''' </summary>
        Friend TargetAmt As Double

        ''' <summary>
        ''' PromTargetSales.ActualAmt
        ''' </summary>
        Friend ActualAmt As Double

    End Structure


#Region "Target"

    '----------------------
    Friend Function Save_TargetHeader(ByVal rHeader As HEADER) As Boolean
        ' If an exception is caught, the function result is never assigned, so VB returns the
        ' Boolean default, False.
        Try
            If rHeader.IsRecord Then
                ' This updates every header column except TargetCode, which is the key, and
                ' CreatedDate, so the creation date set at insert stays fixed. Numbers such as
                ' Alway, Approved and the amounts are joined in by VB's string conversion, while
                ' text values pass through CSQ. For example, with TargetCode "T01" and IsRecord
                ' True, only the row whose TargetCode matches CSQ("T01") is changed.
                strSQL = " UPDATE PromTargetHeader SET" & _
                    " TargetDesc = " & CSQ(rHeader.TargetDesc) & _
                    ",StartDate = " & CSQ(rHeader.StartDate) & _
                    ",EndDate = " & CSQ(rHeader.EndDate) & _
                    ",Alway = " & rHeader.Alway & _
                    ",TargetStatus = " & CSQ(rHeader.TargetStatus) & _
                    ",Approved = " & rHeader.Approved & _
                    ",RefCode = " & CSQ(rHeader.RefCode) & _
                    ",UserID = " & CSQ(rHeader.UserID) & _
                    ",Note = " & CSQ(rHeader.Note) & _
                    ",TargetAmt = " & rHeader.TargetAmt & _
                    ",ActualAmt = " & rHeader.ActualAmt & _
                    ",BudgetCode = " & CSQ(rHeader.BudgetCode) & _
                    ",AccountCode = " & CSQ(rHeader.AccountCode) & _
                    ",SubAccountCode = " & CSQ(rHeader.SubAccountCode) & _
                    ",CostCenterCode = " & CSQ(rHeader.CostCenterCode) & _
                    " WHERE TargetCode = " & CSQ(rHeader.TargetCode)
            Else
                ' A new header writes all columns, CreatedDate included. Any key collision
                ' surfaces as an exception from the database and reaches the Catch below.
                strSQL = " INSERT INTO PromTargetHeader(TargetCode,TargetDesc,CreatedDate" & _
                    ",StartDate,EndDate,Alway,TargetStatus,Approved,RefCode" & _
                    ",UserID,Note,TargetAmt,ActualAmt" & _
                    ", BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                    ") VALUES(" & _
                    CSQ(rHeader.TargetCode) & "," & CSQ(rHeader.TargetDesc) & "," & CSQ(rHeader.CreatedDate) & _
                    "," & CSQ(rHeader.StartDate) & "," & CSQ(rHeader.EndDate) & "," & rHeader.Alway & "," & CSQ(rHeader.TargetStatus) & "," & rHeader.Approved & "," & CSQ(rHeader.RefCode) & _
                    "," & CSQ(rHeader.UserID) & "," & CSQ(rHeader.Note) & "," & rHeader.TargetAmt & "," & _
                    rHeader.ActualAmt & _
                    "," & CSQ(rHeader.BudgetCode) & "," & CSQ(rHeader.AccountCode) & "," & CSQ(rHeader.SubAccountCode) & "," & CSQ(rHeader.CostCenterCode) & ")"
            End If

            ' False is passed here as in every other call in this class. The returned count is
            ' kept in the base field recordAffect and read right after.
            recordAffect = Execute_NonQuery(False)
            ' A save counts as successful only if at least one row changed. An UPDATE whose
            ' TargetCode matches nothing returns False and writes no log.
            If recordAffect > 0 Then
                Save_TargetHeader = True
                If rHeader.IsRecord Then
                    ' For updates the log call passes 1 in its sixth argument, and for inserts
                    ' (the next branch) it passes 1 in the fifth. The same pattern appears in each
                    ' save method in this class.
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_TargetHeader = False
            End If

        Catch ex As Exception
            ' The error goes straight to the user as a message box, and the caller only sees the
            ' False result.
            MessageBox.Show(ex.Message, "Save_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sets only the achieved figures on one header. ActualQty is a column that HEADER and
    ''' Save_TargetHeader do not carry, so this method is the only writer of it shown here. If the
    ''' target code matches no row, it returns False and writes no log.
    ''' </summary>
    Friend Function Update_PromTargetHeader_Actual(ByVal iTargetCode As String, ByVal iActualAmt As Double, ByVal iActualQty As Integer) As Boolean
        Try
            ' For example, iActualAmt 1500.5 and iActualQty 12 for "T01" give "SET ActualAmt =
            ' 1500.5 ,ActualQty = 12 WHERE TargetCode = " followed by CSQ("T01").
            strSQL = " UPDATE PromTargetHeader SET ActualAmt = " & iActualAmt & " ,ActualQty = " & iActualQty & " WHERE TargetCode = " & CSQ(iTargetCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_PromTargetHeader_Actual = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
            Else
                Update_PromTargetHeader_Actual = False
            End If
           
        Catch ex As Exception
            Update_PromTargetHeader_Actual = False
            MessageBox.Show(ex.Message, "Update_PromTargetHeader_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '----------------------
    Friend Function Delete_TargetHeader(ByVal iTargetCode As String) As Boolean
        Try
            ' Removes only the header row. PromTargetDetail and PromTargetSales rows for the same
            ' code are removed by their own delete methods, and this method does not call them.
            strSQL = "DELETE FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            recordAffect = Execute_NonQuery(False)
            ' Any non-negative count counts as success, so deleting a code that has no header row
            ' still returns True and is logged with 1 in the seventh log argument.
            If recordAffect >= 0 Then
                Delete_TargetHeader = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 0, 1, 0)
            Else
                Delete_TargetHeader = False
            End If

        Catch ex As Exception
            Delete_TargetHeader = False
            MessageBox.Show(ex.Message, "Delete_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '----------------------
    Friend Function Select_TargetHeader(ByRef dsData As DataSet) As DataSet
        Try
            ' Returns every header, whatever its dates or status, sorted by TargetCode. The result
            ' is filled into the caller's DataSet under the table name PromTargetHeader.
            strSQL = " SELECT TargetCode,TargetDesc,CreatedDate,StartDate,EndDate,Alway,TargetStatus,Approved,RefCode" & _
                                              ",UserID,Note ,TargetAmt,ActualAmt " & _
                                              ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                                              " FROM PromTargetHeader ORDER BY TargetCode"
            ' dsData is passed ByRef and is also returned. On an exception the caller gets back
            ' whatever the DataSet held before the call.
            Fill_DataSet(dsData, "PromTargetHeader")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    '----------------------
    Friend Function Select_TargetHeader(ByRef dsData As DataSet, ByVal iCurrentDate As String) As DataSet
        Try
            ' Keeps only targets active on iCurrentDate: the date must lie between StartDate and
            ' EndDate, or the target must have Alway = 1, which ignores the range. The comparison
            ' is on whatever type the columns have, with the date passed as text through CSQ.
            ' Unlike the other overload, this one also returns TargetQty and ActualQty.
            strSQL = " SELECT TargetCode,TargetDesc,CreatedDate,StartDate,EndDate,Alway,TargetStatus,Approved,RefCode" & _
                                              ",UserID,Note ,TargetAmt,ActualAmt " & _
                                              ",TargetQty,ActualQty " & _
                                              ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                                              " FROM PromTargetHeader WHERE (" & CSQ(iCurrentDate) & _
                                              " BETWEEN StartDate AND EndDate OR Alway = 1)" & _
                                              " ORDER BY TargetCode"
            Fill_DataSet(dsData, "PromTargetHeader")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    '----------------------

    Friend Function Select_TargetHeader_Lookup(ByRef dsData As DataSet) As DataSet
        ' Builds a lookup list whose StartDate and EndDate come back as dd/mm/yyyy text. The SQL
        ' for this depends on the driver.
        Try
            strSQL = " SELECT TargetCode,TargetDesc,Approved,Alway,RefCode"
            ' DB_DRIVER must match "MySQL ODBC" exactly for the MySQL branch to be used. Any other
            ' value, including different case, uses the CONVERT syntax.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    ' Takes characters 9-10, 6-7 and 1-4 of the stored value. A value shaped
                    ' yyyy-mm-dd therefore becomes dd/mm/yyyy.
                    strSQL &= " ,concat(substring(StartDate,9,2) ,'/' , substring(StartDate,6,2) ,'/', substring(StartDate,1,4)) AS StartDate"
                    strSQL &= " ,concat(substring(EndDate,9,2) ,'/' , substring(EndDate,6,2) ,'/', substring(EndDate,1,4)) AS EndDate"
                Case Else
                    ' CONVERT style 103 formats a DATETIME as dd/mm/yyyy, which matches the MySQL
                    ' branch's output.
                    strSQL &= " ,CONVERT( VARCHAR(10), CAST(StartDate AS DATETIME), 103 ) AS StartDate"
                    strSQL &= " ,CONVERT( VARCHAR(10), CAST(EndDate AS DATETIME), 103 ) AS EndDate"
            End Select
            strSQL &= " FROM PromTargetHeader"
            strSQL &= " ORDER BY TargetCode"
            Fill_DataSet(dsData, "PromTargetHeader")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    '----------------------

    Friend Function Get_Header(ByVal iTargetCode As String) As HEADER
        ' The result starts as a fresh structure. If the connection type below is not ODBC, it is
        ' returned as is: IsRecord False and all other fields at their type defaults.
        Get_Header = New HEADER()
        Try
            ' RTRIM on the column and Trim on the argument let a code match despite trailing
            ' spaces in the table or spaces around the input. For example, " T01 " still finds a
            ' row stored as "T01  ".
            strSQL = " SELECT TargetCode,TargetDesc,CreatedDate,StartDate,EndDate,Alway,TargetStatus,Approved,RefCode" & _
                                              ",UserID,Note ,TargetAmt,ActualAmt " & _
                                              ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                                              " FROM PromTargetHeader WHERE RTRIM(TargetCode) = " & CSQ(iTargetCode.Trim)

            ' Opens the reader that the ODBC branch reads as Odbc_Dr. Only the first matching row
            ' is used.
            Execute_Reader()

            ' Compared in upper case, so "odbc" and "ODBC" both take this branch. No other
            ' connection type is handled here.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_Header.IsRecord = True
                        ' TargetCode is copied from the argument as passed, untrimmed, and not
                        ' from the row. All other fields go through the CV conversions.
                        Get_Header.TargetCode = iTargetCode
                        Get_Header.TargetDesc = CV.String(Odbc_Dr("TargetDesc"))
                        Get_Header.CreatedDate = CV.String(Odbc_Dr("CreatedDate"))
                        Get_Header.StartDate = CV.String(Odbc_Dr("StartDate"))
                        Get_Header.EndDate = CV.String(Odbc_Dr("EndDate"))
                        Get_Header.Alway = CV.Short(Odbc_Dr("Alway"))
                        Get_Header.TargetStatus = CV.String(Odbc_Dr("TargetStatus"))
                        Get_Header.Approved = CV.Short(Odbc_Dr("Approved"))
                        Get_Header.RefCode = CV.String(Odbc_Dr("RefCode"))
                        Get_Header.UserID = CV.String(Odbc_Dr("UserID"))
                        Get_Header.Note = CV.String(Odbc_Dr("Note"))
                        Get_Header.TargetAmt = CV.Double(Odbc_Dr("TargetAmt"))
                        Get_Header.ActualAmt = CV.Double(Odbc_Dr("ActualAmt"))
                        Get_Header.BudgetCode = CV.String(Odbc_Dr("BudgetCode"))
                        Get_Header.AccountCode = CV.String(Odbc_Dr("AccountCode"))
                        Get_Header.SubAccountCode = CV.String(Odbc_Dr("SubAccountCode"))
                        Get_Header.CostCenterCode = CV.String(Odbc_Dr("CostCenterCode"))
                    Else
                        ' When no row is found, the fields are reset to blank values, so the
                        ' caller can treat the result as a new, unsaved header. Saving it with
                        ' IsRecord False makes Save_TargetHeader INSERT it.
                        Get_Header.IsRecord = False
                        Get_Header.TargetCode = iTargetCode
                        Get_Header.TargetDesc = ""
                        Get_Header.CreatedDate = ""
                        Get_Header.StartDate = ""
                        Get_Header.EndDate = ""
                        Get_Header.Alway = 0
                        ' A new header defaults its status to "N", not to an empty string.
                        Get_Header.TargetStatus = "N"
                        Get_Header.Approved = 0
                        Get_Header.RefCode = ""
                        Get_Header.UserID = ""
                        Get_Header.Note = ""
                        Get_Header.TargetAmt = 0
                        Get_Header.ActualAmt = 0
                        Get_Header.BudgetCode = ""
                        Get_Header.AccountCode = ""
                        Get_Header.SubAccountCode = ""
                        Get_Header.CostCenterCode = ""
                    End If
                    ' The reader is closed only on this path. If an exception happens inside the
                    ' branch, execution skips straight to the Catch.
                    Odbc_Dr.Close()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored ActualAmt for one target. Any failure yields 0 with no message, so a 0
    ''' result does not show whether the read failed.
    ''' </summary>
    Friend Function Get_Header_Actual(ByVal iTargetCode As String) As Double
        Try
            strSQL = " SELECT ActualAmt FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            ' What is returned for a code that matches no row depends on Execute_Scalar_Double.
            Get_Header_Actual = Execute_Scalar_Double()
        Catch ex As Exception
            Get_Header_Actual = 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the header description, or an empty string on any exception, with no message shown.
    ''' </summary>
    Friend Function Get_TargetDesc(ByVal iTargetCode As String) As String
        Get_TargetDesc = ""
        Try
            strSQL = " SELECT TargetDesc FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            ' If several rows share the code, the scalar call returns a value from one of them.
            Get_TargetDesc = Execute_Scalar_String()
        Catch ex As Exception
            Get_TargetDesc = ""
        End Try
    End Function

    '----------------------
    Friend Function Approved_Target(ByVal iTargetCode As String) As Boolean
        Try
            ' The extra condition Approved = 0 makes approval one-way and single-shot. A second
            ' call, or a call on a code that does not exist, matches no row and returns False.
            strSQL = " UPDATE PromTargetHeader SET Approved = 1 WHERE TargetCode = " & _
                                               CSQ(iTargetCode) & " AND Approved = 0"
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Approved_Target = True
                ' Approval is logged like an update (1 in the sixth argument), with 1 also in the
                ' eighth argument, which only this method sets.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 1)
            Else
                Approved_Target = False
            End If

        Catch ex As Exception
            Approved_Target = False
            MessageBox.Show(ex.Message, "Approved_Target", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '----------------------
    Friend Function Get_Last_Modified(ByVal iTargetCode As String) As String
        ' Returns last_modified as text. This is the same value Exist_Last_Modified compares
        ' against, so both must keep the same SQL to stay comparable.
        Get_Last_Modified = ""
        Try
            ' Both branches cast to a character type. Only the type keyword differs by driver, and
            ' "MySQL ODBC" is matched exactly.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                strSQL = " SELECT CAST( last_modified AS char ) "
            Else
                strSQL = " SELECT CAST( last_modified AS varchar )"
            End If
            strSQL &= " FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            Get_Last_Modified = Execute_Scalar_String()
        Catch ex As Exception
            Get_Last_Modified = ""
        End Try
    End Function

    '----------------------
    Friend Function Exist_Last_Modified(ByVal iTargetCode As String, ByVal iLast_Modified_on_Use As String) As Boolean
        ' Reports True when the stored last_modified text differs from the value the caller read
        ' earlier, meaning the row has changed since then.
        Dim Last_Modified As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                strSQL = " SELECT CAST( last_modified AS char ) "
            Else
                strSQL = " SELECT CAST( last_modified AS varchar )"
            End If
            strSQL &= " FROM PromTargetHeader WHERE TargetCode = " & CSQ(iTargetCode)
            ' Builds the same query as Get_Last_Modified, so a value fetched there, if unchanged,
            ' compares equal here.
            Last_Modified = Execute_Scalar_String()
            ' The comparison is plain string equality. If the row has been deleted, whatever the
            ' scalar call returns for no row is compared instead, and it will usually differ from
            ' a real timestamp.
            If iLast_Modified_on_Use = Last_Modified Then
                Exist_Last_Modified = False
            Else
                Exist_Last_Modified = True
            End If

        Catch ex As Exception
            ' On error the row is reported as changed, so a save does not go ahead without the
            ' change check.
            Exist_Last_Modified = True
            MessageBox.Show(ex.Message, "Exist_Last_Modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '----------------------
    Friend Function Save_TargetDetail(ByVal rDetail As DETAIL) As Boolean
        Try
            ' An update changes only the target amount and quantity of one item. Actual figures
            ' are set by Update_PromTargetDetail_Actual.
            If rDetail.IsRecord Then
                strSQL = " UPDATE PromTargetDetail SET" & _
                    " TargetAmt = " & rDetail.TargetAmt & _
                    ",TargetQty = " & rDetail.TargetQty & _
                    " WHERE TargetCode = " & CSQ(rDetail.TargetCode) & _
                    " AND ItemCode = " & CSQ(rDetail.ItemCode)
            Else
                ' An insert writes all six columns, including the actual figures carried in
                ' rDetail. A new row from a fresh DETAIL therefore starts with zero actuals.
                strSQL = " INSERT INTO PromTargetDetail(TargetCode,ItemCode,TargetAmt,ActualAmt,TargetQty,ActualQty) VALUES(" & _
                    CSQ(rDetail.TargetCode) & "," & _
                    CSQ(rDetail.ItemCode) & "," & _
                    rDetail.TargetAmt & "," & _
                    rDetail.ActualAmt & "," & _
                    rDetail.TargetQty & "," & _
                    rDetail.ActualQty & ")"
            End If

            ' Success and logging follow the same rules as Save_TargetHeader. Here, though, the
            ' Catch also sets the result to False explicitly.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_TargetDetail = True
                If rDetail.IsRecord Then
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_TargetDetail = False
            End If

        Catch ex As Exception
            Save_TargetDetail = False
            MessageBox.Show(ex.Message, "Save_TargetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sets achieved amount and quantity for one item of one target. It returns False when no row
    ''' has that TargetCode and ItemCode pair.
    ''' </summary>
    Friend Function Update_PromTargetDetail_Actual(ByVal iTargetCode As String, ByVal iItemCode As String, ByVal iActualAmt As Double, ByVal iActualQty As Integer) As Boolean
        Try
            ' Both keys are needed. Leaving out ItemCode would overwrite the actuals of every item
            ' under the target.
            strSQL = " UPDATE PromTargetDetail SET ActualAmt = " & iActualAmt & " ,ActualQty = " & iActualQty & _
                " WHERE TargetCode = " & CSQ(iTargetCode) & " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_PromTargetDetail_Actual = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
            Else
                Update_PromTargetDetail_Actual = False
            End If
           
        Catch ex As Exception
            Update_PromTargetDetail_Actual = False
            MessageBox.Show(ex.Message, "Update_PromTargetDetail_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '----------------------
    Friend Function Delete_TargetDetail(ByVal iTargetCode As String) As Boolean
        ' Removes every detail row of the target at once, for use before a header is deleted or
        ' the detail is rebuilt.
        Try
            strSQL = "DELETE FROM PromTargetDetail WHERE TargetCode = " & CSQ(iTargetCode)
            recordAffect = Execute_NonQuery(False)
            ' Succeeds on any non-negative count, so a target with no detail rows still returns
            ' True and writes a delete log entry.
            If recordAffect >= 0 Then
                Delete_TargetDetail = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 0, 1, 0)
            Else
                Delete_TargetDetail = False
            End If

        Catch ex As Exception
            Delete_TargetDetail = False
            MessageBox.Show(ex.Message, "Delete_TargetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    '----------------------
    Friend Function Delete_TargetDetail(ByVal iTargetCode As String, ByVal iItemCode As String) As Boolean
        Try
            ' Removes one item from one target.
            strSQL = "DELETE FROM PromTargetDetail WHERE TargetCode = " & CSQ(iTargetCode) & " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
            ' Unlike the target-wide overload, this one needs at least one removed row, so a
            ' missing item returns False and logs nothing.
            If recordAffect > 0 Then
                Delete_TargetDetail = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 0, 1, 0)
            Else
                Delete_TargetDetail = False
            End If

        Catch ex As Exception
            Delete_TargetDetail = False
            MessageBox.Show(ex.Message, "Delete_TargetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '----------------------

    Friend Function Select_TargetDetail(ByRef dsData As DataSet, ByVal iTargetCode As String) As DataSet
        Try
            ' Returns the raw detail rows of one target, ordered by item, under the table name
            ' PromTargetDetail.
            strSQL = " SELECT TargetCode,ItemCode,TargetAmt,ActualAmt,TargetQty,ActualQty FROM PromTargetDetail" & _
                                              " WHERE TargetCode = " & CSQ(iTargetCode) & _
                                              " ORDER BY TargetCode,ItemCode"
            Fill_DataSet(dsData, "PromTargetDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetDetail_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    '----------------------
    Friend Function Select_TargetDetail_View(ByRef dsData As DataSet, ByVal iTargetCode As String) As DataSet
        Try
            ' SeqNo and QtyDisplay are constants, 0 and empty text on every row, so any numbering
            ' or display text must be set after the fill. The INNER JOIN drops detail rows whose
            ' ItemCode has no matching Item row, so this view can show fewer rows than
            ' Select_TargetDetail.
            strSQL = " SELECT 0 AS SeqNo,D.ItemCode,D.TargetAmt,D.ActualAmt,D.TargetQty,D.ActualQty,'' AS QtyDisplay ,Item.ItemDesc FROM PromTargetDetail D" & _
                     " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                     " WHERE TargetCode = " & CSQ(iTargetCode) & _
                     " ORDER BY D.TargetCode,D.ItemCode"
            ' This fills the same table name as Select_TargetDetail, so using both on one DataSet
            ' puts their rows in the same table.
            Fill_DataSet(dsData, "PromTargetDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetDetail_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

#End Region

#Region "Sales"

    '----------------------
    Friend Function Save_TargetSales(ByVal rTargetSales As TARGET_SALES) As Boolean
        Try
            ' An update changes only the target figures of one salesperson's item. The actuals are
            ' written by Update_PromTargetSales_Actual.
            If rTargetSales.IsRecord Then
                strSQL = " UPDATE PromTargetSales SET" & _
                    " TargetAmt = " & rTargetSales.TargetAmt & _
                    ",TargetQty = " & rTargetSales.TargetQty & _
                    " WHERE TargetCode = " & CSQ(rTargetSales.TargetCode) & _
                    " AND SalesNo = " & CSQ(rTargetSales.SalesNo) & _
                    " AND ItemCode = " & CSQ(rTargetSales.ItemCode)
            Else
                ' All seven columns are written on insert. Each row ties one item target to one
                ' SalesNo under the target code.
                strSQL = " INSERT INTO PromTargetSales(TargetCode,SalesNo,ItemCode,TargetAmt,ActualAmt,TargetQty,ActualQty) VALUES( " & _
                    CSQ(rTargetSales.TargetCode) & "," & _
                    CSQ(rTargetSales.SalesNo) & "," & _
                    CSQ(rTargetSales.ItemCode) & "," & _
                    rTargetSales.TargetAmt & "," & _
                    rTargetSales.ActualAmt & "," & _
                    rTargetSales.TargetQty & "," & _
                    rTargetSales.ActualQty & ")"
            End If

            ' The return value and the log entry follow the same rules as the header and detail
            ' saves.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_TargetSales = True
                If rTargetSales.IsRecord Then
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
                Else
                    Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_TargetSales = False
            End If

        Catch ex As Exception
            Save_TargetSales = False
            MessageBox.Show(ex.Message, "Save_TargetDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' All three keys are matched, so only one salesperson's figure for one item changes. If none
    ''' match, the result is False.
    ''' </summary>
    Friend Function Update_PromTargetSales_Actual(ByVal iTargetCode As String, ByVal iSalesNo As String, ByVal iItemCode As String, ByVal iActualAmt As Double, ByVal iActualQty As Integer) As Boolean
        Try
            strSQL = " UPDATE PromTargetSales SET ActualAmt = " & iActualAmt & " ,ActualQty = " & iActualQty & _
                " WHERE TargetCode = " & CSQ(iTargetCode) & " AND SalesNo = " & CSQ(iSalesNo) & " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_PromTargetSales_Actual = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 1, 0, 0)
            Else
                Update_PromTargetSales_Actual = False
            End If
           
        Catch ex As Exception
            Update_PromTargetSales_Actual = False
            MessageBox.Show(ex.Message, "Update_PromTargetSales_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '----------------------
    Friend Function Delete_TargetSales(ByVal iTargetCode As String) As Boolean
        ' Target-wide delete across every salesperson. It succeeds on any non-negative count, as
        ' Delete_TargetSales below does not.
        Try
            strSQL = "DELETE FROM PromTargetSales WHERE TargetCode = " & CSQ(iTargetCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Delete_TargetSales = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 0, 1, 0)
            Else
                Delete_TargetSales = False
            End If

        Catch ex As Exception
            Delete_TargetSales = False
            MessageBox.Show(ex.Message, "Delete_TargetSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    '----------------------
    Friend Function Delete_TargetSales(ByVal iTargetCode As String, ByVal iSalesNo As String) As Boolean
        Try
            ' Removes all item rows of one salesperson under the target. It returns False if that
            ' salesperson had none.
            strSQL = "DELETE FROM PromTargetSales WHERE TargetCode = " & CSQ(iTargetCode) & " AND SalesNo = " & CSQ(iSalesNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_TargetSales = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 0, 1, 0)
            Else
                Delete_TargetSales = False
            End If

        Catch ex As Exception
            Delete_TargetSales = False
            MessageBox.Show(ex.Message, "Delete_TargetSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '----------------------

    Friend Function Select_TargetSales(ByRef dsData As DataSet, ByVal iTargetCode As String) As DataSet
        Try
            ' Raw per-salesperson rows for one target, sorted by SalesNo and then ItemCode.
            strSQL = " SELECT TargetCode,SalesNo,ItemCode,TargetAmt,ActualAmt,TargetQty,ActualQty FROM PromTargetSales" & _
                                              " WHERE TargetCode = " & CSQ(iTargetCode) & _
                                              " ORDER BY TargetCode,SalesNo,ItemCode"
            Fill_DataSet(dsData, "PromTargetSales")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    '----------------------
    Friend Function Select_TargetSales_View(ByRef dsData As DataSet, ByVal iTargetCode As String) As DataSet
        Try
            ' DISTINCT collapses a salesperson's item rows into one row per SalesNo, since the
            ' constant SeqNo does not split them. Salespeople with no row in Sales are dropped by
            ' the INNER JOIN.
            strSQL = " SELECT DISTINCT 0 AS SeqNo,PT.SalesNo ,S.SalesName FROM PromTargetSales PT" & _
                                              " INNER JOIN Sales S ON PT.SalesNo = S.SalesNo" & _
                                              " WHERE PT.TargetCode = " & CSQ(iTargetCode) & _
                                              " ORDER BY PT.SalesNo"
            Fill_DataSet(dsData, "PromTargetSales")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetSales_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    '----------------------
    Friend Function Select_TargetSales_Actual(ByRef dsData As DataSet, ByVal iTargetCode As String, ByVal iSalesNo As String) As DataSet
        Try
            ' Item-level rows for one salesperson, in the same column shape as
            ' Select_TargetDetail_View, including constant SeqNo and empty QtyDisplay. Items
            ' missing from Item are dropped by the join.
            strSQL = " SELECT 0 AS SeqNo,PT.ItemCode,PT.TargetAmt,PT.ActualAmt,PT.TargetQty,PT.ActualQty,'' AS QtyDisplay ,Item.ItemDesc FROM PromTargetSales PT" & _
                     " INNER JOIN Item ON PT.ItemCode = Item.ItemCode" & _
                     " WHERE PT.TargetCode = " & CSQ(iTargetCode) & _
                     " AND PT.SalesNo = " & CSQ(iSalesNo) & _
                     " ORDER BY PT.SalesNo,PT.ItemCode"
            Fill_DataSet(dsData, "PromTargetSales")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TargetSales_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

#End Region

End Class
