' Reads and writes rows of the UnitOfGroup table, which pairs a group code with unit codes, each
' with a factor and, in Save_UnitOfGroup, a price. Each method builds SQL text from a
' UnitOfGroupType record or from code arguments and stores it through sSQL. It then runs the
' inherited Execute_NonQuery, Fill_DataTable, Fill_DataSet or Execute_Scalar_Double, none of which
' is passed the SQL directly. Each method sets sSQL before its execute call, because every call
' overwrites that shared text. Errors are caught, shown in a message box and turned into a return
' value instead of being thrown.
Option Strict Off
Option Explicit On
Public Class UnitOfGroup

	Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText so the base class's execute helpers read the statement just built here.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
	''' <summary>
	''' Only Save_UnitOfGroup writes UnitPrice; AddUnitOfGroup and EditUnitOfGroup leave it out of
	''' their SQL.
	''' </summary>
	Public Structure UnitOfGroupType
		Dim GroupCode As String
		Dim UnitCode As String
		Dim UnitFactor As Single
		Dim UnitPrice As Double
	End Structure

	Public Function AddUnitOfGroup(ByVal record As UnitOfGroupType) As Short
		
		Try
			' UnitFactor is formatted with the invariant culture so the decimal separator is
			' always a dot. For example, 2.5 becomes "2.5" rather than "2,5", which the VALUES
			' list would read as two values.
			sSQL = "INSERT INTO UnitOfGroup (GroupCode, UnitCode, UnitFactor) " & "VALUES(" & CSQ(record.GroupCode) & "," & CSQ(record.UnitCode) & "," & record.UnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
			' recordAffect holds the count of affected rows returned to the caller, and is set to
			' 0 if an exception occurs.
			recordAffect = Execute_NonQuery(False)
		Catch excep As System.Exception
			MessageBox.Show("Could not add new record to UnitOfGroup table!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			recordAffect = 0
		End Try
		Return recordAffect
	End Function

	Public Function EditUnitOfGroup(ByVal record As UnitOfGroupType) As Short
		
		Try
			' Changes only UnitFactor for the one group and unit pair; the two codes themselves
			' cannot be changed here.
			sSQL = "UPDATE UnitOfGroup SET UnitFactor = " & CSQ(record.UnitFactor) & " WHERE GroupCode = " & CSQ(record.GroupCode) & " AND UnitCode = " & CSQ(record.UnitCode)
			recordAffect = Execute_NonQuery(False)
		Catch excep As System.Exception
			MessageBox.Show("Could not edit record to UnitOfGroup table!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			recordAffect = 0
		End Try
		Return recordAffect
	End Function

	Public Function DeleteUnit(ByVal iGroupCode As String) As Short
		
		Try
			' Removes every unit row of the group at once.
			sSQL = "DELETE FROM UnitOfGroup WHERE GroupCode = " & CSQ(iGroupCode)
			recordAffect = Execute_NonQuery(False)
			' The statement is logged only when at least one row was actually removed.
			If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
		Catch excep As System.Exception
			MessageBox.Show("Could not delete record out of UnitOfGroup table!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			recordAffect = 0
		End Try
		Return recordAffect
	End Function
	Public Function DeleteUnit(ByVal iGroupCode As String, ByVal iUnitCode As String) As Short
		
		Try
			' Removes a single group and unit pair and writes no log entry. On error recordAffect
			' is not reset, so the caller gets whatever value it held before.
			sSQL = "DELETE FROM UnitOfGroup " & " WHERE GroupCode = " & CSQ(iGroupCode) & " AND UnitCode = " & CSQ(iUnitCode)
			recordAffect = Execute_NonQuery(False)
		Catch excep As System.Exception
			MessageBox.Show("Could not delete record out of UnitOfGroup table!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return recordAffect
	End Function


	Public Function GetUnitOfGroup() As DataTable
		
		Try
			' The inner join drops UnitOfGroup rows whose UnitCode has no matching Unit row, so
			' they never appear here.
			sSQL = "SELECT g.GroupCode, g.UnitCode, u.UnitName, g.UnitFactor" & " FROM UnitOfGroup g INNER JOIN Unit u ON g.UnitCode = u.UnitCode" & " ORDER BY g.GroupCode, g.UnitCode"
			Dim Dependent_Renamed As New DataTable
			Fill_DataTable(Dependent_Renamed, "UnitOfGroup")
			GetUnitOfGroup = Dependent_Renamed
		Catch excep As System.Exception
			MessageBox.Show("Could not read UnitOfGroup data!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			GetUnitOfGroup = Nothing
		End Try
	End Function
	Public Function GetUnitOfGroup(ByVal iGroupCode As String) As DataTable
		
		Try
			' Sorted by factor, so units come back smallest first, for example factors 1, 12, 24.
			sSQL = "SELECT g.GroupCode, g.UnitCode, u.UnitName, g.UnitFactor" & " FROM UnitOfGroup g INNER JOIN Unit u ON g.UnitCode = u.UnitCode" & " WHERE g.GroupCode = " & CSQ(iGroupCode) & " ORDER BY g.UnitFactor"
			Dim Dependent_Renamed As New DataTable
			Fill_DataTable(Dependent_Renamed, "UnitOfGroup")
			GetUnitOfGroup = Dependent_Renamed
		Catch excep As System.Exception
			MessageBox.Show("Could not read UnitOfGroup data!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			GetUnitOfGroup = Nothing
		End Try
	End Function
	Public Function GetUnitOfGroup(ByVal iGroupCode As String, ByVal iUnitCode As String) As DataTable
		
		Try
			sSQL = "SELECT g.GroupCode, g.UnitCode, u.UnitName, g.UnitFactor" & " FROM UnitOfGroup g INNER JOIN Unit u ON g.UnitCode = u.UnitCode" & " WHERE g.GroupCode = " & CSQ(iGroupCode) & " AND g.UnitCode = " & CSQ(iUnitCode)
			Dim Dependent_Renamed As New DataTable
			Fill_DataTable(Dependent_Renamed, "UnitOfGroup")
			GetUnitOfGroup = Dependent_Renamed
		Catch excep As System.Exception
			MessageBox.Show("Could not read UnitOfGroup data!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			GetUnitOfGroup = Nothing
		End Try
	End Function
	
	Public Function GetUnit(ByVal iGroupCode As String) As DataSet
		
		Try
			' Reads names from Unit through an IN subquery, so each unit is listed once even if
			' the group holds the same UnitCode in more than one row.
			sSQL = "SELECT UnitCode, UnitName FROM Unit" & " WHERE UnitCode in " & " (SELECT UnitCode FROM UnitOfGroup " & "WHERE GroupCode = " & CSQ(iGroupCode) & ") ORDER BY UnitCode"
			Dim Dependent_Renamed As New DataSet
			Fill_DataSet(Dependent_Renamed, "UnitOfGroup")
			GetUnit = Dependent_Renamed
		Catch excep As System.Exception
			MessageBox.Show("Could not read UnitOfGroup data!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			GetUnit = Nothing
		End Try
	End Function
	Public Function GetUnitFactor(ByVal iGroupCode As String, ByVal iUnitCode As String) As Integer
		
		' The default of 1 is returned if the query throws.
		GetUnitFactor = 1
		Try
			sSQL = "SELECT UnitFactor FROM UnitOfGroup" & " WHERE GroupCode = " & CSQ(iGroupCode) & " AND UnitCode = " & CSQ(iUnitCode)
			' CInt rounds the stored factor to the nearest integer, with halves going to the even
			' value, so 2.5 gives 2 and 1.6 gives 2.
			GetUnitFactor = CInt(Execute_Scalar_Double())
		Catch excep As System.Exception
			MessageBox.Show("Could not read UnitOfGroup data!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	Public Function GetUnitPrice(ByVal iGroupCode As String, ByVal iUnitCode As String) As Double
		' Returns 0 if the query fails.
		GetUnitPrice = 0
		Try
			sSQL = "SELECT UnitPrice FROM UnitOfGroup" & " WHERE GroupCode = " & CSQ(iGroupCode) & " AND UnitCode = " & CSQ(iUnitCode)
			GetUnitPrice = Execute_Scalar_Double()
		Catch excep As System.Exception
			MessageBox.Show("Could not read UnitOfGroup data!" & vbNewLine & excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	Friend Function Save_UnitOfGroup(ByVal record As UnitOfGroupType) As Boolean
		
		Try
			' Both numbers are written with the invariant culture, as in AddUnitOfGroup.
			sSQL = " INSERT INTO UnitOfGroup(GroupCode,UnitCode,UnitFactor,UnitPrice)" & " VALUES( " & CSQ(record.GroupCode) & "," & CSQ(record.UnitCode) & "," & record.UnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & record.UnitPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
			recordAffect = Execute_NonQuery(False)
			' Returns True and logs the statement only when at least one row was inserted;
			' otherwise returns False with no log.
			If recordAffect >= 1 Then
				Save_UnitOfGroup = True
				LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
			Else
				Save_UnitOfGroup = False
			End If
		Catch excep As System.Exception
			Save_UnitOfGroup = False
			MessageBox.Show(excep.Message, "Save_UnitOfGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
End Class
