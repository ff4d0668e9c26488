' Sets which main-menu entries and toolbar buttons of the MDI parent can be used.
' Disable_MainMenu_by_Register locks most of the menu and leaves the system settings, exit and
' register entries open. Toolbar_Permission and Set_ToolStrip_Button both drive the same shared
' toolbar buttons, so whichever runs last decides their state. Set_ToolStrip_Button works in two
' layers: it sets Enabled from whether a child window is active, then sets Visible per child form
' by matching the form's Name. A button can therefore be enabled but hidden. Each routine catches
' its own exceptions and shows them in a message box instead of passing them to the caller.
Imports System
Imports C1.Win.C1FlexGrid
Imports System.Management
Imports System.Windows.Forms

Partial Public Class frmMDIMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disables the import/export, master data, setting, inventory, transaction and report menu
    ''' groups, and the configuration, document number, security and PC information entries. Only
    ''' system settings, exit and the register entry stay enabled. Nothing in this routine enables
    ''' the other entries again.
    ''' </summary>
    Private Sub Disable_MainMenu_by_Register()
        Try
            MainMenuImportExport.Enabled = False
            MainMenuMasterData.Enabled = False
            MainMenuSetting.Enabled = False
            MainMenuInventory.Enabled = False
            MainMenuTransaction.Enabled = False
            MainMenuReport.Enabled = False
            MainMenuSystemSetting.Enabled = True
            MainMenuExit.Enabled = True
            menuConfiguration.Enabled = False
            menuDocumentNumber.Enabled = False
            childmenuSecurity.Enabled = False
            menuRegister.Enabled = True
            menuPCInformation.Enabled = False
        Catch ex As Exception
            ' The caption names the routine, so a user report can be traced to this handler rather
            ' than the two toolbar handlers.
            MessageBox.Show(ex.Message, "Disable_Menu_by_Register", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only acts when no child form is active: it disables every action button and keeps both
    ''' separators visible. When a child is active, it changes nothing, and the buttons keep
    ''' whatever Enabled and Visible values they had before the call.
    ''' </summary>
    Private Sub Toolbar_Permission()
        Try
            If ActiveMdiChild Is Nothing Then
                NewToolButton.Enabled = False
                SaveToolButton.Enabled = False
                EditToolButton.Enabled = False
                DeleteToolButton.Enabled = False
                ToolStripSeparatorToolbar1.Visible = True
                SearchToolButton.Enabled = False
                CloseToolButton.Enabled = False
                ToolStripSeparatorToolbar2.Visible = True
                PrintToolButton.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Toolbar_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the toolbar for the current MDI child. The Enabled state is all-or-nothing: every
    ''' action is off without a child and on with one. Each form then hides the actions that do not
    ''' apply to it. xTaskID only matters for the first group of transaction forms, where it can
    ''' hide Print through a group permission lookup. With the default empty string no permission
    ''' check happens.
    ''' </summary>
    Private Sub Set_ToolStrip_Button(Optional ByVal xTaskID As String = "")
        Try
            ' ToolStripButton is enabled before the branch in both cases, so the individual button
            ' settings below decide what the user can press.
            ToolStripButton.Enabled = True
            ' Visible is not touched in this branch. A button hidden for the previous child stays
            ' hidden, but it is disabled anyway.
            If ActiveMdiChild Is Nothing Then
                NewToolButton.Enabled = False
                SaveToolButton.Enabled = False
                EditToolButton.Enabled = False
                DeleteToolButton.Enabled = False
                ToolStripSeparatorToolbar1.Visible = True
                SearchToolButton.Enabled = False
                PrintToolButton.Enabled = False
                ToolStripSeparatorToolbar2.Visible = True
                CloseToolButton.Enabled = False
            Else
                ' Every action is enabled first. The Select below then hides the buttons that do
                ' not apply, so per-form restrictions are expressed only through Visible.
                NewToolButton.Enabled = True
                SaveToolButton.Enabled = True
                EditToolButton.Enabled = True
                DeleteToolButton.Enabled = True
                ToolStripSeparatorToolbar1.Visible = True
                SearchToolButton.Enabled = True
                PrintToolButton.Enabled = True
                ToolStripSeparatorToolbar2.Visible = True
                CloseToolButton.Enabled = True
                ' The match is an exact string match on the child's Name property. A form that is
                ' renamed, or whose Name is not listed, falls through to Case Else.
                Select Case ActiveMdiChild.Name
                    ' These transaction forms show the full set of buttons. Print may then be
                    ' hidden again by the permission check below.
                    Case "frmGoodsReceivedSupplier", "frmGoodsReturnSupplier", "frmTransferToVan", "frmReturnFromVan", "frmTransferBetweenVan", "frmAdjustStock", "frmAdjustStockWarehouse", "frmCreateFromOrderBooking", "frmCreateFromCN", "frmPurchaseOrder", "frmCreateIR", "frmCreateInvoice", "frmCreatePayment"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = True
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = True
                        PrintToolButton.Visible = True
                        ToolStripSeparatorToolbar2.Visible = True
                        CloseToolButton.Visible = True
                        ' Only task IDs "32" to "35" trigger a lookup. For example, xTaskID "33"
                        ' with Printed = 0 hides Print, and Printed = 1 keeps it. If IsRecord is
                        ' False, Print stays visible as set above. Any other ID, including the
                        ' empty default, skips the check.
                        Select Case xTaskID
                            Case "32", "33", "34", "35"
                                Dim TaskPermission As GroupPermission.GroupPermissionRecord
                                ' The lookup combines the current group in _GroupID with the task
                                ' ID. The record's IsRecord flag reports whether a matching
                                ' permission row was found.
                                TaskPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, xTaskID)
                                If TaskPermission.IsRecord = True Then
                                    If TaskPermission.Printed <> 0 Then
                                        PrintToolButton.Visible = True
                                    Else
                                        PrintToolButton.Visible = False
                                    End If
                                End If
                        End Select
                    ' These list forms expose only Search and Close. Print, New, Edit, Save and
                    ' Delete are hidden.
                    Case "frmListStockOnVan", "frmListStockOnWarehouse"
                        NewToolButton.Visible = False
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = False
                        DeleteToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = True
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' These forms get the full button set, and Print is never checked against
                    ' permissions here.
                    Case "frmEntryStockOnVan", "frmEntryStockOnVan_1", "frmTransfer", "frmTransferItem", "frmEntrySalesQuota"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = True
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = True
                        PrintToolButton.Visible = True
                        ToolStripSeparatorToolbar2.Visible = True
                        CloseToolButton.Visible = True
                    ' For frmCN only Search, Print and Close are shown, with no button for
                    ' creating or changing records.
                    Case "frmCN"
                        NewToolButton.Visible = False
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = False
                        DeleteToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = True
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = True
                        ToolStripSeparatorToolbar2.Visible = True
                    ' The sales plan forms allow New, Save and Delete but hide Edit, Search and
                    ' Print.
                    Case "frmSalesPlan2", "frmSalesPlan"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar2.Visible = True
                    ' This form shows no toolbar action, Close included. The buttons remain
                    ' enabled from above but cannot be seen.
                    Case "frmMaintainTripScheduleNew"
                        NewToolButton.Visible = False
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = False
                        DeleteToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = False
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = False
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = False
                    ' frmTripSchedule uses the same New/Save/Delete/Close set as the sales plan
                    ' forms, without Search or Print.
                    Case "frmTripSchedule"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' frmTarget adds Search to the New/Save/Delete/Close set and hides Edit and
                    ' Print.
                    Case "frmTarget"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = True
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' frmGenOrderHist shows the same set as frmTarget.
                    Case "frmGenOrderHist"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = True
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' The discount maintenance forms show New, Save, Delete and Close, with Edit,
                    ' Search and Print hidden.
                    Case "frmDiscMaintain", "frmBillDiscountMaintain"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' frmBroadCast_Ver1 shows the same set as the discount forms.
                    Case "frmBroadCast_Ver1"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' Only Close is shown. The first separator is set to hidden and then to
                    ' visible, so it ends up visible.
                    Case "frmClearBroadcast"
                        NewToolButton.Visible = False
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = False
                        DeleteToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = False
                        SearchToolButton.Visible = False
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                        CloseToolButton.Visible = True
                    ' The price list, target and promotion forms share the New/Save/Delete/Close
                    ' set without Edit, Search or Print.
                    Case "frmGroupPriceList", "frmFreeSPTarget", "frmRewardPromotion"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' These view-only forms show only Close. ToolStripSeparatorToolbar2 keeps the
                    ' visible state set before the Select.
                    Case "frmViewTransaction", "frmSyncInfo", "frmViewUserLog", "frmViewPriceRequest", "frmSalesMsg", "frmGPSApproved", "frmTransportList"
                        NewToolButton.Visible = False
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = False
                        DeleteToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' frmMaintainOutstanding and frmEntryTransport also show only Close, like the
                    ' view-only forms.
                    Case "frmMaintainOutstanding", "frmEntryTransport"
                        NewToolButton.Visible = False
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = False
                        DeleteToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' frmMaintainSurveyMaster shows New, Save, Delete, Search and Close. Edit and
                    ' Print are hidden.
                    Case "frmMaintainSurveyMaster"
                        NewToolButton.Visible = True
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = True
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' frmExpenseMaster shows only Close.
                    Case "frmExpenseMaster"
                        NewToolButton.Visible = False
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = False
                        DeleteToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' frmMaintainRange shows Save and Delete without New, so records can be
                    ' changed or removed but not started from the toolbar.
                    Case "frmMaintainRange"
                        NewToolButton.Visible = False
                        EditToolButton.Visible = False
                        SaveToolButton.Visible = True
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = False
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar1.Visible = True
                    ' Any unlisted form gets New, Edit, Delete, Search and Close, with Save and
                    ' Print hidden. A new form that needs Save must be given its own case.
                    Case Else
                        NewToolButton.Visible = True
                        EditToolButton.Visible = True
                        SaveToolButton.Visible = False
                        DeleteToolButton.Visible = True
                        ToolStripSeparatorToolbar1.Visible = True
                        SearchToolButton.Visible = True
                        CloseToolButton.Visible = True
                        PrintToolButton.Visible = False
                        ToolStripSeparatorToolbar2.Visible = True
                End Select
            End If
        Catch ex As Exception
            ' Errors from the permission lookup or from button updates end up here.
            MessageBox.Show(ex.Message, "Set_Toolbar", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
