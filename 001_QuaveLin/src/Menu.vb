''' <summary>
''' Reads and writes the menu, task and group-permission tables through SQL text that each method
''' builds in the sSQL property. The inherited helpers Execute_NonQuery, Execute_Scalar_Integer and
''' Fill_DataSet are not passed any SQL, so the text can only reach them through that shared field.
''' That is why every method sets sSQL completely just before it calls one of them. Both TaskProgram
''' and Menu rows form a two-level tree: a parent row points to itself or has no parent key, and a
''' child row holds its parent's key in that column. Save, delete and visibility methods return True
''' only when the database reports more than zero rows. Read methods add a named table to the
''' caller's DataSet and return that same instance. Where a Try block is present, failures are
''' reported in a MessageBox rather than thrown.
''' </summary>
Public Class Menu : Inherits Database
    ''' <summary>
    ''' Stores its value in the inherited sSqlCmdText field, which is where the base execute and
    ''' fill helpers find the command text.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
#Region "Menu Group"
    ''' <summary>
    ''' IsRecord decides whether Save_TaskProgram issues an UPDATE (True) or an INSERT (False).
    ''' TaskID is trimmed before it is used in either statement.
    ''' </summary>
    Structure TaskProgramRecord
        Friend IsRecord As Boolean
        Friend TaskID As String
        Friend TaskName As String
        Friend MainMenu As String
        Friend SubMenu As String
        ''' <summary>
        ''' Save_TaskProgram does not write this field. Visibility is changed only through
        ''' Update_Menu_Visible.
        ''' </summary>
        Friend Visible As Short
    End Structure
#End Region
#Region "Security Group"


    ''' <summary>
    ''' One row of GroupTaskList. The GroupID and TaskID pair identifies the row, and IsPermission
    ''' is written as a bare number.
    ''' </summary>
    Structure GroupTaskType
        Dim GroupID As String
        Dim TaskID As String
        Dim IsPermission As Short
    End Structure

    Function AddGroupTask(ByVal record As GroupTaskType) As Short
        Dim iResult As Integer = 0
        sSQL = "INSERT INTO GroupTaskList(GroupID, TaskID, IsPermission)"
        sSQL += " VALUES("
        sSQL += mFunction.CSQ(record.GroupID)
        sSQL += ", " & mFunction.CSQ(record.TaskID)
        ' The value is not quoted, so it lands in the statement as a numeric literal; for example,
        ' 1 produces "..., 1)".
        sSQL += ", " & CStr(record.IsPermission)
        sSQL += ")"
        Return CShort(iResult)
    End Function


    ''' <summary>
    ''' The row is matched on both GroupID and TaskID, and only IsPermission changes. CShort raises
    ''' an OverflowException if more than 32,767 rows are reported, and because this method has no
    ''' Try block, that exception reaches the caller.
    ''' </summary>
    Function EditGroupTask(ByVal record As GroupTaskType) As Short
        Dim iResult As Integer = 0
        sSQL = "UPDATE GroupTaskList SET "
        sSQL += " IsPermission = " & CStr(record.IsPermission)
        sSQL += " WHERE GroupID = " & mFunction.CSQ(record.GroupID)
        sSQL += " AND TaskID = " & mFunction.CSQ(record.TaskID)
        iResult = Execute_NonQuery(False)
        Return CShort(iResult)
    End Function


    Function DeleteGroupTask(ByVal iGroupID As String) As Short
    End Function

    ''' <summary>
    ''' Deletes the single permission row for this group and task pair. The affected-row count is
    ''' returned as a Short.
    ''' </summary>
    Function DeleteGroupTask(ByVal iGroupID As String, ByVal iTaskID As String) As Short
        Dim iResult As Integer = 0
        sSQL = "DELETE FROM GroupTaskList"
        sSQL += " WHERE GroupID = " & mFunction.CSQ(iGroupID)
        sSQL += " AND TaskID = " & mFunction.CSQ(iTaskID)
        iResult = Execute_NonQuery(False)
        Return CShort(iResult)
    End Function

    Function GetGroupTask() As DataSet
    End Function

    Function GetGroupTask(ByVal iGroupID As String) As DataSet
    End Function


#Region "Task Program"
    ''' <summary>
    ''' TaskKey2 is the numeric parent key. A task whose TaskID equals its own TaskKey2 is treated
    ''' as a top-level entry by SelectTaskProgram.
    ''' </summary>
    Structure TaskType
        Dim TaskID As String
        Dim TaskDesc As String
        Dim SectionCode As String
        Dim TaskKey2 As Integer
    End Structure


    Function AddTask(ByVal record As TaskType) As Short
        Dim iResult As Integer = 0
        sSQL = "INSERT INTO TaskProgram(TaskID, TaskDesc, SectionCode, TaskKey2)"
        sSQL += " VALUES("
        sSQL += mFunction.CSQ(record.TaskID)
        sSQL += ", " & mFunction.CSQ(record.TaskDesc)
        sSQL += ", " & mFunction.CSQ(record.SectionCode)
        sSQL += ", " & CStr(record.TaskKey2)
        sSQL += ")"
        Return CShort(iResult)
    End Function


    ''' <summary>
    ''' Uses TaskID only to find the row, so it cannot rename a task. Every other column is
    ''' overwritten with the record's values.
    ''' </summary>
    Function EditTask(ByVal record As TaskType) As Short
        Dim iResult As Integer = 0
        sSQL = "UPDATE TaskProgram SET"
        sSQL += " TaskDesc = " & mFunction.CSQ(record.TaskDesc)
        sSQL += ", SectionCode = " & mFunction.CSQ(record.SectionCode)
        sSQL += ", TaskKey2 = " & CStr(record.TaskKey2)
        sSQL += " WHERE TaskID = " & mFunction.CSQ(record.TaskID)
        iResult = Execute_NonQuery(False)
        Return CShort(iResult)
    End Function

    Function DeleteTask(ByVal iTaskID As String) As Short
        Dim iResult As Integer = 0
        sSQL = "DELETE FROM TaskProgram"
        sSQL += " WHERE TaskID = " & mFunction.CSQ(iTaskID)
        Return CShort(iResult)
    End Function

    Function GetTask() As DataSet
    End Function

    Function GetTask(ByVal iSectionCode As String) As DataSet
    End Function

    Function GetTaskByGroup(ByVal iGroupID As String) As DataSet
    End Function

    ''' <summary>
    ''' Adds the "GroupTaskList" table to dsTask with this group's permission rows, sorted by
    ''' TaskID. If the read fails, a message is shown and dsTask is returned without the new table.
    ''' </summary>
    Function SelectGroupTaskList(ByVal dsTask As DataSet, ByVal iGroupID As String) As DataSet
        Try
            sSQL = " SELECT GroupID,TaskID,IsPermission FROM GroupTaskList"
            sSQL += " WHERE GroupID = " & mFunction.CSQ(iGroupID)
            sSQL += " ORDER BY GroupID,TaskID"
            Fill_DataSet(dsTask, "GroupTaskList")
        Catch ex As Exception
            MessageBox.Show("Could not read GroupTaskList data!" & vbCrLf & ex.Message, "SelectGroupTaskList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsTask
    End Function

    ''' <summary>
    ''' Lists the top-level tasks of one section, each with the given group's permission flag, for
    ''' building the first level of a permission tree.
    ''' </summary>
    Function SelectTaskProgram(ByVal dsTask As DataSet, ByVal iGroupID As String, ByVal iSectionCode As String) As DataSet
        Try
            sSQL = " SELECT T.TaskID,T.TaskDesc,T.SectionCode,T.TaskKey2"
            ' ISNULL turns a missing GroupTaskList row into 0. Every task in the section therefore
            ' appears, and the ones the group has no entry for show as not permitted. If the group
            ' has two rows for the same task, the subquery returns more than one value and the
            ' server raises an error, which the Catch block reports.
            sSQL += " ,ISNULL((SELECT IsPermission FROM GroupTaskList WHERE GroupID = " & mFunction.CSQ(iGroupID)
            sSQL += " AND TaskID = T.TaskID),0) AS IsPermission"
            sSQL += " FROM TaskProgram T"
            sSQL += " WHERE T.SectionCode = " & mFunction.CSQ(iSectionCode)
            ' A row counts as a parent only when its TaskID equals its own TaskKey2.
            sSQL += " AND T.TaskID = T.TaskKey2"
            sSQL += " ORDER BY T.TaskID"
            Fill_DataSet(dsTask, "TaskProgram")
        Catch ex As Exception
            MessageBox.Show("Could not read TaskProgram data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsTask
    End Function

    ''' <summary>
    ''' Returns the children of one parent task, with the same permission lookup as
    ''' SelectTaskProgram, in a "TaskProgramChild" table.
    ''' </summary>
    Function SelectTaskProgramChild(ByVal dsTask As DataSet, ByVal iGroupID As String, ByVal iSectionCode As String, ByVal iTaskKey2 As Integer) As DataSet
        Try
            sSQL = " SELECT T.TaskID,T.TaskDesc,T.SectionCode,T.TaskKey2"
            sSQL += " ,ISNULL((SELECT IsPermission FROM GroupTaskList WHERE GroupID = " & mFunction.CSQ(iGroupID)
            sSQL += " AND TaskID = T.TaskID),0) AS IsPermission"
            sSQL += " FROM TaskProgram T"
            sSQL += " WHERE T.SectionCode = " & mFunction.CSQ(iSectionCode)
            sSQL += " AND T.TaskKey2 = " & Convert.ToInt32(iTaskKey2)
            ' Leaves out the parent row itself. Because the parent satisfies TaskKey2 = iTaskKey2
            ' as well, it would otherwise be listed among its own children.
            sSQL += " AND T.TaskID <> T.TaskKey2"
            sSQL += " ORDER BY T.TaskID"
            Fill_DataSet(dsTask, "TaskProgramChild")
        Catch ex As Exception
            MessageBox.Show("Could not read TaskProgram data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsTask
    End Function

    ''' <summary>
    ''' Saves a task row, updating it when IsRecord is True and inserting it otherwise. Returns True
    ''' only if at least one row was written, so an update for a TaskID that does not exist returns
    ''' False.
    ''' </summary>
    Friend Function Save_TaskProgram(ByVal rTaskProgram As TaskProgramRecord) As Boolean
        Try
            If rTaskProgram.IsRecord Then
                ' RTRIM on the column and Trim on the argument mean trailing spaces on either side
                ' do not stop a match; for example, "A01  " matches a stored "A01".
                sSQL = " UPDATE TaskProgram SET TaskName = " & mFunction.CSQ(rTaskProgram.TaskName) & _
                       " ,MainMenu = " & mFunction.CSQ(rTaskProgram.MainMenu) & _
                       " ,SubMenu = " & mFunction.CSQ(rTaskProgram.SubMenu) & _
                       " WHERE RTRIM(TaskID) = " & mFunction.CSQ(rTaskProgram.TaskID.Trim)
            Else
                ' Only the four menu columns are inserted. Any other TaskProgram column gets
                ' whatever default the table defines.
                sSQL = " INSERT INTO TaskProgram(TaskID,TaskName,MainMenu,SubMenu) VALUES( " & mFunction.CSQ(rTaskProgram.TaskID.Trim) & "," & mFunction.CSQ(rTaskProgram.TaskName) & "," & mFunction.CSQ(rTaskProgram.MainMenu) & "," & mFunction.CSQ(rTaskProgram.SubMenu) & ")"
            End If
            ' recordAffect is an inherited field that holds the count reported by the last execute
            ' call.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_TaskProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes a task by its trimmed ID. Returns False both when no row matched and when the delete
    ''' failed.
    ''' </summary>
    Friend Function Delete_TaskProgram(ByVal iTaskID As String) As Boolean
        Try
            sSQL = "DELETE FROM TaskProgram WHERE RTRIM(TaskID) = " & mFunction.CSQ(iTaskID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_TaskProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Friend Function Delete_TaskProgram_Group_(ByVal iGroupID As String) As Boolean
        Try
            ' Despite the TaskProgram name, this statement deletes every Menu row whose trimmed
            ' GroupID matches. True means at least one row went.
            sSQL = "DELETE FROM Menu WHERE RTRIM(GroupID) = " & mFunction.CSQ(iGroupID.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete_TaskProgram_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region
#End Region
    ''' <summary>
    ''' Sets Visible on one Menu row. The Short is joined straight into the SQL as a number, so 0 or
    ''' 1 produces "Visible = 0" or "Visible = 1".
    ''' </summary>
    Friend Function Update_Menu_Visible(ByVal iTaskID As String, ByVal iVisible As Short) As Boolean
        Try
            ' Only the stored MenuID is right-trimmed here, so an iTaskID with trailing spaces
            ' finds no row and the method returns False.
            sSQL = " UPDATE Menu SET Visible = " & iVisible & " WHERE RTRIM(MenuID) = " & mFunction.CSQ(iTaskID)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Return True
            Else : Return False
            End If
        Catch ex As Exception
            ' Assigning to the function name sets the return value to False. The method then ends
            ' after the message box closes.
            Update_Menu_Visible = False
            MessageBox.Show(ex.Message, "Update_Menu_Visible", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Reads one menu's Visible value as an integer. A stored 1 gives True, while 0, any exception,
    ''' or any other result not above zero gives False, and no message is shown.
    ''' </summary>
    Friend Function Get_Menu_Visible(ByVal xMenuID As String) As Boolean
        Try
            sSQL = " SELECT Visible FROM Menu WHERE RTRIM(MenuID) = " & mFunction.CSQ(xMenuID)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Return True
            Else : Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered list of every Menu row, added to the caller's DataSet as "Menu" and sorted by
    ''' MenuID.
    ''' </summary>
    Friend Function Select_Menu(ByRef dsData As DataSet) As DataSet
        Try
            sSQL = " SELECT MenuID,MenuName,MainMenu,SubMenu,Visible FROM Menu ORDER BY MenuID"
            Fill_DataSet(dsData, "Menu")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Menu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Menu(ByRef dsData As DataSet, ByVal iMainMenu As String) As DataSet
        Try
            ' Chooses the top-level entries under one main menu, meaning rows whose SubMenu is
            ' empty or NULL. Unlike the group overload, a row whose SubMenu equals its own MenuID
            ' is not included here.
            sSQL = " SELECT MenuID,MenuName,MainMenu,SubMenu,Visible FROM Menu WHERE (SubMenu = '' or SubMenu is null) AND MainMenu = " & mFunction.CSQ(iMainMenu) & " ORDER BY MenuID"
            Fill_DataSet(dsData, "Menu")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Menu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Menu_SubMenu(ByRef dsData As DataSet, ByVal iMainMenu As String, ByVal iMenuID As String) As DataSet
        Try
            ' Chooses the children of iMenuID. MenuID <> SubMenu excludes a parent row that points
            ' to itself.
            sSQL = " SELECT MenuID,MenuName,MainMenu,SubMenu,Visible FROM Menu WHERE MenuID <> SubMenu AND MainMenu = " & mFunction.CSQ(iMainMenu) & " AND SubMenu = " & mFunction.CSQ(iMenuID) & " ORDER BY MenuID"
            Fill_DataSet(dsData, "MenuSubMenu")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Menu_SubMenu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Top-level visible entries of one main menu, with the given group's permission columns
    ''' attached.
    ''' </summary>
    Friend Function Select_Menu(ByRef dsData As DataSet, ByVal iGroupID As String, ByVal iMainMenu As String) As DataSet
        Try
            sSQL = " SELECT M.MenuID,M.MenuName,M.MainMenu,M.SubMenu,M.Visible " & _
                   ",G.GroupID,G.Viewed,G.Created,G.Modified,G.Deleted,G.Approved,G.Printed" & _
                   " FROM Menu M" & _
                   " LEFT OUTER JOIN GroupPermission G ON M.MenuID = G.MenuID AND G.GroupID = " & mFunction.CSQ(iGroupID) & _
                   " WHERE M.MainMenu = " & mFunction.CSQ(iMainMenu) & _
                   " AND (M.MenuID = M.SubMenu OR M.SubMenu = '' OR M.SubMenu IS NULL)" & _
                   " AND M.Visible = 1" & _
                   " ORDER BY M.MenuID"
            Fill_DataSet(dsData, "Menu")
        Catch ex As Exception
            MessageBox.Show("Could not read Menu data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Second level of the same tree: visible children of iSubMenu, with the group's permissions,
    ''' added as a "MenuChild" table.
    ''' </summary>
    Public Function Select_Menu_Child(ByRef dsTask As DataSet, ByVal iGroupID As String, ByVal iMainMenu As String, ByVal iSubMenu As String) As DataSet
        Try
            sSQL = " SELECT M.MenuID,M.MenuName,M.MainMenu,M.SubMenu,M.Visible " & _
                   ",G.GroupID,G.Viewed,G.Created,G.Modified,G.Deleted,G.Approved,G.Printed" & _
                   " FROM Menu M" & _
                   " LEFT OUTER JOIN GroupPermission G ON M.MenuID = G.MenuID AND G.GroupID = " & mFunction.CSQ(iGroupID) & _
                   " WHERE M.MainMenu = " & mFunction.CSQ(iMainMenu) & _
                   " AND M.SubMenu = " & mFunction.CSQ(iSubMenu) & _
                   " AND M.MenuID <> M.SubMenu" & _
                   " AND M.Visible = 1" & _
                   " ORDER BY M.MenuID"
            Fill_DataSet(dsTask, "MenuChild")
        Catch ex As Exception
            MessageBox.Show("Could not read Menu data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsTask
    End Function


End Class
