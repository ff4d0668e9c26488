Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

    Friend WithEvents xpcListName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnLoadData As System.Windows.Forms.Button
    Friend WithEvents btnVerifyImage As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

#Region "Class Variables"
    Private _GroupID, _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord
    Private _LoadView As Boolean
    Private _parent_menu As String

#End Region

#Region "Class Properties"

    ''' <summary>
    ''' This value is used only until Load replaces _TaskID with the ID taken from the form title.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

#End Region

#Region " Private Function (ListView) "

    Private Sub RefreshListview()

        ' List names are matched exactly and are case-sensitive. A name not listed here, or
        ' "Barcode" or "GroupPrice", loads no data, and the count stays at 0.
        If gListViewName = "Supervisor" Then
            Call LoadSupervisorData()
        ElseIf gListViewName = "Sales" OrElse gListViewName = "Sales Document" Then
            Call LoadSalesData()
        ElseIf gListViewName = "Van" Then
            Call LoadVanData()
        ElseIf gListViewName = "Route" Then
            Call LoadRouteData()
        ElseIf gListViewName = "Branch" Then
            Call LoadBranchData()
        ElseIf gListViewName = "Class" Then
            Call LoadClassData()
        ElseIf gListViewName = "Category" Then
            Me.pnlCombo1.Visible = True
            ' The filter panel is shown but disabled for this list.
            Me.pnlCombo1.Enabled = False
            Me.CheckBoxAll.Visible = True
            Call LoadCategoryData()
        ElseIf gListViewName = "Group of Product" Then
            Call LoadPromGroupData()
        ElseIf gListViewName = "Unit" Then
            Call LoadUnitData()
        ElseIf gListViewName = "Product" OrElse gListViewName = "Item" Then
            Me.pnlCombo2.Visible = True
            Me.pnlCombo2.Enabled = False

            Me.pnlCombo1.Visible = True
            Me.pnlCombo1.Enabled = False
            Me.CheckBoxAll.Visible = True
            Call LoadProductData()
        ElseIf gListViewName = "Province" Then
            Call LoadProvinceData()
        ElseIf gListViewName = "Amphur" Then
            Me.pnlCombo1.Visible = True
            Me.pnlCombo1.Enabled = False
            Me.CheckBoxAll.Visible = True
            Call LoadAmphurData()
        ElseIf gListViewName = "ShopType" Then
            Call LoadShopTypeData()
        ElseIf gListViewName = "SalesArea" Then
            Call LoadSalesAreaData()
        ElseIf gListViewName = "CustomerGroup" Then
            Call LoadCustomerGroupData()
        ElseIf gListViewName = "Customer" Then
            Me.CheckBoxAll.Visible = False
            Me.chkbHolding.Visible = True
            lbCombo2.Text = "Shop Type"
            Me.pnlCombo1.Visible = True
            Me.pnlCombo2.Visible = True
            Me.CheckBoxAll.Visible = True
            Me.pnlBranch.Enabled = True
            Me.pnlBranch.Visible = True

            ' The branch, shop type and trip group combos are filled before the customer rows are
            ' loaded.
            Call Load_Branch()
            Call LoadDataShopTypeToCombo()
            Call LoadDataTripGroupToCombo()

            Call LoadCustomerData(False, "")

        ElseIf gListViewName = "Customer Folder" OrElse gListViewName = "Trip Group" OrElse gListViewName = "TripGroup" Then
            Call LoadTripGroupData()
        ElseIf gListViewName = "RefundType" OrElse gListViewName = "ReturnType" Then
            Call LoadReturnTypeData()
        ElseIf gListViewName = "Reason" Then
            Call LoadReasonData()
        ElseIf gListViewName = "Reason To Non-Visit" Then
            Call LoadReasonNonVisitData()
        ElseIf gListViewName = "Reason To not selling the Must Sell Product" Then
            Call LoadReasonMustSellData()
        ElseIf gListViewName = "Bank" Then
            Call LoadBankData()

        ElseIf gListViewName = "BankBranch" Then
            Call LoadBankBranchData()

        ElseIf gListViewName = "Reward" Then
            Call LoadRewardData()

        ElseIf gListViewName = "Barcode" OrElse gListViewName = "GroupPrice" Then

        ElseIf gListViewName = "Activity" Then
            Call LoadActivityData()
        ElseIf gListViewName = "Coupon" Then
            Call LoadCouponData()
        ElseIf gListViewName = "Position" Then
            Call LoadPositionData()
        ElseIf gListViewName = "Employee" OrElse gListViewName = "Sales Position" Then
            Call LoadEmployeeData()
        ElseIf gListViewName = "Region" Then
            Call LoadRegionData()
        ElseIf gListViewName = "Area" Then
            Call LoadAreaData()
        ElseIf gListViewName = "Supplier" Then
            Call LoadSupplierData()
        ElseIf gListViewName = "Warehouse" Then
            Call LoadWarehouseData()
        ElseIf gListViewName = "Budget" Then
            Call Load_BudgetData()
        ElseIf gListViewName = "Attribute" Then
            Call Load_AttributeData()
        ElseIf gListViewName = "Company Bank Account" Then
            Call LoadCompanyAccData()
        End If

        If Me.ViewGrid.Rows.Count > 0 Then
            ' Rows.Count includes the grid's fixed header row, so one is subtracted. For example,
            ' 11 rows show as "Total 10 Record(s)."
            Me.xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & (Me.ViewGrid.Rows.Count - 1).ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")
        Else
            Me.xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  0  " & LanguageRM.Get_Language("Record(s).")
        End If

        ' This runs after every branch, so CheckBoxAll always ends up visible, even where a branch
        ' hid it.
        Me.CheckBoxAll.Visible = True

    End Sub

#End Region

#Region " Form Event Handlers "

    Private Sub frmListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim oText As String()

        ' The cursor returns to normal at the end of Load, unless an exception stops the method
        ' before then.
        Cursor.Current = Cursors.WaitCursor

        Me.xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  0  " & LanguageRM.Get_Language("Record(s).")

        SysConfObj = New SysConf
        Use_PriceList_From = SysConfObj.Get_SystemConfig_Value1_NoEncypt("Use_PriceList_From")

        Call Show_ListView_Name()
        Call DisplayListView()

        Call LanguageRM.Set_Language(Me)

        With CurrentTask
            If Me.Tag = "Group of Product" Then
                .MainMenu = "03"
            Else
                .MainMenu = "02"
            End If
            .TaskID = Me._TaskID

            If _parent_menu = "" Then
                .ScreenName = Me.Tag
            Else
                .ScreenName = _parent_menu & "\" & Me.Tag
            End If

            .ChangeData = ""

            oText = Me.Text.Split(".")
            ' These values replace the MainMenu, TaskID and ScreenName set above from Tag. They
            ' come from the title text before the first ".". A title of "0205. Customer" gives
            ' TaskID "0205" and MainMenu "0". A title with no "." uses the whole title as TaskID.
            ' An empty title makes Substring throw.
            With CurrentTask
                .MainMenu = oText(0).Substring(0, 1)
                .TaskID = oText(0)
                ' The permission lookup below uses this title-derived ID, not the value passed in
                ' through the TaskID property.
                _TaskID = .TaskID
                .ScreenName = Me.Text
                .ChangeData = ""
            End With

            ' The log is written after CurrentTask is filled, so it records the title-derived task
            ' and screen name.
            Save_Log(CurrentTask, "", "", 1, 0, 0, 0, 0)

        End With

        'Check Permission
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

        ' ComboBox2_SelectedIndexChanged does nothing until this flag is set, so selection changes
        ' during loading don't filter.
        _LoadView = True

        ' The Customer list is the only one that leaves CheckBoxAll unchecked at start.
        If gListViewName <> "Customer" Then
            CheckBoxAll.Checked = True
        End If

        ' Only these lists show the load button. The other lists get their data from
        ' RefreshListview without it.
        If gListViewName = "Product" OrElse gListViewName = "Item" OrElse gListViewName = "Customer" Then
            btnLoadData.Visible = True

        Else
            btnLoadData.Visible = False
        End If
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub Show_ListView_Name()

        Dim uMeLang As String
        ' Any exception here is ignored, so the form still opens with these controls left as they
        ' were.
        Try
            ' The name is trimmed and lowercased, so matching here ignores case, unlike
            ' RefreshListview.
            uMeLang = gListViewName.Trim.ToLower

            Select Case uMeLang

                Case "group of product"

                    xpcListName.Size = New System.Drawing.Size(300, 30)


                Case "customer"


                    Dim uMe As String

                    ' Only the "supportadmin" account, in any letter case, gets the image-verify
                    ' button and the progress bar.
                    uMe = Login_Account.UserID.ToLower().Trim

                    Select Case uMe
                        Case "supportadmin"

                            btnVerifyImage.Enabled = True
                            btnVerifyImage.Visible = True
                            ProgressBar1.Enabled = True
                            ProgressBar1.Visible = True

                    End Select


            End Select


        Catch ex As Exception

        End Try

    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case gListViewName
            Case "Customer"
                If gListViewName = "Customer" Then
                    ' Filtering is skipped while the dataset has no "Customer" table.
                    If ds.Tables.Item("Customer") Is Nothing Then
                        Exit Sub
                    End If
                End If

                If chkbHolding.Checked = True Then

                    Call FilterListView()

                Else
                    Call FilterListView()

                End If
                Exit Select
            Case "Category"
                Call FilterListView()
            Case "Product"
                Call FilterListView()
            Case "Amphur"
                Call FilterListView()

        End Select
    End Sub
    Private Sub frmListView_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If _LoadView = True Then

            Try
                If gListViewName = "Product" Then
                    ' Here ComboBox2 holds a class, and ComboBox1 is refilled with only the
                    ' categories whose ClassCode matches it.
                    Call FilterComboBox(Me.ComboBox1, "Category", "CategoryName", "CategoryCode", _
                                       "ClassCode", ComboBox2.SelectedValue)
                ElseIf gListViewName = "Customer" Then
                    ' The label is compared with its translated text, because Set_Language
                    ' localizes the label caption.
                    Select Case lbCombo2.Text
                        Case LanguageRM.Get_Language("Province")
                            Call LoadDataAmphurToCombo()


                    End Select
                End If
            Catch ex As InvalidCastException
                'IgnoreError
            End Try


        End If
    End Sub

#End Region
End Class
