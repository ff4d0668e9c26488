''' <summary>
''' Reads and writes reward definitions (Reward), reward documents (RewardHeader with RewardDetail
''' lines) and reward transactions through SQL text built here and run by the inherited Database
''' methods. Each method first puts its statement into cmdtext and then calls an inherited execute
''' or fill method that takes no SQL argument, so the two steps must stay in that order. The Get_
''' methods fill a record structure and set IsRecord, which the matching Save_ method later uses to
''' choose between UPDATE and INSERT. Successful writes are passed to LANRERO.Save_Log along with
''' the same statement text, and the last outcome is kept in the shared Result field.
''' </summary>
Public Class Reward
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText. The inherited Execute_ and Fill_DataSet calls take no SQL
    ''' argument, so each method must assign its statement here first. Save_Log is later handed this
    ''' same text.
    ''' </summary>
    Private Property cmdtext() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the status shared by every method, and each call overwrites it. It is only meaningful
    ''' when read straight after the call that set it.
    ''' </summary>
    Private Result As Boolean

    ''' <summary>
    ''' IsRecord is True when Get_Reward found a row, and Save_Reward then issues an UPDATE; when it
    ''' is False, Save_Reward issues an INSERT keyed on RewardCode.
    ''' </summary>
    Public Structure RewardRec
        Friend IsRecord As Boolean
        Friend RewardCode As String
        Friend RewardName As String
        Friend Point As Single 'รับแต้ม
        Friend Amount As Single 'บาท
        ''' <summary>
        ''' Alway and Active are filled by CV.Bit and written into the SQL as bare numbers.
        ''' </summary>
        Friend Alway As Short
        Friend StartDate As String
        Friend EndDate As String
        Friend Active As Short
        Friend CreatedDate As String
    End Structure
    ''' <summary>
    ''' Returns True only when the database reports at least one affected row. An UPDATE for a
    ''' RewardCode that does not exist therefore returns False and writes no log entry.
    ''' </summary>
    Friend Function Save_Reward(ByVal rReward As RewardRec) As Boolean
        Try
            If rReward.IsRecord Then
                ' The numeric fields (Single and Short) are joined into the SQL as their default
                ' text form, with no quoting. Text fields go through CSQ.
                cmdtext = " UPDATE Reward" & _
                          " SET RewardName = " & CSQ(rReward.RewardName) & _
                          ",Point = " & rReward.Point & _
                          ",Amount = " & rReward.Amount & _
                          ",Alway = " & rReward.Alway & _
                          ",StartDate = " & CSQ(rReward.StartDate) & _
                          ",EndDate = " & CSQ(rReward.EndDate) & _
                          ",Active = " & rReward.Active & _
                          ",CreatedDate = " & CSQ(rReward.CreatedDate) & _
                          " WHERE RewardCode = " & CSQ(rReward.RewardCode)
            Else
                cmdtext = " INSERT INTO Reward(RewardCode,RewardName,Point,Amount,Alway,StartDate,EndDate,Active,CreatedDate)" & _
                          " VALUES( " & CSQ(rReward.RewardCode) & _
                          "," & CSQ(rReward.RewardName) & _
                          "," & rReward.Point & _
                          "," & rReward.Amount & _
                          "," & rReward.Alway & _
                          "," & CSQ(rReward.StartDate) & _
                          "," & CSQ(rReward.EndDate) & _
                          "," & rReward.Active & _
                          "," & CSQ(rReward.CreatedDate) & _
                          ")"
            End If
            ' Any count of affected rows above zero counts as success: 1 for a normal insert or
            ' update.
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
                ' The log call differs by kind of change: an update puts the 1 in the third
                ' numeric flag, an insert in the second, and a delete (see Delete_Reward) in the
                ' fourth.
                If rReward.IsRecord Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 1, 0, 0, 0)
                End If
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Save_Reward", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Deletes by RewardCode. A code with no row yields False and writes no log entry.
    ''' </summary>
    Friend Function Delete_Reward(ByVal iRewardCode As String) As Boolean
        Try
            cmdtext = "DELETE FROM Reward WHERE RewardCode = " & CSQ(iRewardCode)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_Reward", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' The record is ByRef and is also returned. RewardCode is set from the argument whether or not
    ''' a row is found, so a later Save_Reward on a missing code inserts under that same code.
    ''' </summary>
    Friend Function Get_Reward(ByRef rReward As RewardRec, ByVal xrewardcode As String) As RewardRec
        Try
            cmdtext = " SELECT RewardCode,RewardName,Point,Amount,Alway,StartDate,EndDate,Active,CreatedDate FROM Reward" & _
                      " WHERE RewardCode = " & CSQ(xrewardcode)
            Me.Execute_Reader()
            ' Only the ODBC connection type reads the reader. With any other type, the record
            ' passed in comes back as it was.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only the first row is read. The WHERE clause targets a single RewardCode.
                    If Odbc_Dr.Read Then
                        rReward.IsRecord = True
                        rReward.RewardCode = xrewardcode
                        rReward.RewardName = CV.String(Odbc_Dr("RewardName"))
                        rReward.Point = CV.Single(Odbc_Dr("Point"))
                        rReward.Amount = CV.Single(Odbc_Dr("Amount"))
                        rReward.Alway = CV.Bit(Odbc_Dr("Alway"))
                        rReward.StartDate = CV.String(Odbc_Dr("StartDate"))
                        rReward.EndDate = CV.String(Odbc_Dr("EndDate"))
                        rReward.Active = CV.Bit(Odbc_Dr("Active"))
                        rReward.CreatedDate = CV.String(Odbc_Dr("CreatedDate"))
                    Else
                        rReward.IsRecord = False
                        rReward.RewardCode = xrewardcode
                    End If
                    ' The reader is closed only on this path. If an exception is thrown before
                    ' this line, the Catch block does not close it.
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Get_Reward", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rReward
    End Function
    ''' <summary>
    ''' Fills a table named "Reward" in the caller's DataSet with every reward, ordered by code. The
    ''' same DataSet is returned so calls can be chained.
    ''' </summary>
    Friend Function Select_Reward(ByRef dsData As DataSet) As DataSet
        Try
            Me.cmdtext = " SELECT RewardCode,RewardName,Point,Amount,Alway,StartDate,EndDate,Active,CreatedDate FROM Reward" & _
                         " ORDER BY RewardCode"
            Me.Fill_DataSet(dsData, "Reward")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Reward", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Has the same column list and table name as the overload without a code, but is limited to a
    ''' single RewardCode.
    ''' </summary>
    Friend Function Select_Reward(ByRef dsData As DataSet, ByVal xRewardCode As String) As DataSet
        Try
            Me.cmdtext = " SELECT RewardCode,RewardName,Point,Amount,Alway,StartDate,EndDate,Active,CreatedDate FROM Reward" & _
                         " WHERE RewardCode = " & CSQ(xRewardCode) & _
                         " ORDER BY RewardCode"
            Me.Fill_DataSet(dsData, "Reward")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Reward", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Any failure gives an empty string and shows no message. This differs from the other methods,
    ''' so callers cannot tell a missing row from an error.
    ''' </summary>
    Friend Function Get_RewardName(ByVal xRewardCode As String) As String
        Try
            cmdtext = " SELECT RewardName FROM Reward" & _
                      " WHERE RewardCode = " & CSQ(xRewardCode)
            Get_RewardName = Me.Execute_Scalar_String
        Catch ex As Exception
            Get_RewardName = ""
        End Try
    End Function
#Region "RewardHeader"
    ''' <summary>
    ''' Header of a reward document, keyed by RewardNo. IsRecord plays the same UPDATE/INSERT role
    ''' for Save_Header as it does in RewardRec.
    ''' </summary>
    Public Structure HEADER
        Friend IsRecord As Boolean
        Friend RewardNo As String
        Friend RewardName As String
        Friend Alway As Short
        Friend StartDate As String
        Friend EndDate As String
        Friend Approved As Short
        Friend CreatedDate As String
        Friend Note As String
    End Structure
    ''' <summary>
    ''' The UPDATE rewrites every column, including Approved and CreatedDate, from the structure. A
    ''' caller should therefore load the current values with Get_Header first, or it risks resetting
    ''' approval.
    ''' </summary>
    Friend Function Save_Header(ByVal rHeader As HEADER) As Boolean
        Try
            If rHeader.IsRecord Then
                cmdtext = " UPDATE RewardHeader" & _
                          " SET RewardName = " & CSQ(rHeader.RewardName) & _
                          ",Alway = " & rHeader.Alway & _
                          ",StartDate = " & CSQ(rHeader.StartDate) & _
                          ",EndDate = " & CSQ(rHeader.EndDate) & _
                          ",Approved = " & rHeader.Approved & _
                          ",CreatedDate = " & CSQ(rHeader.CreatedDate) & _
                          ",Note = " & CSQ(rHeader.Note) & _
                          " WHERE RewardNo = " & CSQ(rHeader.RewardNo)
            Else
                cmdtext = " INSERT INTO" & _
                          " RewardHeader(RewardNo,RewardName,Alway,StartDate,EndDate,Approved,CreatedDate,Note)" & _
                          " VALUES( " & CSQ(rHeader.RewardNo) & _
                          "," & CSQ(rHeader.RewardName) & _
                          "," & rHeader.Alway & _
                          "," & CSQ(rHeader.StartDate) & _
                          "," & CSQ(rHeader.EndDate) & _
                          "," & rHeader.Approved & _
                          "," & CSQ(rHeader.CreatedDate) & _
                          "," & CSQ(rHeader.Note) & _
                          ")"
            End If
            ' Gives True only when a row changed. The log flag positions follow the same
            ' insert/update pattern as Save_Reward.
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True

                If rHeader.IsRecord Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 1, 0, 0, 0)
                End If
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Save_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Removes only the header row. Its detail lines have to be removed separately with
    ''' Delete_Detail.
    ''' </summary>
    Friend Function Delete_Header(ByVal xRewardNo As String) As Boolean
        Try
            cmdtext = "DELETE FROM RewardHeader WHERE RewardNo = " & CSQ(xRewardNo)
            recordAffect = Me.Execute_NonQuery(False)

            If recordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Mirrors Get_Reward: it copies RewardNo from the argument on both paths and reads only when
    ''' the connection type is ODBC.
    ''' </summary>
    Friend Function Get_Header(ByRef rHeader As HEADER, ByVal xRewardNo As String) As HEADER
        Try
            cmdtext = " SELECT RewardNo,RewardName,Alway,StartDate,EndDate,Approved,CreatedDate,Note" & _
                      " FROM RewardHeader" & _
                      " WHERE RewardNo = " & CSQ(xRewardNo)
            Me.Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rHeader.IsRecord = True
                        rHeader.RewardNo = xRewardNo
                        rHeader.RewardName = CV.String(Odbc_Dr("RewardName"))
                        rHeader.Alway = CV.Bit(Odbc_Dr("Alway"))
                        rHeader.StartDate = CV.String(Odbc_Dr("StartDate"))
                        rHeader.EndDate = CV.String(Odbc_Dr("EndDate"))
                        rHeader.Approved = CV.Bit(Odbc_Dr("Approved"))
                        rHeader.CreatedDate = CV.String(Odbc_Dr("CreatedDate"))
                        rHeader.Note = CV.String(Odbc_Dr("Note"))
                    Else
                        rHeader.IsRecord = False
                        rHeader.RewardNo = xRewardNo
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Get_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rHeader
    End Function
    ''' <summary>
    ''' Note is not in the column list here, unlike Get_Header.
    ''' </summary>
    Friend Function Select_Header(ByRef dsData As DataSet) As DataSet
        Try
            Me.cmdtext = " SELECT RewardNo,RewardName,Alway,StartDate,EndDate,Approved,CreatedDate" & _
                      " FROM RewardHeader" & _
                      " ORDER BY RewardNo"
            Me.Fill_DataSet(dsData, "RewardHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Has no ORDER BY, which is acceptable because it selects a single RewardNo.
    ''' </summary>
    Friend Function Select_Header(ByRef dsData As DataSet, ByVal xRewardNo As String) As DataSet
        Try
            Me.cmdtext = " SELECT RewardNo,RewardName,Alway,StartDate,EndDate,Approved,CreatedDate" & _
                      " FROM RewardHeader" & _
                      " WHERE RewardNo = " & CSQ(xRewardNo)
            Me.Fill_DataSet(dsData, "RewardHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Returns only RewardNo, RewardName and Approved, under the same table name "RewardHeader"
    ''' that Select_Header uses.
    ''' </summary>
    Friend Function Select_Header_Lookup(ByRef dsData As DataSet) As DataSet
        Try
            Me.cmdtext = " SELECT RewardNo,RewardName,Approved" & _
                      " FROM RewardHeader" & _
                      " ORDER BY RewardNo"
            Me.Fill_DataSet(dsData, "RewardHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Returns last_modified as text so the caller can compare it with a value read earlier. An
    ''' exception gives an empty string and shows no message.
    ''' </summary>
    Friend Function Get_last_modified(ByVal xRewardNo As String) As String
        Try
            ' The MySQL ODBC driver path casts to char; every other driver casts to varchar. Only
            ' the SELECT head differs, and the FROM/WHERE part is added after this branch.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdtext = " SELECT CAST( last_modified AS char ) "
            Else
                cmdtext = " SELECT CAST( last_modified AS varchar )"
            End If
            cmdtext &= " FROM RewardHeader WHERE RewardNo = " & CSQ(xRewardNo)
            Get_last_modified = Me.Execute_Scalar_String
        Catch ex As Exception
            Get_last_modified = ""
        End Try
    End Function
    ''' <summary>
    ''' Approves only a document that is still unapproved. For example, the first call on a header
    ''' with Approved = 0 updates 1 row and returns True; a second call matches 0 rows and returns
    ''' False. An already approved or missing RewardNo both give False.
    ''' </summary>
    Friend Function Approved_Document(ByVal xRewardNo As String) As Boolean
        Try
            cmdtext = " UPDATE RewardHeader SET Approved = 1 WHERE RewardNo = " & CSQ(xRewardNo) & " AND Approved = 0"
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
                ' The update flag and the last flag are both 1 here, unlike an ordinary header
                ' update.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 0, 1, 0, 1)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Approved_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
#End Region

#Region "RewardDetail"
    ''' <summary>
    ''' One line of a reward document, keyed by RewardNo plus ItemCode. IsRecord again selects
    ''' UPDATE or INSERT in Save_Detail.
    ''' </summary>
    Public Structure DETAIL
        Friend IsRecord As Boolean
        Friend RewardNo As String
        Friend ItemCode As String
        Friend Point As Single
        Friend Qty As Integer
        Friend UnitCode As String
        Friend UnitFactor As Single
    End Structure
    ''' <summary>
    ''' The UPDATE matches on both RewardNo and ItemCode, so a line's item cannot be changed here.
    ''' Changing it means deleting the old line and inserting the new one.
    ''' </summary>
    Friend Function Save_Detail(ByVal rDetail As DETAIL) As Boolean
        Try
            If rDetail.IsRecord Then
                cmdtext = " UPDATE RewardDetail" & _
                          " SET Point = " & rDetail.Point & _
                          ",Qty = " & rDetail.Qty & _
                          ",UnitCode = " & CSQ(rDetail.UnitCode) & _
                          ",UnitFactor = " & rDetail.UnitFactor & _
                          " WHERE RewardNo = " & CSQ(rDetail.RewardNo) & _
                          " AND ItemCode = " & CSQ(rDetail.ItemCode)
            Else
                cmdtext = " INSERT INTO RewardDetail(RewardNo,ItemCode,Point,Qty,UnitCode,UnitFactor)" & _
                          " VALUES( " & CSQ(rDetail.RewardNo) & _
                          "," & CSQ(rDetail.ItemCode) & _
                          "," & rDetail.Point & _
                          "," & rDetail.Qty & _
                          "," & CSQ(rDetail.UnitCode) & _
                          "," & rDetail.UnitFactor & _
                          ")"
            End If
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
                If rDetail.IsRecord Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 1, 0, 0, 0)
                End If
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Save_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Deletes every line of the document. A document that had no lines returns False even though
    ''' nothing went wrong.
    ''' </summary>
    Friend Function Delete_Detail(ByVal xRewardNo As String) As Boolean
        Try
            cmdtext = "DELETE FROM RewardDetail WHERE RewardNo = " & CSQ(xRewardNo)
            recordAffect = Me.Execute_NonQuery(False)

            If recordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Deletes a single line chosen by the RewardNo and ItemCode pair.
    ''' </summary>
    Friend Function Delete_Detail(ByVal xRewardNo As String, ByVal xItemCode As String) As Boolean
        Try
            cmdtext = "DELETE FROM RewardDetail WHERE RewardNo = " & CSQ(xRewardNo) & " AND ItemCode = " & CSQ(xItemCode)
            recordAffect = Me.Execute_NonQuery(False)

            If recordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdtext, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Copies both key parts into the record on both paths, so a miss followed by Save_Detail
    ''' inserts that pair.
    ''' </summary>
    Friend Function Get_Detail(ByRef rDetail As DETAIL, ByVal xRewardNo As String, ByVal xItemCode As String) As DETAIL
        Try
            cmdtext = " SELECT RewardNo,ItemCode,Point,Qty,UnitCode,UnitFactor" & _
                      " FROM RewardDetail" & _
                      " WHERE RewardNo = " & CSQ(xRewardNo) & _
                      " AND ItemCode = " & CSQ(xItemCode)
            Me.Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rDetail.IsRecord = True
                        rDetail.RewardNo = xRewardNo
                        rDetail.ItemCode = xItemCode
                        rDetail.Point = CV.Single(Odbc_Dr("Point"))
                        ' Qty is read as an Integer, while Point and UnitFactor are read as
                        ' Single, matching the field types.
                        rDetail.Qty = CV.Integer(Odbc_Dr("Qty"))
                        rDetail.UnitCode = CV.String(Odbc_Dr("UnitCode"))
                        rDetail.UnitFactor = CV.Single(Odbc_Dr("UnitFactor"))
                    Else
                        rDetail.IsRecord = False
                        rDetail.RewardNo = xRewardNo
                        rDetail.ItemCode = xItemCode
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Get_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDetail
    End Function
    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal xRewardNo As String) As DataSet
        Try
            Me.cmdtext = " SELECT RewardNo,ItemCode,Point,Qty,UnitCode,UnitFactor" & _
                         " FROM RewardDetail" & _
                         " WHERE RewardNo = " & CSQ(xRewardNo)
            Me.Fill_DataSet(dsData, "RewardDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The INNER JOINs drop any detail line whose ItemCode has no Item row or whose UnitCode has no
    ''' Unit row. The constant '' AS DisplayQty adds an empty text column to the filled table.
    ''' </summary>
    Friend Function Select_Detail_View(ByRef dsData As DataSet, ByVal xRewardNo As String) As DataSet
        Try
            Me.cmdtext = " SELECT D.ItemCode,D.Point,D.Qty,D.UnitCode,D.UnitFactor" & _
                         " ,Item.ItemDesc,Unit.UnitName" & _
                         " ,'' AS DisplayQty" & _
                         " FROM RewardDetail D" & _
                         " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                         " INNER JOIN Unit ON D.UnitCode = Unit.UnitCode" & _
                         " WHERE D.RewardNo = " & CSQ(xRewardNo) & _
                         " ORDER BY D.ItemCode"
            Me.Fill_DataSet(dsData, "RewardDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
#End Region

    ''' <summary>
    ''' Lists transaction headers whose last_modified text, cut to its first 10 characters, falls
    ''' between the two dates as strings. The dates must therefore be given in that same text
    ''' layout. CONVERT style 103 renders DocDate as dd/mm/yyyy for display.
    ''' </summary>
    Friend Function Select_TransHeader(ByRef dsData As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            Me.cmdtext = " SELECT H.SalesNo,H.DocNo,H.DocDate,CONVERT(VARCHAR(10), CAST(H.DocDate AS DATETIME), 103) AS DocDateDisplay,H.DocTime,H.CustNo,C.CustName" & _
                      ",H.TotalUsePoint,H.DocStatus,H.Note,H.PointByPromType,H.PointByPromNo" & _
                      " FROM RewardTransHeader H LEFT OUTER JOIN Customer C ON H.CustNo = C.CustNo" & _
                      " WHERE LEFT(H.last_modified, 10) BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate)
            ' Both filters are called with WHERE_Condition False because the query already has a
            ' WHERE, so they append with AND. They must come before ORDER BY is added.
            Call Filter_Security_Branch(Me.cmdtext, False, "H.")
            Call Me.Filter_Security_Sales(Me.cmdtext, False, "H.")
            Me.cmdtext &= " ORDER BY H.DocNo"
            Me.Fill_DataSet(dsData, "RewardTransHeader")
            ' Errors are swallowed without a message. False tells the caller that the fill failed.
            Result = True
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' This overload is limited to one SalesNo and skips the branch and sales security filters
    ''' applied by the other overload.
    ''' </summary>
    Friend Function Select_TransHeader(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            Me.cmdtext = " SELECT H.SalesNo,H.DocNo,H.DocDate,CONVERT(VARCHAR(10), CAST(H.DocDate AS DATETIME), 103) AS DocDateDisplay,H.DocTime,H.CustNo,C.CustName" & _
                      ",H.TotalUsePoint,H.DocStatus,H.Note,H.PointByPromType,H.PointByPromNo" & _
                      " FROM RewardTransHeader H LEFT OUTER JOIN Customer C ON H.CustNo = C.CustNo" & _
                      " WHERE H.SalesNo = " & CSQ(xSalesNo) & _
                      " AND LEFT(H.last_modified, 10) BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate)
            Me.cmdtext &= " ORDER BY H.DocNo"
            Me.Fill_DataSet(dsData, "RewardTransHeader")
            Result = True
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
    Friend Function Select_TransDetail(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean
        Try
            ' PointDisplay is UsePoint times Point. QtyDisplay is Qty times Point divided by
            ' UnitFactor; for example, Qty 2, Point 3 and UnitFactor 6 give 1. LEFT joins keep
            ' lines that have no matching item or unit.
            Me.cmdtext = " SELECT D.SalesNo,D.DocNo,D.RewardNo,D.ItemCode,Item.ItemDesc" & _
                      ", (D.UsePoint * D.Point) AS PointDisplay" & _
                      ",((D.Qty * D.Point) / D.UnitFactor) AS QtyDisplay" & _
                      ",Unit.UnitName, D.PointByPromType,D.PointByPromNo" & _
                      " FROM RewardTransDetail D" & _
                      " LEFT OUTER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                      " LEFT OUTER JOIN Unit ON D.UnitCode = Unit.UnitCode" & _
                      " WHERE D.SalesNo = " & CSQ(xSalesNo) & _
                      " AND D.DocNo = " & CSQ(xDocNo) & _
                      " ORDER BY D.SalesNo,D.DocNo,D.RewardNo,D.ItemCode"
            Me.Fill_DataSet(dsData, "RewardTransDetail")
            Result = True
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Adds a branch restriction for users outside the four listed groups. Users in those groups
    ''' get no filter and False. Others get True, with BranchCode limited to the branches that
    ''' EmpOfBranch links to their EmpCode, or to their UserID when EmpCode is blank.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                ' GroupID is lowercased and trimmed before matching, so "Admin " also matches.
                Case "melvero", "admin", "administrator", "administrators" 'Not Filter
                    Result = False
                Case Else
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        icmdtext &= " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    Result = True
            End Select
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' For users outside the listed groups who have an EmpCode, limits SalesNo to the user and to
    ''' staff up to four management levels below them, via nested ManagerNo lookups. With a blank
    ''' EmpCode nothing is appended, but True is still returned. The listed groups get no filter and
    ''' False.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators" 'Not Filter
                    Result = False
                Case Else
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext &= " WHERE"
                        Else
                            icmdtext &= " AND"
                        End If
                        ' Each ManagerNo =ANY level adds one more step down the chain. The clauses
                        ' match: the user's direct reports, then their reports, then the next
                        ' level, and finally staff whose manager is three levels below the user.
                        icmdtext &= " " & iPrefix_Table & " SalesNo =ANY(" & _
                        "SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & _
                        " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")" & _
                        " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))" & _
                        " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")))" & _
                        " )"
                    End If
                    Result = True
            End Select
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
End Class
