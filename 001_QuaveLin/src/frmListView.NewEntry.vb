' Opens the add or edit form for whichever master-data list the grid is showing, picked by the
' shared gListViewName. NewEntry first checks the group's rights in rGroupPermission. It then
' copies the key of the selected grid row into the shared gCriteria and, for some lists,
' gCriteria2, or clears both for a new record. Those keys, the shared ds and a new-or-edit flag go
' to the business object for that list. After a new record, the grid cursor moves to the row whose
' key column equals gCriteria, and two lists also rerun their load routine.
Imports C1.Win.C1FlexGrid
Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only "Edit" and "New" have their own branches; any other Mode is checked against the Created
    ''' right, yet it is handled as an edit of the selected row, since cNew is set only for "New".
    ''' </summary>
    Public Sub NewEntry(ByVal Mode As String)
        With rGroupPermission
        If Mode = "Edit" Then
            ' Editing is allowed when the group has either the Modified or the Approved right. A
            ' flag counts as granted only when it is exactly 1.
            If (.Modified <> RecordPermission.Allow) AndAlso (.Approved <> RecordPermission.Allow) Then
                Show_MSG_Permission()
                Exit Sub
            End If
        Else
            ' Every mode other than Edit, "New" included, needs the Created right; failing it
            ' shows the permission message and returns before gCriteria or gCriteria2 are touched.
            If .Created <> RecordPermission.Allow Then : Show_MSG_Permission() : Exit Sub : End If
        End If
        End With
        ' More than one row is required before a row is read as the selection; with one row or
        ' none the grid is handled as holding no records.
        If ViewGrid.Rows.Count > 1 Then
            If Mode <> "New" Then
                ' Column 0 always supplies gCriteria; the list name only decides the source of
                ' gCriteria2: column 2 for Amphur and Issue Master, column 1 for the other lists,
                ' and none for Coupon, which sets only gCriteria.
                Select Case gListViewName
                    Case "Amphur"
                        gCriteria = CV.String(ViewGrid(ViewGrid.Row, 0))
                        gCriteria2 = CV.String(ViewGrid(ViewGrid.Row, 2))
                    Case "Coupon"
                        gCriteria = CV.String(ViewGrid(ViewGrid.Row, 0))
                    Case "Issue Master"
                        gCriteria = CV.String(ViewGrid(ViewGrid.Row, 0))
                        gCriteria2 = CV.String(ViewGrid(ViewGrid.Row, 2))
                    Case Else
                        gCriteria = CV.String(ViewGrid(ViewGrid.Row, 0))
                        gCriteria2 = CV.String(ViewGrid(ViewGrid.Row, 1))
                End Select
            Else
                gCriteria = ""
                gCriteria2 = ""
            End If
        ElseIf Mode = "Edit" Then
            ' With no selectable row an edit has nothing to open, so the method stops after the
            ' alert.
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please select at least one item."), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            ' A non-Edit mode on an empty grid clears both keys; for "New" this is the normal
            ' start, while for any other mode the empty gCriteria is rejected by the check below.
            gCriteria = ""
            gCriteria2 = ""
        End If


        ' cNew is the flag every entry call receives; it is True only for Mode "New", so any other
        ' mode opens the record named by gCriteria.
        Dim cNew As Boolean
        If Mode = "New" Then
            cNew = True
        Else
            cNew = False
            ' Stops any non-new call with a blank key, for example an edit where column 0 of the
            ' selected row is empty, or a mode other than "New" on a one-row grid, where gCriteria
            ' was just cleared.
            If gCriteria = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Select"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' Only the dispatch is wrapped; the permission and selection checks above run outside it,
        ' and a list name with no matching case falls through with no message.
        Try
            Select Case gListViewName
                Case "Supervisor"
                    SupBO.SupervisorEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ' FindRow searches from row 0 in column 0, case-insensitive, whole-cell
                        ' match, without wrapping, and gives -1 when nothing matches; the cursor
                        ' lands on the new record only if gCriteria holds its key once the entry
                        ' call returns.
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Sales", "Sales Document"
                    SalesBO_Obj.SalesEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Van"
                    VanBO_Obj.VanEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Warehouse"
                    VanBO_Obj.Warehouse_Entry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Branch"
                    BranchBO_Obj.BranchEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Class"
                    ClassBO_Obj.ClassEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Category"
                    CategoryBO_Obj.CategoryEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Group of Product"
                    PromGroupBO_Obj.PromGroupEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Unit"
                    UnitBO_Obj.UnitEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Product", "Item"
                    ' Product entry, like Group Sales Product below, also receives
                    ' rGroupPermission, so the group's rights reach the entry form itself.
                    ProdBO.ProductEntry(ds, cNew, gCriteria, rGroupPermission)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Province"
                    ProvBO.ProvinceEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Amphur"
                    ' Amphur gets both keys, with gCriteria2 taken from column 2 of the selected
                    ' row, or empty for a new record.
                    AmphurBO_Obj.AmphurEntry(ds, cNew, gCriteria, gCriteria2)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "ShopType"
                    ShopBO.ShopTypeEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "CustomerGroup"
                    CustGroupBO.CustomerGroupEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Customer"
                    CustBO.CustomerEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Customer Folder", "Trip Group", "TripGroup"
                    TripGroupBO_Obj.TripGroupEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ' These three list names share one entry method, and unlike the other
                        ' lists the new key is searched for in column 1 rather than column 0.
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 1, False, True, False)
                    End If
                Case "RefundType", "ReturnType"
                    RTypeBO.RefundTypeEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Reason To Non-Visit"
                    ' Both reason lists share ReasonEntry; the last argument, "V" here and "M" in
                    ' the next case, is what tells the two lists apart.
                    ReasonBO_Obj.ReasonEntry(ds, cNew, gCriteria, "V")
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Reason To not selling the Must Sell Product"
                    ReasonBO_Obj.ReasonEntry(ds, cNew, gCriteria, "M")
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Bank"
                    BankBO_Obj.BankEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Reward"
                    RewardBO_Obj.RewardEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Activity"
                    ActBO_Obj.ActivityEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Coupon"
                    CouponBO_Obj.CouponEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Position"
                    ' Position, Employee, Region, Area and Supplier pass gCriteria2 as read from
                    ' column 1 of the selected row, or empty for a new record.
                    PositionBO_Obj.PositionEntry(ds, cNew, gCriteria, gCriteria2)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Employee", "Sales Position"
                    EmployeeBO_Obj.EmployeeEntry(ds, cNew, gCriteria, gCriteria2)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Region"
                    RegionBO_Obj.RegionEntry(ds, cNew, gCriteria, gCriteria2)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Area"
                    AreaBO_Obj.AreaEntry(ds, cNew, gCriteria, gCriteria2)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Supplier"
                    SupplierBO_Obj.SupplierEntry(ds, cNew, gCriteria, gCriteria2)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Budget"
                    BudgetBO_Obj.Budget_Entry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Attribute"
                    AttrBO_Obj.Attribute_Entry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Company Bank Account"
                    CompAccBO_Obj.CompanyAccEntry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Issue Type"
                    IssueBO_Obj.IssueType_Entry(ds, cNew, gCriteria)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                    End If
                Case "Issue Master"
                    IssueBO_Obj.IssueMaster_Entry(ds, cNew, gCriteria, gCriteria2)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                        ' The Issue Master load runs only after a new record and after the cursor
                        ' has been placed; an edit skips it.
                        Call Load_IssueMasterData()
                    End If
                Case "GroupSalesProduct", "Group Sales Product"
                    ProductGroupBO_Obj.ProductGroup_Entry(ds, cNew, gCriteria, rGroupPermission)
                    If cNew Then
                        ViewGrid.Row = ViewGrid.FindRow(gCriteria, 0, 0, False, True, False)
                        ' As with Issue Master, the extra load follows only a new entry, after the
                        ' row search.
                        Call Load_GroupSalesProductData()
                    End If
            End Select
        Catch ex As Exception
            ' Any exception from an entry call, FindRow or a load routine is reported here with
            ' its message, and the method then returns normally.
            MessageBox.Show("Could not show entry form!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
