' Sets the display text of the main MDI window's menus and its C1 OutBar page and command links,
' closes MDI child windows, and handles the main form's shutdown. The menu functions, which are
' all of the Set_Language functions except the OutBar one, each cover one top-level menu. They
' pass the top item and then its sub-items, one at a time, to Set_MenuText inside a single Try
' block, so an exception stops the rest of that menu and is reported in a message box captioned
' with the function's name. The OutBar function does the text lookup itself through RM.GetString
' and guards each control separately. The two close helpers use their Boolean result to tell
' whether any MDI child is still active after the current one is closed.
Imports C1.Win.C1Command
Imports System.Data.SqlClient

Partial Public Class frmMDIMain
    Inherits System.Windows.Forms.Form

#Region "Set Language Header Menu"

    ''' <summary>
    ''' Relabels the Inventory menu: first the top-level item, then its receive, return, transfer
    ''' and stock-adjust entries, each handed in turn to Set_MenuText.
    ''' </summary>
    Private Function Set_Language_MenuInventory() As Boolean
        ' Nothing in this function assigns True, so the result is False both when every item is
        ' relabelled and when an exception is caught.
        Set_Language_MenuInventory = False
        ' One Try covers every call, so if Set_MenuText throws for one item, the items after it
        ' keep whatever text they already had.
        Try
            Call Set_MenuText(MainMenuInventory)
            Call Set_MenuText(menuReceivedFromSupplier)
            Call Set_MenuText(menuReturnToSupplier)
            Call Set_MenuText(menuTransferToVan)
            Call Set_MenuText(menuTransferBetweenVan)
            Call Set_MenuText(menuReturnFromVan)
            Call Set_MenuText(menuAdjustStock)
            Call Set_MenuText(menuStockAdjustWarehouse)
            Call Set_MenuText(menuStockWarehouse)
            Call Set_MenuText(menuReturnToSupplier)
            Call Set_MenuText(menuReturnToSupplier)

        Catch ex As Exception
            ' The exception is not passed on to the caller; the message box caption names this
            ' function so the menu group that failed can be told apart.
            Set_Language_MenuInventory = False
            Call MessageBox.Show(ex.Message, "Set_Language_MenuInventory")
        End Try
    End Function

    ''' <summary>
    ''' Relabels the Transaction menu: PDA transactions, price requests, sales messages, the GPS and
    ''' van stock-count updates, sync info and photos, using the same single-Try pattern.
    ''' </summary>
    Private Function Set_Language_MenuTransaction() As Boolean
        Set_Language_MenuTransaction = False
        Try
            Call Set_MenuText(MainMenuTransaction)
            Call Set_MenuText(menuViewPDATrans)
            Call Set_MenuText(menuViewPriceRequest)
            Call Set_MenuText(menuViewSalesMessage)
            Call Set_MenuText(menuUpdateCustomerGPS)
            Call Set_MenuText(menuUpdateCountStockOnVan)

            Call Set_MenuText(menuSyncInfo)
            Call Set_MenuText(menuViewPhoto)
        Catch ex As Exception
            Set_Language_MenuTransaction = False
            Call MessageBox.Show(ex.Message, "Set_Language_MenuTransaction")

        End Try
    End Function
    ''' <summary>
    ''' Relabels the Generate Data menu, which has only one sub-item here.
    ''' </summary>
    Private Function Set_Language_MenuGenerateData() As Boolean
        Set_Language_MenuGenerateData = False
        Try
            Call Set_MenuText(MainMenuGenerateData)
            Call Set_MenuText(menuGenerate)

        Catch ex As Exception
            Set_Language_MenuGenerateData = False
            Call MessageBox.Show(ex.Message, "Set_Language_MenuGenerateData")

        End Try
    End Function
    ''' <summary>
    ''' Relabels the Report menu, the largest group. It covers master, sales, goods returned, case
    ''' and bottle, collection, stock, customer visit, GIS, sync, distribution and consolidate/tax
    ''' items, with each group's parent placed before its children. All of them share one Try, so an
    ''' exception partway through leaves every later group with its old text.
    ''' </summary>
    Private Function Set_Language_MenuReport() As Boolean
        Set_Language_MenuReport = False
        Try
            Call Set_MenuText(MainMenuReport)
            Call Set_MenuText(childmenuMasterReport)
            Call Set_MenuText(menuProductReport)
            Call Set_MenuText(menuCustomerReport)

            ' The sales report sub-group begins with its parent item, followed by its summary and
            ' document reports.
            Call Set_MenuText(childmenuSalesReport)
            Call Set_MenuText(menuSummarySalesByDateSalesNo)
            Call Set_MenuText(menuSummarySalesByClassCategory)
            Call Set_MenuText(menuSummarySalesByCategoryItem)
            Call Set_MenuText(menuSalesBySalesNoDateCust)
            Call Set_MenuText(menuSummarySalesRptBySalesmanCustomerItem)
            Call Set_MenuText(menuSalesRptSalesmanDateSalesOrder)
            Call Set_MenuText(menuSummarySalesReportByDateSalesmanCategoryItem)

            Call Set_MenuText(menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem)

            Call Set_MenuText(menuSalesOrderDocumentCreditCustomerToolStripMenuItem)

            Call Set_MenuText(menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem)

            Call Set_MenuText(menuSalesReportBySalesmanShopTypeToolStripMenuItem)

            Call Set_MenuText(menuDaysSalesOfInventoryDSIToolStripMenuItem)

            Call Set_MenuText(menuNumberOfInvoiceReportByShopTypeToolStripMenuItem)
            Call Set_MenuText(menuMonthToDateSalesReportByBranchItemToolStripMenuItem)

            Call Set_MenuText(menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem)

            Call Set_MenuText(menuTaxReportToolStripMenuItem)
            Call Set_MenuText(GFreeItemInEachMonthReportBySalesmanToolStripMenuItem)

            ' The 72H to 72L report items are relabelled in a row, the same way as the named items
            ' around them.
            Call Set_MenuText(menuReport72H)
            Call Set_MenuText(menuReport72I)
            Call Set_MenuText(menuReport72J)
            Call Set_MenuText(menuReport72K)
            Call Set_MenuText(menuReport72L)

            Call Set_MenuText(menuSummarySalesRptBySalesmanCustomerItem)
            ' The goods-returned group starts with its parent item and lists the document reports
            ' before the summary reports.
            Call Set_MenuText(parentGoodsReturnedReport73)
            Call Set_MenuText(menGoodsReturnedDocumentCashChequeCustomer)
            Call Set_MenuText(menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem)
            Call Set_MenuText(menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem)
            Call Set_MenuText(menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem)
            Call Set_MenuText(menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem)
            Call Set_MenuText(menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem)
            Call Set_MenuText(GoodsReturnedTemporaryDocumentToolStripMenuItem)

            Call Set_MenuText(parentCaseAndBottleReport74)
            Call Set_MenuText(menuSummaryCaseInsuranceReportByDateSaleman)
            Call Set_MenuText(menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer)
            Call Set_MenuText(menuSummaryCaseReturnedReportByDateSalesman)
            Call Set_MenuText(menuSummaryBottleBuyBackReportByDateSalesman)

            ' The collection report group runs from daily collection through the outstanding
            ' report.
            Call Set_MenuText(childmenuCollectionReport)
            Call Set_MenuText(menuDailyCollectionBySales)
            Call Set_MenuText(menuCollectionBySalesNoInvoice)
            Call Set_MenuText(menuSummaryCollectionBySalesNo)
            Call Set_MenuText(menuCollectionBySalesNoCust)
            Call Set_MenuText(menuChequeCollectionBySalesNo)
            Call Set_MenuText(menuOutstandingReportByTripGroupCustomerInvoice)

            ' The stock report group has van, warehouse and branch sections, each starting with
            ' its own parent item.
            Call Set_MenuText(childmenuStockReport)
            Call Set_MenuText(menuVan1)
            Call Set_MenuText(menuStockLoadedToVan)
            Call Set_MenuText(menuStockReturnFromVan)
            Call Set_MenuText(menuStockAdjustForVan)
            Call Set_MenuText(menuStockBalanceByVanItem)
            Call Set_MenuText(menuSummaryStockBalanceByItem)
            Call Set_MenuText(menuStockCardByVanItem)
            Call Set_MenuText(menuStockMovementByVanItem)
            Call Set_MenuText(menuStockDiscrepancyByVan)
            Call Set_MenuText(menuAdjustStockByCount)

            Call Set_MenuText(menuWarehouse1)
            Call Set_MenuText(menuGoodsReceivedFromSupplierReport_Warehouse)
            Call Set_MenuText(menuGoodsReturntoSupplierReport_Warehouse)
            Call Set_MenuText(menuStockInWarehouseAdjustmentManualReport_Warehouse)
            Call Set_MenuText(menuStockBalanceWarehouseReportByWarehouse_Warehouse)
            Call Set_MenuText(menuSummaryStockBalanceWarehouseReport_Warehouse)
            Call Set_MenuText(menuStockCardWarehouseReport_Warehouse)
            Call Set_MenuText(menuStockMovementWarehouseReport_Warehouse)

            Call Set_MenuText(menuBranch1)
            Call Set_MenuText(menuStockBalanceBranchReportByBranch)
            Call Set_MenuText(menuSummaryStockBalanceBranchReport)

            Call Set_MenuText(menuPurchaseOrderStatusReport)
            Call Set_MenuText(menuRptCoupon)

            ' The customer visit group and the sales target item come before the free, exchange,
            ' expense and count-stock items.
            Call Set_MenuText(childmenuCustomerVisitReport)
            Call Set_MenuText(CustomerNoVisitedToolStripMenuItem)
            Call Set_MenuText(menuCustomerVisitReportBySalesman)
            Call Set_MenuText(menuCustomerVisitAnalysisReport)
            Call Set_MenuText(CustomerVisitInEachMonthBySalesman)
            Call Set_MenuText(mnuCustomerNameSoldInEachMonthReportBySalesman)
            Call Set_MenuText(SalesmanWorkingDateToolStripMenuItem)

            Call Set_MenuText(menuSalesTargetReport)

            Call Set_MenuText(childmenuFreeSPReport)
            Call Set_MenuText(childmenuExchangeReport)
            Call Set_MenuText(menuExpeseReport)
            Call Set_MenuText(menuCustomerCountStock)

            'GIS
            Call Set_MenuText(childmenuGISReport)

            ' The GIS sub-group has two section parents, ToolStripMenuItem4 and
            ' ToolStripMenuItem6, each with its own tracking and customer-location entries.
            Call Set_MenuText(ToolStripMenuItem4)
            Call Set_MenuText(menuGISSales)
            Call Set_MenuText(menu7E3SalesmanDailyOpertionTracking_GoogleEart)
            Call Set_MenuText(menuCustomerLocation)
            Call Set_MenuText(menuCustomerLocationBaseOnSalesVolumn)
            Call Set_MenuText(SalesmanWorkingDateToolStripMenuItem)

            Call Set_MenuText(ToolStripMenuItem6)
            Call Set_MenuText(F1SalesmanMovementTrackingonLineToolStripMenuItem)
            Call Set_MenuText(F2SalesmanMovementTrackingOffLineToolStripMenuItem)
            Call Set_MenuText(F3SalesmanDailyOpertionTrackingToolStripMenuItem)
            Call Set_MenuText(F4CustomerLocationToolStripMenuItem)
            Call Set_MenuText(F5CustomerLocationBasedBySalesVolumeToolStripMenuItem)
            Call Set_MenuText(F5CustomerLocationBasedBySalesVolumeToolStripMenuItem)


            'Sync
            Call Set_MenuText(menuRptSynchronize)
            ' The sync, user log and goods-received-by-item reports are relabelled between the GIS
            ' and distribution groups.
            Call Set_MenuText(menuViewUserLogRpt)
            Call Set_MenuText(menuGoodsReceivedSupplierReportByItem)
            'distribution
            Call Set_MenuText(childmenuDistributionReport)

            Call Set_MenuText(menuDistributionByCallCard)
            Call Set_MenuText(menuDistributionBySales)
            Call Set_MenuText(menuDistributionByAll)

            ' The consolidate group, followed by the corporate update, export and tax report
            ' items, ends the Report menu.
            Call Set_MenuText(JConsolidateReportToolStripMenuItem)
            Call Set_MenuText(menuConsolidateStkBal)
            Call Set_MenuText(menuConsolidateSumRpt)
            Call Set_MenuText(menuConsolidateSumCateItem)
            Call Set_MenuText(menuConsolidateSumReturnClassCate)
            Call Set_MenuText(menuConsolidateSumReturnCateItem)
            Call Set_MenuText(menuConsolidateCustLocation)
            Call Set_MenuText(menuConsolidateCustomerLocationBasedOnSalesVolumn)
            Call Set_MenuText(menuCooperateUpdate)
            Call Set_MenuText(ExportTransactionDataTextQADToolStripMenuItem)
            Call Set_MenuText(K1SalesTaxReportToolStripMenuItem)
            Call Set_MenuText(K2PurchaseTaxReportToolStripMenuItem)
        Catch ex As Exception
            Set_Language_MenuReport = False
            Call MessageBox.Show(ex.Message, "Set_Language_MenuReport")
        End Try
    End Function
    ''' <summary>
    ''' Relabels the Import/Export menu: text and SQL import and export, Excel import, receiving
    ''' from the head office, and the path setting.
    ''' </summary>
    Private Function Set_Language_MenuImportExport() As Boolean
        Set_Language_MenuImportExport = False
        Try
            Call Set_MenuText(MainMenuImportExport)
            Call Set_MenuText(menuImportMasterText)
            Call Set_MenuText(menuExportTransText)
            Call Set_MenuText(menuImportMasterSQL)
            Call Set_MenuText(menuExportTransSQL)
            Call Set_MenuText(menuImportExcel)

            Call Set_MenuText(menuReceiveHeadOffice)
            Call Set_MenuText(menuSetPath)
            Call Set_MenuText(menuImportExcel)
            Call Set_MenuText(menuImportExcel)

        Catch ex As Exception
            Set_Language_MenuImportExport = False
            Call MessageBox.Show(ex.Message, "Set_Language_MenuImportExport")
        End Try
    End Function
    ''' <summary>
    ''' Relabels the System Setting menu, including the security sub-menu with its group and user
    ''' accounts.
    ''' </summary>
    Private Function Set_Language_MenuSystemSetting() As Boolean
        Set_Language_MenuSystemSetting = False
        Try
            Call Set_MenuText(MainMenuSystemSetting)
            Call Set_MenuText(menuConfiguration)
            Call Set_MenuText(menuDocumentNumber)
            Call Set_MenuText(childmenuSecurity)
            Call Set_MenuText(menuGroupAccount)
            Call Set_MenuText(menuUserAccount)
        Catch ex As Exception
            Set_Language_MenuSystemSetting = False
            Call MessageBox.Show(ex.Message, "Set_Language_MenuSystemSetting")
        End Try
    End Function
    ''' <summary>
    ''' Relabels the Exit menu's log-off and exit-program items.
    ''' </summary>
    Private Function Set_Language_MenuExit() As Boolean
        Set_Language_MenuExit = False
        Try
            Call Set_MenuText(MainMenuExit)
            Call Set_MenuText(menuLogOff)

            Call Set_MenuText(menuExitProgram)

        Catch ex As Exception
            Set_Language_MenuExit = False
            Call MessageBox.Show(ex.Message, "Set_Language_MenuExit")
        End Try
    End Function
    ''' <summary>
    ''' Unlike the menu functions, this one does not use Set_MenuText. It builds a key from each
    ''' OutBar control's current text and replaces the text only when RM.GetString returns something
    ''' usable.
    ''' </summary>
    Private Function Set_Language_MenuOutBar() As Boolean
        Set_Language_MenuOutBar = False
        Try
            ' str holds the lookup key and spath the value returned for it; both are reused for
            ' every control below.
            Dim str As String
            Dim spath As String
            ' Each control has its own Try with an empty Catch, so a failed lookup or assignment
            ' leaves that control unchanged and moves on to the next. The outer Catch only sees
            ' errors raised outside these inner blocks.
            Try
                ' The key is the control's text with every space removed; for example, the text
                ' "Stock Inventory" gives the key "StockInventory".
                str = C1OutPageInventory.Text.Replace(" ", "")
                spath = RM.GetString(str)
                ' The If branch is empty on purpose, so the text changes only when CV.String of
                ' the returned value is not "".
                If CV.String(spath) = "" Then
                Else
                    ' The trimmed text is replaced inside the full text, so leading and trailing
                    ' spaces are kept: " Inventory " with the value "X" becomes " X ".
                    C1OutPageInventory.Text = C1OutPageInventory.Text.Replace(C1OutPageInventory.Text.Trim, spath.Trim)
                End If
            Catch ex As Exception
            End Try

            Try
                ' Command links 1 to 5 go through the same steps: the key without spaces, the same
                ' check, and the trimmed replacement.
                str = C1CommandLink1.Text.Replace(" ", "")
                spath = RM.GetString(str)
                If CV.String(spath) = "" Then
                Else
                    C1CommandLink1.Text = C1CommandLink1.Text.Replace(C1CommandLink1.Text.Trim, spath.Trim)
                End If
            Catch ex As Exception
            End Try

            Try
                str = C1CommandLink2.Text.Replace(" ", "")
                spath = RM.GetString(str)
                If CV.String(spath) = "" Then
                Else
                    C1CommandLink2.Text = C1CommandLink2.Text.Replace(C1CommandLink2.Text.Trim, spath.Trim)
                End If
            Catch ex As Exception
            End Try

            Try
                str = C1CommandLink3.Text.Replace(" ", "")
                spath = RM.GetString(str)
                If CV.String(spath) = "" Then
                Else
                    C1CommandLink3.Text = C1CommandLink3.Text.Replace(C1CommandLink3.Text.Trim, spath.Trim)
                End If
            Catch ex As Exception
            End Try

            Try
                str = C1CommandLink4.Text.Replace(" ", "")
                spath = RM.GetString(str)
                If CV.String(spath) = "" Then
                Else
                    C1CommandLink4.Text = C1CommandLink4.Text.Replace(C1CommandLink4.Text.Trim, spath.Trim)
                End If
            Catch ex As Exception
            End Try

            Try
                str = C1CommandLink5.Text.Replace(" ", "")
                spath = RM.GetString(str)
                If CV.String(spath) = "" Then
                Else
                    C1CommandLink5.Text = C1CommandLink5.Text.Replace(C1CommandLink5.Text.Trim, spath.Trim)
                End If
            Catch ex As Exception
            End Try

            Try
                ' For link 6 the key is the text exactly as it stands, spaces included, unlike the
                ' other controls.
                str = C1CommandLink6.Text
                spath = RM.GetString(str)
                If CV.String(spath) = "" Then
                Else
                    C1CommandLink6.Text = C1CommandLink6.Text.Replace(C1CommandLink6.Text.Trim, spath.Trim)
                End If
            Catch ex As Exception
            End Try

          
        Catch ex As Exception
            Set_Language_MenuOutBar = False
            MessageBox.Show(ex.Message, "Set_Language_MenuOutBar")
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Closes the active MDI child and returns True only when no child is active afterwards.
    ''' </summary>
    Private Function Close_MDIChild() As Boolean
        Close_MDIChild = False
        Try
            ' With no active child there is nothing to close, and that counts as success.
            If ActiveMdiChild Is Nothing Then Return True
            ' Form.Close can be cancelled by the child's FormClosing handling.
            Me.ActiveMdiChild.Close()
            ' When other children are open, WinForms activates one of them after the close, so the
            ' result is False. For example, with two children open, one call closes one child and
            ' returns False.
            If ActiveMdiChild Is Nothing Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' An exception during the close gives False, with no message shown.
            Close_MDIChild = False
          
        End Try
    End Function
    ''' <summary>
    ''' Works like Close_MDIChild and takes a menu name that is compared with the shared
    ''' gListViewName before the active child is closed.
    ''' </summary>
    Private Function Close_MDIChild_ListView(ByVal mnuName As String) As Boolean
        Close_MDIChild_ListView = False
        Try
            If ActiveMdiChild Is Nothing Then Return True
            ' gListViewName is held outside this function; the close below happens whether or not
            ' it matches mnuName.
            If gListViewName = mnuName Then
                Close_MDIChild_ListView = False
            End If
            Me.ActiveMdiChild.Close()
            ' As in Close_MDIChild, True means no child is active after the close, either because
            ' none was left or because the close emptied the MDI area.
            If ActiveMdiChild Is Nothing Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Close_MDIChild_ListView = False

        End Try
    End Function

    ''' <summary>
    ''' Runs after the main form has closed. Errors are swallowed so that a problem during shutdown
    ''' shows no message and does not stop Application.Exit from being reached when it is the exit
    ''' step that fails.
    ''' </summary>
    Private Sub frmMDIMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' PerformClick raises menuExitProgram's Click event as if the user had chosen it, so
            ' that handler's work runs here only while Timer1 is enabled.
            If Timer1.Enabled = True Then
                menuExitProgram.PerformClick()
            End If
            ' Application.Exit closes the application's remaining windows and ends its message
            ' loops, so any forms still open do not keep the process alive.
            Application.Exit()
        Catch ex As Exception
        End Try
    End Sub
End Class
