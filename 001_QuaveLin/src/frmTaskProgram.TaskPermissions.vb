' Loads the permission flags kept in a tree node's Tag into that node's set of check boxes, and
' writes the boxes back into the Tag. The Tag holds a task ID followed by "|"-separated "1"/"0"
' flags. In the full layout the flags are created, modified, deleted, approved, viewed and
' printed. Each Show routine records the node and task ID in _CurrentNode and _TaskID, and the
' matching Update routine reuses _TaskID, so a Show call must come before its Update. The numbered
' level variants each drive one fixed group of boxes. They read and write only the first four
' flags, giving a five-field Tag.
Partial Public Class frmTaskProgram
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows or hides the printed box of one menu group and sets Enabled to match. "06", "07", "09"
    ''' and any unlisted code change nothing, and any exception is swallowed.
    ''' </summary>
    Private Sub Visible_Printed(ByVal iMainMenu As String, ByVal iVisible As Boolean)
        Try
            Select Case iMainMenu
                Case "01"
                    chbPrinted01.Visible = iVisible : chbPrinted01.Enabled = iVisible
                Case "02"
                    chbPrinted02.Visible = iVisible : chbPrinted02.Enabled = iVisible
                Case "03"
                    chbPrinted03.Visible = iVisible : chbPrinted03.Enabled = iVisible
                Case "04"
                    chbPrinted04.Visible = iVisible : chbPrinted04.Enabled = iVisible
                Case "05"
                    chbPrinted05.Visible = iVisible : chbPrinted05.Enabled = iVisible
                Case "06"
                Case "07"
                Case "08"
                    chbPrinted08.Visible = iVisible : chbPrinted08.Enabled = iVisible
                Case "09"
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ' Designer text of each approved box, kept so the task 36 label can be undone.
    Private _ApprovedText As New System.Collections.Generic.Dictionary(Of CheckBox, String)

    ''' <summary>
    ''' Sets which boxes are visible from the task ID, then loads their Checked state from the
    ''' node's Tag. Parent nodes get every control disabled and cleared, since only leaf nodes carry
    ''' editable flags. The boxes are passed in, so one routine can serve several sets of boxes.
    ''' </summary>
    Private Sub Show_TaskPermission(ByVal CurrentNode As TreeNode, _
                                    ByRef button_update As Button, _
                                    ByRef checkbox_approved As CheckBox, _
                                    ByRef checkbox_created As CheckBox, _
                                    ByRef checkbox_modified As CheckBox, _
                                    ByRef checkbox_deleted As CheckBox, _
                                    ByRef checkbox_viewed As CheckBox, _
                                    ByRef checkbox_printed As CheckBox)
        Try
            ' Raised for the whole load and lowered in Finally, so it is cleared even after Exit
            ' Sub or an exception.
            UseCheckedNode = True
            _CurrentNode = CurrentNode

            Dim Data() As String
            ' Example: a Tag of "12|1|0|1|0|1|0" splits into seven fields, and Data(0) = "12"
            ' becomes the task ID. A Tag with fewer than seven fields throws at the first missing
            ' index below, which is then reported by the Catch.
            Data = CurrentNode.Tag.ToString.Split("|"c)
            _TaskID = Data(0)
            ' First pass sets visibility for the whole group. The approved and printed boxes are
            ' set again by the two selects that follow, so their values from this pass never
            ' remain.
            Select Case _TaskID
                Case "48"
                    checkbox_created.Visible = False : checkbox_modified.Visible = False
                    checkbox_deleted.Visible = False : checkbox_approved.Visible = False
                    checkbox_printed.Visible = False : button_update.Visible = False
                Case "51"
                    checkbox_created.Visible = False : checkbox_modified.Visible = False
                    checkbox_deleted.Visible = False : checkbox_approved.Visible = False
                    checkbox_printed.Visible = False : button_update.Visible = False
                Case "56"
                    checkbox_created.Visible = False : checkbox_modified.Visible = False
                    checkbox_deleted.Visible = False : checkbox_approved.Visible = False
                    checkbox_printed.Visible = False : button_update.Visible = False
                Case "94"
                    checkbox_created.Visible = False : checkbox_modified.Visible = False
                    checkbox_deleted.Visible = False : checkbox_approved.Visible = False
                    checkbox_printed.Visible = False : button_update.Visible = False
                ' Task 11 leaves only the modified box and the update button visible, apart from
                ' the viewed box.
                Case "11"
                    checkbox_created.Visible = False : checkbox_modified.Visible = True
                    checkbox_deleted.Visible = False : checkbox_approved.Visible = False
                    checkbox_printed.Visible = False : button_update.Visible = True
                Case Else
                    checkbox_created.Visible = True : checkbox_modified.Visible = True
                    checkbox_deleted.Visible = True : checkbox_approved.Visible = True
                    checkbox_printed.Visible = True : button_update.Visible = True
            End Select

            ' The text is cached the first time a box is seen, which happens before the task 36
            ' relabel further down. So even when task 36 is the first node shown, the stored text
            ' is the designer text and not "Approved (Finish)".
            If Not _ApprovedText.ContainsKey(checkbox_approved) Then _ApprovedText(checkbox_approved) = checkbox_approved.Text
            checkbox_approved.Text = _ApprovedText(checkbox_approved)
            ' Only the listed task IDs keep an approved box; every other ID hides it. Example:
            ' task "174" shows it, while task "11" hides it although the first pass had already
            ' hidden it.
            Select Case _TaskID
                Case "174"
                    checkbox_approved.Visible = True : checkbox_approved.Enabled = True
                Case "22", "27", "253", "254", "256", "255", "257", "258", "259", _
                    "43", "44", "45", "46", "47", "41", "42", _
                    "32", "33", "34", "35"
                    checkbox_approved.Visible = True : checkbox_approved.Enabled = True
                Case "36"
                    checkbox_approved.Visible = True : checkbox_approved.Enabled = True
                    checkbox_approved.Text = "Approved (Finish)"
                Case Else
                    checkbox_approved.Visible = False : checkbox_approved.Enabled = False
            End Select

            ' The printed box is shown only for tasks 32 to 36. For every other task, including
            ' those given a visible printed box by the first pass, it ends up hidden.
            Select Case _TaskID
                Case "32", "33", "34", "35", "36"
                    checkbox_printed.Visible = True
                    checkbox_printed.Enabled = True
                Case Else
                    checkbox_printed.Visible = False
                    checkbox_printed.Enabled = False
            End Select

            ' GetNodeCount(True) counts every descendant, so any node with children, at any depth,
            ' is treated as a group rather than an editable task.
            If CurrentNode.GetNodeCount(True) > 0 Then
                checkbox_viewed.Enabled = False
                checkbox_created.Enabled = False
                checkbox_modified.Enabled = False
                checkbox_deleted.Enabled = False
                checkbox_approved.Enabled = False
                checkbox_printed.Enabled = False
                button_update.Enabled = False

                checkbox_created.Checked = False
                checkbox_modified.Checked = False
                checkbox_deleted.Checked = False
                checkbox_approved.Checked = False
                checkbox_printed.Checked = False

                ' Exit Sub still runs the Finally block. The viewed box keeps whatever Checked
                ' state it had before.
                Exit Sub
            Else
                ' For leaf nodes these Enabled values replace the ones set by the task selects, so
                ' a hidden box ends up enabled though not visible. The viewed box stays disabled
                ' in both branches.
                checkbox_viewed.Enabled = False
                checkbox_created.Enabled = True
                checkbox_modified.Enabled = True
                checkbox_deleted.Enabled = True
                checkbox_approved.Enabled = True
                checkbox_printed.Enabled = True
                button_update.Enabled = True
                ' Viewed (field 5) gates everything. Only when it is "1" are the other flags read.
                ' Example: "12|1|1|0|0|0|1" has field 5 = "0", so all boxes are cleared even
                ' though created and printed are "1".
                If CV.String(Data(5)) = "1" Then
                    checkbox_viewed.Checked = True

                    If CV.String(Data(1)) = "1" Then
                        checkbox_created.Checked = True
                    Else
                        checkbox_created.Checked = False
                    End If

                    If CV.String(Data(2)) = "1" Then
                        checkbox_modified.Checked = True
                    Else
                        checkbox_modified.Checked = False
                    End If

                    If CV.String(Data(3)) = "1" Then
                        checkbox_deleted.Checked = True
                    Else
                        checkbox_deleted.Checked = False
                    End If

                    If CV.String(Data(4)) = "1" Then
                        checkbox_approved.Checked = True
                    Else
                        checkbox_approved.Checked = False
                    End If

                    If CV.String(Data(6)) = "1" Then
                        checkbox_printed.Checked = True
                    Else
                        checkbox_printed.Checked = False
                    End If
                Else
                    ' With viewed off, any stored flags are ignored and shown unchecked. Saving
                    ' afterwards writes them as "0".
                    checkbox_viewed.Checked = False

                    checkbox_created.Checked = False
                    checkbox_modified.Checked = False
                    checkbox_deleted.Checked = False
                    checkbox_approved.Checked = False
                    checkbox_printed.Checked = False

                End If
            End If

        Catch ex As Exception
            ' Any error, such as a short Tag or a Nothing Tag, stops the load here. Boxes set
            ' before the error keep their new state.
            MessageBox.Show(ex.Message, "Show_TaskPermission")
        Finally
            UseCheckedNode = False
        End Try
    End Sub
    ''' <summary>
    ''' Sets one Enabled value on four boxes and the update button. The viewed and printed boxes are
    ''' left as they are.
    ''' </summary>
    Private Sub Enable_Permission(ByRef button_update As Button, _
                                  ByRef checkbox_approved As CheckBox, _
                                  ByRef checkbox_created As CheckBox, _
                                  ByRef checkbox_modified As CheckBox, _
                                  ByRef checkbox_deleted As CheckBox, _
                                  ByVal iEnable As Boolean)
        checkbox_created.Enabled = iEnable
        checkbox_modified.Enabled = iEnable
        checkbox_deleted.Enabled = iEnable
        checkbox_approved.Enabled = iEnable

        button_update.Enabled = iEnable
    End Sub
    ''' <summary>
    ''' Rebuilds the node's Tag from the current boxes, using the field order that
    ''' Show_TaskPermission reads. It relies on _TaskID from the last Show call, so it must run
    ''' against the same node that was last shown.
    ''' </summary>
    Private Sub Update_TaskPermission(ByRef CurrentNode As TreeNode, _
                                      ByRef checkbox_approved As CheckBox, _
                                      ByRef checkbox_created As CheckBox, _
                                      ByRef checkbox_modified As CheckBox, _
                                      ByRef checkbox_deleted As CheckBox, _
                                      ByRef checkbox_viewed As CheckBox, _
                                      ByRef checkbox_printed As CheckBox)
        Try
            ' Each box appends "|1" or "|0", so the string always starts with "|" and has six
            ' flags. Example: created, deleted and viewed checked give "|1|0|1|0|1|0".
            Dim permission As String = ""

            If checkbox_created.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"

            End If
            If checkbox_modified.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"

            End If
            If checkbox_deleted.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"

            End If
            If checkbox_approved.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"

            End If
            ' Viewed is appended fifth and printed sixth, matching Data(5) and Data(6) on the read
            ' side.
            If checkbox_viewed.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"

            End If
            If checkbox_printed.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"

            End If

            ' With the example flags and _TaskID "12" the Tag becomes "12|1|0|1|0|1|0". When
            ' _TaskID is empty the Tag is left unchanged.
            If _TaskID <> "" Then CurrentNode.Tag = _TaskID & permission

            ' Set even when the Tag was not rewritten because _TaskID was empty.
            _Current_Update = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_TaskPermission")
        End Try

    End Sub


    ' Level 01
    Private Sub Show_TaskPermission_1(ByVal CurrentNode As TreeNode)
        Try
            ' Level variants set _CurrentNode and _TaskID but leave UseCheckedNode unchanged. They
            ' also read only fields 1 to 4, with no viewed gating.
            _CurrentNode = CurrentNode

            Dim Data() As String
            Data = CurrentNode.Tag.ToString.Split("|"c)
            _TaskID = Data(0)

            ' As in Show_TaskPermission, any node with descendants gets its level's boxes cleared
            ' instead of loaded.
            If CurrentNode.GetNodeCount(True) > 0 Then
                Enable_Permission("01", False)

                chbCreated10.Checked = False
                chbModified10.Checked = False
                chbDeleted10.Checked = False
                chbApproved10.Checked = False

            Else
                Enable_Permission("01", True)

                ' Needs at least five Tag fields. A shorter Tag throws here and is reported by the
                ' Catch below.
                If CV.String(Data(1)) = "1" Then
                    chbCreated10.Checked = True
                Else
                    chbCreated10.Checked = False
                End If
                If CV.String(Data(2)) = "1" Then
                    chbModified10.Checked = True
                Else
                    chbModified10.Checked = False
                End If
                If CV.String(Data(3)) = "1" Then
                    chbDeleted10.Checked = True
                Else
                    chbDeleted10.Checked = False
                End If
                If CV.String(Data(4)) = "1" Then
                    chbApproved10.Checked = True
                Else
                    chbApproved10.Checked = False
                End If
            End If

            ' Runs for parent and leaf nodes alike, after the boxes have been set.
            Verify_Approved("01", CurrentNode)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_TaskPermission_1")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the chbCreated10 to chbApproved10 boxes back as ID plus four flags. Example:
    ''' "12|1|0|0|1".
    ''' </summary>
    Private Sub Update_TaskPermission_1(ByRef CurrentNode As TreeNode)
        Try
            Dim permission As String = ""

            If chbCreated10.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"
            End If
            If chbModified10.Checked = True Then
                permission = permission & "|" & "1"

            Else
                permission = permission & "|" & "0"

            End If
            If chbDeleted10.Checked = True Then
                permission = permission & "|" & "1"

            Else
                permission = permission & "|" & "0"

            End If
            If chbApproved10.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"
            End If

            ' Unlike Update_TaskPermission, this writes even when _TaskID is empty and does not
            ' set _Current_Update. Any viewed or printed fields the Tag held are dropped.
            CurrentNode.Tag = _TaskID & permission
            ' Saving always marks the node as checked in the tree, whatever flags were saved.
            CurrentNode.Checked = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_TaskPermission_1")
        End Try
    End Sub

    ' Level 02
    Private Sub Show_TaskPermission_2(ByVal CurrentNode As TreeNode)
        Try
            ' Level 02 drives the chbCreated01 to chbApproved01 boxes and otherwise follows the
            ' same steps as level 01.
            _CurrentNode = CurrentNode

            Dim Data() As String
            Data = CurrentNode.Tag.ToString.Split("|"c)
            _TaskID = Data(0)

            ' A node with any descendants gets its boxes cleared, and Enable_Permission is called
            ' with "02" and False.
            If CurrentNode.GetNodeCount(True) > 0 Then
                Enable_Permission("02", False)

                chbCreated01.Checked = False
                chbModified01.Checked = False
                chbDeleted01.Checked = False
                chbApproved01.Checked = False

            Else
                Enable_Permission("02", True)

                If CV.String(Data(1)) = "1" Then
                    chbCreated01.Checked = True
                Else
                    chbCreated01.Checked = False
                End If
                If CV.String(Data(2)) = "1" Then
                    chbModified01.Checked = True
                Else
                    chbModified01.Checked = False
                End If
                If CV.String(Data(3)) = "1" Then
                    chbDeleted01.Checked = True
                Else
                    chbDeleted01.Checked = False
                End If
                If CV.String(Data(4)) = "1" Then
                    chbApproved01.Checked = True
                Else
                    chbApproved01.Checked = False
                End If
            End If
            Verify_Approved("02", CurrentNode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_TaskPermission_2")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the level 02 boxes back as ID plus four flags, in the order created, modified,
    ''' deleted, approved, and checks the node.
    ''' </summary>
    Private Sub Update_TaskPermission_2(ByRef CurrentNode As TreeNode)
        Try
            Dim permission As String = ""

            If chbCreated01.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"
            End If
            If chbModified01.Checked = True Then
                permission = permission & "|" & "1"

            Else
                permission = permission & "|" & "0"

            End If
            If chbDeleted01.Checked = True Then
                permission = permission & "|" & "1"

            Else
                permission = permission & "|" & "0"

            End If
            If chbApproved01.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"
            End If

            ' Example: with _TaskID "7" and only modified checked, the Tag becomes "7|0|1|0|0".
            CurrentNode.Tag = _TaskID & permission
            CurrentNode.Checked = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_TaskPermission_2")
        End Try
    End Sub

    ' Level 03
    Private Sub Show_TaskPermission_3(ByVal CurrentNode As TreeNode)
        Try
            ' Level 03 drives the chbCreated02 to chbApproved02 boxes in the same way as the other
            ' levels.
            _CurrentNode = CurrentNode

            Dim Data() As String
            Data = CurrentNode.Tag.ToString.Split("|"c)
            _TaskID = Data(0)

            If CurrentNode.GetNodeCount(True) > 0 Then
                Enable_Permission("03", False)

                chbCreated02.Checked = False
                chbModified02.Checked = False
                chbDeleted02.Checked = False
                chbApproved02.Checked = False

            Else
                Enable_Permission("03", True)

                If CV.String(Data(1)) = "1" Then
                    chbCreated02.Checked = True
                Else
                    chbCreated02.Checked = False
                End If
                If CV.String(Data(2)) = "1" Then
                    chbModified02.Checked = True
                Else
                    chbModified02.Checked = False
                End If
                If CV.String(Data(3)) = "1" Then
                    chbDeleted02.Checked = True
                Else
                    chbDeleted02.Checked = False
                End If
                If CV.String(Data(4)) = "1" Then
                    chbApproved02.Checked = True
                Else
                    chbApproved02.Checked = False
                End If
            End If
            Verify_Approved("03", CurrentNode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_TaskPermission_3")
        End Try
    End Sub
    ''' <summary>
    ''' Same write as the other levels, using the chbCreated02 to chbApproved02 boxes. The Tag ends
    ''' with exactly four flags.
    ''' </summary>
    Private Sub Update_TaskPermission_3(ByRef CurrentNode As TreeNode)
        Try
            Dim permission As String = ""

            If chbCreated02.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"
            End If
            If chbModified02.Checked = True Then
                permission = permission & "|" & "1"

            Else
                permission = permission & "|" & "0"

            End If
            If chbDeleted02.Checked = True Then
                permission = permission & "|" & "1"

            Else
                permission = permission & "|" & "0"

            End If
            If chbApproved02.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"
            End If

            CurrentNode.Tag = _TaskID & permission
            CurrentNode.Checked = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_TaskPermission_3")
        End Try
    End Sub

    ' Level 04
    Private Sub Show_TaskPermission_4(ByVal CurrentNode As TreeNode)
        Try
            ' Level 04 drives the chbCreated04 to chbApproved04 boxes. It reads the Tag and tests
            ' for child nodes as the other levels do.
            _CurrentNode = CurrentNode

            Dim Data() As String
            Data = CurrentNode.Tag.ToString.Split("|"c)
            _TaskID = Data(0)

            If CurrentNode.GetNodeCount(True) > 0 Then
                Enable_Permission("04", False)

                chbCreated04.Checked = False
                chbModified04.Checked = False
                chbDeleted04.Checked = False
                chbApproved04.Checked = False

            Else
                Enable_Permission("04", True)

                If CV.String(Data(1)) = "1" Then
                    chbCreated04.Checked = True
                Else
                    chbCreated04.Checked = False
                End If
                If CV.String(Data(2)) = "1" Then
                    chbModified04.Checked = True
                Else
                    chbModified04.Checked = False
                End If
                If CV.String(Data(3)) = "1" Then
                    chbDeleted04.Checked = True
                Else
                    chbDeleted04.Checked = False
                End If
                If CV.String(Data(4)) = "1" Then
                    chbApproved04.Checked = True
                Else
                    chbApproved04.Checked = False
                End If
            End If
            Verify_Approved("04", CurrentNode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_TaskPermission_4")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the level 04 boxes back as ID plus four flags and marks the node checked.
    ''' </summary>
    Private Sub Update_TaskPermission_4(ByRef CurrentNode As TreeNode)
        Try
            Dim permission As String = ""

            If chbCreated04.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"
            End If
            If chbModified04.Checked = True Then
                permission = permission & "|" & "1"

            Else
                permission = permission & "|" & "0"

            End If
            If chbDeleted04.Checked = True Then
                permission = permission & "|" & "1"

            Else
                permission = permission & "|" & "0"

            End If
            If chbApproved04.Checked = True Then
                permission = permission & "|" & "1"
            Else
                permission = permission & "|" & "0"
            End If

            CurrentNode.Tag = _TaskID & permission
            CurrentNode.Checked = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_TaskPermission_4")
        End Try
    End Sub

    ' Level 05
    Private Sub Show_TaskPermission_5(ByVal CurrentNode As TreeNode)
        Try
            ' Level 05 drives the chbCreated05 to chbApproved05 boxes in the same way as the other
            ' levels.
            _CurrentNode = CurrentNode

            Dim Data() As String
            Data = CurrentNode.Tag.ToString.Split("|"c)
            _TaskID = Data(0)

            If CurrentNode.GetNodeCount(True) > 0 Then
                Enable_Permission("05", False)

                chbCreated05.Checked = False
                chbModified05.Checked = False
                chbDeleted05.Checked = False
                chbApproved05.Checked = False

            Else
                Enable_Permission("05", True)

                ' Fields 1 to 4 map in order to created, modified, deleted and approved. Any value
                ' other than "1" leaves a box unchecked.
                If CV.String(Data(1)) = "1" Then
                    chbCreated05.Checked = True
                Else
                    chbCreated05.Checked = False
                End If
                If CV.String(Data(2)) = "1" Then
                    chbModified05.Checked = True
                Else
                    chbModified05.Checked = False
                End If
                If CV.String(Data(3)) = "1" Then
                    chbDeleted05.Checked = True
                Else
                    chbDeleted05.Checked = False
                End If
                If CV.String(Data(4)) = "1" Then
                    chbApproved05.Checked = True
                Else
                    chbApproved05.Checked = False
                End If
            End If
            Verify_Approved("05", CurrentNode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_TaskPermission_5")
        End Try
    End Sub

End Class
