''' <summary>
''' Loads the menu records of nine main-menu groups, coded "01" to "09", into nine checkable
''' TreeViews, lets the user tick or untick entries, and writes each node's checked state back
''' through MenuObj when Save is confirmed. Loading runs Load, then Create_ViewMenu, then
''' View_Menu_Visibled once per group, which fills child levels through View_Menu_SubMenu_Visibled
''' recursively. Saving mirrors this: btnSave_Click calls Update_Menu_Visible, which calls
''' Update_Menu_Visible_ByTreeView per tree and Update_Menu_SubMenu_Visible_ByTreeView recursively
''' below the second level. Each node's Tag holds the MenuID set at load, and the save path sends
''' that ID back. The AfterCheck handlers share the _Loaded and UseCheckedNode flags, so check
''' changes made before loading ends, or made by code during a propagation, do not start another
''' propagation.
''' </summary>
Public Class frmMelveRoVisible
    ''' <summary>
    ''' The single Menu instance used for every read on this form (Select_Menu and
    ''' Select_Menu_SubMenu) and every write (Update_Menu_Visible).
    ''' </summary>
    Dim MenuObj As New Menu
    ''' <summary>
    ''' Stays False until Load has built all trees, and the AfterCheck handlers do nothing while it
    ''' is False.
    ''' </summary>
    Dim _Loaded As Boolean = False

    ''' <summary>
    ''' True while TreeNodeChecked or TreeNodeChecked_Child is setting Checked in code. The
    ''' AfterCheck handlers return at once while it is set, so those changes do not start a second
    ''' propagation.
    ''' </summary>
    Dim UseCheckedNode As Boolean = False
    ''' <summary>
    ''' Holds the node whose check change started the latest propagation.
    ''' </summary>
    Dim _CurrentNode As TreeNode

    Private Sub frmMelveRoVisible_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call Set_Language(Me)

        Call Create_ViewMenu()

        tabSecurity.SelectedTab = pageMasterData
        ' Set only after every tree is filled, so only check changes made after this point start a
        ' propagation.
        _Loaded = True

        Cursor.Current = Cursors.Default
    End Sub

#Region " View Menu Visble "
    Private Sub Create_ViewMenu()
        Cursor.Current = Cursors.WaitCursor
        Try

            ' Groups load in this fixed order. Each call catches its own errors, so a failure in
            ' one group still lets the later groups load.
            Call View_Menu_Visibled("01")
            Call View_Menu_Visibled("02")
            Call View_Menu_Visibled("03")
            Call View_Menu_Visibled("04")
            Call View_Menu_Visibled("05")
            Call View_Menu_Visibled("06")
            Call View_Menu_Visibled("07")
            Call View_Menu_Visibled("08")
            Call View_Menu_Visibled("09")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_ViewMenu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

   ''' <summary>
   ''' Builds the top-level nodes for one group code. For example, with "04" each row of the "Menu"
   ''' table becomes a node with its full subtree and is added to treeInventory.
   ''' </summary>
   Private Sub View_Menu_Visibled(ByVal iMainMenu As String)
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim rootNode As TreeNode

        Dim MenuID As String
        Dim MenuName As String
        Dim MainMenu As String
        Dim SubMenu As String
        Dim Visible As Short

        Try

            ' The loop below reads the table named "Menu", so Select_Menu must fill ds under that
            ' name.
            Call MenuObj.Select_Menu(ds, iMainMenu)

            For Each dr In ds.Tables("Menu").Rows
                MenuID = CV.String(dr("MenuID"))
                MenuName = CV.String(dr("MenuName"))
                MainMenu = CV.String(dr("MainMenu"))
                SubMenu = CV.String(dr("SubMenu"))
                Visible = CV.Bit(dr("Visible"))

                rootNode = New TreeNode(MenuName)
                rootNode.Tag = MenuID
                ' The Short converts to Boolean implicitly: 0 leaves the node unchecked and any
                ' other value checks it.
                rootNode.Checked = Visible
                ' Children are attached before the node joins a TreeView, so the whole subtree
                ' appears in a single add.
                Call View_Menu_SubMenu_Visibled(rootNode, iMainMenu, MenuID)

                ' Codes outside "01" to "09" leave the loop on its first row, so nothing is added
                ' for them. Create_ViewMenu passes only these nine codes.
                Select Case iMainMenu.ToUpper
                    Case "01" : treeMaster.Nodes.Add(rootNode)
                    Case "02" : treeSetting.Nodes.Add(rootNode)
                    Case "03" : Me.TreeView2.Nodes.Add(rootNode)
                    Case "04" : treeInventory.Nodes.Add(rootNode)
                    Case "05" : treeTransaction.Nodes.Add(rootNode)
                    Case "06" : Me.TreeView1.Nodes.Add(rootNode)
                    Case "07" : treeReport.Nodes.Add(rootNode)
                    Case "08" : treeInterface.Nodes.Add(rootNode)
                    Case "09" : treeSystem.Nodes.Add(rootNode)
                    Case Else : Exit For
                End Select

                ' Lets the form repaint and process pending messages while many rows are loaded.
                Application.DoEvents()
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Menu_Visibled")
        Finally
            ' Runs after every group call, whether or not an error occurred, so all nine trees are
            ' expanded nine times during one load.
            treeMaster.ExpandAll()
            treeSetting.ExpandAll()
            Me.TreeView2.ExpandAll()
            treeInventory.ExpandAll()
            treeTransaction.ExpandAll()
            Me.TreeView1.ExpandAll()
            treeReport.ExpandAll()
            treeInterface.ExpandAll()
            treeSystem.ExpandAll()
        End Try
    End Sub

    ''' <summary>
    ''' Recursive. Each call adds the submenus of iMenuID under tNode, and each submenu gets its own
    ''' children before it is added. Tree depth follows the data.
    ''' </summary>
    Private Sub View_Menu_SubMenu_Visibled(ByRef tNode As TreeNode, ByVal iMainMenu As String, ByVal iMenuID As String)
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim rootNode As TreeNode

        Dim MenuID As String
        Dim MenuName As String
        Dim MainMenu As String
        Dim SubMenu As String
        Dim Visible As Short

        Try

            ' The rows come from the table "MenuSubMenu". An error here shows a message and ends
            ' this node's children only, and the caller continues with its next row.
            Call MenuObj.Select_Menu_SubMenu(ds, iMainMenu, iMenuID)

            For Each dr In ds.Tables("MenuSubMenu").Rows
                MenuID = CV.String(dr("MenuID"))
                MenuName = CV.String(dr("MenuName"))
                MainMenu = CV.String(dr("MainMenu"))
                SubMenu = CV.String(dr("SubMenu"))
                Visible = CV.Bit(dr("Visible"))

                rootNode = New TreeNode(MenuName)
                rootNode.Tag = MenuID
                rootNode.Checked = Visible
                Call View_Menu_SubMenu_Visibled(rootNode, iMainMenu, MenuID)

                tNode.Nodes.Add(rootNode)

                Application.DoEvents()
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Menu_SubMenu_Visibled", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Save Menu Visable "
    ''' <summary>
    ''' Saves the trees in the same order they were loaded. The first False leaves through Exit Try
    ''' with the function value still False, so later trees are not written, while rows written
    ''' earlier stay written.
    ''' </summary>
    Private Function Update_Menu_Visible() As Boolean
        Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(treeMaster)
            If Update_Menu_Visible = False Then Exit Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(treeSetting)
            If Update_Menu_Visible = False Then Exit Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(Me.TreeView2)
            If Update_Menu_Visible = False Then Exit Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(treeInventory)
            If Update_Menu_Visible = False Then Exit Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(treeTransaction)
            If Update_Menu_Visible = False Then Exit Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(Me.TreeView1)
            If Update_Menu_Visible = False Then Exit Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(treeReport)
            If Update_Menu_Visible = False Then Exit Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(treeInterface)
            If Update_Menu_Visible = False Then Exit Try

            Update_Menu_Visible = Update_Menu_Visible_ByTreeView(treeSystem)
            If Update_Menu_Visible = False Then Exit Try

            ' Reached only when all nine trees returned True.
            Update_Menu_Visible = True

        Catch ex As Exception
            Update_Menu_Visible = False
            MessageBox.Show(ex.Message, "Update_Menu_Visible", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes the root nodes and their direct children here, and hands each child to
    ''' Update_Menu_SubMenu_Visible_ByTreeView for the deeper levels. A node is always written
    ''' before its children.
    ''' </summary>
    Private Function Update_Menu_Visible_ByTreeView(ByVal _treeview As TreeView) As Boolean
        Update_Menu_Visible_ByTreeView = False

        Dim MenuID As String
        Dim MenuID_Sub As String
        Dim Visible As Short
        Dim Visible_Sub As Short

        Try

            For Each rootNode As TreeNode In _treeview.Nodes
                ' Tag was set to the MenuID at load. A node with no Tag would throw here, and the
                ' Catch below would return False.
                MenuID = rootNode.Tag.ToString
                Visible = CV.Bit(rootNode.Checked)
                ' A row that is not updated, or a False from the recursive call, makes this
                ' function return False and stops saving this tree.
                Update_Menu_Visible_ByTreeView = MenuObj.Update_Menu_Visible(MenuID, Visible)
                If Update_Menu_Visible_ByTreeView = False Then Exit Try

                ' GetNodeCount(True) counts all descendants, but it is zero only when there are no
                ' direct children, so this amounts to a check for children.
                If rootNode.GetNodeCount(True) > 0 Then
                    For Each subNode As TreeNode In rootNode.Nodes
                        MenuID_Sub = subNode.Tag.ToString
                        Visible_Sub = CV.Bit(subNode.Checked)
                        Update_Menu_Visible_ByTreeView = MenuObj.Update_Menu_Visible(MenuID_Sub, Visible_Sub)
                        If Update_Menu_Visible_ByTreeView = False Then Exit Try
                        Update_Menu_Visible_ByTreeView = Update_Menu_SubMenu_Visible_ByTreeView(subNode)
                        If Update_Menu_Visible_ByTreeView = False Then Exit Try
                        Application.DoEvents()
                    Next
                End If

                Application.DoEvents()
            Next
            ' Reached only when every node in this tree was written successfully. An empty tree
            ' also returns True.
            Update_Menu_Visible_ByTreeView = True

        Catch ex As Exception
            Update_Menu_Visible_ByTreeView = False
            MessageBox.Show(ex.Message, "Update_Menu_Visible_ByTreeView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes each child of tNode and then recurses into that child, depth first. tNode itself is
    ''' not written because its caller has already saved it. A node with no children returns True.
    ''' </summary>
    Private Function Update_Menu_SubMenu_Visible_ByTreeView(ByVal tNode As TreeNode) As Boolean
        Update_Menu_SubMenu_Visible_ByTreeView = False

        Dim MenuID As String
        Dim Visible As Short

        Try

            If tNode.GetNodeCount(True) > 0 Then
                For Each rootNode As TreeNode In tNode.Nodes
                    MenuID = rootNode.Tag.ToString
                    Visible = CV.Bit(rootNode.Checked)
                    Update_Menu_SubMenu_Visible_ByTreeView = MenuObj.Update_Menu_Visible(MenuID, Visible)
                    If Update_Menu_SubMenu_Visible_ByTreeView = False Then Exit Try
                    Update_Menu_SubMenu_Visible_ByTreeView = Update_Menu_SubMenu_Visible_ByTreeView(rootNode)
                    If Update_Menu_SubMenu_Visible_ByTreeView = False Then Exit Try
                    Application.DoEvents()
                Next
            End If
            Update_Menu_SubMenu_Visible_ByTreeView = True

        Catch ex As Exception
            Update_Menu_SubMenu_Visible_ByTreeView = False
            MessageBox.Show(ex.Message, "Update_Menu_SubMenu_Visible_ByTreeView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region " Checked & UnChecked Child Parent "
    ''' <summary>
    ''' Propagation rules. If the node has children, its checked state is copied down to every
    ''' descendant and its parent is left unchanged. For a leaf that is not a root, checking it
    ''' checks its parent. Unchecking it unchecks the parent only when no sibling is still checked.
    ''' Only one level up changes, because the parent's own AfterCheck is suppressed by
    ''' UseCheckedNode.
    ''' </summary>
    Private Sub TreeNodeChecked(ByVal CurrentNode As TreeNode)
        UseCheckedNode = True
        Dim CheckedChild As Boolean = False
        Try
            _CurrentNode = CurrentNode

            If CurrentNode.GetNodeCount(True) > 0 Then
                For Each childNode As TreeNode In CurrentNode.Nodes
                    ' Setting Checked raises AfterCheck, and the handler exits at once because
                    ' UseCheckedNode is already True.
                    childNode.Checked = CurrentNode.Checked
                    Call TreeNodeChecked_Child(childNode)
                    Application.DoEvents()
                Next
                ' A node with children never changes its parent, even when it is not a root.
                Exit Sub
            End If

            ' A root leaf has no parent, so its own checkbox is the only change.
            If CurrentNode.Level = 0 Then Exit Sub

            If CurrentNode.Checked = True Then
                CurrentNode.Parent.Checked = CurrentNode.Checked
            Else
                ' This loop also visits CurrentNode, which is already unchecked. For example, with
                ' siblings A, B and C where only B was checked, unchecking B finds no checked
                ' node, so the parent is unchecked.
                For Each nodeOther As TreeNode In CurrentNode.Parent.Nodes
                    If nodeOther.Checked = True Then
                        CheckedChild = nodeOther.Checked
                        Exit For
                    End If
                    Application.DoEvents()
                Next
                CurrentNode.Parent.Checked = CheckedChild
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "TreeNodeChecked", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Clears the flag on every exit path, including the Exit Sub paths above and the calls
            ' made through TreeNodeChecked_Child.
            UseCheckedNode = False
        End Try
    End Sub

    ''' <summary>
    ''' Copies CurrentNode's checked state to all of its descendants, depth first. It sets
    ''' UseCheckedNode but never clears it, so it relies on its caller's Finally to clear it.
    ''' </summary>
    Private Sub TreeNodeChecked_Child(ByVal CurrentNode As TreeNode)
        UseCheckedNode = True
        Try
            If CurrentNode.GetNodeCount(True) > 0 Then
                For Each childNode As TreeNode In CurrentNode.Nodes
                    childNode.Checked = CurrentNode.Checked
                    Call TreeNodeChecked_Child(childNode)
                    Application.DoEvents()
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TreeNodeChecked_Child", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Event Save & Cancel "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim Msg As String = "Do you want the menu to be visible ?"
        Dim Confirm As DialogResult = MessageAlert.Show_NoHeader(Get_Language(Msg), "Confirm Update", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ' Answering No returns without writing anything.
        If Confirm = Windows.Forms.DialogResult.No Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        Try

            ' On success the form closes with DialogResult OK. On failure it stays open so the
            ' user can save again, and any rows written before the failure keep their new values.
            If Update_Menu_Visible() = True Then
                Cursor.Current = Cursors.Default
                Msg = "The menu is visible now."
                MessageAlert.Show_NoHeader(Get_Language(Msg), "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Cursor.Current = Cursors.Default
                Msg = "Update menu visible not complete."
                MessageAlert.Show_NoHeader(Get_Language(Msg), "Save", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Closes with DialogResult Cancel and writes nothing, so all check changes made on the form
    ''' are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCancel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Event Select & Checked "
    Private Sub treeInterface_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeInterface.AfterCheck
        Try
            ' Skips the checks set while Load is still running, and skips changes made in code
            ' during a propagation through the next line.
            If _Loaded = True Then
                If UseCheckedNode = True Then Exit Sub
                Call TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeInterface_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeInterface.AfterSelect
    End Sub

    ''' <summary>
    ''' Same guard and propagation as the other AfterCheck handlers, applied to treeMaster, which
    ''' holds group "01".
    ''' </summary>
    Private Sub treeMaster_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaster.AfterCheck
        Try
            If _Loaded = True Then
                If UseCheckedNode = True Then Exit Sub
                Call TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeMaster_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaster.AfterSelect
    End Sub

    ''' <summary>
    ''' Same handling for treeSetting, which holds group "02".
    ''' </summary>
    Private Sub treeSetting_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSetting.AfterCheck
        Try
            If _Loaded = True Then
                If UseCheckedNode = True Then Exit Sub
                Call TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeSetting_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSetting.AfterSelect
    End Sub

    ''' <summary>
    ''' Same handling for treeInventory, which holds group "04".
    ''' </summary>
    Private Sub treeInventory_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeInventory.AfterCheck
        Try
            If _Loaded = True Then
                If UseCheckedNode = True Then Exit Sub
                Call TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeInventory_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeInventory.AfterSelect
    End Sub

    ''' <summary>
    ''' Same handling for treeTransaction, which holds group "05".
    ''' </summary>
    Private Sub treeTransaction_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeTransaction.AfterCheck
        Try
            If _Loaded = True Then
                If UseCheckedNode = True Then Exit Sub
                Call TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeTransaction_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeTransaction.AfterSelect
    End Sub

    ''' <summary>
    ''' Same handling for treeReport, which holds group "07".
    ''' </summary>
    Private Sub treeReport_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeReport.AfterCheck
        Try
            If _Loaded = True Then
                If UseCheckedNode = True Then Exit Sub
                Call TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeReport_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeReport.AfterSelect
    End Sub

    Private Sub treeDatabase_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Try
            If _Loaded = True Then
                If UseCheckedNode = True Then Exit Sub
                Call TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeDatabase_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
    End Sub

    ''' <summary>
    ''' Same handling for treeSystem, which holds group "09", the last group loaded and saved.
    ''' </summary>
    Private Sub treeSystem_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSystem.AfterCheck
        Try
            If _Loaded = True Then
                If UseCheckedNode = True Then Exit Sub
                Call TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub treeSystem_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSystem.AfterSelect
    End Sub
#End Region

    Private Sub rdoFreeVersion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFreeVersion.CheckedChanged

    End Sub

    Private Sub rdbStandardVersion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbStandardVersion.CheckedChanged

    End Sub

    Private Sub rdbProfessionalVersion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbProfessionalVersion.CheckedChanged

    End Sub

    Private Sub rdbEnterpriseVersion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEnterpriseVersion.CheckedChanged

    End Sub
End Class
