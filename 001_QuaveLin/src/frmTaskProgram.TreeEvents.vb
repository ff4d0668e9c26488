' Builds and drives the permission trees of the task-program form. Menu rows are loaded
' recursively into TreeNodes whose Tag packs a menu ID and six permission bits. Each page's tree
' pairs with a set of checkboxes and an update button named by a two-digit suffix. Ticking a node
' cascades the tick down to all descendants or, for a leaf, up to its parent, while the shared
' UseCheckedNode flag keeps the cascade from re-entering the AfterCheck handlers. Selecting a node
' hands it and its page's controls to Show_TaskPermission; the handlers act only once blnLoaded is
' set.
Imports System.Management
Imports System.Data.SqlClient
Partial Public Class frmTaskProgram
    Inherits System.Windows.Forms.Form

#Region "Organization Structures"
    ''' <summary>
    ''' Recursively appends the child menus of iMenuID under tNode, depth first, so a whole branch
    ''' is built before it is attached. Each call fetches into its own new DataSet and reads table
    ''' MenuChild. iMainMenu stays fixed down the recursion while the child's MenuID becomes the
    ''' next parent. Any exception is reported in a message box and ends only the current level's
    ''' loop.
    ''' </summary>
    Private Sub View_GroupPerMission_SubMenu(ByRef tNode As TreeNode, ByVal iMainMenu As String, ByVal iMenuID As String)
        Dim dset As New DataSet
        Dim tNodeChild As TreeNode
        Dim MenuID As String
        Dim MenuName As String
        Dim MainMenu As String
        Dim SubMenu As String

        Dim varViewed As Short
        Dim varCreated As Short
        Dim varModified As Short
        Dim varDeleted As Short
        Dim varApproved As Short
        Dim varPrinted As Short = 0

        Try
            MenuObj.Select_Menu_Child(dset, _GroupID, iMainMenu, iMenuID)
            For Each drow As DataRow In dset.Tables("MenuChild").Rows
                MenuID = CV.String(drow("MenuID"))
                MenuName = CV.String(drow("MenuName"))
                MainMenu = CV.String(drow("MainMenu"))
                SubMenu = CV.String(drow("SubMenu"))
                ' A blank group ID gives no group permissions to read, so defaults are used: view,
                ' create, modify and delete granted, approve and print denied.
                If _GroupID.Trim = "" Then
                    varViewed = 1
                    varCreated = 1
                    varModified = 1
                    varDeleted = 1
                    varApproved = 0
                    varPrinted = 0
                Else
                    ' CV.Bit turns each permission column into the Short flag later written into
                    ' the Tag.
                    varViewed = CV.Bit(drow("Viewed"))
                    varCreated = CV.Bit(drow("Created"))
                    varModified = CV.Bit(drow("Modified"))
                    varDeleted = CV.Bit(drow("Deleted"))
                    varApproved = CV.Bit(drow("Approved"))
                    varPrinted = CV.Bit(drow("Printed"))
                End If
                Set_MenuText(MenuName)
                tNodeChild = New TreeNode(MenuName)
                ' Tag order is MenuID|Created|Modified|Deleted|Approved|Viewed|Printed, which
                ' differs from the declaration order; e.g. menu 226 with view, create and approve
                ' only gives "226|1|0|0|1|1|0". Verify_Approved reads field 0 of this string.
                tNodeChild.Tag = MenuID & "|" & varCreated.ToString & "|" & varModified.ToString & "|" & _
                        varDeleted.ToString & "|" & varApproved.ToString & "|" & varViewed.ToString & "|" & varPrinted.ToString
                ' The Short converts to Boolean, so any nonzero Viewed value ticks the node.
                tNodeChild.Checked = varViewed

                View_GroupPerMission_SubMenu(tNodeChild, iMainMenu, MenuID)
                tNode.Nodes.Add(tNodeChild)

                ' DoEvents keeps the form repainting during a long load, but it also lets queued
                ' user input run in the middle of the build.
                System.Windows.Forms.Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message + "", "View_GroupPerMission_SubMenu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub SetMenuInterface()

    End Sub

#End Region

#Region "Begin Control Page"

    ''' <summary>
    ''' Each AfterCheck handler follows the same pattern. It is ignored until blnLoaded is set, and
    ''' while UseCheckedNode marks a cascade in progress, because TreeNodeChecked sets Checked on
    ''' other nodes and each change raises AfterCheck again. The page's six checkboxes then all take
    ''' the ticked node's state, and exceptions are swallowed silently. Suffix 10 pairs
    ''' treeInterface with its controls.
    ''' </summary>
    Private Sub treeInterface_AfterCheck(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeInterface.AfterCheck
        Try
            If blnLoaded Then
                If UseCheckedNode Then Exit Sub
                TreeNodeChecked(e.Node)
                chbViewed10.Checked = e.Node.Checked
                chbCreated10.Checked = e.Node.Checked
                chbModified10.Checked = e.Node.Checked
                chbDeleted10.Checked = e.Node.Checked
                chbApproved10.Checked = e.Node.Checked
                chbPrinted10.Checked = e.Node.Checked
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each AfterSelect handler passes the selected node with its page's update button and
    ''' checkboxes to Show_TaskPermission, in the order button, Approved, Created, Modified,
    ''' Deleted, Viewed, Printed; keep that order when adding a page.
    ''' </summary>
    Private Sub treeInterface_AfterSelect(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeInterface.AfterSelect
        Try
            If blnLoaded Then Show_TaskPermission(e.Node, btnUpdate10, chbApproved10, chbCreated10, _
                chbModified10, chbDeleted10, chbViewed10, chbPrinted10)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Suffix 01 controls belong to treeMaster; the mapping continues 02 treeSetting, 03
    ''' treeMaintain, 04 treeInventory, 05 treeTransaction and 08 treeSystem.
    ''' </summary>
    Private Sub treeMaster_AfterCheck(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaster.AfterCheck
        Try
            If blnLoaded Then
                If UseCheckedNode Then Exit Sub
                TreeNodeChecked(e.Node)
                chbViewed01.Checked = e.Node.Checked
                chbCreated01.Checked = e.Node.Checked
                chbModified01.Checked = e.Node.Checked
                chbDeleted01.Checked = e.Node.Checked
                chbApproved01.Checked = e.Node.Checked
                chbPrinted01.Checked = e.Node.Checked
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub treeMaster_AfterSelect(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaster.AfterSelect
        Try
            If blnLoaded Then Show_TaskPermission(e.Node, btnUpdate01, chbApproved01, chbCreated01, _
                chbModified01, chbDeleted01, chbViewed01, chbPrinted01)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub treeSetting_AfterCheck(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSetting.AfterCheck
        Try
            If blnLoaded Then
                If UseCheckedNode Then Exit Sub
                TreeNodeChecked(e.Node)
                chbViewed02.Checked = e.Node.Checked
                chbCreated02.Checked = e.Node.Checked
                chbModified02.Checked = e.Node.Checked
                chbDeleted02.Checked = e.Node.Checked
                chbApproved02.Checked = e.Node.Checked
                chbPrinted02.Checked = e.Node.Checked
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub treeSetting_AfterSelect(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSetting.AfterSelect
        Try
            If blnLoaded Then Show_TaskPermission(e.Node, btnUpdate02, chbApproved02, chbCreated02, _
                chbModified02, chbDeleted02, chbViewed02, chbPrinted02)

        Catch ex As Exception
            ' This handler and treeMaintain_AfterSelect report errors in a message box, while the
            ' other tree handlers swallow them.
            MessageBox.Show("ERROR : " & ex.Message, "treeSetting")
        End Try
    End Sub
    Private Sub treeInventory_AfterCheck(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeInventory.AfterCheck
        Try
            If blnLoaded Then
                If UseCheckedNode Then Exit Sub
                TreeNodeChecked(e.Node)
                chbViewed04.Checked = e.Node.Checked
                chbCreated04.Checked = e.Node.Checked
                chbModified04.Checked = e.Node.Checked
                chbDeleted04.Checked = e.Node.Checked
                chbApproved04.Checked = e.Node.Checked
                chbPrinted04.Checked = e.Node.Checked

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub treeInventory_AfterSelect(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeInventory.AfterSelect
        Try
            If blnLoaded Then Show_TaskPermission(e.Node, btnUpdate04, chbApproved04, chbCreated04, _
                chbModified04, chbDeleted04, chbViewed04, chbPrinted04)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub treeTransaction_AfterCheck(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeTransaction.AfterCheck
        Try
            If blnLoaded Then
                If UseCheckedNode Then Exit Sub
                TreeNodeChecked(e.Node)
                chbViewed05.Checked = e.Node.Checked
                chbCreated05.Checked = e.Node.Checked
                chbModified05.Checked = e.Node.Checked
                chbDeleted05.Checked = e.Node.Checked
                chbApproved05.Checked = e.Node.Checked
                chbPrinted05.Checked = e.Node.Checked
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub treeTransaction_AfterSelect(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeTransaction.AfterSelect
        Try
            If blnLoaded Then Show_TaskPermission(e.Node, btnUpdate05, chbApproved05, _
                chbCreated05, chbModified05, chbDeleted05, chbViewed05, chbPrinted05)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub treeMaintain_AfterCheck(ByVal sender As Object, _
  ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaintain.AfterCheck
        Try
            If blnLoaded Then
                If UseCheckedNode Then Exit Sub
                TreeNodeChecked(e.Node)
                chbViewed03.Checked = e.Node.Checked
                chbCreated03.Checked = e.Node.Checked
                chbModified03.Checked = e.Node.Checked
                chbDeleted03.Checked = e.Node.Checked
                chbApproved03.Checked = e.Node.Checked
                chbPrinted03.Checked = e.Node.Checked
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub treeMaintain_AfterSelect(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaintain.AfterSelect
        Try
            If blnLoaded Then Show_TaskPermission(e.Node, btnUpdate03, chbApproved03, _
                chbCreated03, chbModified03, chbDeleted03, chbViewed03, chbPrinted03)
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "treeMaintain")
        End Try

    End Sub

    ''' <summary>
    ''' The report tree only cascades ticks; it has no checkbox set to mirror.
    ''' </summary>
    Private Sub treeReport_AfterCheck(ByVal sender As Object, _
  ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeReport.AfterCheck
        Try
            If blnLoaded Then
                If UseCheckedNode Then Exit Sub
                TreeNodeChecked(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub treeReport_AfterSelect(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeReport.AfterSelect
    End Sub

    Private Sub treeSystem_AfterCheck(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSystem.AfterCheck
        Try
            If blnLoaded Then
                If UseCheckedNode Then Exit Sub
                TreeNodeChecked(e.Node)
                chbViewed08.Checked = e.Node.Checked
                chbCreated08.Checked = e.Node.Checked
                chbModified08.Checked = e.Node.Checked
                chbDeleted08.Checked = e.Node.Checked
                chbApproved08.Checked = e.Node.Checked
                chbPrinted08.Checked = e.Node.Checked
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub treeSystem_AfterSelect(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSystem.AfterSelect
        Try
            If blnLoaded Then Show_TaskPermission(e.Node, btnUpdate08, chbApproved08, chbCreated08, _
                chbModified08, chbDeleted08, chbViewed08, chbPrinted08)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies a tick change to the rest of the tree. A node with children pushes its state down
    ''' through every descendant, while a leaf pushes it up one level to its parent. A parent ticked
    ''' this way does not propagate further up, because its own AfterCheck is suppressed by the
    ''' flag. Example: unticking leaf C under parent P, with sibling A ticked and B clear, leaves P
    ''' ticked; unticking C when A and B are both clear unticks P.
    ''' </summary>
    Private Sub TreeNodeChecked(ByVal CurrentNode As TreeNode)
        Dim tNode As TreeNode

        ' Set before any Checked assignment so the AfterCheck events fired by this cascade exit at
        ' once; the Finally block clears it even on error.
        UseCheckedNode = True
        Dim anySiblingChecked As Boolean = False
        Dim tView As TreeView = CurrentNode.TreeView
        ' Disabling the tree moves the focus off it, so it is given back afterwards.
        Dim tFocused As Boolean = tView IsNot Nothing AndAlso tView.Focused
        Try
            ' _CurrentNode records the node that started the cascade.
            _CurrentNode = CurrentNode
            ' The tree takes no new ticks while this cascade pumps messages.
            If tView IsNot Nothing Then tView.Enabled = False
            ' GetNodeCount(True) counts all descendants, but here it only tests whether any child
            ' exists.
            If CurrentNode.GetNodeCount(True) > 0 Then
                For Each tNode In CurrentNode.Nodes
                    tNode.Checked = CurrentNode.Checked
                    TreeNodeChecked_Child(tNode)
                    Application.DoEvents()
                Next
            Else
                ' A root leaf has no parent, so nothing propagates.
                If CurrentNode.Level = 0 Then
                Else
                    If CurrentNode.Checked Then
                        ' Ticking any leaf is enough to tick its parent.
                        CurrentNode.Parent.Checked = CurrentNode.Checked
                    Else
                        ' Unticking a leaf clears the parent only when no sibling is still ticked.
                        ' anySiblingChecked becomes True at the first ticked sibling found.
                        For Each tNode In CurrentNode.Parent.Nodes
                            ' CurrentNode is itself in Parent.Nodes but is already unticked, so it
                            ' never counts as a ticked sibling.
                            If tNode.Checked Then
                                anySiblingChecked = tNode.Checked
                                Exit For
                            End If
                            Application.DoEvents()
                        Next
                        CurrentNode.Parent.Checked = anySiblingChecked
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TreeNodeChecked")
        Finally
            ' Restored in this order: flag cleared, tree re-enabled, then focus returned only if
            ' the tree had it when the cascade began.
            UseCheckedNode = False
            If tView IsNot Nothing Then tView.Enabled = True
            If tFocused Then tView.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Recursive helper that copies CurrentNode's state to every descendant, depth first. It sets
    ''' UseCheckedNode but never clears it, so it must run inside TreeNodeChecked, whose Finally
    ''' block resets the flag.
    ''' </summary>
    Private Sub TreeNodeChecked_Child(ByVal CurrentNode As TreeNode)
        Dim tNode As TreeNode
        UseCheckedNode = True
        Try
            If CurrentNode.GetNodeCount(True) > 0 Then
                For Each tNode In CurrentNode.Nodes
                    tNode.Checked = CurrentNode.Checked
                    TreeNodeChecked_Child(tNode)
                    Application.DoEvents()
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message + "", "TreeNodeChecked_Child", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Master Control Page"
    ''' <summary>
    ''' Enables or disables a page's editing controls by its two-digit main-menu code. The Viewed
    ''' checkbox is never touched, so it stays as it was whatever iEnable is. Codes 06 and 07, and
    ''' any unlisted code, change nothing.
    ''' </summary>
    Private Sub Enable_Permission(ByVal iMainMenu As String, ByVal iEnable As Boolean)
        Select Case iMainMenu
            Case "01"
                chbCreated01.Enabled = iEnable
                chbModified01.Enabled = iEnable
                chbDeleted01.Enabled = iEnable
                chbApproved01.Enabled = iEnable
                chbPrinted01.Enabled = iEnable
                btnUpdate01.Enabled = iEnable
            Case "02"
                chbCreated02.Enabled = iEnable
                chbModified02.Enabled = iEnable
                chbDeleted02.Enabled = iEnable
                chbApproved02.Enabled = iEnable
                chbPrinted02.Enabled = iEnable
                btnUpdate02.Enabled = iEnable
            Case "03"
                chbCreated03.Enabled = iEnable
                chbModified03.Enabled = iEnable
                chbDeleted03.Enabled = iEnable
                chbApproved03.Enabled = iEnable
                chbPrinted03.Enabled = iEnable
                btnUpdate03.Enabled = iEnable
            Case "04"
                chbCreated04.Enabled = iEnable
                chbModified04.Enabled = iEnable
                chbDeleted04.Enabled = iEnable
                chbApproved04.Enabled = iEnable
                chbPrinted04.Enabled = iEnable
                btnUpdate04.Enabled = iEnable
            Case "05"
                chbCreated05.Enabled = iEnable
                chbModified05.Enabled = iEnable
                chbDeleted05.Enabled = iEnable
                chbApproved05.Enabled = iEnable
                chbPrinted05.Enabled = iEnable
                btnUpdate05.Enabled = iEnable
            Case "06"

            Case "07"

            Case "08"
                chbCreated08.Enabled = iEnable
                chbModified08.Enabled = iEnable
                chbDeleted08.Enabled = iEnable
                chbApproved08.Enabled = iEnable
                chbPrinted08.Enabled = iEnable
                btnUpdate08.Enabled = iEnable
        End Select
    End Sub

    ''' <summary>
    ''' Decides whether the page's Approved checkbox applies to the node. It is shown for menus 226,
    ''' 308, 309 and 401 themselves, and for any node whose direct parent is 305 or 306; every other
    ''' node, including other roots, hides it. Example: a node tagged "512|..." under a parent
    ''' tagged "306|..." shows Approved, while the same node at root level hides it. A node without
    ''' a Tag throws, and that error is reported under the title Enable_Approved.
    ''' </summary>
    Private Sub Verify_Approved(ByVal iMainMenu As String, ByVal iCurrentNode As TreeNode)
        Try
            Dim MenuID As String = iCurrentNode.Tag.ToString().Split("|")(0)
            Select Case MenuID
                Case "226", "308", "309" 'Receive Goods from Supplier, Export Products, Import Product
                    Visible_Approved(iMainMenu, True)
                Case "401" 'Inventory Count
                    Visible_Approved(iMainMenu, True)
                Case Else
                    If iCurrentNode.Parent Is Nothing Then
                        Visible_Approved(iMainMenu, False)
                    Else
                        ' Only the immediate parent is checked, so a grandchild of 305 or 306
                        ' hides Approved.
                        MenuID = iCurrentNode.Parent.Tag.ToString().Split("|")(0)
                        Select Case MenuID
                            Case "305", "306" 'Réception, Sales Transaction
                                Visible_Approved(iMainMenu, True)
                            Case Else
                                Visible_Approved(iMainMenu, False)
                        End Select
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message + "", "Enable_Approved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Visible and Enabled are set together, so hiding the Approved checkbox also disables it and
    ''' showing it re-enables it, overriding whatever Enable_Permission set. Codes 06, 07 and 09
    ''' change nothing, and errors are swallowed.
    ''' </summary>
    Private Sub Visible_Approved(ByVal iMainMenu As String, ByVal iVisible As Boolean)
        Try
            Select Case iMainMenu
                Case "01"
                    chbApproved01.Visible = iVisible
                    chbApproved01.Enabled = iVisible

                Case "02"
                    chbApproved02.Visible = iVisible
                    chbApproved02.Enabled = iVisible

                Case "03"
                    chbApproved03.Visible = iVisible
                    chbApproved03.Enabled = iVisible

                Case "04"
                    chbApproved04.Visible = iVisible
                    chbApproved04.Enabled = iVisible

                Case "05"
                    chbApproved05.Visible = iVisible
                    chbApproved05.Enabled = iVisible

                Case "06"

                Case "07"

                Case "08"
                    chbApproved08.Visible = iVisible
                    chbApproved08.Enabled = iVisible

                Case "09"

            End Select

        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
