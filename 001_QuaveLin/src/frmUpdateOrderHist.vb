' Shows order history for a trip group or for all groups: customers fill a tree, and selecting one
' fills a list of its invoiced items with quantities split into units. Both loads fill the shared
' dsData and yield through Application.DoEvents. A per-load counter lets a newer load stop an
' older one that is still running. The Load handler reads the group's permission record, which
' enables the update button and is checked again when it is clicked, then logs the form opening.
Imports System.Data.SqlClient

Public Class frmUpdateOrderHist
    Dim _GroupID As String
    Dim _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Filled once in the Load handler from _GroupID and _TaskID, so both properties must be set
    ''' before the form loads.
    ''' </summary>
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim TripGroupObj As New TripGroup
    Dim OrderHistoryObj As New OrderHistory
    ''' <summary>
    ''' Shared by the customer and item loads, so one load can refill it while another is still
    ''' looping over its rows.
    ''' </summary>
    Dim dsData As New DataSet
    ''' <summary>
    ''' Each load raises its counter and keeps its own copy, so a load that finds the counter
    ''' changed knows a newer load has started.
    ''' </summary>
    Dim _CustLoadID As Integer
    Dim _ItemLoadID As Integer

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    ' ****** Set ListItemHist
    Private Sub ListItemHistFormat()
        With ListView1
            .View = View.Details
            .Columns.Add("Date", 80, HorizontalAlignment.Left)
            .Columns.Add("ItemCode", 80, HorizontalAlignment.Left)
            .Columns.Add("Description", 200, HorizontalAlignment.Left)
            .Columns.Add("Qty", 120, HorizontalAlignment.Left)
            .Columns.Add("Begin Stock", 120, HorizontalAlignment.Center)
            .FullRowSelect = True
            .GridLines = True
        End With
    End Sub
    Private Sub ListItemHistClearData()
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the tree and resets the item list, either for every customer or only for
    ''' the group in txtGroupCode. On an exception it shows the message and leaves the tree partly
    ''' built.
    ''' </summary>
    Private Function Show_OH_Customer() As Boolean
        Dim RootNode As TreeNode
        Dim iLoadID As Integer
        Try
            _CustLoadID += 1
            iLoadID = _CustLoadID
            TreeView1.Nodes.Clear()
            ListItemHistClearData()
            ListItemHistFormat()

            If chkAllFolder.Checked = True Then
                OrderHistoryObj.Select_OrderHistory_Customer(dsData)
            Else
                OrderHistoryObj.Select_OrderHistory_Customer(dsData, txtGroupCode.Text.Trim)
            End If

            For Each dataRow As DataRow In dsData.Tables("OrderHistoryCustomer").Rows
                RootNode = New TreeNode(dataRow("CustNo") & "  " & dataRow("CustName"), 0, 1) ' 0 and 1 are the indexes of the imageList for the image to be displayed
                RootNode.Tag = dataRow("CustNo")
                TreeView1.Nodes.Add(RootNode)
                ' Lets pending UI events run, such as a checkbox toggle or a node selection, so a
                ' new load can start inside this loop.
                Application.DoEvents()
                ' A newer load has already rebuilt the tree, so this one stops here.
                If iLoadID <> _CustLoadID Then Exit For
            Next
        Catch ex As Exception
            Show_OH_Customer = False
            MessageBox.Show(ex.Message, "Show_OH_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' Each row shows the invoice date, item code, description, invoiced quantity and begin stock.
    ''' Both quantities are split into the item's units in the order GetUnitOfItem returns them.
    ''' </summary>
    Private Function Show_OH_Item(ByVal xCustNo As String) As Boolean
        Dim ivDate As Date
        Dim LVwRow As ListViewItem
        Dim UnitOfItemObj As New UnitOfItem
        Dim UnitOfItemds As New DataSet

        Dim iRemainstk As Integer
        Dim iTitleUnit As Integer
        Dim iTotalUnitName As String
        Dim iLoadID As Integer

        Try
            _ItemLoadID += 1
            iLoadID = _ItemLoadID
            ListItemHistClearData()
            ListItemHistFormat()

            OrderHistoryObj.Select_OrderHistory_Item(dsData, xCustNo)
            For Each dataRow As DataRow In dsData.Tables("OrderHistoryItem").Rows
                With ListView1
                    ivDate = DataModule.RevertDateFormat(dataRow("InvDate"))
                    LVwRow = .Items.Add(FormatDateTime(ivDate, DateFormat.ShortDate))
                    LVwRow.SubItems.Add(dataRow("ItemCode"))
                    LVwRow.SubItems.Add(dataRow("ItemDesc"))

                    ' Greedy split: with units Box (factor 12) then Pcs (factor 1), 30 gives 30 \
                    ' 12 = 2 Box, remainder 6, then 6 Pcs, so the text is "2 Box  6 Pcs  ". Once
                    ' the remainder reaches 0 the later units are skipped, and zero or negative
                    ' quantities give empty text.
                    iRemainstk = dataRow("InvQty")
                    iTotalUnitName = ""
                    UnitOfItemds = UnitOfItemObj.GetUnitOfItem(dataRow("ItemCode"))
                    For Each dataUnit As Object In UnitOfItemds.Tables("UnitOfItem").Rows
                        If iRemainstk > 0 Then
                            ' A UnitFactor of 0 raises a division error, which the Catch below
                            ' reports and which ends the whole list load.
                            iTitleUnit = iRemainstk \ dataUnit("UnitFactor")
                            iRemainstk = iRemainstk - (iTitleUnit * dataUnit("UnitFactor"))
                            iTotalUnitName &= iTitleUnit.ToString + " " & dataUnit("UnitName") & "  "
                        End If
                    Next
                    LVwRow.SubItems.Add(iTotalUnitName)

                    ' BeginStkQty 
                    iRemainstk = dataRow("BeginStkQty")
                    iTotalUnitName = ""
                    UnitOfItemds = UnitOfItemObj.GetUnitOfItem(dataRow("ItemCode"))
                    For Each dataUnit As Object In UnitOfItemds.Tables("UnitOfItem").Rows
                        If iRemainstk > 0 Then
                            iTitleUnit = iRemainstk \ dataUnit("UnitFactor")
                            iRemainstk = iRemainstk - (iTitleUnit * dataUnit("UnitFactor"))
                            iTotalUnitName &= iTitleUnit.ToString + " " & dataUnit("UnitName") & "  "
                        End If
                    Next
                    LVwRow.SubItems.Add(iTotalUnitName)

                    Application.DoEvents()
                    ' A newer load has already rebuilt the list, so this one stops here.
                    If iLoadID <> _ItemLoadID Then Exit For
                End With
            Next
        Catch ex As Exception
            Show_OH_Item = False
            MessageBox.Show(ex.Message, "Show_OH_Item", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    Private Sub frmUpdateOrderHist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '***********
        NumOrderUpDown.Top = lbGroupName.Top
        LabelLastOrd.Top = lbGroupName.Top
        '***********
        Dim xSysConf As SysConf
        ClearDataInForm(Me, "lb*")

        ListItemHistClearData()
        ListItemHistFormat()

        xSysConf = New SysConf
        ' The spinner starts at the order count stored in system settings.
        NumOrderUpDown.Value = xSysConf.GetNumOrder
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' The update button is enabled when either the create or the modify permission is
            ' allowed.
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnUpdate.Enabled = True
            Else
                btnUpdate.Enabled = False
            End If
        End With

        ' CurrentTask must be filled before Save_Log, which receives it as the record of the form
        ' being opened.
        With CurrentTask
            .MainMenu = "03"
            .TaskID = _TaskID
            .ScreenName = "Generate Call Card"
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
    End Sub

    Private Sub frmUpdateOrderHist_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub

    Private Sub frmUpdateOrderHist_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtGroupCode.Focus()
    End Sub

    Private Function UpdateHistory(ByVal iGroupCode As String, ByVal NumOrder As Int16) As Int16
    End Function

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        With rGroupPermission
            ' Checked again here because the button can be reached while the permissions allow
            ' neither action.
            If .Created <> RecordPermission.Allow AndAlso .Modified <> RecordPermission.Allow Then
                Show_MSG_Permission()
                Exit Sub
            End If
        End With

        ' A group code is required unless all folders are selected.
        If chkAllFolder.Checked = False AndAlso txtGroupCode.Text = "" Then
            MsgBox(LanguageRM.Get_Language("Please select a salesman."), MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

        ' Not is bitwise on the Int16 result, so any value except -1 runs the refresh: 0 becomes
        ' -1, which counts as True.
        If Not UpdateHistory(txtGroupCode.Text, CType(NumOrderUpDown.Value, Int16)) Then
            'Call Function Update Hist
            TreeView1.Visible = False
            ListView1.Visible = False
            Show_OH_Customer()
            TreeView1.Visible = True
            ListView1.Visible = True
            MsgBox(LanguageRM.Get_Language("The order history data have been successfully updated."), MsgBoxStyle.Information, "Update transaction")
        End If
        UserLOGObj = New UserLog
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' The node Tag holds the customer number set when the tree was built.
        Show_OH_Item(e.Node.Tag)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
    End Sub

    Private Sub chkAllSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllFolder.CheckedChanged
        ' With all folders checked, the group code cannot be typed or looked up.
        txtGroupCode.Enabled = Not chkAllFolder.Checked
        btnLookupTripGroup.Enabled = Not chkAllFolder.Checked

        ' Every toggle reloads the customers at once, and a toggle during a load makes that load
        ' stop early.
        Show_OH_Customer()
        txtGroupCode.Focus()
    End Sub

    Private Sub btnLookupTripGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupTripGroup.Click
        Dim X As New frmLookupTripGroup
        If X.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtGroupCode.Text = X.GroupCode
            ' The chosen code is shown with its group name, and the customer tree is reloaded for
            ' it.
            Me.lbGroupName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)

            Show_OH_Customer()
        End If
    End Sub

    Private Sub txtGroupCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGroupCode.KeyDown
        ' F2 opens the same lookup as the button and marks the key as handled.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupTripGroup_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtGroupCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupCode.KeyPress
        ' Enter, character code 13 which matches Keys.Enter, refreshes only the group name label
        ' and does not reload the tree.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Me.lbGroupName.Text = TripGroupObj.GetGroupName(txtGroupCode.Text)
        End If
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
