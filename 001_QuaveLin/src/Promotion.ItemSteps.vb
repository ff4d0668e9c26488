' Reads promotion items and manages promotion step rows by building SQL text into the shared sSQL
' buffer. It then calls inherited Database helpers (Fill_DataSet, Fill_DataTable,
' Execute_Scalar_String, Execute_NonQuery), which take no command text of their own. Every method
' reuses that one buffer and the inherited recordAffect count, so each must finish its statement
' before calling a helper, and calls on one instance should not interleave. Read methods show a
' message box on failure and still return their new DataSet or DataTable. Write methods return
' rows affected, or a Boolean in the _Import variants, which show no message.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Partial Public Class Promotion
	Inherits Database
    ''' <summary>
    ''' Private alias for the inherited sSqlCmdText field. The helpers below get no SQL argument and
    ''' work from this text, so assigning here replaces whatever statement the next helper call
    ''' uses.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
	
#Region "DECLARE VARIABLES"
#End Region
	
	'================================================= PROMOTION ITEM ========================================================
	Public Function GetPromItemByTypeByPromNo(ByVal iPromType As String, ByVal iPromNo As String) As DataSet
		' Returns every PromItem row for one promotion type and number, sorted by PromCode, in a
		' table named PromItem inside a fresh DataSet.
		Dim oDS As New DataSet
		
		Try
			sSQL = " SELECT PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC"
			sSQL = sSQL & " FROM PromItem"
			' Both filter values are strings and go through CSQ before concatenation, rather than
			' being appended raw.
			sSQL = sSQL & " WHERE PromType  = " & CSQ(iPromType)
			sSQL = sSQL & " AND PromNo = " & CSQ(iPromNo)
			sSQL = sSQL & " ORDER BY PromCode"
			Fill_DataSet(oDS, "PromItem")
		Catch ex As Exception
			' After the message, execution falls through and the caller still gets oDS, which may
			' hold no PromItem table, so check Tables before indexing it.
			MessageBox.Show("Could not read promotion item data!" & vbCrLf & ex.Message, "GetPromItemByTypeByPromNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		GetPromItemByTypeByPromNo = oDS
	End Function
	
	Public Function GetPromItemByTypeByPromNoByCode(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As DataSet
		' Same columns as GetPromItemByTypeByPromNo, with PromCode added to the filter, and no
		' ORDER BY.
		Dim oDS As New DataSet
		
		Try
			sSQL = "SELECT PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC"
			sSQL = sSQL & " FROM PromItem"
			sSQL = sSQL & " WHERE PromType  = " & CSQ(iPromType)
			sSQL = sSQL & " AND PromNo = " & CSQ(iPromNo)
			sSQL = sSQL & " AND PromCode = " & CSQ(iPromCode)
			Fill_DataSet(oDS, "PromItem")
		Catch ex As Exception
			MessageBox.Show("Could not read promotion item data!" & vbCrLf & ex.Message, "GetPromItemByTypeByPromNoByCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		GetPromItemByTypeByPromNoByCode = oDS
	End Function
	
	Public Function IsExistPromItem(ByVal iPromType As String, ByVal iPromCode As String) As Boolean
		' In this overload PromNo is not part of the filter, so True means the code appears under
		' any promotion number of that type.
		Dim FoundCode As String
		
		Try
			sSQL = "SELECT PromCode"
			sSQL = sSQL & " FROM PromItem"
			sSQL = sSQL & " WHERE PromType  = " & CSQ(iPromType)
			sSQL = sSQL & " AND PromCode = " & CSQ(iPromCode)
			FoundCode = Execute_Scalar_String()
		Catch ex As Exception
			MessageBox.Show("Could not read promotion item data!" & vbCrLf & ex.Message, "IsExistPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		' If the query throws, FoundCode stays Nothing, and VB compares Nothing equal to "", so a read
		' error comes back as False, the same as "not found".
		If FoundCode = "" Then
			IsExistPromItem = False
		Else
			IsExistPromItem = True
		End If
	End Function
	
	Public Function IsExistPromItem(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As Boolean
		' Adds PromNo to the filter, so it checks one exact promotion rather than any promotion of
		' the type.
		Dim FoundCode As String
		
		Try
			sSQL = "SELECT PromCode"
			sSQL = sSQL & " FROM PromItem"
			sSQL = sSQL & " WHERE PromType  = " & CSQ(iPromType)
			sSQL = sSQL & " AND PromNo = " & CSQ(iPromNo)
			sSQL = sSQL & " AND PromCode = " & CSQ(iPromCode)
			FoundCode = Execute_Scalar_String()
		Catch ex As Exception
			MessageBox.Show("Could not read promotion item data!" & vbCrLf & ex.Message, "IsExistPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		' As above, a failed read leaves FoundCode as Nothing and is reported as False.
		If FoundCode = "" Then
			IsExistPromItem = False
		Else
			IsExistPromItem = True
		End If
	End Function
	
	Public Function GetPromItem(ByVal iPromType As String, ByVal iPromNo As String) As DataTable
        ' Runs the same query as GetPromItemByTypeByPromNo but fills a standalone DataTable named
        ' PromItem instead of a DataSet.
        Dim oDT As New DataTable("PromItem")
		
		Try
			sSQL = "SELECT PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC"
			sSQL = sSQL & " FROM PromItem"
			sSQL = sSQL & " WHERE PromType  = " & CSQ(iPromType)
			sSQL = sSQL & " AND PromNo = " & CSQ(iPromNo)
			sSQL = sSQL & " ORDER BY PromCode"
			Fill_DataTable(oDT, "PromItem")
		Catch ex As Exception
			MessageBox.Show("Could not read promotion item data!" & vbCrLf & ex.Message, "GetPromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		GetPromItem = oDT
	End Function
	
#Region "Promotion Step"
    ''' <summary>
    ''' Inserts one PromStep row and returns the count from Execute_NonQuery as a Short, or 0 after
    ''' an error. record.StepDisc fills the Step column, which together with PromType, PromNo and
    ''' PromCode is what EditPromStep and the four-argument DeletePromStep match on.
    ''' </summary>
    Public Function AddPromStep(ByVal record As PromStepType) As Short
        Try
            ' String fields go through CSQ and numeric fields are appended with ToString.
            ' FreeGroup, Free4Item and Alway are concatenated as they are, relying on Option
            ' Strict Off to convert them. The column list and VALUES list must stay in the same
            ' order, and a new column has to be added both here and in AddPromStep_Import.
            sSQL = "INSERT INTO PromStep(PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeQty1, FreeUnitCode1, FreeUnitFactor1, FreeItemCode2, FreeQty2, FreeUnitCode2, FreeUnitFactor2, FreeItemCode3, FreeQty3, FreeUnitCode3, FreeUnitFactor3, FreeItemCode4, FreeQty4, FreeUnitCode4, FreeUnitFactor4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4, FreeGroup, Free4Item, Alway,StartDate,EndDate" & _
                " ) VALUES(" & CSQ(record.PromType) & ", " & CSQ(record.PromNo) & ", " & CSQ(record.PromCode) & ", " & record.StepDisc.ToString & ", " & record.BreakQty.ToString & ", " & CSQ(record.BreakUnitCode) & ", " & record.BreakUnitFactor.ToString & ", " & record.BreakAmt.ToString & ", " & record.DiscPerLevel1.ToString & ", " & record.DiscPerLevel2.ToString & ", " & record.DiscPerLevel3.ToString & ", " & record.DiscBaht.ToString & ", " & CSQ(record.FreeItemCode1) & ", " & record.FreeQty1.ToString & ", " & CSQ(record.FreeUnitCode1) & ", " & record.FreeUnitFactor1.ToString & ", " & CSQ(record.FreeItemCode2) & ", " & record.FreeQty2.ToString & ", " & CSQ(record.FreeUnitCode2) & ", " & record.FreeUnitFactor2.ToString & ", " & CSQ(record.FreeItemCode3) & ", " & record.FreeQty3.ToString & ", " & CSQ(record.FreeUnitCode3) & ", " & record.FreeUnitFactor3.ToString & ", " & CSQ(record.FreeItemCode4) & ", " & record.FreeQty4.ToString & ", " & CSQ(record.FreeUnitCode4) & ", " & record.FreeUnitFactor4.ToString & ", " & record.Point.ToString & ", " & CSQ(record.GLAccount1) & ", " & CSQ(record.GLAccount2) & ", " & CSQ(record.GLAccount3) & ", " & CSQ(record.GLAccount4) & ", " & record.FreeGroup & ", " & record.Free4Item & ", " & record.Alway & ", " & CSQ(record.StartDate) & ", " & CSQ(record.EndDate) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' A log entry with the full statement text is written only when a row was actually
                ' inserted.
                Save_Log(CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            ' Reset so a failed insert returns 0 rather than a count left in recordAffect by an
            ' earlier call.
            recordAffect = 0
            MessageBox.Show("Could Not add New record to PromStep!" & vbCrLf & ex.Message, "AddPromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        AddPromStep = recordAffect
    End Function
    ''' <summary>
    ''' Builds the same INSERT as AddPromStep. Returns True only when at least one row was written,
    ''' shows no message on error and writes no log entry.
    ''' </summary>
    Public Function AddPromStep_Import(ByVal record As PromStepType) As Boolean
        Try
            sSQL = "INSERT INTO PromStep(PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeQty1, FreeUnitCode1, FreeUnitFactor1, FreeItemCode2, FreeQty2, FreeUnitCode2, FreeUnitFactor2, FreeItemCode3, FreeQty3, FreeUnitCode3, FreeUnitFactor3, FreeItemCode4, FreeQty4, FreeUnitCode4, FreeUnitFactor4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4, FreeGroup,Free4Item, Alway,StartDate,EndDate" & _
                ") VALUES(" & CSQ(record.PromType) & ", " & CSQ(record.PromNo) & ", " & CSQ(record.PromCode) & ", " & record.StepDisc.ToString & ", " & record.BreakQty.ToString & ", " & CSQ(record.BreakUnitCode) & ", " & record.BreakUnitFactor.ToString & ", " & record.BreakAmt.ToString & ", " & record.DiscPerLevel1.ToString & ", " & record.DiscPerLevel2.ToString & ", " & record.DiscPerLevel3.ToString & ", " & record.DiscBaht.ToString & ", " & CSQ(record.FreeItemCode1) & ", " & record.FreeQty1.ToString & ", " & CSQ(record.FreeUnitCode1) & ", " & record.FreeUnitFactor1.ToString & ", " & CSQ(record.FreeItemCode2) & ", " & record.FreeQty2.ToString & ", " & CSQ(record.FreeUnitCode2) & ", " & record.FreeUnitFactor2.ToString & ", " & CSQ(record.FreeItemCode3) & ", " & record.FreeQty3.ToString & ", " & CSQ(record.FreeUnitCode3) & ", " & record.FreeUnitFactor3.ToString & ", " & CSQ(record.FreeItemCode4) & ", " & record.FreeQty4.ToString & ", " & CSQ(record.FreeUnitCode4) & ", " & record.FreeUnitFactor4.ToString & ", " & record.Point.ToString & ", " & CSQ(record.GLAccount1) & ", " & CSQ(record.GLAccount2) & ", " & CSQ(record.GLAccount3) & ", " & CSQ(record.GLAccount4) & ", " & record.FreeGroup & ", " & record.Free4Item & ", " & record.Alway & ", " & CSQ(record.StartDate) & ", " & CSQ(record.EndDate) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                AddPromStep_Import = True
            Else
                AddPromStep_Import = False
            End If
        Catch ex As Exception
            ' The exception is swallowed and recordAffect is not reset, so after a failure it may
            ' still hold the previous call's count.
            AddPromStep_Import = False
        End Try
    End Function
    ''' <summary>
    ''' Updates the break, discount, free-item, Point and GLAccount columns of the step matching
    ''' PromType, PromNo, PromCode and Step. FreeGroup, Free4Item, Alway, StartDate and EndDate are
    ''' not in the SET list, so they keep their insert-time values. Returns rows affected, which is
    ''' 0 when no step matches or on error, and writes no log entry.
    ''' </summary>
    Public Function EditPromStep(ByVal record As PromStepType) As Short
        Try
            ' Unlike the insert, numeric fields are concatenated without ToString and left to
            ' Option Strict Off to convert. The WHERE clause uses StepDisc as the Step value, the
            ' same mapping the insert uses.
            sSQL = "UPDATE PromStep SET BreakQty = " & record.BreakQty & ", BreakUnitCode = " & CSQ(record.BreakUnitCode) & _
                ", BreakUnitFactor = " & record.BreakUnitFactor & ", BreakAmt = " & record.BreakAmt & ", DiscPerLevel1 = " & record.DiscPerLevel1 & _
                ", DiscPerLevel2 = " & record.DiscPerLevel2 & ", DiscPerLevel3 = " & record.DiscPerLevel3 & ", DiscBaht = " & record.DiscBaht & _
                ", FreeItemCode1 = " & CSQ(record.FreeItemCode1) & ", FreeQty1 = " & record.FreeQty1 & ", FreeUnitCode1 = " & CSQ(record.FreeUnitCode1) & _
                ", FreeUnitFactor1 = " & record.FreeUnitFactor1 & ", FreeItemCode2 = " & CSQ(record.FreeItemCode2) & ", FreeQty2 = " & record.FreeQty2 & _
                ", FreeUnitCode2 = " & CSQ(record.FreeUnitCode2) & ", FreeUnitFactor2 = " & record.FreeUnitFactor2 & _
                ", FreeItemCode3 = " & CSQ(record.FreeItemCode3) & ", FreeQty3 = " & record.FreeQty3 & ", FreeUnitCode3 = " & CSQ(record.FreeUnitCode3) & _
                ", FreeUnitFactor3 = " & record.FreeUnitFactor3 & ", FreeItemCode4 = " & CSQ(record.FreeItemCode4) & ", FreeQty4 = " & record.FreeQty4 & _
                ", FreeUnitCode4 = " & CSQ(record.FreeUnitCode4) & ", FreeUnitFactor4 = " & record.FreeUnitFactor4 & ", Point = " & record.Point.ToString & _
                ", GLAccount1 = " & CSQ(record.GLAccount1) & ", GLAccount2 = " & CSQ(record.GLAccount2) & ", GLAccount3 = " & CSQ(record.GLAccount3) & ", GLAccount4 = " & CSQ(record.GLAccount4) & _
                " WHERE PromType = " & CSQ(record.PromType) & " And PromNo = " & CSQ(record.PromNo) & " And PromCode = " & CSQ(record.PromCode) & " And Step = " & record.StepDisc
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could Not edit record to PromStep!" & vbCrLf & ex.Message, "EditPromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EditPromStep = recordAffect
    End Function

    ''' <summary>
    ''' Runs the same UPDATE as EditPromStep but returns a Boolean and shows no message box. False
    ''' covers both an error and a key that matched no row, such as a step that was never inserted.
    ''' </summary>
    Public Function EditPromStep_Import(ByVal record As PromStepType) As Boolean
        Try
            sSQL = "UPDATE PromStep SET BreakQty = " & record.BreakQty & ", BreakUnitCode = " & CSQ(record.BreakUnitCode) & _
                ", BreakUnitFactor = " & record.BreakUnitFactor & ", BreakAmt = " & record.BreakAmt & ", DiscPerLevel1 = " & record.DiscPerLevel1 & _
                ", DiscPerLevel2 = " & record.DiscPerLevel2 & ", DiscPerLevel3 = " & record.DiscPerLevel3 & ", DiscBaht = " & record.DiscBaht & _
                ", FreeItemCode1 = " & CSQ(record.FreeItemCode1) & ", FreeQty1 = " & record.FreeQty1 & ", FreeUnitCode1 = " & CSQ(record.FreeUnitCode1) & _
                ", FreeUnitFactor1 = " & record.FreeUnitFactor1 & ", FreeItemCode2 = " & CSQ(record.FreeItemCode2) & ", FreeQty2 = " & record.FreeQty2 & _
                ", FreeUnitCode2 = " & CSQ(record.FreeUnitCode2) & ", FreeUnitFactor2 = " & record.FreeUnitFactor2 & _
                ", FreeItemCode3 = " & CSQ(record.FreeItemCode3) & ", FreeQty3 = " & record.FreeQty3 & ", FreeUnitCode3 = " & CSQ(record.FreeUnitCode3) & _
                ", FreeUnitFactor3 = " & record.FreeUnitFactor3 & ", FreeItemCode4 = " & CSQ(record.FreeItemCode4) & ", FreeQty4 = " & record.FreeQty4 & _
                ", FreeUnitCode4 = " & CSQ(record.FreeUnitCode4) & ", FreeUnitFactor4 = " & record.FreeUnitFactor4 & ", Point = " & record.Point.ToString & _
                ", GLAccount1 = " & CSQ(record.GLAccount1) & ", GLAccount2 = " & CSQ(record.GLAccount2) & ", GLAccount3 = " & CSQ(record.GLAccount3) & ", GLAccount4 = " & CSQ(record.GLAccount4) & _
                " WHERE PromType = " & CSQ(record.PromType) & " And PromNo = " & CSQ(record.PromNo) & " And PromCode = " & CSQ(record.PromCode) & " And Step = " & record.StepDisc
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                EditPromStep_Import = True
            Else
                EditPromStep_Import = False
            End If
        Catch ex As Exception
            EditPromStep_Import = False
        End Try
    End Function
    ''' <summary>
    ''' Removes every row in PromStep with no filter. Success is recordAffect &gt;= 0, so an already
    ''' empty table still returns True.
    ''' </summary>
    Public Function Delete_PromStep() As Boolean
        Try
            sSQL = "DELETE FROM PromStep"
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Delete_PromStep = True
            Else
                Delete_PromStep = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from PromStep!" & vbCrLf & ex.Message, "Delete_PromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_PromStep = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes all steps of one promotion type across every PromNo. Zero rows deleted still counts
    ''' as True.
    ''' </summary>
    Public Function Delete_PromStep(ByVal iPromType As String) As Boolean
        Try
            sSQL = " DELETE FROM PromStep WHERE PromType = " & CSQ(iPromType)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Delete_PromStep = True
            Else
                Delete_PromStep = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from PromStep!" & vbCrLf & ex.Message, "Delete_PromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_PromStep = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes all steps of one promotion and returns the row count. For example, a promotion with
    ''' two codes of three steps each returns 6. No log entry is written.
    ''' </summary>
    Public Function DeletePromStep(ByVal iPromType As String, ByVal iPromNo As String) As Short
        Try
            sSQL = "DELETE FROM PromStep"
            sSQL = sSQL & " WHERE PromType = " & CSQ(iPromType)
            sSQL = sSQL & " And PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could Not delete record from PromStep!" & vbCrLf & ex.Message, "DeletePromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeletePromStep = recordAffect
    End Function

    ''' <summary>
    ''' Deletes a single step by its full key. iStep is appended as a number, the same way Step is
    ''' written by the insert.
    ''' </summary>
    Public Function DeletePromStep(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String, ByVal iStep As Short) As Short
        Try
            sSQL = "DELETE FROM PromStep"
            sSQL = sSQL & " WHERE PromType = " & CSQ(iPromType)
            sSQL = sSQL & " And PromNo = " & CSQ(iPromNo)
            sSQL = sSQL & " And PromCode = " & CSQ(iPromCode)
            sSQL = sSQL & " And Step = " & iStep
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could Not delete record from PromStep!" & vbCrLf & ex.Message, "DeletePromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeletePromStep = recordAffect
    End Function
    ''' <summary>
    ''' Deletes every step under one PromCode of a promotion. Unlike the other deletes, it logs the
    ''' statement when at least one row was removed.
    ''' </summary>
    Public Function DeletePromStep(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As Short
        Try
            sSQL = "DELETE FROM PromStep"
            sSQL = sSQL & " WHERE PromType = " & CSQ(iPromType)
            sSQL = sSQL & " And PromNo = " & CSQ(iPromNo)
            sSQL = sSQL & " And PromCode = " & CSQ(iPromCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could Not delete record from PromStep!" & vbCrLf & ex.Message, "DeletePromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeletePromStep = recordAffect
    End Function

    ''' <summary>
    ''' Reads all steps of a promotion, ordered by PromCode and then Step, so each code's steps come
    ''' back in ascending step order. The list includes FreeGroup and Free4Item but not Alway,
    ''' StartDate or EndDate.
    ''' </summary>
    Public Function GetPromStepByTypeByPromNo(ByVal iPromType As String, ByVal iPromNo As String) As DataSet
        Dim oDS As New DataSet

        Try
            ' Free-item columns come back as item code, unit code, factor, quantity, which is a
            ' different order from the insert, so read them by name rather than position.
            sSQL = "SELECT PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeUnitCode1, FreeUnitFactor1, FreeQty1, FreeItemCode2, FreeUnitCode2, FreeUnitFactor2, FreeQty2, FreeItemCode3, FreeUnitCode3, FreeUnitFactor3, FreeQty3, FreeItemCode4, FreeUnitCode4, FreeUnitFactor4, FreeQty4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4, FreeGroup, Free4Item FROM PromStep WHERE PromType  = " & CSQ(iPromType) & " And PromNo = " & CSQ(iPromNo) & " ORDER BY PromCode, Step"
            Fill_DataSet(oDS, "PromStep")
        Catch ex As Exception
            ' After the message the DataSet is still returned and may lack a PromStep table.
            MessageBox.Show("Could Not read promotion step data!" & vbCrLf & ex.Message, "GetPromStepByTypeByPromNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetPromStepByTypeByPromNo = oDS
    End Function

    ''' <summary>
    ''' Narrows to one PromCode and orders by Step only, with the same columns as
    ''' GetPromStepByTypeByPromNo.
    ''' </summary>
    Public Function GetPromStepByTypeByPromNoByPromCode(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As DataSet
        Dim oDS As New DataSet

        Try
            sSQL = "SELECT PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeUnitCode1, FreeUnitFactor1, FreeQty1, FreeItemCode2, FreeUnitCode2, FreeUnitFactor2, FreeQty2, FreeItemCode3, FreeUnitCode3, FreeUnitFactor3, FreeQty3, FreeItemCode4, FreeUnitCode4, FreeUnitFactor4, FreeQty4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4, FreeGroup, Free4Item FROM PromStep WHERE PromType  = " & CSQ(iPromType) & " And PromNo = " & CSQ(iPromNo) & " And PromCode = " & CSQ(iPromCode) & " ORDER BY Step"
            Fill_DataSet(oDS, "PromStep")
        Catch ex As Exception
            MessageBox.Show("Could Not read promotion step data!" & vbCrLf & ex.Message, "GetPromStepByTypeByPromNoByPromCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetPromStepByTypeByPromNoByPromCode = oDS
    End Function
    ''' <summary>
    ''' Uses the same filter and order as GetPromStepByTypeByPromNoByPromCode but fills a DataTable
    ''' named PromStep. It omits FreeGroup and Free4Item, so code that reads those columns must use
    ''' the DataSet version.
    ''' </summary>
    Public Function GetPromStep(ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As DataTable
        Dim oDT As New DataTable("PromStep")

        Try
            sSQL = "SELECT PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeUnitCode1, FreeUnitFactor1, FreeQty1, FreeItemCode2, FreeUnitCode2, FreeUnitFactor2, FreeQty2, FreeItemCode3, FreeUnitCode3, FreeUnitFactor3, FreeQty3, FreeItemCode4, FreeUnitCode4, FreeUnitFactor4, FreeQty4, Point, GLAccount1, GLAccount2, GLAccount3, GLAccount4 FROM PromStep WHERE PromType  = " & CSQ(iPromType) & " And PromNo = " & CSQ(iPromNo) & " And PromCode = " & CSQ(iPromCode) & " ORDER BY Step"
            Fill_DataTable(oDT, "PromStep")
        Catch ex As Exception
            ' As with the other reads, the table is returned after the message even when the fill
            ' failed, possibly with no columns or rows.
            MessageBox.Show("Could Not read promotion step data!" & vbCrLf & ex.Message, "GetPromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetPromStep = oDT
    End Function
#End Region
End Class
