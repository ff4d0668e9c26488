' Part of a generic list form whose behavior switches on gListViewName, the name of the list
' currently shown. Deleting checks the group's delete permission, reads one or two key values from
' the selected grid row, asks the user to confirm, then passes the form's shared data set ds and
' the keys to the business object for that list. Keyboard shortcuts and a grid double-click route
' to NewEntry, DeleteEntry and SearchFilterListView. The other routines fill the filter combo
' boxes and the branch selector, and reapply the filter through FilterListView when the All box,
' Refresh or Load Data is used. The Amphur combo depends on the province already chosen in
' ComboBox2.
Imports Newtonsoft
Imports Newtonsoft.Json
Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the record on the grid's current row after the permission check and confirmation.
    ''' Any failed check ends the method before a delete call is made, and a list name with no
    ''' matching case in the final Select deletes nothing.
    ''' </summary>
    Public Sub DeleteEntry()
        Dim ValueToDelete, ValueToDelete_II As String

        ' Any Deleted permission other than Allow, including an unset value, shows the permission
        ' message and stops.
        If Not rGroupPermission.Deleted = RecordPermission.Allow Then
            QuaveLin.LANRERO.Show_MSG_Permission()
            Exit Sub
        End If

        ' A selection counts only when the grid has more than one row; at a count of 0 or 1 the
        ' user gets the "select at least one item" message. The first key always comes from column
        ' 0 of the current row. The second key comes from column 2 for Amphur and Issue Master and
        ' from column 1 for other lists, and it is left unset for Coupon.
        If ViewGrid.Rows.Count > 1 Then

            Select Case gListViewName
                Case "Amphur"
                    ValueToDelete = CStr(ViewGrid.Item(ViewGrid.Row, 0))
                    ValueToDelete_II = CStr(ViewGrid.Item(ViewGrid.Row, 2))
                Case "Coupon"
                    ValueToDelete = CStr(ViewGrid.Item(ViewGrid.Row, 0))
                Case "Issue Master"
                    ValueToDelete = CStr(ViewGrid.Item(ViewGrid.Row, 0))
                    ValueToDelete_II = CStr(ViewGrid.Item(ViewGrid.Row, 2))
                Case Else
                    ValueToDelete = CStr(ViewGrid.Item(ViewGrid.Row, 0))
                    ValueToDelete_II = CStr(ViewGrid.Item(ViewGrid.Row, 1))
            End Select

        Else
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please select at least one item."), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Every branch asks for Yes/No confirmation before deleting, and answering No exits. The
        ' prompt quotes the first key, except for Attribute, which quotes the second column's
        ' value instead.
        Select Case gListViewName
            Case "Amphur"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete the data?") & vbCrLf & "  '" & ValueToDelete & "'" _
                                             , LanguageRM.Get_Language("Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If

            Case "Coupon"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete the data?") & vbCrLf & "  '" & ValueToDelete & "'" _
                                             , LanguageRM.Get_Language("Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
            Case "Attribute"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete the data?") & vbCrLf & "  '" & ValueToDelete_II & "'" _
                                             , LanguageRM.Get_Language("Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
            Case "Group of Product"
                ' A group whose trimmed, upper-cased key equals the localized text for ALL is
                ' refused with no prompt. For example, a key of " all " matches when that text is
                ' "ALL".
                If ValueToDelete.Trim.ToUpper = LanguageRM.Get_Language("ALL") Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The default product group cannot be deleted."), LanguageRM.Get_Language("Group of Product"))
                    Exit Sub
                Else
                    If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete the data?") & vbCrLf & "  '" & ValueToDelete & "'" _
                                               , LanguageRM.Get_Language("Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Sub
                    End If
                End If
            Case Else

                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete the data?") & vbCrLf & "  '" & ValueToDelete & "'" _
                                             , LanguageRM.Get_Language("Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
        End Select

        ' Each list name maps to its own business object. Most receive ds and the first key.
        ' Amphur and Issue Master also pass the second key, and the two reason lists pass a type
        ' code, V or M, to the same delete routine. Some names share a call, such as Customer
        ' Folder with Trip Group and ReturnType with RefundType.
        Select Case gListViewName
            Case "Supervisor"
                SupBO.DeleteSupervisorData(ds, ValueToDelete)
            Case "Sales", "Sales Document"
                SalesBO_Obj.DeleteSalesData(ds, ValueToDelete)
            Case "Van"
                VanBO_Obj.DeleteVanData(ds, ValueToDelete)
            Case "Branch"
                BranchBO_Obj.DeleteBranchData(ds, ValueToDelete)
            Case "Warehouse"
                VanBO_Obj.Delete_WarehouseData(ds, ValueToDelete)
            Case "Class"
                ClassBO_Obj.DeleteClassData(ds, ValueToDelete)
            Case "Category"
                CategoryBO_Obj.DeleteCategoryData(ds, ValueToDelete)
            Case "Group of Product"
                PromGroupBO_Obj.DeletePromGroupData(ds, ValueToDelete)
            Case "Unit"
                UnitBO_Obj.DeleteUnitData(ds, ValueToDelete)
            Case "Product"
                ProdBO.DeleteProductData(ds, ValueToDelete)
            Case "Province"
                ProvBO.DeleteProvinceData(ds, ValueToDelete)
            Case "Amphur"
                AmphurBO_Obj.DeleteAmphurData(ds, ValueToDelete, ValueToDelete_II)
            Case "ShopType"
                ShopBO.DeleteShopTypeData(ds, ValueToDelete)
            Case "CustomerGroup"
                CustGroupBO.DeleteCustomerGroupData(ds, ValueToDelete)
            Case "Customer"
                CustBO.DeleteCustomerData(ds, ValueToDelete)
            Case "Customer Folder"
                TripGroupBO_Obj.DeleteTripGroupData(ds, ValueToDelete)
            Case "Trip Group", "TripGroup"
                TripGroupBO_Obj.DeleteTripGroupData(ds, ValueToDelete)
            Case "RefundType"
                RTypeBO.DeleteRefundTypeData(ds, ValueToDelete)
            Case "ReturnType"
                RTypeBO.DeleteRefundTypeData(ds, ValueToDelete)
            Case "Reason To Non-Visit"
                ReasonBO_Obj.DeleteReasonData(ds, "V", ValueToDelete)
            Case "Reason To not selling the Must Sell Product"
                ReasonBO_Obj.DeleteReasonData(ds, "M", ValueToDelete)
            Case "Bank"
                BankBO_Obj.DeleteBankData(ds, ValueToDelete)
            Case "Reward"
                RewardBO_Obj.DeleteRewardData(ds, ValueToDelete)
            Case "Activity"
                ActBO_Obj.DeleteActivityData(ds, ValueToDelete)
            Case "Coupon"
                CouponBO_Obj.Delete_CouponData(ds, ValueToDelete)
            Case "Position"
                PositionBO_Obj.Delete_PositionData(ds, ValueToDelete)
            Case "Employee", "Sales Position"
                EmployeeBO_Obj.Delete_EmployeeData(ds, ValueToDelete)
            Case "Region"
                RegionBO_Obj.Delete_RegionData(ds, ValueToDelete)
            Case "Area"
                AreaBO_Obj.Delete_AreaData(ds, ValueToDelete)
            Case "Supplier"
                SupplierBO_Obj.Delete_SupplierData(ds, ValueToDelete)
            Case "Budget"
                BudgetBO_Obj.Delete_BudgetData(ds, ValueToDelete)
            Case "Attribute"
                AttrBO_Obj.Delete_AttributeData(ds, ValueToDelete)
            Case "Company Account", "Company Bank Account"
                CompAccBO_Obj.DeleteCompanyAccData(ds, ValueToDelete)
            Case "Issue Type"
                IssueBO_Obj.Delete_IssueType_Data(ds, ValueToDelete)
            Case "Issue Master"
                IssueBO_Obj.Delete_IssueMaster_Data(ds, ValueToDelete, ValueToDelete_II)
            Case "GroupSalesProduct", "Group Sales Product"
                ProductGroupBO_Obj.Delete_ProductGroup_Data(ds, ValueToDelete)
        End Select
    End Sub
    ''' <summary>
    ''' Loads the group permission for _GroupID and _TaskID into a local GroupPermission object. Any
    ''' exception from the load is shown in an error box titled Verify_Permission instead of being
    ''' thrown to the caller.
    ''' </summary>
    Friend Sub Verify_Permission(ByVal iMode As String)
        Dim rGroupPermission As GroupPermission
        rGroupPermission = New GroupPermission

        Try
            rGroupPermission.Get_GroupPermission(_GroupID, _TaskID)
            If iMode.ToUpper = "EDIT" Then
                Exit Sub

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Verify_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region "KeyDown Entry"

    ''' <summary>
    ''' Ctrl+N opens a new entry, Ctrl+E edits, Delete alone deletes and Ctrl+F opens the search
    ''' filter. In each test, "=" binds tighter than And, so the Control flag is combined with the
    ''' result of the key comparison.
    ''' </summary>
    Private Sub frmListView_KeyDown(sender As [Object], e As KeyEventArgs) Handles Me.KeyDown

        If (e.Control And e.KeyCode = Keys.N) Then
            NewEntry("New")
        ElseIf (e.Control And e.KeyCode = Keys.E) Then
            NewEntry("Edit")
        ElseIf (e.KeyCode = Keys.Delete) Then
            DeleteEntry()
        ElseIf (e.Control And e.KeyCode = Keys.F) Then
            SearchFilterListView(True)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Double-clicking the grid edits the current row. Errors from NewEntry are shown in a message
    ''' box and do not leave the event.
    ''' </summary>
    Private Sub ViewGrid_DoubleClick(sender As Object, e As System.EventArgs) Handles ViewGrid.DoubleClick
        Try
            NewEntry("Edit")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ViewGrid", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

    End Sub

    Private Sub btnAddMultipleCust_Click(sender As System.Object, e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' IsNotRefreshData works as a one-shot suppressor: when it is set, this change is ignored and
    ''' the flag is cleared, so only one change is skipped.
    ''' </summary>
    Private Sub CheckBoxAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxAll.CheckedChanged
        If IsNotRefreshData = True Then
            IsNotRefreshData = False
            Exit Sub

        End If

        ' This runs only after the view has loaded and while the box is visible. Checking All
        ' disables both filter combos and their panels, unchecking enables them again, and the
        ' list is refiltered either way.
        If _LoadView AndAlso CheckBoxAll.Visible = True Then
            ComboBox1.Enabled = Not CheckBoxAll.Checked
            ComboBox2.Enabled = Not CheckBoxAll.Checked
            pnlCombo1.Enabled = Not CheckBoxAll.Checked
            pnlCombo2.Enabled = Not CheckBoxAll.Checked
            FilterListView()
        End If


    End Sub
    Private Sub chkbHolding_Click(sender As System.Object, e As System.EventArgs) Handles chkbHolding.Click


    End Sub
    ''' <summary>
    ''' Fills the form's shared ds with provinces and binds them to ComboBox2 by ProvCode.
    ''' LoadDataAmphurToCombo reads ComboBox2.SelectedValue, so it must run after this. Errors are
    ''' shown in a plain message box.
    ''' </summary>
    Private Sub LoadDataProvinceToCombo()
        Dim Province As Province
        Province = New Province

        Try

            Province.Select_Province_Combobox_SelectALL(ds)

            With ComboBox2

                .DisplayMember = "ProvDesc"
                .ValueMember = "ProvCode"
                .DataSource = ds.Tables("Province")
                ' The first item is selected only when items exist, because setting SelectedIndex
                ' to 0 on an empty combo would throw.
                If ComboBox2.Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With

        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub LoadDataAmphurToCombo()

        Dim Amphur As Amphur
        Amphur = New Amphur
        ' Clearing any existing Amphur table keeps earlier province results out of the combo. When
        ' the table does not exist yet, the indexer returns Nothing, and the resulting exception
        ' is ignored.
        Try
            ds.Tables("Amphur").Clear()
        Catch ex As Exception

        End Try

        Try

            ' Amphurs are loaded for the province code currently selected in ComboBox2 and bound
            ' to ComboBox1 by AmphurCode.
            Amphur.Select_Amphur_Combobox_SelectALL(ds, ComboBox2.SelectedValue)
            With ComboBox1

                .DisplayMember = "AmphurDesc"
                .ValueMember = "AmphurCode"
                .DataSource = ds.Tables("Amphur")
                If ComboBox1.Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With

        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub LoadDataShopTypeToCombo()

        ' Uses a local data set returned by the shop type object, so the form-level ds is left
        ' unchanged. The result is bound to ComboBox2 by ShopTypeCode.
        Dim ds As DataSet
        ds = New DataSet


        Try


            ds = ShopTypeObj.Select_ShopType_Name_Combobox_SelectALL

            With ComboBox2

                .DisplayMember = "ShopTypeName"
                .ValueMember = "ShopTypeCode"
                .DataSource = ds.Tables("ShopType")
                If ComboBox2.Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With


        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Binds trip group names to ComboBox1 from a local data set, keyed by GroupCode.
    ''' </summary>
    Private Sub LoadDataTripGroupToCombo()

        Dim ds As DataSet
        ds = New DataSet


        Try


            ds = TripGroupObj.Select_TripGroup_Name_Combobox_SelectALL

            With ComboBox1

                .DisplayMember = "GroupName"
                .ValueMember = "GroupCode"
                .DataSource = ds.Tables("TripGroup")
                If ComboBox1.Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With


        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Does the same binding as LoadDataTripGroupToCombo, but fills it through
    ''' Select_TripGroup_Combobox_SelectALL instead of the name query.
    ''' </summary>
    Private Sub LoadDataTripGroupCodeToCombo_()

        Dim ds As DataSet
        ds = New DataSet


        Try


            ds = TripGroupObj.Select_TripGroup_Combobox_SelectALL

            With ComboBox1

                .DisplayMember = "GroupName"
                .ValueMember = "GroupCode"
                .DataSource = ds.Tables("TripGroup")
                If ComboBox1.Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With


        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Binds branches through the table's DefaultView from a local data set, then decides whether
    ''' the user needs to see the branch selector.
    ''' </summary>
    Private Sub Load_Branch()

        Dim ds As DataSet
        ds = New DataSet

        Try

            BranchObj.Select_Branch_Combobox_Select_All(ds)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"

                .DataSource = ds.Tables("Branch").DefaultView
                If cboBranch.Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With

            ' With one row, the panel is hidden and that row is selected. With exactly two rows,
            ' the panel is also hidden, but the second row (index 1) is selected. Three or more
            ' rows leave the panel visible so the user can choose.
            If ds.Tables("Branch").Rows.Count = 1 Then
                pnlBranch.Visible = False
                cboBranch.SelectedIndex = 0
            Else
                If ds.Tables("Branch").Rows.Count = 2 Then
                    pnlBranch.Visible = False
                    cboBranch.SelectedIndex = 1
                Else
                    pnlBranch.Visible = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

    End Sub


    Private Sub cboBranch_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboBranch.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Reloads the list, then calls the All handler directly so the combo enabling and the filter
    ''' are reapplied to the fresh data. If IsNotRefreshData is set at that moment, the call only
    ''' clears it.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        DisplayListView()
        CheckBoxAll_CheckedChanged(sender, e)


    End Sub
    ''' <summary>
    ''' Applies the filter combos for each list. For Product, the ComboBox1 categories are first
    ''' narrowed to those whose ClassCode matches the class chosen in ComboBox2, and then the list
    ''' is refiltered. For Customer, the data is reloaded with the Holding box state. Amphur and
    ''' Category only refilter, and other lists do nothing.
    ''' </summary>
    Private Sub btnLoadData_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadData.Click
        Try
            Select Case gListViewName
                Case "Product"
                    FilterComboBox(ComboBox1, "Category", "CategoryName", "CategoryCode", "ClassCode", ComboBox2.SelectedValue)
                    FilterListView()
                Case "Customer"
                    If chkbHolding.Checked = True Then
                        LoadCustomerData(True)
                    Else
                        LoadCustomerData(False)
                    End If
                Case "Amphur", "Category"
                    FilterListView()
            End Select

        Catch ex As Exception
            ' Any error from loading or filtering is shown in a message box titled with this
            ' handler's name and is not rethrown.
            MessageBox.Show(ex.Message, "btnLoadData_Click")
        End Try

    End Sub

    Private Sub chkbHolding_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkbHolding.CheckedChanged
    End Sub

End Class
