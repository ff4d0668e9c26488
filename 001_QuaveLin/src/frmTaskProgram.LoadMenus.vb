' Edits one group account and its per-menu permissions. On load it fills the group fields, builds
' one permission tree per main menu code from the menu rows, and then turns the update and save
' buttons on or off from the logged-in group's rights. GroupID and LoginGroupPermission must be
' set before the form loads, because loading reads _GroupID and _LoginGroupPermission. IsModified
' is shared state: key presses set it, loading clears it, and closing offers to save while it is
' still true.
Partial Public Class frmTaskProgram
    Inherits System.Windows.Forms.Form

    Friend WriteOnly Property LoginGroupPermission() As GroupPermission.GroupPermissionRecord
        Set(ByVal value As GroupPermission.GroupPermissionRecord)
            _LoginGroupPermission = value
        End Set
    End Property

    ''' <summary>
    ''' A blank or all-space value makes View_GroupPermission grant every flag on every menu instead
    ''' of reading them from the rows.
    ''' </summary>
    Public WriteOnly Property GroupID() As String

        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    ''' <summary>
    ''' The save prompt appears only when the exit message option is on and there are unsaved edits;
    ''' answering No closes without saving.
    ''' </summary>
    Private Sub frmTaskProgram_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved Then
            If IsModified Then
                Dim result As DialogResult
                result = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                If result = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    ' Saving runs through the Save button's click handler. If IsModified is still
                    ' true afterwards, the save is treated as not finished and the form stays
                    ' open.
                    btnSave.PerformClick()
                    If IsModified Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub frmTaskProgram_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 13 (Enter) and 27 (Escape) are ignored, so every other key press marks
        ' the form as edited.
        If Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 27 Then
            IsModified = True
        End If
    End Sub

    Private Sub frmTaskProgram_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        ' The group fields are filled before the trees are built. Both steps read _GroupID.
        Show_GroupAccount()
        Create_ViewMenu()
        tabSecurity.SelectedTab = pageMasterData
        blnLoaded = True
        With _LoginGroupPermission
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnUpdate10.Enabled = True
                btnUpdate01.Enabled = True
                btnUpdate02.Enabled = True
                btnUpdate04.Enabled = True
                btnUpdate05.Enabled = True
                btnUpdate03.Enabled = True
                btnUpdate08.Enabled = True
                btnSave.Enabled = True
            Else
                btnUpdate10.Enabled = False
                btnUpdate01.Enabled = False
                btnUpdate02.Enabled = False
                btnUpdate04.Enabled = False
                btnUpdate05.Enabled = False
                btnUpdate03.Enabled = False
                btnUpdate08.Enabled = False
                btnSave.Enabled = False
            End If
        End With
        ' Create_ViewMenu sets IsModified to True, so it is cleared here. Otherwise closing an
        ' untouched form would still ask to save.
        IsModified = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_GroupAccount()
        Try
            rGroupAccount = GroupAccountObj.Get_GroupAccount(_GroupID)
            With rGroupAccount
                ' A missing record leaves both text boxes empty and checks Active, ready for a new
                ' group.
                If .IsRecord Then
                    txtGroupID.Text = .GroupID
                    txtGroupName.Text = .GroupName
                    ' Only a value of exactly 1 counts as active; 0 or any other value leaves the
                    ' box unchecked.
                    If (.Active = 1) Then
                        chbActive.Checked = True
                    Else
                        chbActive.Checked = False
                    End If
                Else
                    txtGroupID.Text = ""
                    txtGroupName.Text = ""
                    chbActive.Checked = True
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills the trees for main menu codes "01" to "09" in turn, then calls each toggle helper with
    ''' False for the same nine codes. An exception in any call skips every call after it, and the
    ''' wait cursor is still reset.
    ''' </summary>
    Private Sub Create_ViewMenu()
        Cursor.Current = Cursors.WaitCursor
        Try
            View_GroupPermission("01")
            View_GroupPermission("02")
            View_GroupPermission("03")
            View_GroupPermission("04")
            View_GroupPermission("05")
            View_GroupPermission("06")
            View_GroupPermission("07")
            View_GroupPermission("08")
            View_GroupPermission("09")

            Enable_Permission("01", False)
            Enable_Permission("02", False)
            Enable_Permission("03", False)
            Enable_Permission("04", False)
            Enable_Permission("05", False)
            Enable_Permission("06", False)
            Enable_Permission("07", False)
            Enable_Permission("08", False)
            Enable_Permission("09", False)

            Visible_Approved("01", False)
            Visible_Approved("02", False)
            Visible_Approved("03", False)
            Visible_Approved("04", False)
            Visible_Approved("05", False)
            Visible_Approved("06", False)
            Visible_Approved("07", False)
            Visible_Approved("08", False)
            Visible_Approved("09", False)

            Visible_Printed("01", False)
            Visible_Printed("02", False)
            Visible_Printed("03", False)
            Visible_Printed("04", False)
            Visible_Printed("05", False)
            Visible_Printed("06", False)
            Visible_Printed("07", False)
            Visible_Printed("08", False)
            Visible_Printed("09", False)

            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_ViewMenu", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub SetMenuPermission()

    End Sub

    ''' <summary>
    ''' Loads the menus of one main menu code for the current group and adds one checked tree node
    ''' per row to the tree that belongs to that code.
    ''' </summary>
    Private Sub View_GroupPermission(ByVal iMainMenu As String)
        Dim dsMenu As New DataSet
        Dim tnMenu As TreeNode

        Dim MenuId As String
        Dim MenuName As String
        Dim MainMenu As String
        Dim SubMenu As String

        Dim Viewed As Short
        Dim Created As Short
        Dim Modified As Short
        Dim Deleted As Short
        Dim Approved As Short
        Dim Printed As Short

        Try
            MenuObj.Select_Menu(dsMenu, _GroupID, iMainMenu)
            Dim objRow As DataRow
            For Each objRow In dsMenu.Tables("Menu").Rows
                MenuId = CV.String(objRow("MenuID"))
                MenuName = CV.String(objRow("MenuName"))
                MainMenu = CV.String(objRow("MainMenu"))
                SubMenu = CV.String(objRow("SubMenu"))


                ' With a blank group ID all six flags become 1, so a new group starts with full
                ' rights on every menu.
                If _GroupID.Trim = "" Then
                    Viewed = 1
                    Created = 1
                    Modified = 1
                    Deleted = 1
                    Approved = 1
                    Printed = 1
                Else
                    Viewed = CV.Bit(objRow("Viewed"))
                    Created = CV.Bit(objRow("Created"))
                    Modified = CV.Bit(objRow("Modified"))
                    Deleted = CV.Bit(objRow("Deleted"))
                    Approved = CV.Bit(objRow("Approved"))
                    Printed = CV.Bit(objRow("Printed"))
                End If

                Set_MenuText(MenuName)
                tnMenu = New TreeNode(MenuName)
                ' The Tag order is MenuID, Created, Modified, Deleted, Approved, Viewed, Printed.
                ' Viewed comes fifth, not first. For example, a menu "0101" that may only be
                ' viewed gets "0101|0|0|0|0|1|0".
                tnMenu.Tag = MenuId + "|" + Created.ToString + "|" + Modified.ToString() + "|" + Deleted.ToString() + "|" + Approved.ToString() + "|" + Viewed.ToString() + "|" + Printed.ToString
                ' The check box shows only the Viewed flag. The other flags live in the Tag
                ' string.
                tnMenu.Checked = (Viewed <> 0)

                ' Child nodes are attached before the node goes into its tree, so each branch is
                ' added in one step.
                View_GroupPerMission_SubMenu(tnMenu, iMainMenu, MenuId)
                Select Case iMainMenu.ToUpper()
                    Case "01"
                        treeMaster.Nodes.Add(tnMenu)
                    Case "02"
                        treeSetting.Nodes.Add(tnMenu)
                    Case "03"
                        treeMaintain.Nodes.Add(tnMenu)
                    Case "04"
                        treeInventory.Nodes.Add(tnMenu)
                    Case "05"
                        treeTransaction.Nodes.Add(tnMenu)
                    Case "06"
                        treeGenerateData.Nodes.Add(tnMenu)
                    Case "07"
                        treeReport.Nodes.Add(tnMenu)
                    Case "08"
                        treeInterface.Nodes.Add(tnMenu)
                    Case "09"
                        treeSystem.Nodes.Add(tnMenu)
                    ' An unknown main menu code ends the loop, so that code adds no nodes to any
                    ' tree.
                    Case Else
                        Exit For
                End Select
                ' Lets the form repaint between rows while a long menu list loads.
                System.Windows.Forms.Application.DoEvents()
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_GroupPermission")
            Exit Sub
        Finally
            ' Runs after every call, even after an error. Only the interface tree is expanded.
            treeInterface.ExpandAll()
        End Try
    End Sub

End Class
