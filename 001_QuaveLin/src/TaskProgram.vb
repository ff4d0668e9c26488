' Reads and writes task-program and group-permission rows in SQL tables, building each statement
' as text and handing it to helpers inherited from Database. Every method that actually runs SQL
' first stores the statement through sqlStr and then calls Fill_DataSet, Execute_NonQuery or
' Execute_Scalar_Integer with no SQL argument, so each call must come right after its sqlStr
' assignment. Readers fill a named DataTable in a caller-supplied DataSet and return that same
' DataSet. Parent and child rows share one table: a row whose ID equals its parent key is a
' top-level entry, and any other row is a child of that key.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Public Class TaskProgram
    Inherits Database
    ''' <summary>
    ''' Routes reads and writes to the inherited sSqlCmdText field, which is how each statement
    ''' reaches the base-class execute and fill helpers.
    ''' </summary>
    Private Property sqlStr() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Program Structure"
    ''' <summary>
    ''' One TaskProgram row; TaskKey2 names the parent entry, and equals TaskID on top-level rows.
    ''' </summary>
    Structure TaskType
        Dim TaskID As String
        Dim TaskDesc As String
        Dim SectionCode As String
        Dim TaskKey2 As Integer
    End Structure

    ''' <summary>
    ''' One GroupTaskList row linking a group to a task; IsPermission is stored as a number.
    ''' </summary>
    Structure GroupTaskType
        Dim GroupID As String
        Dim TaskID As String
        Dim IsPermission As Short
    End Structure

    ''' <summary>
    ''' Row shape used by the menu-based methods; IsRecord chooses between update and insert in
    ''' Save_TaskProgram.
    ''' </summary>
    Structure TaskProgramRecord
        Friend IsRecord As Boolean
        Friend TaskID As String
        Friend TaskName As String
        Friend MainMenu As String
        Friend SubMenu As String
        Friend Visible As Short
    End Structure
#End Region

#Region "Function & Sub"
    ''' <summary>
    ''' Builds the insert text in a local variable; ErrorCode starts at 0 and nothing here changes
    ''' it, so the result is 0.
    ''' </summary>
    Public Function AddGroupTask(ByVal record As GroupTaskType) As Short
        Dim ErrorCode As Integer = 0

        Dim strSQL As String
        strSQL = "INSERT INTO GroupTaskList(GroupID, TaskID, IsPermission)" & _
                 " VALUES(" & CSQ(record.GroupID) & ", " & CSQ(record.TaskID) & ", " & record.IsPermission & ")"

        Return ErrorCode
    End Function

    ''' <summary>
    ''' Matches on both GroupID and TaskID, so only IsPermission can change; the result is 0 as in
    ''' AddGroupTask.
    ''' </summary>
    Public Function EditGroupTask(ByVal record As GroupTaskType) As Short
        Dim ErrorCode As Integer = 0

        Dim strSQL As String
        strSQL = "UPDATE GroupTaskList SET " & _
                 " IsPermission = " & record.IsPermission & _
                 " WHERE GroupID = " & CSQ(record.GroupID) & _
                 " AND TaskID = " & CSQ(record.TaskID)

        Return ErrorCode

    End Function


    ''' <summary>
    ''' Returns 0 for any group ID.
    ''' </summary>
    Public Function DeleteGroupTask(ByVal iGroupID As String) As Short
        Return 0
    End Function

    ''' <summary>
    ''' Narrows the delete to one group and task pair; the result is 0.
    ''' </summary>
    Public Function DeleteGroupTask(ByVal iGroupID As String, ByVal iTaskID As String) As Short
        Dim ErrorCode As Integer = 0

        Dim strSQL As String
        strSQL = "DELETE GroupTaskList" & _
                 " WHERE GroupID = " & CSQ(iGroupID) & _
                 " AND TaskID = " & CSQ(iTaskID)

        Return ErrorCode
    End Function

    ''' <summary>
    ''' Both GetGroupTask overloads return Nothing, so callers must handle a Nothing result.
    ''' </summary>
    Public Function GetGroupTask() As DataSet
        Dim strSQL As String

        Return Nothing
    End Function

    Public Function GetGroupTask(ByVal iGroupID As String) As DataSet
        Dim strSQL As String
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the insert text with TaskKey2 as an unquoted number; the result is 0.
    ''' </summary>
    Public Function AddTask(ByVal record As TaskType) As Short
        Dim ErrorCode As Integer = 0

        Dim strSQL As String
        strSQL = "INSERT INTO TaskProgram(TaskID, TaskDesc, SectionCode, TaskKey2)" & _
                 " VALUES(" & CSQ(record.TaskID) & ", " & CSQ(record.TaskDesc) & ", " & CSQ(record.SectionCode) & ", " & record.TaskKey2 & ")"

        Return ErrorCode
    End Function

    ''' <summary>
    ''' TaskID is the key and is not updated; the other three columns are rewritten.
    ''' </summary>
    Public Function EditTask(ByVal record As TaskType) As Short
        Dim ErrorCode As Integer = 0

        Dim strSQL As String
        strSQL = "UPDATE TaskProgram SET" & _
                 " TaskDesc = " & CSQ(record.TaskDesc) & _
                 ", SectionCode = " & CSQ(record.SectionCode) & _
                 ", TaskKey2 = " & record.TaskKey2 & _
                 " WHERE TaskID = " & CSQ(record.TaskID)

        Return ErrorCode

    End Function


    Public Function DeleteTask(ByVal iTaskID As String) As Short
        Dim ErrorCode As Integer = 0

        Dim strSQL As String
        strSQL = "DELETE TaskProgram" & _
                 " WHERE TaskID = " & CSQ(iTaskID)

        Return ErrorCode
    End Function

    ''' <summary>
    ''' Both GetTask overloads and GetTaskByGroup return Nothing.
    ''' </summary>
    Public Function GetTask() As DataSet
        Dim strSQL As String

        Return Nothing
    End Function

    Public Function GetTask(ByVal iSectionCode As String) As DataSet
        Dim strSQL As String
        Return Nothing
    End Function

    Public Function GetTaskByGroup(ByVal iGroupID As String) As DataSet
        Dim strSQL As String
        Return Nothing
    End Function

#Region "GroupTaskList Function"
    ''' <summary>
    ''' Loads one group's permission rows into the "GroupTaskList" table of dsTask, ordered by
    ''' GroupID then TaskID.
    ''' </summary>
    Public Function SelectGroupTaskList(ByVal dsTask As DataSet, ByVal iGroupID As String) As DataSet
        Try
            sqlStr = " SELECT GroupID,TaskID,IsPermission FROM GroupTaskList"
            sqlStr &= " WHERE GroupID = " & CSQ(iGroupID)
            sqlStr &= " ORDER BY GroupID,TaskID"
            Fill_DataSet(dsTask, "GroupTaskList")
        Catch ex As Exception
            MessageBox.Show("Could not read GroupTaskList data!" & vbNewLine & ex.Message, "SelectGroupTaskList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsTask
    End Function
#End Region

#Region "TaskProgram Function"
    ''' <summary>
    ''' Loads top-level tasks of one section, each with the given group's permission flag.
    ''' </summary>
    Public Function SelectTaskProgram(ByVal dsTask As DataSet, ByVal iGroupID As String, ByVal iSectionCode As String) As DataSet
        Try
            sqlStr = " SELECT T.TaskID,T.TaskDesc,T.SectionCode,T.TaskKey2"
            ' The subquery yields NULL when the group has no row for the task, and ISNULL turns
            ' that into 0, so every task row gets a flag.
            sqlStr &= " ,ISNULL((SELECT IsPermission FROM GroupTaskList WHERE GroupID = " & CSQ(iGroupID)
            sqlStr &= " AND TaskID = T.TaskID),0) AS IsPermission"
            sqlStr &= " FROM TaskProgram T"
            sqlStr &= " WHERE T.SectionCode = " & CSQ(iSectionCode)
            ' Keeps only parent rows: a task with TaskID "10" and TaskKey2 10 passes, while "11"
            ' with TaskKey2 10 does not.
            sqlStr &= " AND T.TaskID = T.TaskKey2"
            sqlStr &= " ORDER BY T.TaskID"
            Fill_DataSet(dsTask, "TaskProgram")
        Catch ex As Exception
            MessageBox.Show("Could not read TaskProgram data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsTask
    End Function

    ''' <summary>
    ''' Loads the children of one parent key into "TaskProgramChild", so parents and children can
    ''' sit side by side in one DataSet.
    ''' </summary>
    Public Function SelectTaskProgramChild(ByVal dsTask As DataSet, ByVal iGroupID As String, ByVal iSectionCode As String, ByVal iTaskKey2 As Integer) As DataSet
        Try
            sqlStr = " SELECT T.TaskID,T.TaskDesc,T.SectionCode,T.TaskKey2"
            sqlStr &= " ,ISNULL((SELECT IsPermission FROM GroupTaskList WHERE GroupID = " & CSQ(iGroupID)
            sqlStr &= " AND TaskID = T.TaskID),0) AS IsPermission"
            sqlStr &= " FROM TaskProgram T"
            sqlStr &= " WHERE T.SectionCode = " & CSQ(iSectionCode)
            ' With iTaskKey2 = 10 this keeps rows whose parent key is 10; the next condition drops
            ' the parent row itself.
            sqlStr &= " AND T.TaskKey2 = " & Convert.ToInt32(iTaskKey2)
            sqlStr &= " AND T.TaskID <> T.TaskKey2"
            sqlStr &= " ORDER BY T.TaskID"
            Fill_DataSet(dsTask, "TaskProgramChild")
        Catch ex As Exception
            MessageBox.Show("Could not read TaskProgram data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsTask
    End Function
#End Region

#End Region

#Region "Old Code"

    ''' <summary>
    ''' Updates when IsRecord is True and inserts otherwise; success means exactly one row affected.
    ''' </summary>
    Friend Function Save_TaskProgram(ByVal rTaskProgram As TaskProgramRecord) As Boolean
        Try
            If rTaskProgram.IsRecord = True Then
                ' Trims the incoming ID and compares it with RTRIM of the stored one, so trailing
                ' spaces on either side do not stop a match.
                sqlStr = " UPDATE TaskProgram SET TaskName = " & CSQ(rTaskProgram.TaskName) & " ,MainMenu = " & CSQ(rTaskProgram.MainMenu) & " ,SubMenu = " & CSQ(rTaskProgram.SubMenu) & " WHERE RTRIM(TaskID) = " & CSQ(rTaskProgram.TaskID.Trim)
            Else
                sqlStr = " INSERT INTO TaskProgram(TaskID,TaskName,MainMenu,SubMenu) VALUES( " & CSQ(rTaskProgram.TaskID.Trim) & "," & CSQ(rTaskProgram.TaskName) & "," & CSQ(rTaskProgram.MainMenu) & "," & CSQ(rTaskProgram.SubMenu) & ")"
            End If
            ' recordAffect is inherited, not local, so its value is kept after this call.
            recordAffect = Execute_NonQuery(False)
            ' An update that matches no row gives 0 and returns False, the same result as a failed
            ' statement.
            If recordAffect = 1 Then
                Save_TaskProgram = True
            Else
                Save_TaskProgram = False
            End If
        Catch ex As Exception
            ' Errors are shown to the user and reported as False rather than rethrown.
            MessageBox.Show(ex.Message, "Save_TaskProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save_TaskProgram = False
        End Try
        Return Save_TaskProgram
    End Function


    ''' <summary>
    ''' Returns True only when exactly one row was deleted; a missing ID gives False.
    ''' </summary>
    Friend Function Delete_TaskProgram(ByVal iTaskID As String) As Boolean
        Try
            sqlStr = " DELETE FROM TaskProgram WHERE RTRIM(TaskID) = " & CSQ(iTaskID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect = 1 Then
                Delete_TaskProgram = True
            Else
                Delete_TaskProgram = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_TaskProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_TaskProgram = False
        End Try
        Return Delete_TaskProgram
    End Function
    ''' <summary>
    ''' Deletes by trimmed GroupID; as with the other writers, any count other than 1 gives False,
    ''' so deleting two rows reports False even though they are gone.
    ''' </summary>
    Friend Function Delete_TaskProgram_Group(ByVal iGroupID As String) As Boolean
        Try
            sqlStr = " DELETE FROM TaskProgram WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect = 1 Then
                Delete_TaskProgram_Group = True
            Else
                Delete_TaskProgram_Group = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_TaskProgram_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete_TaskProgram_Group = False
        End Try
        Return Delete_TaskProgram_Group
    End Function

    ''' <summary>
    ''' Sets Visible for the task; only a single affected row counts as success.
    ''' </summary>
    Friend Function Update_Task_Visible(ByVal iTaskID As String, ByVal iVisible As Short) As Boolean
        Try
            sqlStr = " UPDATE TaskProgram SET Visible = " & iVisible & " WHERE RTRIM(TaskID) = " & CSQ(iTaskID)
            recordAffect = Execute_NonQuery(False)
            If recordAffect = 1 Then
                Update_Task_Visible = True
            Else
                Update_Task_Visible = False
            End If
        Catch ex As Exception
            Update_Task_Visible = False
            MessageBox.Show(ex.Message, "Update_Task_Visible", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Update_Task_Visible
    End Function

    ''' <summary>
    ''' Returns True only when the scalar read back equals 1; any other Visible value, or no row,
    ''' gives False.
    ''' </summary>
    Friend Function Get_Task_Visible(ByVal xTaskID As String) As Boolean
        Try
            sqlStr = " SELECT Visible FROM TaskProgram WHERE RTRIM(TaskID) = " & CSQ(xTaskID)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect = 1 Then
                Get_Task_Visible = True
            Else
                Get_Task_Visible = False
            End If
        Catch ex As Exception
            Get_Task_Visible = False
        End Try
        Return Get_Task_Visible
    End Function

    ''' <summary>
    ''' Loads all tasks, with no filter, into "TaskProgram" ordered by TaskID.
    ''' </summary>
    Friend Function Select_TaskProgram(ByRef dsData As DataSet) As DataSet
        Try
            sqlStr = " SELECT TaskID,TaskName,MainMenu,SubMenu,Level FROM TaskProgram ORDER BY TaskID"
            Fill_DataSet(dsData, "TaskProgram")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TaskProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Top-level menu entries are rows whose TaskID equals SubMenu, limited to one main menu;
    ''' results go to "TaskProgramMenu".
    ''' </summary>
    Friend Function Select_TaskProgram_Menu(ByRef dsData As DataSet, ByVal iMainMenu As String) As DataSet
        Try
            sqlStr = " SELECT TaskID,TaskName,MainMenu,SubMenu,Level ,Visible FROM TaskProgram" & _
                     " WHERE TaskID = SubMenu" & _
                     " AND MainMenu = " & CSQ(iMainMenu) & _
                     " ORDER BY TaskID"

            Fill_DataSet(dsData, "TaskProgramMenu")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TaskProgram_Menu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Returns the entries under one submenu key, leaving out the row that heads it, into
    ''' "TaskProgramSubMenu".
    ''' </summary>
    Friend Function Select_TaskProgram_SubMenu(ByRef dsData As DataSet, ByVal iMainMenu As String, ByVal iSubMenu As Integer) As DataSet
        Try
            sqlStr = " SELECT TaskID,TaskName,MainMenu,SubMenu,Level ,Visible FROM TaskProgram" & _
            " WHERE TaskID <> SubMenu" & _
            " AND MainMenu = " & CSQ(iMainMenu) & _
            " AND SubMenu = " & CSQ(iSubMenu) & _
            " ORDER BY TaskID"

            Fill_DataSet(dsData, "TaskProgramSubMenu")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_TaskProgram_SubMenu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Fills the same "TaskProgram" table name as the one-argument overload, so loading both into
    ''' one DataSet mixes their rows.
    ''' </summary>
    Friend Function Select_TaskProgram(ByRef dsData As DataSet, ByVal iGroupID As String, ByVal iMainMenu As String) As DataSet
        Try
            ' The group filter sits in the join condition, not in WHERE, so tasks with no
            ' GroupPermission row for the group still appear with NULL permission columns.
            sqlStr = " SELECT T.TaskID,T.TaskName,T.MainMenu,T.SubMenu,T.Level,T.Visible" & _
                    " ,G.GroupID,G.Viewed,G.Created,G.Modified,G.Deleted,G.Approved" & _
                    " FROM TaskProgram T LEFT OUTER JOIN GroupPermission G" & _
                    " ON T.TaskID = G.TaskID" & _
                    " AND G.GroupID = " & CSQ(iGroupID) & _
                    " WHERE T.MainMenu = " & CSQ(iMainMenu) & _
                    " AND T.TaskID = T.SubMenu" & _
                    " AND T.Visible = 1" & _
                    " ORDER BY T.TaskID"
            Fill_DataSet(dsData, "TaskProgram")
        Catch ex As Exception
            MessageBox.Show("Could not read TaskProgram data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Child counterpart of the grouped overload: visible rows under one submenu key, excluding the
    ''' heading row, with that group's permission columns or NULLs.
    ''' </summary>
    Public Function Select_TaskProgram_Child(ByRef dsTask As DataSet, ByVal iGroupID As String, ByVal iMainMenu As String, ByVal iSubMenu As Integer) As DataSet
        Try
            sqlStr = " SELECT T.TaskID,T.TaskName,T.MainMenu,T.SubMenu,T.Level,T.Visible" & _
                    " ,G.GroupID,G.Viewed,G.Created,G.Modified,G.Deleted,G.Approved" & _
                    " FROM TaskProgram T LEFT OUTER JOIN GroupPermission G" & _
                    " ON T.TaskID = G.TaskID" & _
                    " AND G.GroupID = " & CSQ(iGroupID) & _
                    " WHERE T.MainMenu = " & CSQ(iMainMenu) & _
                    " AND T.SubMenu = " & CSQ(iSubMenu) & _
                    " AND T.TaskID <> T.SubMenu" & _
                    " AND T.Visible = 1" & _
                    " ORDER BY T.TaskID"
            Fill_DataSet(dsTask, "TaskProgramChild")
        Catch ex As Exception
            MessageBox.Show("Could not read TaskProgram data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsTask

    End Function

#End Region

End Class
