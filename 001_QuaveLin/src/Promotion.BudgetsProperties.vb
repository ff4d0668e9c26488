' Reads and writes promotion and budget rows for the Promotion class through helpers inherited
' from Database. Each method builds its statement into the shared sSQL string, then runs it with a
' call that takes no query argument, so the assignment must come right before that call. The
' Boolean methods report their outcome through the shared bResult field, which every call
' overwrites. The Get_ methods read only when Use_Connection_Type is ODBC, filling the ByRef
' record and setting IsRecord. Save_Budget later uses IsRecord to choose between UPDATE and
' INSERT, and the PromProperty and PromExclude savers insert only when it is False.
Imports System
Imports System.Data
Imports System.Drawing.Image
Imports System.Drawing.Graphics
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Partial Public Class Promotion
    Inherits Database
    ''' <summary>
    ''' Shared result slot for most methods below. It is reassigned on every path before being
    ''' returned, so no value carries over from one call to the next.
    ''' </summary>
    Private bResult As Boolean
    ''' <summary>
    ''' Returns True only when the FreeGroup value of the matching step, after CV.Bit, is above
    ''' zero. No matching row, a zero value or any exception all give False, and no message is
    ''' shown.
    ''' </summary>
    Friend Function Get_FreeGroup(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String, ByVal iStepNo As Short) As Boolean
        Try
            sSQL = " SELECT FreeGroup FROM PromStep" _
              & " WHERE PromType = " & CSQ(iPromType) _
              & " AND PromNo = " & CSQ(iPromNo) _
              & " AND PromCode = " & CSQ(iPromCode) _
              & " AND Step = " & iStepNo
            ' recordAffect holds the converted FreeGroup value here, not a row count.
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function


    ''' <summary>
    ''' Loads the type and number of each promotion in effect on iCurrentDate into the "PromHeader"
    ''' table of dsData. A row qualifies when the date falls within StartDate..EndDate inclusive, or
    ''' when Alway = 1, whatever its dates. On error a message box is shown and dsData comes back
    ''' with whatever it already held.
    ''' </summary>
    Friend Function Select_PromHeader(ByRef dsData As DataSet, ByVal iCurrentDate As String) As DataSet
        Try
            sSQL = " SELECT PromType,PromNo FROM PromHeader" _
              & " WHERE (" & CSQ(iCurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1)" _
              & " ORDER BY PromType,PromNo"
            Fill_DataSet(dsData, "PromHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Overwrites the actual quantity and amount totals of one promotion header. It returns True
    ''' and writes a log entry only when at least one row changed; an unknown type/number pair
    ''' returns False with no message.
    ''' </summary>
    Friend Function Update_Actual(ByVal iPromType As String, ByVal iPromNo As String, ByVal iActualQty As Integer, ByVal iActualAmt As Double) As Boolean
        Try
            sSQL = " UPDATE PromHeader SET" _
              & " ActualQty = " & iActualQty _
              & " ,ActualAmt = " & iActualAmt _
              & " WHERE PromType = " & CSQ(iPromType) _
              & " AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bResult = True
                ' Runs only on success, and receives sSQL, which still holds the UPDATE just
                ' executed.
                Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 1, 0, 1)
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Update_Actual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Counts the rows with this budget code and passes the count through CV.Boolean. Any exception
    ''' returns False silently, so "not found" and "query failed" look the same to the caller.
    ''' </summary>
    Friend Function Exist_Budget(ByVal xBudgetCode As String) As Boolean
        Try
            sSQL = " SELECT COUNT(*) FROM Budget" _
              & " WHERE BudgetCode = " & CSQ(xBudgetCode)
            bResult = CV.Boolean(Execute_Scalar_Integer(False))
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function


    ''' <summary>
    ''' Chooses UPDATE when rBudget.IsRecord is True and INSERT otherwise, so a record loaded by
    ''' Get_Budget round-trips correctly. True requires at least one affected row, so updating a
    ''' code that was deleted in the meantime returns False.
    ''' </summary>
    Friend Function Save_Budget(ByVal rBudget As Budget) As Boolean
        Try
            ' BudgetCode is the key in the WHERE clause and is never changed by the update.
            ' Renaming a budget therefore means inserting a new code.
            If rBudget.IsRecord = True Then
                sSQL = " UPDATE Budget SET" _
                 & " BudgetDesc = " & CSQ(rBudget.BudgetDesc) _
                 & ",AccountCode = " & CSQ(rBudget.AccountCode) _
                 & ",SubAccountCode = " & CSQ(rBudget.SubAccountCode) _
                 & ",CostCenterCode = " & CSQ(rBudget.CostCenterCode) _
                 & ",Active = " & rBudget.Active _
                 & " WHERE BudgetCode = " & CSQ(rBudget.BudgetCode)
            Else
                sSQL = " INSERT INTO Budget(BudgetCode,BudgetDesc,AccountCode,SubAccountCode,CostCenterCode,Active)" _
                  & " VALUES( " & CSQ(rBudget.BudgetCode) _
                  & "," & CSQ(rBudget.BudgetDesc) _
                  & "," & CSQ(rBudget.AccountCode) _
                  & "," & CSQ(rBudget.SubAccountCode) _
                  & "," & CSQ(rBudget.CostCenterCode) _
                  & "," & rBudget.Active & ")"
            End If

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Returns True whenever the DELETE runs without an exception, including when no row matched.
    ''' recordAffect is assigned but not checked.
    ''' </summary>
    Friend Function Delete_Budget(ByVal ibudgetcode As String) As Boolean
        Try
            sSQL = "DELETE FROM Budget" _
              & " WHERE BudgetCode = " & CSQ(ibudgetcode)

            recordAffect = Execute_NonQuery(False)

            bResult = True
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Delete_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Fills rBudget from the Budget row for ibudgetcode. On a miss, IsRecord becomes False and
    ''' BudgetCode is set so a following Save_Budget inserts under that code. The other fields keep
    ''' whatever the caller's object held.
    ''' </summary>
    Friend Function Get_Budget(ByRef rBudget As Budget, ByVal ibudgetcode As String) As Budget
        Try
            sSQL = " SELECT BudgetCode,BudgetDesc,AccountCode,SubAccountCode,CostCenterCode,Active" _
              & " FROM Budget" _
              & " WHERE BudgetCode = " & CSQ(ibudgetcode)
            Execute_Reader()
            ' Only the ODBC reader is consumed and closed. For any other connection type rBudget
            ' is returned unchanged.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rBudget.IsRecord = True
                        rBudget.BudgetCode = ibudgetcode
                        rBudget.BudgetDesc = CV.String(Odbc_Dr.Item("BudgetDesc"))
                        rBudget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                        rBudget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                        rBudget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                        rBudget.Active = CV.Bit(Odbc_Dr.Item("Active"))
                    Else
                        rBudget.IsRecord = False
                        rBudget.BudgetCode = ibudgetcode
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rBudget
    End Function


    ''' <summary>
    ''' Reads the budget and account codes stored on a promotion header into a BudgetData record.
    ''' Unlike Get_Budget, a miss clears every code to an empty string, so stale values from an
    ''' earlier lookup never survive.
    ''' </summary>
    Friend Function Get_Budget_by_PromHeader(ByRef rBudget As BudgetData, ByVal PromType As String, ByVal PromNo As String) As BudgetData
        Try
            sSQL = " SELECT PromType,PromNo" _
              & " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode"
            sSQL &= " FROM PromHeader"
            sSQL &= " WHERE PromType = " & CSQ(PromType)
            sSQL &= " AND PromNo = " & CSQ(PromNo)
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rBudget.IsRecord = True
                        rBudget.PromType = PromType
                        rBudget.PromNo = PromNo
                        rBudget.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                        rBudget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                        rBudget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                        rBudget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                    Else
                        rBudget.IsRecord = False
                        rBudget.PromType = PromType
                        rBudget.PromNo = PromNo
                        rBudget.BudgetCode = ""
                        rBudget.AccountCode = ""
                        rBudget.SubAccountCode = ""
                        rBudget.CostCenterCode = ""
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Budget_by_PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rBudget
    End Function
    ''' <summary>
    ''' Returns the description for a budget code, or an empty string when any exception occurs. No
    ''' message box is shown and bResult is not touched.
    ''' </summary>
    Friend Function Get_BudgetDesc(ByVal ibudgetcode As String) As String
        Try
            sSQL = " SELECT BudgetDesc FROM Budget WHERE BudgetCode = " & CSQ(ibudgetcode)
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Loads every budget, ordered by code, into the "Budget" table of dsData. Errors are shown in
    ''' a message box and the dataset is returned as it stands.
    ''' </summary>
    Friend Function Select_Budget(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT BudgetCode,BudgetDesc,AccountCode,SubAccountCode,CostCenterCode,Active" _
              & " FROM Budget" _
              & " ORDER BY BudgetCode"
            Fill_DataSet(dsData, "Budget")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Same columns and target table as the unfiltered overload, restricted to one code. At most
    ''' the rows carrying that exact BudgetCode are loaded.
    ''' </summary>
    Friend Function Select_Budget(ByRef dsData As DataSet, ByVal iBudgetCode As String) As DataSet
        Try
            sSQL = " SELECT BudgetCode,BudgetDesc,AccountCode,SubAccountCode,CostCenterCode,Active" _
              & " FROM Budget" _
              & " WHERE BudgetCode = " & CSQ(iBudgetCode) _
              & " ORDER BY BudgetCode"
            Fill_DataSet(dsData, "Budget")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Lookup variant with only code, description and the Active flag, suited to a pick list. It
    ''' fills the same "Budget" table name as Select_Budget.
    ''' </summary>
    Friend Function Select_Budget_Lookup(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT BudgetCode,BudgetDesc,Active" _
              & " FROM Budget" _
              & " ORDER BY BudgetCode"
            Fill_DataSet(dsData, "Budget")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Prefix search on the budget code. For example, ifiltertext "B1" becomes the pattern "B1%",
    ''' which matches B1, B10 and B1X but not AB1. An empty filter yields "%" and returns all
    ''' budgets.
    ''' </summary>
    Friend Function Select_Budget_Lookup(ByRef dsData As DataSet, ByVal ifiltertext As String) As DataSet
        Try
            sSQL = " SELECT BudgetCode,BudgetDesc,Active" _
              & " FROM Budget" _
              & " WHERE BudgetCode LIKE " & CSQ(ifiltertext & "%") _
              & " ORDER BY BudgetCode"
            Fill_DataSet(dsData, "Budget")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Insert-only. When rPromProperty.IsRecord is True it returns False at once, without touching
    ''' the database or bResult. Otherwise True means one or more rows were inserted; errors are
    ''' shown in a message box.
    ''' </summary>
    Friend Function Save_PromProperty(ByVal rPromProperty As PromProperty) As Boolean
        Try
            If Not rPromProperty.IsRecord Then
                sSQL = " INSERT INTO PromProperty(PromType,PromNo,TableCode,DataCode,CreatedDate,Priority)" _
                  & " VALUES( " & CSQ(rPromProperty.PromType) _
                  & "," & CSQ(rPromProperty.PromNo) _
                  & "," & CSQ(rPromProperty.TableCode) _
                  & "," & CSQ(rPromProperty.DataCode) _
                  & "," & CSQ(rPromProperty.CreatedDate) _
                  & "," & rPromProperty.Priority & ")"
            Else
                Return False
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_PromProperty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Removes all property rows of one promotion. False can simply mean the promotion had no
    ''' properties, so a caller clearing rows before re-saving should not read False as an error.
    ''' </summary>
    Friend Function Delete_PromProperty(ByVal ipromtype As String, ByVal ipromno As String) As Boolean
        Try
            sSQL = "DELETE FROM PromProperty" _
              & " WHERE PromType = " & CSQ(ipromtype) _
              & " AND PromNo = " & CSQ(ipromno)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Delete_PromProperty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Removes the property rows of every promotion number under this type. Zero rows deleted
    ''' returns False, just as in the two-key overload.
    ''' </summary>
    Friend Function Delete_PromProperty(ByVal ipromtype As String) As Boolean
        Try
            sSQL = " DELETE FROM PromProperty " _
              & " WHERE PromType = " & CSQ(ipromtype)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Delete_PromProperty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Clears every CustPromotion row for the promotion type. As with the other deletes, False
    ''' covers both "nothing to delete" and an error, and only an error shows a message.
    ''' </summary>
    Friend Function Delete_CustPromotion(ByVal ipromtype As String) As Boolean
        Try
            sSQL = " DELETE FROM CustPromotion " _
              & " WHERE PromType = " & CSQ(ipromtype)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Delete_CustPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Same insert as Save_PromProperty, but failures give False without a message box, so a caller
    ''' inserting many rows in a loop is not interrupted by dialogs.
    ''' </summary>
    Friend Function Save_PromProperty_Import(ByVal rPromProperty As PromProperty) As Boolean
        Try
            If Not rPromProperty.IsRecord Then
                sSQL = " INSERT INTO PromProperty(PromType,PromNo,TableCode,DataCode,CreatedDate,Priority)" _
                  & " VALUES( " & CSQ(rPromProperty.PromType) _
                  & "," & CSQ(rPromProperty.PromNo) _
                  & "," & CSQ(rPromProperty.TableCode) _
                  & "," & CSQ(rPromProperty.DataCode) _
                  & "," & CSQ(rPromProperty.CreatedDate) _
                  & "," & rPromProperty.Priority & ")"
            Else
                Return False
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' True when the promotion has at least one property whose DataCode is not 'SPC'. Together with
    ''' Exist_PromProperty_SPC this splits the rows of a promotion into two disjoint groups, so a
    ''' row with a NULL DataCode is counted by neither. Errors return False silently.
    ''' </summary>
    Friend Function Exist_PromProperty(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            sSQL = " SELECT COUNT(PromNo) FROM PromProperty" _
              & " WHERE PromType = " & CSQ(xPromType) _
              & " AND PromNo = " & CSQ(xPromNo) _
              & " AND DataCode <> 'SPC'"
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Counterpart of the overload above, counting only rows whose DataCode is exactly 'SPC'.
    ''' </summary>
    Friend Function Exist_PromProperty_SPC(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            sSQL = " SELECT COUNT(PromNo) FROM PromProperty" _
              & " WHERE PromType = " & CSQ(xPromType) _
              & " AND PromNo = " & CSQ(xPromNo) _
              & " AND DataCode = 'SPC'"

            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function


    ''' <summary>
    ''' True when the promotion has a property under the given TableCode. COUNT of an expression
    ''' skips rows where it evaluates to NULL, so the result depends on how the database handles
    ''' concatenation with a NULL DataCode.
    ''' </summary>
    Friend Function Exist_PromProperty(ByVal xPromType As String, ByVal xPromNo As String, ByVal xTableCode As String) As Boolean
        Try
            sSQL = " SELECT COUNT( (TableCode || DataCode) ) FROM PromProperty" _
              & " WHERE PromType = " & CSQ(xPromType) _
              & " AND PromNo = " & CSQ(xPromNo) _
              & " AND TableCode = " & CSQ(xTableCode)

            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' True when the promotion has any property whose TableCode lies outside the six listed codes.
    ''' A row with a NULL TableCode fails NOT IN and is never counted.
    ''' </summary>
    Friend Function Exist_PromProperty_Other(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            sSQL = " SELECT COUNT( (TableCode || DataCode) ) FROM PromProperty" _
              & " WHERE PromType = " & CSQ(xPromType) _
              & " AND PromNo = " & CSQ(xPromNo) _
              & " AND TableCode NOT IN ('BR','RE','AR','PR','SH','PT')"

            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Removes every excluded-customer row of one promotion. As with the other deletes, False can
    ''' just mean there was nothing to remove.
    ''' </summary>
    Friend Function Delete_PromExclude(ByVal ipromtype As String, ByVal ipromno As String) As Boolean
        Try
            sSQL = " DELETE FROM PromExclude" _
              & " WHERE PromType = " & CSQ(ipromtype) _
              & " AND PromNo = " & CSQ(ipromno)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Delete_PromExclude", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Insert-only, following the same rule as Save_PromProperty. A record flagged IsRecord returns
    ''' False without any database work, and True requires at least one inserted row.
    ''' </summary>
    Friend Function Save_PromExclude(ByVal rPromExclude As PromExclude) As Boolean
        Try
            If Not rPromExclude.IsRecord Then
                sSQL = " INSERT INTO PromExclude(PromType,PromNo,CustNo,CreatedDate)" _
                  & " VALUES( " & CSQ(rPromExclude.PromType) _
                  & "," & CSQ(rPromExclude.PromNo) _
                  & "," & CSQ(rPromExclude.CustNo) _
                  & "," & CSQ(rPromExclude.CreatedDate) & ")"
            Else
                Return False
            End If

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_PromExclude", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' The Boolean reports only whether the read ran without an exception. A missing promotion
    ''' still returns True with rPromHeader.IsRecord False, so callers must check IsRecord to tell
    ''' found from not found.
    ''' </summary>
    Friend Function Get_Promotion_Header(ByRef rPromHeader As PromotionHeader, ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            sSQL = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note" _
                  & " ,Approved,CreatedDate" _
                  & " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode" _
                  & " ,UseAlway,UseStartDate,UseEndDate" _
                  & " FROM PromHeader" _
                  & " WHERE PromType = " & CSQ(iPromType) _
                  & " AND PromNo = " & CSQ(iPromNo)
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' The budget columns go into the nested rPromHeader.Budget object, so that
                    ' object must already exist or the assignment throws and the method returns
                    ' False after a message box.
                    If Odbc_Dr.Read Then
                        rPromHeader.IsRecord = True
                        rPromHeader.PromType = iPromType
                        rPromHeader.PromNo = iPromNo
                        rPromHeader.PromDesc = CV.String(Odbc_Dr.Item("PromDesc"))
                        rPromHeader.StartDate = CV.String(Odbc_Dr.Item("StartDate"))
                        rPromHeader.EndDate = CV.String(Odbc_Dr.Item("EndDate"))
                        rPromHeader.Alway = CV.Bit(Odbc_Dr.Item("Alway"))
                        rPromHeader.Priority = CV.Short(Odbc_Dr.Item("Priority"))
                        rPromHeader.Note = CV.String(Odbc_Dr.Item("Note"))
                        rPromHeader.Approved = CV.Bit(Odbc_Dr.Item("Approved"))
                        rPromHeader.CreatedDate = CV.String(Odbc_Dr.Item("CreatedDate"))
                        rPromHeader.Budget.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                        rPromHeader.Budget.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                        rPromHeader.Budget.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                        rPromHeader.Budget.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                        rPromHeader.UseAlway = CV.Bit(Odbc_Dr.Item("UseAlway"))
                        rPromHeader.UseStartDate = CV.String(Odbc_Dr.Item("UseStartDate"))
                        rPromHeader.UseEndDate = CV.String(Odbc_Dr.Item("UseEndDate"))
                    Else
                        ' Only the key fields are set on a miss, and every other field keeps the
                        ' caller's earlier values.
                        rPromHeader.IsRecord = False
                        rPromHeader.PromType = iPromType
                        rPromHeader.PromNo = iPromNo
                    End If
                    Odbc_Dr.Close()
            End Select
            ' Also reached for non-ODBC connection types, where nothing was read into rPromHeader.
            bResult = True
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Get_Promotion_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function
End Class
