''' <summary>
''' The form adds or edits one trip group (its code, name and branch) and the ordered list of
''' customers in it. On load it fills the branch combo. When NewRow is false it also reads the group
''' and its customers into dsCustomer and numbers each customer row through SeqNo. The move buttons
''' swap customer data between neighbouring rows, so the grid order becomes the saved order. Save
''' checks the inputs, opens a transaction on TripGroupObj, writes the group and then rewrites its
''' members, and commits only when both succeed. IsModified is set by typing, branch changes and
''' moves, and controls the save prompt on closing.
''' </summary>
Public Class frmMaintainTripGroup
    ''' <summary>
    ''' Besides group reads and writes, this object owns the transaction that btnSave_Click opens,
    ''' commits or rolls back.
    ''' </summary>
    Dim TripGroupObj As New TripGroup
    Dim MemberObj As New TripGroupMember
    Dim SalesObj As New Sales
    Dim CustObj As New Customer

    Private _newrow As Boolean
    Private _groupcode, _routeno As String
    Dim dtMember As New DataTable
    ''' <summary>
    ''' Cleared after loading and after a successful save; FormClosing prompts only while it is
    ''' True.
    ''' </summary>
    Private IsModified As Boolean
    Dim dsComBranch As New DataSet
    Dim BranchObj As New Branch
    ''' <summary>
    ''' Holds the "Customer" table bound to dgCustomer; Show_Customer creates it and Move_Customer
    ''' reorders its rows in place.
    ''' </summary>
    Dim dsCustomer As DataSet



    ''' <summary>
    ''' Set by the caller before showing the form; True means add mode (code editable, duplicate
    ''' check, AddTripGroup), False means edit mode.
    ''' </summary>
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal vNew As Boolean)
            _newrow = vNew
        End Set
    End Property
    ''' <summary>
    ''' Code of the group to load in edit mode; after a successful save it holds the code just
    ''' saved.
    ''' </summary>
    Public Property GroupCode() As String
        Get
            Return _groupcode
        End Get
        Set(ByVal vNew As String)
            _groupcode = vNew
        End Set
    End Property

    ''' <summary>
    ''' Only the first row returned is used; a null GroupName shows as an empty box.
    ''' </summary>
    Private Sub ShowData()
        Dim TripGroupTable As New DataTable

        ' Get Trip Group 
        TripGroupTable = TripGroupObj.GetTripGroup(_groupcode)
        If TripGroupTable.Rows.Count > 0 Then
            With TripGroupTable.Rows(0)
                txtGroupCode.Text = .Item("GroupCode")
                txtGroupName.Text = IIf(IsDBNull(.Item("GroupName")), "", .Item("GroupName"))
                ' Works only because Show_Branch has already bound the combo, which is why Load
                ' calls Show_Branch before ShowData.
                cboBranch.SelectedValue = CV.String(.Item("BranchCode"))

                ' Get Customer
                Call Show_Customer(txtGroupCode.Text)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Picks the source of the customer list, numbers its rows and binds it to the grid with the
    ''' first row selected.
    ''' </summary>
    Private Sub Show_Customer(ByVal iGroupCode As String)
        Dim all_Count, mem_Count As Integer
        Try

            If iGroupCode.Trim <> "" Then
                dsCustomer = New DataSet
                If MemberObj.Has_Customer(iGroupCode) Then  ' Has Customer in TripGroupMember

                    all_Count = MemberObj.Get_Count_TripGroupMember(iGroupCode)
                    mem_Count = MemberObj.Get_Count_Customer(iGroupCode)
                    ' The two counts decide the source: if they differ (for example 5 and 4), the
                    ' list comes from CustObj.Select_CustomerByGroup, and if they match, from
                    ' MemberObj.Select_Customer.
                    If all_Count <> mem_Count Then
                        Call CustObj.Select_CustomerByGroup(dsCustomer, iGroupCode)
                    Else
                        Call MemberObj.Select_Customer(dsCustomer, iGroupCode)
                    End If
                Else ' No Customer in TripGroupMember
                    Call CustObj.Select_CustomerByGroup(dsCustomer, iGroupCode)
                End If
            End If

            'Add Sequece No. Of customer !!
            Dim icount As Integer = 1
            ' Rows get SeqNo 1, 2, 3… in the order the source returned them. That column then
            ' becomes the primary key, and Move_Customer sorts on it. Errors here are ignored, so
            ' the grid is still bound.
            Try
                For Each row As DataRow In dsCustomer.Tables("Customer").Rows
                    row.Item("SeqNo") = icount
                    icount = icount + 1
                Next
                Dim columnArray(0) As DataColumn
                columnArray(0) = dsCustomer.Tables("Customer").Columns("SeqNo")
                dsCustomer.Tables("Customer").PrimaryKey = columnArray
            Catch ex As Exception

            End Try

            dgCustomer.DataSource = dsCustomer.Tables("Customer").DefaultView
            If dgCustomer.RowCount > 0 Then dgCustomer.Rows(0).Selected = True

        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Show_Customer", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Both buttons are disabled while a save runs, so Close does nothing during a save.
        ' Otherwise setting DialogResult closes the dialog and raises FormClosing.
        If btnSave.Enabled AndAlso btnClose.Enabled Then Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmMaintainTripGroup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim mResult As Windows.Forms.DialogResult

        ' The prompt needs both the global Use_Exit_Message_Approved setting and unsaved changes;
        ' answering No closes without saving.
        If Use_Exit_Message_Approved = True And IsModified = True Then
            mResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            If mResult = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf mResult = Windows.Forms.DialogResult.Yes Then
                ' A successful save clears IsModified. If it is still True afterwards, the save
                ' failed or was rejected, so the close is cancelled and the user keeps the edits.
                Call btnSave.PerformClick()
                If IsModified = True Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    Private Sub frmEntryTripGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F10
                ' Calls the handler directly; its Enabled check stops a second save while one is
                ' running.
                Call btnSave_Click(Me, EventArgs.Empty)
        End Select
    End Sub

    Private Sub frmEntryTripGroup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter moves focus to the next control and Escape acts as Close. Any other character
        ' marks the form modified, even if it changes no value.
        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            Call btnClose_Click(Me, EventArgs.Empty)
        Else
            IsModified = True
        End If
    End Sub

    Private Sub frmEntryTripGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        DataModule.ClearDataInForm(Me, "lb*")  'เคลียร์ Text ของ ฟอร์ม ทั้งหมด แต่ถ้าไม่ให้เคลียร์ ให้ขึ้นต้นด้วย ชื่อ lb 
        Call LanguageRM.Set_Language(Me)

        Call Show_Branch()
        ' In edit mode the group code is locked, because save uses it as the key for the group and
        ' its members.
        If _newrow = False Then
            Me.txtGroupCode.Enabled = False
            ShowData()
        End If

        ' Reset last because loading the combo and setting its SelectedValue raise
        ' SelectedIndexChanged, which sets IsModified.
        IsModified = False
    End Sub
    Private Sub Show_Branch()

        Try
            ' Empties rows from an earlier load; on the first call the table may not exist yet, so
            ' the error is ignored.
            dsComBranch.Tables("Branch").Clear()

        Catch ex As Exception

        End Try

        Try
            BranchObj.Select_Branch_Combobox_Select(dsComBranch)

            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsComBranch.Tables("Branch").DefaultView
                ' Starts on the first entry. btnSave_Click rejects index 0, so a branch must be
                ' chosen explicitly.
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the result of AddTripGroup or EditTripGroup. In edit mode it also looks up the
    ''' company of the chosen branch and passes both to UpdateBranch_IN_Customer for this group; the
    ''' result of that update is not checked.
    ''' </summary>
    Private Function SaveTripGroup() As Boolean
        Dim ObjTripGroup As TripGroup.TripGroupType

        ObjTripGroup.GroupCode = Me.txtGroupCode.Text
        ObjTripGroup.GroupName = Me.txtGroupName.Text

        ObjTripGroup.BranchCode = CStr(Me.cboBranch.SelectedValue)

        If _newrow Then
            SaveTripGroup = TripGroupObj.AddTripGroup(ObjTripGroup)

        Else
            SaveTripGroup = TripGroupObj.EditTripGroup(ObjTripGroup)

            Dim CompanyID As String = TripGroupObj.GetCompanyID_byBranchCode(CStr(cboBranch.SelectedValue))


            TripGroupObj.UpdateBranch_IN_Customer(txtGroupCode.Text, CStr(cboBranch.SelectedValue), CompanyID)

        End If
    End Function

    ''' <summary>
    ''' Deletes every member row of the group, then writes one row per grid row in grid order. Each
    ''' row's SeqNo comes from its position: the third grid row gets 3, whatever its SeqNo cell
    ''' holds.
    ''' </summary>
    Private Function Save_Customer_Trip(ByVal iGroupCode As String) As Boolean
        Dim ObjMemberStruct As TripGroupMember.TripGroupMemberType
        Dim icount As Integer

        Save_Customer_Trip = False
        Try
            ' Delete All from this tripgroup
            Save_Customer_Trip = MemberObj.Delete_TripGroupMember(iGroupCode)
            ' Add tripgroup with Customer !!
            icount = 1
            For Each Drow As DataGridViewRow In dgCustomer.Rows
                ObjMemberStruct = New TripGroupMember.TripGroupMemberType
                ObjMemberStruct.GroupCode = txtGroupCode.Text
                ObjMemberStruct.CustNo = CStr(Drow.Cells("ColCustNo").Value)
                ObjMemberStruct.SeqNo = icount
                ' Tries to update the member first and inserts only when the update returns False;
                ' the insert succeeds when it reports more than zero rows.
                Save_Customer_Trip = MemberObj.EditTripGroupMember(ObjMemberStruct)
                If Not Save_Customer_Trip Then
                    Save_Customer_Trip = MemberObj.AddTripGroupMember(ObjMemberStruct) > 0
                End If
                ' A member that could not be written fails the whole save.
                If Not Save_Customer_Trip Then Exit Function
                icount = icount + 1
            Next

        Catch ex As Exception
            Save_Customer_Trip = False
            Call MessageBox.Show(ex.Message, "Create_Customer_Trip", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim str As String
        ' Protects against re-entry through F10 or the closing prompt while a save is running.
        If btnSave.Enabled = False Then Exit Sub

        'Check Valid data 
        If txtGroupCode.Text = "" Then
            str = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtGroupCode.Focus()
            Return
        End If

        If txtGroupName.Text = "" Then
            str = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtGroupName.Focus()
            Return
        End If

        ' Index 0 is the first branch entry, which save treats as no selection.
        If Me.cboBranch.SelectedIndex = 0 Then
            str = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.cboBranch.Focus()
            Return
        End If

        If Me.cboBranch.SelectedValue = "" Then
            str = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.cboBranch.Focus()
            Return
        End If


        'Check Duplicate data
        If _newrow Then
            ' Duplicate codes are checked only for new groups; in edit mode the code box is
            ' locked.
            If (TripGroupObj.IsExist(txtGroupCode.Text) > 0) Then
                str = "Duplicate record."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' Controls are disabled so the grid order and the buttons cannot change mid-save; Finally
        ' enables them again.
        btnMoveUp.Enabled = False
        btnMoveDown.Enabled = False

        btnSave.Enabled = False
        btnClose.Enabled = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' One transaction covers both the group write and the member rewrite.
        TripGroupObj.BEGIN_TRANS()

        Try
            If SaveTripGroup() Then
                ' With an empty grid the member rows are left as they are, since
                ' Save_Customer_Trip does not run.
                If dgCustomer.Rows.Count > 0 Then
                    ' Exit Try skips the commit; the still-open transaction is then rolled back in
                    ' Finally. The same happens when SaveTripGroup returns False.
                    If Not Save_Customer_Trip(txtGroupCode.Text) Then Exit Try
                End If

                TripGroupObj.COMMIT_TRANS()
                _groupcode = txtGroupCode.Text
                str = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(str), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Cleared before DialogResult closes the dialog, so FormClosing does not prompt
                ' again.
                IsModified = False
                Me.DialogResult = DialogResult.OK
            End If

        Catch ex As Exception
            TripGroupObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Save", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' Rolls back any transaction left open because the commit was skipped.
            If TripGroupObj.Exist_Transaction Then TripGroupObj.ROLLBACK_TRANS()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Me.btnSave.Enabled = True
            Me.btnClose.Enabled = True
            btnMoveUp.Enabled = True
            btnMoveDown.Enabled = True
        End Try

    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        IsModified = True
    End Sub

#Region "Move "
    ''' <summary>
    ''' Swaps CustNo, CustName and Addr1 between the selected row and its neighbour while SeqNo
    ''' stays in place, so positions remain 1..n. For example, moving up from index 2 swaps the data
    ''' of rows 2 and 1 and selects row 1. Grid index and table row index are used as the same
    ''' position.
    ''' </summary>
    Private Sub Move_Customer(ByVal iMoveUp As Boolean)
        Try
            If dgCustomer.RowCount = 0 Then Exit Sub
            Dim Table As DataTable
            Dim icount, iselected As Integer
            Dim cust_no, cust_name, addr1 As Object

            Table = dsCustomer.Tables("Customer")
            iselected = dgCustomer.SelectedRows(0).Index
            If iselected = -1 Then Exit Sub
            If iMoveUp Then
                If iselected = 0 Then Exit Sub
                icount = iselected - 1
            Else
                If iselected = Table.Rows.Count - 1 Then Exit Sub
                icount = iselected + 1
            End If

            cust_no = Table.Rows(iselected).Item("CustNo")
            cust_name = Table.Rows(iselected).Item("CustName")
            addr1 = Table.Rows(iselected).Item("Addr1")

            Table.Rows(iselected).BeginEdit()
            Table.Rows(iselected).Item("CustNo") = Table.Rows(icount).Item("CustNo")
            Table.Rows(iselected).Item("CustName") = Table.Rows(icount).Item("CustName")
            Table.Rows(iselected).Item("Addr1") = Table.Rows(icount).Item("Addr1")
            Table.Rows(iselected).EndEdit()

            Table.Rows(icount).BeginEdit()
            Table.Rows(icount).Item("CustNo") = cust_no
            Table.Rows(icount).Item("CustName") = cust_name
            Table.Rows(icount).Item("Addr1") = addr1
            Table.Rows(icount).EndEdit()
            ' Only the in-memory table changes; nothing reaches the database until save rewrites
            ' the members.
            Table.AcceptChanges()
            Table.DefaultView.Sort = "SeqNo"
            Table = Nothing
            'Focus Move to row
            dgCustomer.ClearSelection()
            dgCustomer.Rows(icount).Selected = True

        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Move_Customer", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' Moves the current cell to the selected row so keyboard focus follows the moved
            ' customer.
            dgCustomer.CurrentCell = dgCustomer.SelectedRows(0).Cells(0)
        End Try
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' With an empty grid, Move Up disables both move buttons, while Move Down only
            ' returns.
            If dgCustomer.RowCount = 0 Then
                btnMoveUp.Enabled = False
                btnMoveDown.Enabled = False
                Exit Sub
            End If

            Call Move_Customer(True)
            IsModified = True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "MoveUp", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Try
            If dgCustomer.RowCount = 0 Then Exit Sub

            Call Move_Customer(False)
            IsModified = True

        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "MoveDown", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
#End Region


End Class
