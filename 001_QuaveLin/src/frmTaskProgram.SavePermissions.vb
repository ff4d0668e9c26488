' Edits a user group's menu permissions, held in trees of nodes whose Tag is a pipe-separated
' string with the task ID first and then one 1/0 flag per right, and writes the group and those
' rights to the database. Show_TaskPermission_8 loads a node into the detail panel's check boxes
' and remembers it in _CurrentNode. The Update_TaskPermission methods and the update buttons write
' the boxes back into that node's Tag and tick the node. Saving runs Save_GroupAccount first,
' which may assign _GroupID, and then Save_GroupPermission, which deletes the group's rows and
' inserts one row per node across nine trees, three levels deep. Each of the two saves has its own
' transaction, so the group row is committed before any permission row is written.
Partial Public Class frmTaskProgram
    Inherits System.Windows.Forms.Form

#Region "Group Permission"

    '+++++++++++++++++++++++++++++++++++++
    'Task: Update task permission
    'Date: 09/06/2010
    '+++++++++++++++++++++++++++++++++++++
    Private Sub Update_TaskPermission_5(ByRef CurrentNode As TreeNode)
        ' Builds the flag suffix in a fixed order: Created, Modified, Deleted, Approved, each as
        ' "|1" or "|0". With _TaskID "T1" and only Created and Approved ticked, the Tag becomes
        ' "T1|1|0|0|1". Readers split on "|" and read field 1 as Created, so the order here must
        ' match theirs.
        Try
            Dim s As String = ""
            If Me.chbCreated05.Checked Then
                s &= "|1"
            Else
                s &= "|0"
            End If
            If Me.chbModified05.Checked Then
                s &= "|1"
            Else
                s &= "|0"
            End If
            If Me.chbDeleted05.Checked Then
                s &= "|1"
            Else
                s &= "|0"
            End If
            If Me.chbApproved05.Checked Then
                s &= "|1"
            Else
                s &= "|0"
            End If
            ' _TaskID is expected to hold this node's own ID, as Show_TaskPermission_8 stores it
            ' from field 0 when a node is shown. A value left over from another node would attach
            ' these flags to that other ID.
            CurrentNode.Tag = _TaskID & s
            ' Ticking the node is how Viewed is recorded, because Save_GroupPermission reads
            ' Viewed from the node's check state rather than from the Tag.
            CurrentNode.Checked = True
        Catch ex As Exception
            ' The error is shown and not rethrown, so the caller carries on, and the node keeps
            ' whatever was assigned before the failing step.
            MessageBox.Show(ex.Message, "Update_TaskPermission_5")
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Task: Show task data of detail level
    'Date: 10/20/2010
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub Show_TaskPermission_8(ByVal CurrentNode As TreeNode)
        ' Leaf nodes get boxes set from their Tag. Nodes with descendants get a cleared, disabled
        ' panel, since their own flags are not edited here.
        Try
            ' _CurrentNode is the node the update buttons later write to. It is set before the Tag
            ' is parsed, so even a Tag that fails to parse leaves the selection on this node.
            _CurrentNode = CurrentNode
            ' A leaf Tag such as "T1|0|1|0|0" yields arr = {"T1","0","1","0","0"}, so only
            ' Modified gets ticked. A leaf Tag with fewer than five fields raises an index error,
            ' which the Catch reports.
            Dim arr As String() = CurrentNode.Tag.ToString().Split("|")
            _TaskID = arr(0)
            ' GetNodeCount(True) counts every descendant, so any node with at least one child is
            ' treated as a heading whose boxes are cleared and locked.
            If CurrentNode.GetNodeCount(True) > 0 Then
                Me.Enable_Permission("08", False)
                Me.chbCreated08.Checked = False
                Me.chbModified08.Checked = False
                Me.chbDeleted08.Checked = False
                Me.chbApproved08.Checked = False
            Else
                Me.Enable_Permission("08", True)
                ' Only a value equal to the text "1" after CV.String ticks a box. "0", an empty
                ' field or any other text clears it.
                If CV.String(arr(1)) = "1" Then
                    Me.chbCreated08.Checked = True
                Else
                    Me.chbCreated08.Checked = False
                End If
                If CV.String(arr(2)) = "1" Then
                    Me.chbModified08.Checked = True
                Else
                    Me.chbModified08.Checked = False
                End If
                If CV.String(arr(3)) = "1" Then
                    Me.chbDeleted08.Checked = True
                Else
                    Me.chbDeleted08.Checked = False
                End If
                If CV.String(arr(4)) = "1" Then
                    Me.chbApproved08.Checked = True
                Else
                    Me.chbApproved08.Checked = False
                End If
            End If
            ' Verify_Approved runs on both branches, after the boxes have been set, with the panel
            ' code "08" and the node just loaded.
            Call Verify_Approved("08", CurrentNode)
        Catch ex As Exception
            ' Errors are shown and swallowed. The panel may be left half-filled if the failure
            ' came part way through setting the boxes.
            MessageBox.Show(ex.Message, "Show_TaskPermission_8")
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Task: Update task permission of detail level
    'Date: 10/20/2010
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub Update_TaskPermission_8(ByRef CurrentNode As TreeNode)
        ' Writes the "08" panel's four boxes back to the node in the same field order that
        ' Show_TaskPermission_8 reads them.
        Try
            Dim s As String = ""
            If Me.chbCreated08.Checked Then
                s &= "|1"
            Else
                s &= "|0"
            End If
            If Me.chbModified08.Checked Then
                s &= "|1"
            Else
                s &= "|0"
            End If
            If Me.chbDeleted08.Checked Then
                s &= "|1"
            Else
                s &= "|0"
            End If
            If Me.chbApproved08.Checked Then
                s &= "|1"
            Else
                s &= "|0"
            End If
            ' With _TaskID "T7" and all four boxes ticked, the Tag becomes "T7|1|1|1|1", and the
            ' node is then ticked to mark it viewed.
            CurrentNode.Tag = _TaskID & s
            CurrentNode.Checked = True
        Catch ex As Exception
            ' As in the other update methods, the error is reported here and not passed to the
            ' caller.
            MessageBox.Show(ex.Message, "Update_TaskPermission_8")
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Task: Save group data
    'Date: 06/22/2010
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Function Save_GroupAccount() As Boolean
        Cursor.Current = Cursors.WaitCursor
        ' The transaction starts before a new ID is fetched, so the ID request and the account
        ' write commit or roll back together.
        GroupAccountObj.BEGIN_TRANS()
        Try
            ' A blank ID box means a new group. The new ID goes into _GroupID, which
            ' Save_GroupPermission uses for every permission row, and into the text box. For an
            ' existing group _GroupID is not set here and must already hold the same ID as the
            ' box.
            If Me.txtGroupID.Text.Trim = "" Then
                _GroupID = GroupAccountObj.Get_NewGroupAccount()
                Me.txtGroupID.Text = _GroupID
            End If
            With rGroupAccount
                .GroupID = Me.txtGroupID.Text.Trim
                .GroupName = Me.txtGroupName.Text.Trim
                If Me.chbActive.Checked Then
                    .Active = 1
                Else
                    .Active = 0
                End If
            End With
            ' rGroupAccount is a form-level record whose fields are all overwritten just above, so
            ' nothing from an earlier save carries into this one.
            Dim bDone As Boolean = GroupAccountObj.Save_GroupAccount(rGroupAccount)
            ' Reaching the commit means the ID fetch and the account save raised nothing. The
            ' method then returns True, which lets btnSave_Click go on to the permission save.
            GroupAccountObj.COMMIT_TRANS()
            Save_GroupAccount = True
        Catch ex As Exception
            ' Any exception, including one from fetching a new ID, returns False after rolling
            ' back, and btnSave_Click then skips the permission save entirely.
            MessageBox.Show(ex.Message, "Save_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save_GroupAccount = False
            GroupAccountObj.ROLLBACK_TRANS()
        End Try
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Task: Save group permission data
    'Date: 06/22/2010
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Function Save_GroupPermission() As Boolean
        ' Rewrites the group's permissions as a full replacement: existing rows for _GroupID are
        ' deleted, then one row is inserted per node. Everything runs inside one transaction, so a
        ' failure anywhere leaves the previous set in place.
        Cursor.Current = Cursors.WaitCursor
        ' One record object is reused for every row. Each pass reassigns all of its fields, so no
        ' value carries over from the previous node.
        Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
        GroupPermissionObj.BEGIN_TRANS()
        Try
            ' Deleting first means a node that is no longer in the trees loses its row, and each
            ' insert below writes to a group that has no rows yet.
            GroupPermissionObj.Delete_GroupPermission(_GroupID)
            Dim arrData() As String
            Dim arrSubData() As String
            'Save Menu Permission
            For Each mNode As TreeNode In treeMaster.Nodes
                ' For a top-level node, field 0 is the menu ID and Viewed comes from the node's
                ' check state, not from the Tag. The other rights come from numbered Tag fields,
                ' each passed through CV.Bit.
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    ' This loop reads only direct children; their own children are saved by
                    ' Save_GroupPermission_SubMenu. Three levels are written in all, and nodes
                    ' below that are not read.
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))
                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        ' DoEvents lets the form repaint and handle queued input between rows, so
                        ' a long save does not freeze the window while the transaction is open.
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            'Save Setting Permission
            For Each mNode As TreeNode In treeSetting.Nodes
                ' The Setting tree and the seven trees after it repeat the Master block with only
                ' the tree changed. A change to the field mapping has to be made in all nine
                ' blocks and in Save_GroupPermission_SubMenu.
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))
                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            'Save Maintain Permission
            For Each mNode As TreeNode In treeMaintain.Nodes
                ' The Maintain tree is walked the same way: top node, its children, then their
                ' children through Save_GroupPermission_SubMenu.
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))
                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            'Save Inventory Permission
            For Each mNode As TreeNode In treeInventory.Nodes
                ' The trees are saved in a fixed order. Because all rows share one transaction and
                ' were deleted up front, the order only decides which row was being written when a
                ' failure stops the loop.
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))
                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            'Save Transaction Permission
            For Each mNode As TreeNode In treeTransaction.Nodes
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))

                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            'Save Generate Data Permission
            For Each mNode As TreeNode In treeGenerateData.Nodes
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))
                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            'Save Report Permission
            For Each mNode As TreeNode In treeReport.Nodes
                ' Report tree: same mapping, with Viewed taken from each node's check state and
                ' the menu ID from Tag field 0.
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))

                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            'Save Interface Permission
            For Each mNode As TreeNode In treeInterface.Nodes
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))

                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            'Save System Permission
            For Each mNode As TreeNode In treeSystem.Nodes
                ' System is the last of the nine trees, and only after its rows are written does
                ' the transaction commit.
                arrData = mNode.Tag.ToString().Split("|")
                With rGroupPermission
                    .GroupID = _GroupID
                    .MenuID = arrData(0)
                    .Viewed = CV.Bit(mNode.Checked)
                    .Created = CV.Bit(arrData(1))
                    .Modified = CV.Bit(arrData(2))
                    .Deleted = CV.Bit(arrData(3))
                    .Approved = CV.Bit(arrData(4))
                    .Printed = CV.Bit(arrData(6))
                End With
                Dim bDone As Boolean = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                'Save sub-menu of menu
                If mNode.GetNodeCount(True) > 0 Then
                    For Each sNode As TreeNode In mNode.Nodes
                        arrSubData = sNode.Tag.ToString().Split("|")
                        With rGroupPermission
                            .GroupID = _GroupID
                            .MenuID = arrSubData(0)
                            .Viewed = CV.Bit(sNode.Checked)
                            .Created = CV.Bit(arrSubData(1))

                            .Modified = CV.Bit(arrSubData(2))
                            .Deleted = CV.Bit(arrSubData(3))
                            .Approved = CV.Bit(arrSubData(4))
                            .Printed = CV.Bit(arrSubData(6))
                        End With
                        bDone = GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                        'Save subdetail of menu
                        Save_GroupPermission_SubMenu(sNode)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            ' The commit runs only after all nine trees and their sub-levels are written.
            ' Returning True then lets btnSave_Click report success and close the form.
            GroupPermissionObj.COMMIT_TRANS()
            Save_GroupPermission = True
        Catch ex As Exception
            ' An exception from any tree, including one rethrown by Save_GroupPermission_SubMenu,
            ' rolls back both the delete and the inserts, so the group keeps its earlier
            ' permissions.
            MessageBox.Show(ex.Message, "Save_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GroupPermissionObj.ROLLBACK_TRANS()
            Save_GroupPermission = False
        Finally
            ' The Finally resets the cursor on both paths, which also clears the wait cursor set
            ' by Save_GroupAccount earlier in the same save.
            Cursor.Current = Cursors.Default
        End Try
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Task: Save sub menu permission
    'Date: 06/22/2010
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Function Save_GroupPermission_SubMenu(ByVal tNode As TreeNode) As Boolean
        ' Saves the direct children of one sub-menu node as rows under _GroupID. It uses the
        ' caller's open transaction on GroupPermissionObj rather than starting its own, so these
        ' rows commit or roll back with the rest.
        Cursor.Current = Cursors.WaitCursor
        Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
        Try
            ' A node without children writes nothing, and the method returns without touching the
            ' database.
            If tNode.GetNodeCount(True) > 0 Then
                Dim arrSubData() As String
                For Each mNode As TreeNode In tNode.Nodes
                    ' The Tag is split the same way as in the caller: field 0 is the menu ID and
                    ' the following fields hold the 1/0 rights.
                    arrSubData = mNode.Tag.ToString().Split("|")
                    With rGroupPermission
                        .GroupID = _GroupID
                        .MenuID = arrSubData(0)
                        ' As in the caller, Viewed is the node's check state, not a Tag field.
                        .Viewed = CV.Bit(mNode.Checked)
                        .Created = CV.Bit(arrSubData(1))
                        .Modified = CV.Bit(arrSubData(2))
                        .Deleted = CV.Bit(arrSubData(3))
                        .Approved = CV.Bit(arrSubData(4))
                        .Printed = CV.Bit(arrSubData(5))
                    End With
                    ' The save's return value is not checked, so only an exception stops the loop.
                    GroupPermissionObj.Save_GroupPermission(rGroupPermission)
                    Application.DoEvents()
                Next
            End If
        Catch ex As Exception
            ' The error is rethrown, so the caller's transaction rolls back.
            MessageBox.Show(ex.Message, "Save_GroupPermission_SubMenu", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try
    End Function

#End Region

#Region "Button Control"
    '+++++++++++++++++++++++++++
    'Task: Save data
    'Date: 06/22/2010
    '+++++++++++++++++++++++++++
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The group name is the only field checked before saving. A blank or spaces-only name
        ' shows a message and writes nothing.
        If txtGroupName.Text.Trim = "" Then
            Dim s As String = "Invalid group data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "GroupName", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            ' The account is saved first and the permissions second, because Save_GroupAccount may
            ' create the ID the permission rows use. They are separate transactions, so if the
            ' permission save fails the group row stays committed and the failure message below is
            ' shown.
            Dim bSaveDone As Boolean = Save_GroupAccount()
            If bSaveDone Then
                bSaveDone = Save_GroupPermission()
            End If
            If bSaveDone Then
                Dim s As String = "The group has been successfully updated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' IsModified is cleared before Close runs, so any check of it during closing sees
                ' the data as saved.
                IsModified = False
                Me.Close()
                Exit Sub
            Else
                ' This message follows a failure in either save. Each of them has already shown
                ' its own error text.
                Dim s As String = "Cannot update the group."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(s), "Save", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave")
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++
    'Task: Close form
    'Date: 06/22/2010
    '+++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' When _Current_Update is True the user is asked about saving before the form closes.
            If _Current_Update Then
                Dim s As String = "Do you want to save the changes?"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(s), "Update", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ' PerformClick runs btnSave_Click, which closes the form itself on success and
                    ' leaves it open on failure. Exit Sub stops the Close below from running
                    ' either way, so a failed save does not also discard the edits.
                    btnSave.PerformClick()
                    Exit Sub
                End If
            End If
            ' Runs when no prompt was shown or the user chose not to save.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCancel")
        End Try
    End Sub

#End Region

#Region "Other controls"

    ''' <summary>
    ''' Handles btnUpdate10 and writes the "10" panel's six boxes into _CurrentNode through
    ''' Update_TaskPermission, in the argument order Approved, Created, Modified, Deleted, Viewed,
    ''' Printed. It does nothing until a node has been loaded into _CurrentNode.
    ''' </summary>
    Private Sub btnUpdate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate10.Click
        If _CurrentNode Is Nothing Then Exit Sub
        Try
            Update_TaskPermission(_CurrentNode, _
                                  Me.chbApproved10, _
                                  Me.chbCreated10, _
                                  Me.chbModified10, _
                                  Me.chbDeleted10, _
                                  Me.chbViewed10, _
                                  Me.chbPrinted10)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnUpdate1", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles btnUpdate01 with the "01" panel's boxes, passed in the same argument order as the
    ''' "10" handler.
    ''' </summary>
    Private Sub btnUpdate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate01.Click
        Try
            Update_TaskPermission(_CurrentNode, _
                                  Me.chbApproved01, _
                                  Me.chbCreated01, _
                                  Me.chbModified01, _
                                  Me.chbDeleted01, _
                                  Me.chbViewed01, _
                                  Me.chbPrinted01)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnUpdate2", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
