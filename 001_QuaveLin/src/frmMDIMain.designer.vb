Partial Class frmMDIMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDIMain))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MainMenuMasterData = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCompany = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCompanyAccount = New System.Windows.Forms.ToolStripMenuItem
        Me.menuBranch = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWarehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.menuVan = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSupplier = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator
        Me.childmenuProduct = New System.Windows.Forms.ToolStripMenuItem
        Me.menuClass = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCategory = New System.Windows.Forms.ToolStripMenuItem
        Me.menuUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.menuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSuperSKU = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProductGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuEmployee = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPosition = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEmployee = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSales = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAttribute = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuCustomer = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShopType = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.menuRegion = New System.Windows.Forms.ToolStripMenuItem
        Me.menuArea = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProvince = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAmphur = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTripGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.menuCustomer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator
        Me.menuRefundType = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuReason = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToNonVisit = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMustSellProduct = New System.Windows.Forms.ToolStripMenuItem
        Me.menuBank = New System.Windows.Forms.ToolStripMenuItem
        Me.menuActivity = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCoupon = New System.Windows.Forms.ToolStripMenuItem
        Me.menuExpense = New System.Windows.Forms.ToolStripMenuItem
        Me.menuRange = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSurvey = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator
        Me.menuIssue = New System.Windows.Forms.ToolStripMenuItem
        Me.menu1KTransport = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTripSchedule = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGroupPriceList = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesTarget = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuBroadCast = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCreateMessage = New System.Windows.Forms.ToolStripMenuItem
        Me.menuClearMessage = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuPromotion = New System.Windows.Forms.ToolStripMenuItem
        Me.menuBudget = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGroupOfPromotion = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator
        Me.menuDiscountByItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFreeByItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator
        Me.menuDiscountByGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFreeByGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator
        Me.menuDirectShipByItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDirectShipByGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator
        Me.menuPromotionPriceList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuComboSetPromotion = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuAccumulatePromotion = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPromotionEffective = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator
        Me.menuPurchaseByItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPurchaseByGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator
        Me.menuPointByItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPointByGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDiscountSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFreeSpecialTarget = New System.Windows.Forms.ToolStripMenuItem
        Me.menuRewardProm = New System.Windows.Forms.ToolStripMenuItem
        Me.menuViewAccumulate = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGenerateCallCard = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGenerateAccumulatePurchase = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMaintain = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMaintainOutstandingInvoice = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCreateFromOrderBooking = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCreateCN = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCreatePurchaseOrder = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCreateInvoice = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.menuMaintainTransport = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.menuCreateIR = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCreatePayment = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuInventory = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReceivedFromSupplier = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReturnToSupplier = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator
        Me.menuTransferToVan = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTransferBetweenVan = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReturnFromVan = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAdjustStock = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockAdjustWarehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator
        Me.menuStockWarehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuTransaction = New System.Windows.Forms.ToolStripMenuItem
        Me.menuViewPDATrans = New System.Windows.Forms.ToolStripMenuItem
        Me.menuViewPriceRequest = New System.Windows.Forms.ToolStripMenuItem
        Me.menuViewSalesMessage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.menuUpdateCustomerGPS = New System.Windows.Forms.ToolStripMenuItem
        Me.menuUpdateCountStockOnVan = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.menuSyncInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.menuViewPhoto = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGPSApproved = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEndDaily = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuGenerateData = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGenerate = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFullDownloadData = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuReport = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuMasterReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProductReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCustomerReport = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuSalesReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummarySalesByDateSalesNo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummarySalesByClassCategory = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummarySalesByCategoryItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesBySalesNoDateCust = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummarySalesRptBySalesmanCustomerItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesRptSalesmanDateSalesOrder = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummarySalesReportByDateSalesmanCategoryItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesOrderDocumentCreditCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesReportBySalesmanShopTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDaysSalesOfInventoryDSIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuNumberOfInvoiceReportByShopTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMonthToDateSalesReportByBranchItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GFreeItemInEachMonthReportBySalesmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReport72H = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReport72I = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReport72J = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReport72K = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReport72L = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReport72M = New System.Windows.Forms.ToolStripMenuItem
        Me.parentGoodsReturnedReport73 = New System.Windows.Forms.ToolStripMenuItem
        Me.menGoodsReturnedDocumentCashChequeCustomer = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GoodsReturnedTemporaryDocumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.parentCaseAndBottleReport74 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryCaseInsuranceReportByDateSaleman = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryCaseReturnedReportByDateSalesman = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryBottleBuyBackReportByDateSalesman = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuCollectionReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDailyCollectionBySales = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCollectionBySalesNoInvoice = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryCollectionBySalesNo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCollectionBySalesNoCust = New System.Windows.Forms.ToolStripMenuItem
        Me.menuChequeCollectionBySalesNo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuOutstandingReportByTripGroupCustomerInvoice = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuStockReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuVan1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockLoadedToVan = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockReturnFromVan = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockAdjustForVan = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockBalanceByVanItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryStockBalanceByItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockCardByVanItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockMovementByVanItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockDiscrepancyByVan = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAdjustStockByCount = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWarehouse1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGoodsReceivedFromSupplierReport_Warehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGoodsReturntoSupplierReport_Warehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockInWarehouseAdjustmentManualReport_Warehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockBalanceWarehouseReportByWarehouse_Warehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryStockBalanceWarehouseReport_Warehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockCardWarehouseReport_Warehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockMovementWarehouseReport_Warehouse = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPurchaseOrderStatusReport = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.menuGoodsReceivedSupplierReportByItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuBranch1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStockBalanceBranchReportByBranch = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSummaryStockBalanceBranchReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuRptCoupon = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuCustomerVisitReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCustomerVisitReportBySalesman = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCustomerVisitAnalysisReport = New System.Windows.Forms.ToolStripMenuItem
        Me.CustomerNoVisitedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CustomerVisitInEachMonthBySalesman = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCustomerNameSoldInEachMonthReportBySalesman = New System.Windows.Forms.ToolStripMenuItem
        Me.SalesmanWorkingDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSalesTargetReport = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuFreeSPReport = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuExchangeReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuExpeseReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCustomerCountStock = New System.Windows.Forms.ToolStripMenuItem
        Me.childmenuGISReport = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGISSales = New System.Windows.Forms.ToolStripMenuItem
        Me.menu7E3SalesmanDailyOpertionTracking_GoogleEart = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCustomerLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCustomerLocationBaseOnSalesVolumn = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.F1SalesmanMovementTrackingonLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.F2SalesmanMovementTrackingOffLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.F3SalesmanDailyOpertionTrackingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.F4CustomerLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.F5CustomerLocationBasedBySalesVolumeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuRptSynchronize = New System.Windows.Forms.ToolStripMenuItem
        Me.menuViewUserLogRpt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator
        Me.childmenuDistributionReport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDistributionByCallCard = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDistributionBySales = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDistributionByAll = New System.Windows.Forms.ToolStripMenuItem
        Me.JConsolidateReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConsolidateStkBal = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConsolidateSumRpt = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConsolidateSumCateItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConsolidateSumReturnClassCate = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConsolidateSumReturnCateItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConsolidateCustLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConsolidateCustomerLocationBasedOnSalesVolumn = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTaxReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.K1SalesTaxReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.K2PurchaseTaxReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menu7K3SalesTaxReportPCG = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.menu7LGPSApprovedReport = New System.Windows.Forms.ToolStripMenuItem
        Me.ZCustomReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Z1CustomJalnorex = New System.Windows.Forms.ToolStripMenuItem
        Me.Z2SummaryTransferAndCollectionMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MExchangeReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.M1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.M2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.M3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NรายงานการขายStockประจำวนToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReportTransport = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuImportExport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuImportMasterText = New System.Windows.Forms.ToolStripMenuItem
        Me.menuExportTransText = New System.Windows.Forms.ToolStripMenuItem
        Me.menuImportMasterSQL = New System.Windows.Forms.ToolStripMenuItem
        Me.menuExportTransSQL = New System.Windows.Forms.ToolStripMenuItem
        Me.menuImportExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReceiveHeadOffice = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSetPath = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuCooperateUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportTransactionDataTextQADToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExcelPivotExportTransactionDatapivotMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.menuExportMAC5 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGBExportToTL = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGBExport = New System.Windows.Forms.ToolStripMenuItem
        Me.EInterfaceDataWithDRAROLIXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuSystemSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConfiguration = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDocumentNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator
        Me.childmenuSecurity = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGroupAccount = New System.Windows.Forms.ToolStripMenuItem
        Me.menuUserAccount = New System.Windows.Forms.ToolStripMenuItem
        Me.tssMelveRo = New System.Windows.Forms.ToolStripSeparator
        Me.menuPCInformation = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.menuLogOff = New System.Windows.Forms.ToolStripMenuItem
        Me.menuExitProgram = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSuportMelveRo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuRegister = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMelveRo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuLANREROSystemConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AdjustManualFollowByStockCardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAdjustManualFollowByStockOnVan = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusMain = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.C1OutBar1 = New C1.Win.C1Command.C1OutBar
        Me.C1OutPageInventory = New C1.Win.C1Command.C1OutPage
        Me.C1ToolBar5 = New C1.Win.C1Command.C1ToolBar
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdRFS = New C1.Win.C1Command.C1Command
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdRTS = New C1.Win.C1Command.C1Command
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdTTV = New C1.Win.C1Command.C1Command
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdTBV = New C1.Win.C1Command.C1Command
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdRFV = New C1.Win.C1Command.C1Command
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdStockOnWarehouse = New C1.Win.C1Command.C1Command
        Me.cmdDiscountMaintain = New C1.Win.C1Command.C1Command
        Me.cmdSalesTarget = New C1.Win.C1Command.C1Command
        Me.cmdCreateMessage = New C1.Win.C1Command.C1Command
        Me.cmdClearMessage = New C1.Win.C1Command.C1Command
        Me.cmdSyncInfo = New C1.Win.C1Command.C1Command
        Me.cmdViewPDATrans = New C1.Win.C1Command.C1Command
        Me.cmdMaintainOutstanding = New C1.Win.C1Command.C1Command
        Me.cmdUpdateCountStk = New C1.Win.C1Command.C1Command
        Me.cmdToVan = New C1.Win.C1Command.C1Command
        Me.cmdReturnVan = New C1.Win.C1Command.C1Command
        Me.cmdProductTransfer = New C1.Win.C1Command.C1Command
        Me.cmdAdjustVan = New C1.Win.C1Command.C1Command
        Me.cmdStockView = New C1.Win.C1Command.C1Command
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
        Me.ToolStripButton = New System.Windows.Forms.ToolStrip
        Me.NewToolButton = New System.Windows.Forms.ToolStripButton
        Me.EditToolButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolButton = New System.Windows.Forms.ToolStripButton
        Me.DeleteToolButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparatorToolbar1 = New System.Windows.Forms.ToolStripSeparator
        Me.SearchToolButton = New System.Windows.Forms.ToolStripButton
        Me.PrintToolButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparatorToolbar2 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseToolButton = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Panel_BackOfficeUpdateVersion = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.menuCollectionByDateByInvoice = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.StatusMain.SuspendLayout()
        CType(Me.C1OutBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1OutBar1.SuspendLayout()
        Me.C1OutPageInventory.SuspendLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripButton.SuspendLayout()
        Me.Panel_BackOfficeUpdateVersion.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MainMenuMasterData, Me.MainMenuSetting, Me.MainMaintain, Me.MainMenuInventory, Me.MainMenuTransaction, Me.MainMenuGenerateData, Me.MainMenuReport, Me.MainMenuImportExport, Me.MainMenuSystemSetting, Me.MainMenuExit, Me.menuSuportMelveRo})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1184, 24)
        Me.MenuStrip1.TabIndex = 22
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MainMenuMasterData
        '
        Me.MainMenuMasterData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCompany, Me.menuCompanyAccount, Me.menuBranch, Me.menuWarehouse, Me.menuVan, Me.menuSupplier, Me.ToolStripSeparator28, Me.childmenuProduct, Me.childmenuEmployee, Me.menuAttribute, Me.childmenuCustomer, Me.ToolStripSeparator30, Me.menuRefundType, Me.childmenuReason, Me.menuBank, Me.menuActivity, Me.menuCoupon, Me.menuExpense, Me.menuRange, Me.menuSurvey, Me.ToolStripSeparator41, Me.menuIssue, Me.menu1KTransport})
        Me.MainMenuMasterData.Name = "MainMenuMasterData"
        Me.MainMenuMasterData.Size = New System.Drawing.Size(95, 20)
        Me.MainMenuMasterData.Text = "1.Master Data"
        '
        'menuCompany
        '
        Me.menuCompany.Name = "menuCompany"
        Me.menuCompany.Size = New System.Drawing.Size(263, 22)
        Me.menuCompany.Text = "11.Company"
        '
        'menuCompanyAccount
        '
        Me.menuCompanyAccount.Name = "menuCompanyAccount"
        Me.menuCompanyAccount.Size = New System.Drawing.Size(263, 22)
        Me.menuCompanyAccount.Text = "12.Company Bank Account"
        '
        'menuBranch
        '
        Me.menuBranch.Name = "menuBranch"
        Me.menuBranch.Size = New System.Drawing.Size(263, 22)
        Me.menuBranch.Text = "13.Branch"
        '
        'menuWarehouse
        '
        Me.menuWarehouse.Name = "menuWarehouse"
        Me.menuWarehouse.Size = New System.Drawing.Size(263, 22)
        Me.menuWarehouse.Text = "14.Warehouse"
        '
        'menuVan
        '
        Me.menuVan.Name = "menuVan"
        Me.menuVan.Size = New System.Drawing.Size(263, 22)
        Me.menuVan.Text = "15.Van"
        '
        'menuSupplier
        '
        Me.menuSupplier.Name = "menuSupplier"
        Me.menuSupplier.Size = New System.Drawing.Size(263, 22)
        Me.menuSupplier.Text = "16.Supplier"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(260, 6)
        '
        'childmenuProduct
        '
        Me.childmenuProduct.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuClass, Me.menuCategory, Me.menuUnit, Me.ToolStripSeparator6, Me.menuItem, Me.menuSuperSKU, Me.menuProductGroup})
        Me.childmenuProduct.Name = "childmenuProduct"
        Me.childmenuProduct.Size = New System.Drawing.Size(263, 22)
        Me.childmenuProduct.Text = "17.Product..."
        '
        'menuClass
        '
        Me.menuClass.Name = "menuClass"
        Me.menuClass.Size = New System.Drawing.Size(225, 22)
        Me.menuClass.Text = "171.Class"
        '
        'menuCategory
        '
        Me.menuCategory.Name = "menuCategory"
        Me.menuCategory.Size = New System.Drawing.Size(225, 22)
        Me.menuCategory.Text = "172.Category"
        '
        'menuUnit
        '
        Me.menuUnit.Name = "menuUnit"
        Me.menuUnit.Size = New System.Drawing.Size(225, 22)
        Me.menuUnit.Text = "173.Unit"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(222, 6)
        '
        'menuItem
        '
        Me.menuItem.Name = "menuItem"
        Me.menuItem.Size = New System.Drawing.Size(225, 22)
        Me.menuItem.Text = "174.Product"
        '
        'menuSuperSKU
        '
        Me.menuSuperSKU.Name = "menuSuperSKU"
        Me.menuSuperSKU.Size = New System.Drawing.Size(225, 22)
        Me.menuSuperSKU.Text = "175.Super SKU"
        '
        'menuProductGroup
        '
        Me.menuProductGroup.Name = "menuProductGroup"
        Me.menuProductGroup.Size = New System.Drawing.Size(225, 22)
        Me.menuProductGroup.Text = "176.Group of Sales Product"
        '
        'childmenuEmployee
        '
        Me.childmenuEmployee.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPosition, Me.menuEmployee, Me.menuSales})
        Me.childmenuEmployee.Name = "childmenuEmployee"
        Me.childmenuEmployee.Size = New System.Drawing.Size(263, 22)
        Me.childmenuEmployee.Text = "18.Sales Department..."
        '
        'menuPosition
        '
        Me.menuPosition.Name = "menuPosition"
        Me.menuPosition.Size = New System.Drawing.Size(184, 22)
        Me.menuPosition.Text = "181.Position Master"
        '
        'menuEmployee
        '
        Me.menuEmployee.Name = "menuEmployee"
        Me.menuEmployee.Size = New System.Drawing.Size(184, 22)
        Me.menuEmployee.Text = "182.Salesman Team"
        '
        'menuSales
        '
        Me.menuSales.Name = "menuSales"
        Me.menuSales.Size = New System.Drawing.Size(184, 22)
        Me.menuSales.Text = "183.Salesman"
        '
        'menuAttribute
        '
        Me.menuAttribute.Name = "menuAttribute"
        Me.menuAttribute.Size = New System.Drawing.Size(263, 22)
        Me.menuAttribute.Text = "19.Attribute Group"
        '
        'childmenuCustomer
        '
        Me.childmenuCustomer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuShopType, Me.ToolStripSeparator4, Me.menuRegion, Me.menuArea, Me.menuProvince, Me.menuAmphur, Me.menuTripGroup, Me.ToolStripSeparator5, Me.menuCustomer})
        Me.childmenuCustomer.Name = "childmenuCustomer"
        Me.childmenuCustomer.Size = New System.Drawing.Size(263, 22)
        Me.childmenuCustomer.Text = "1A.Customer..."
        '
        'menuShopType
        '
        Me.menuShopType.Name = "menuShopType"
        Me.menuShopType.Size = New System.Drawing.Size(160, 22)
        Me.menuShopType.Text = "1A1.Shop Type"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(157, 6)
        '
        'menuRegion
        '
        Me.menuRegion.Name = "menuRegion"
        Me.menuRegion.Size = New System.Drawing.Size(160, 22)
        Me.menuRegion.Text = "1A2.Region"
        '
        'menuArea
        '
        Me.menuArea.Name = "menuArea"
        Me.menuArea.Size = New System.Drawing.Size(160, 22)
        Me.menuArea.Text = "1A3.Area"
        '
        'menuProvince
        '
        Me.menuProvince.Name = "menuProvince"
        Me.menuProvince.Size = New System.Drawing.Size(160, 22)
        Me.menuProvince.Text = "1A4.Province"
        '
        'menuAmphur
        '
        Me.menuAmphur.Name = "menuAmphur"
        Me.menuAmphur.Size = New System.Drawing.Size(160, 22)
        Me.menuAmphur.Text = "1A5.Amphur"
        '
        'menuTripGroup
        '
        Me.menuTripGroup.Name = "menuTripGroup"
        Me.menuTripGroup.Size = New System.Drawing.Size(160, 22)
        Me.menuTripGroup.Text = "1A6.Trip Group"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(157, 6)
        '
        'menuCustomer
        '
        Me.menuCustomer.Name = "menuCustomer"
        Me.menuCustomer.Size = New System.Drawing.Size(160, 22)
        Me.menuCustomer.Text = "1A7.Customer"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(260, 6)
        '
        'menuRefundType
        '
        Me.menuRefundType.Name = "menuRefundType"
        Me.menuRefundType.Size = New System.Drawing.Size(263, 22)
        Me.menuRefundType.Text = "1B.Return Types"
        '
        'childmenuReason
        '
        Me.childmenuReason.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToNonVisit, Me.menuMustSellProduct})
        Me.childmenuReason.Name = "childmenuReason"
        Me.childmenuReason.Size = New System.Drawing.Size(263, 22)
        Me.childmenuReason.Text = "1C.Reason..."
        '
        'menuToNonVisit
        '
        Me.menuToNonVisit.Name = "menuToNonVisit"
        Me.menuToNonVisit.Size = New System.Drawing.Size(215, 22)
        Me.menuToNonVisit.Text = "1C1.For Non-Visit"
        '
        'menuMustSellProduct
        '
        Me.menuMustSellProduct.Name = "menuMustSellProduct"
        Me.menuMustSellProduct.Size = New System.Drawing.Size(215, 22)
        Me.menuMustSellProduct.Text = "1C2.For Must-Sell Product"
        '
        'menuBank
        '
        Me.menuBank.Name = "menuBank"
        Me.menuBank.Size = New System.Drawing.Size(263, 22)
        Me.menuBank.Text = "1D.Bank"
        '
        'menuActivity
        '
        Me.menuActivity.Name = "menuActivity"
        Me.menuActivity.Size = New System.Drawing.Size(263, 22)
        Me.menuActivity.Text = "1E.Activity"
        '
        'menuCoupon
        '
        Me.menuCoupon.Name = "menuCoupon"
        Me.menuCoupon.Size = New System.Drawing.Size(263, 22)
        Me.menuCoupon.Text = "1F.Coupon"
        '
        'menuExpense
        '
        Me.menuExpense.Name = "menuExpense"
        Me.menuExpense.Size = New System.Drawing.Size(263, 22)
        Me.menuExpense.Text = "1G.Expense"
        '
        'menuRange
        '
        Me.menuRange.Name = "menuRange"
        Me.menuRange.Size = New System.Drawing.Size(263, 22)
        Me.menuRange.Text = "1H.Sales Volume Range for Report"
        '
        'menuSurvey
        '
        Me.menuSurvey.Name = "menuSurvey"
        Me.menuSurvey.Size = New System.Drawing.Size(263, 22)
        Me.menuSurvey.Text = "1I.Survey"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(260, 6)
        '
        'menuIssue
        '
        Me.menuIssue.Name = "menuIssue"
        Me.menuIssue.Size = New System.Drawing.Size(263, 22)
        Me.menuIssue.Text = "1J.Issue Master"
        '
        'menu1KTransport
        '
        Me.menu1KTransport.Name = "menu1KTransport"
        Me.menu1KTransport.Size = New System.Drawing.Size(263, 22)
        Me.menu1KTransport.Text = "1K.Transport"
        '
        'MainMenuSetting
        '
        Me.MainMenuSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuTripSchedule, Me.menuGroupPriceList, Me.menuSalesTarget, Me.childmenuBroadCast, Me.childmenuPromotion, Me.childmenuAccumulatePromotion, Me.menuDiscountSetting, Me.menuFreeSpecialTarget, Me.menuRewardProm, Me.menuViewAccumulate, Me.menuGenerateCallCard, Me.menuGenerateAccumulatePurchase})
        Me.MainMenuSetting.Name = "MainMenuSetting"
        Me.MainMenuSetting.Size = New System.Drawing.Size(128, 20)
        Me.MainMenuSetting.Text = "2.Operation Setting"
        '
        'menuTripSchedule
        '
        Me.menuTripSchedule.Name = "menuTripSchedule"
        Me.menuTripSchedule.Size = New System.Drawing.Size(288, 22)
        Me.menuTripSchedule.Text = "21.Trip Schedule"
        '
        'menuGroupPriceList
        '
        Me.menuGroupPriceList.Name = "menuGroupPriceList"
        Me.menuGroupPriceList.Size = New System.Drawing.Size(288, 22)
        Me.menuGroupPriceList.Text = "22.Price List Group"
        '
        'menuSalesTarget
        '
        Me.menuSalesTarget.Image = CType(resources.GetObject("menuSalesTarget.Image"), System.Drawing.Image)
        Me.menuSalesTarget.Name = "menuSalesTarget"
        Me.menuSalesTarget.Size = New System.Drawing.Size(288, 22)
        Me.menuSalesTarget.Text = "23.Sales Target"
        '
        'childmenuBroadCast
        '
        Me.childmenuBroadCast.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCreateMessage, Me.menuClearMessage})
        Me.childmenuBroadCast.Image = CType(resources.GetObject("childmenuBroadCast.Image"), System.Drawing.Image)
        Me.childmenuBroadCast.Name = "childmenuBroadCast"
        Me.childmenuBroadCast.Size = New System.Drawing.Size(288, 22)
        Me.childmenuBroadCast.Text = "24.Broadcast"
        '
        'menuCreateMessage
        '
        Me.menuCreateMessage.Image = CType(resources.GetObject("menuCreateMessage.Image"), System.Drawing.Image)
        Me.menuCreateMessage.Name = "menuCreateMessage"
        Me.menuCreateMessage.Size = New System.Drawing.Size(185, 22)
        Me.menuCreateMessage.Text = "241.Create Message"
        '
        'menuClearMessage
        '
        Me.menuClearMessage.Image = CType(resources.GetObject("menuClearMessage.Image"), System.Drawing.Image)
        Me.menuClearMessage.Name = "menuClearMessage"
        Me.menuClearMessage.Size = New System.Drawing.Size(185, 22)
        Me.menuClearMessage.Text = "242.Clear Message"
        '
        'childmenuPromotion
        '
        Me.childmenuPromotion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuBudget, Me.menuGroupOfPromotion, Me.ToolStripSeparator31, Me.menuDiscountByItem, Me.menuFreeByItem, Me.ToolStripSeparator32, Me.menuDiscountByGroup, Me.menuFreeByGroup, Me.ToolStripSeparator33, Me.menuDirectShipByItem, Me.menuDirectShipByGroup, Me.ToolStripSeparator44, Me.menuPromotionPriceList, Me.ToolStripSeparator1, Me.menuComboSetPromotion})
        Me.childmenuPromotion.Name = "childmenuPromotion"
        Me.childmenuPromotion.Size = New System.Drawing.Size(288, 22)
        Me.childmenuPromotion.Text = "25.Promotion..."
        '
        'menuBudget
        '
        Me.menuBudget.Name = "menuBudget"
        Me.menuBudget.Size = New System.Drawing.Size(293, 22)
        Me.menuBudget.Text = "251.Budget"
        '
        'menuGroupOfPromotion
        '
        Me.menuGroupOfPromotion.Name = "menuGroupOfPromotion"
        Me.menuGroupOfPromotion.Size = New System.Drawing.Size(293, 22)
        Me.menuGroupOfPromotion.Text = "252.Group Of Product"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(290, 6)
        '
        'menuDiscountByItem
        '
        Me.menuDiscountByItem.Name = "menuDiscountByItem"
        Me.menuDiscountByItem.Size = New System.Drawing.Size(293, 22)
        Me.menuDiscountByItem.Text = "253.Item Promotion Set I"
        '
        'menuFreeByItem
        '
        Me.menuFreeByItem.Name = "menuFreeByItem"
        Me.menuFreeByItem.Size = New System.Drawing.Size(293, 22)
        Me.menuFreeByItem.Text = "254.Item Promotion Set II"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(290, 6)
        '
        'menuDiscountByGroup
        '
        Me.menuDiscountByGroup.Name = "menuDiscountByGroup"
        Me.menuDiscountByGroup.Size = New System.Drawing.Size(293, 22)
        Me.menuDiscountByGroup.Text = "255.Product Group for Promotion Set I"
        '
        'menuFreeByGroup
        '
        Me.menuFreeByGroup.Name = "menuFreeByGroup"
        Me.menuFreeByGroup.Size = New System.Drawing.Size(293, 22)
        Me.menuFreeByGroup.Text = "256.Product Group for Promotion Set II"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(290, 6)
        '
        'menuDirectShipByItem
        '
        Me.menuDirectShipByItem.Name = "menuDirectShipByItem"
        Me.menuDirectShipByItem.Size = New System.Drawing.Size(293, 22)
        Me.menuDirectShipByItem.Text = "257.Direct Ship By Item"
        '
        'menuDirectShipByGroup
        '
        Me.menuDirectShipByGroup.Name = "menuDirectShipByGroup"
        Me.menuDirectShipByGroup.Size = New System.Drawing.Size(293, 22)
        Me.menuDirectShipByGroup.Text = "258.Direct Ship By Group"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(290, 6)
        '
        'menuPromotionPriceList
        '
        Me.menuPromotionPriceList.Name = "menuPromotionPriceList"
        Me.menuPromotionPriceList.Size = New System.Drawing.Size(293, 22)
        Me.menuPromotionPriceList.Text = "259.Price List Promotion"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(290, 6)
        '
        'menuComboSetPromotion
        '
        Me.menuComboSetPromotion.Name = "menuComboSetPromotion"
        Me.menuComboSetPromotion.Size = New System.Drawing.Size(293, 22)
        Me.menuComboSetPromotion.Text = "25A.Combo Set Promotion"
        '
        'childmenuAccumulatePromotion
        '
        Me.childmenuAccumulatePromotion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPromotionEffective, Me.ToolStripSeparator29, Me.menuPurchaseByItem, Me.menuPurchaseByGroup, Me.ToolStripSeparator40, Me.menuPointByItem, Me.menuPointByGroup})
        Me.childmenuAccumulatePromotion.Enabled = False
        Me.childmenuAccumulatePromotion.Name = "childmenuAccumulatePromotion"
        Me.childmenuAccumulatePromotion.Size = New System.Drawing.Size(288, 22)
        Me.childmenuAccumulatePromotion.Text = "26.Accumulated Purchase Promotion..."
        '
        'menuPromotionEffective
        '
        Me.menuPromotionEffective.Enabled = False
        Me.menuPromotionEffective.Name = "menuPromotionEffective"
        Me.menuPromotionEffective.Size = New System.Drawing.Size(324, 22)
        Me.menuPromotionEffective.Text = "Promotion Effective"
        Me.menuPromotionEffective.Visible = False
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(321, 6)
        Me.ToolStripSeparator29.Visible = False
        '
        'menuPurchaseByItem
        '
        Me.menuPurchaseByItem.Name = "menuPurchaseByItem"
        Me.menuPurchaseByItem.Size = New System.Drawing.Size(324, 22)
        Me.menuPurchaseByItem.Text = "261.Accumulated Purchase By Item"
        '
        'menuPurchaseByGroup
        '
        Me.menuPurchaseByGroup.Name = "menuPurchaseByGroup"
        Me.menuPurchaseByGroup.Size = New System.Drawing.Size(324, 22)
        Me.menuPurchaseByGroup.Text = "262.Accumulated Purchase By Product Group"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(321, 6)
        '
        'menuPointByItem
        '
        Me.menuPointByItem.Name = "menuPointByItem"
        Me.menuPointByItem.Size = New System.Drawing.Size(324, 22)
        Me.menuPointByItem.Text = "263.Accumulated Point By Item"
        '
        'menuPointByGroup
        '
        Me.menuPointByGroup.Name = "menuPointByGroup"
        Me.menuPointByGroup.Size = New System.Drawing.Size(324, 22)
        Me.menuPointByGroup.Text = "264.Accumulated Point By Product Group"
        '
        'menuDiscountSetting
        '
        Me.menuDiscountSetting.Image = CType(resources.GetObject("menuDiscountSetting.Image"), System.Drawing.Image)
        Me.menuDiscountSetting.Name = "menuDiscountSetting"
        Me.menuDiscountSetting.Size = New System.Drawing.Size(288, 22)
        Me.menuDiscountSetting.Text = "27.Bill Discount"
        '
        'menuFreeSpecialTarget
        '
        Me.menuFreeSpecialTarget.Name = "menuFreeSpecialTarget"
        Me.menuFreeSpecialTarget.Size = New System.Drawing.Size(288, 22)
        Me.menuFreeSpecialTarget.Text = "28.Special Free Item"
        '
        'menuRewardProm
        '
        Me.menuRewardProm.Name = "menuRewardProm"
        Me.menuRewardProm.Size = New System.Drawing.Size(288, 22)
        Me.menuRewardProm.Text = "29.Reward Item"
        '
        'menuViewAccumulate
        '
        Me.menuViewAccumulate.Enabled = False
        Me.menuViewAccumulate.Name = "menuViewAccumulate"
        Me.menuViewAccumulate.Size = New System.Drawing.Size(288, 22)
        Me.menuViewAccumulate.Text = "2A.View Accumulate"
        Me.menuViewAccumulate.Visible = False
        '
        'menuGenerateCallCard
        '
        Me.menuGenerateCallCard.Enabled = False
        Me.menuGenerateCallCard.Name = "menuGenerateCallCard"
        Me.menuGenerateCallCard.Size = New System.Drawing.Size(288, 22)
        Me.menuGenerateCallCard.Text = "Generate Call Card"
        Me.menuGenerateCallCard.Visible = False
        '
        'menuGenerateAccumulatePurchase
        '
        Me.menuGenerateAccumulatePurchase.Enabled = False
        Me.menuGenerateAccumulatePurchase.Name = "menuGenerateAccumulatePurchase"
        Me.menuGenerateAccumulatePurchase.Size = New System.Drawing.Size(288, 22)
        Me.menuGenerateAccumulatePurchase.Text = "Generate Accumulate Purchase"
        Me.menuGenerateAccumulatePurchase.Visible = False
        '
        'MainMaintain
        '
        Me.MainMaintain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuMaintainOutstandingInvoice, Me.menuCreateFromOrderBooking, Me.menuCreateCN, Me.menuCreatePurchaseOrder, Me.menuCreateInvoice, Me.ToolStripSeparator9, Me.menuMaintainTransport, Me.ToolStripSeparator15, Me.menuCreateIR, Me.menuCreatePayment})
        Me.MainMaintain.Name = "MainMaintain"
        Me.MainMaintain.Size = New System.Drawing.Size(74, 20)
        Me.MainMaintain.Text = "3.Maintain"
        '
        'menuMaintainOutstandingInvoice
        '
        Me.menuMaintainOutstandingInvoice.Image = CType(resources.GetObject("menuMaintainOutstandingInvoice.Image"), System.Drawing.Image)
        Me.menuMaintainOutstandingInvoice.Name = "menuMaintainOutstandingInvoice"
        Me.menuMaintainOutstandingInvoice.Size = New System.Drawing.Size(292, 22)
        Me.menuMaintainOutstandingInvoice.Text = "31.Maintain Outstanding Invoice"
        '
        'menuCreateFromOrderBooking
        '
        Me.menuCreateFromOrderBooking.Name = "menuCreateFromOrderBooking"
        Me.menuCreateFromOrderBooking.Size = New System.Drawing.Size(292, 22)
        Me.menuCreateFromOrderBooking.Text = "32.Maintain Invoice From Order Booking"
        '
        'menuCreateCN
        '
        Me.menuCreateCN.Name = "menuCreateCN"
        Me.menuCreateCN.Size = New System.Drawing.Size(292, 22)
        Me.menuCreateCN.Text = "33.Maintain Credit Note"
        '
        'menuCreatePurchaseOrder
        '
        Me.menuCreatePurchaseOrder.Name = "menuCreatePurchaseOrder"
        Me.menuCreatePurchaseOrder.Size = New System.Drawing.Size(292, 22)
        Me.menuCreatePurchaseOrder.Text = "34.Maintain Purchase Order"
        '
        'menuCreateInvoice
        '
        Me.menuCreateInvoice.Name = "menuCreateInvoice"
        Me.menuCreateInvoice.Size = New System.Drawing.Size(292, 22)
        Me.menuCreateInvoice.Text = "35.Maintain Invoice"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(289, 6)
        Me.ToolStripSeparator9.Visible = False
        '
        'menuMaintainTransport
        '
        Me.menuMaintainTransport.Name = "menuMaintainTransport"
        Me.menuMaintainTransport.Size = New System.Drawing.Size(292, 22)
        Me.menuMaintainTransport.Text = "36.Maintain Transport"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(289, 6)
        '
        'menuCreateIR
        '
        Me.menuCreateIR.Name = "menuCreateIR"
        Me.menuCreateIR.Size = New System.Drawing.Size(292, 22)
        Me.menuCreateIR.Text = "39.Maintain Create IR"
        Me.menuCreateIR.Visible = False
        '
        'menuCreatePayment
        '
        Me.menuCreatePayment.Name = "menuCreatePayment"
        Me.menuCreatePayment.Size = New System.Drawing.Size(292, 22)
        Me.menuCreatePayment.Text = "37.Maintain Collection"
        '
        'MainMenuInventory
        '
        Me.MainMenuInventory.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuReceivedFromSupplier, Me.menuReturnToSupplier, Me.ToolStripSeparator37, Me.menuTransferToVan, Me.menuTransferBetweenVan, Me.menuReturnFromVan, Me.menuAdjustStock, Me.menuStockAdjustWarehouse, Me.ToolStripSeparator38, Me.menuStockWarehouse})
        Me.MainMenuInventory.Name = "MainMenuInventory"
        Me.MainMenuInventory.Size = New System.Drawing.Size(83, 20)
        Me.MainMenuInventory.Text = "4.Inventory"
        '
        'menuReceivedFromSupplier
        '
        Me.menuReceivedFromSupplier.Name = "menuReceivedFromSupplier"
        Me.menuReceivedFromSupplier.Size = New System.Drawing.Size(424, 22)
        Me.menuReceivedFromSupplier.Text = "41.Goods Received From Supplier [Supplier -> Warehouse]"
        '
        'menuReturnToSupplier
        '
        Me.menuReturnToSupplier.Name = "menuReturnToSupplier"
        Me.menuReturnToSupplier.Size = New System.Drawing.Size(424, 22)
        Me.menuReturnToSupplier.Text = "42.Goods Returned To Supplier [Warehouse -> Supplier]"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(421, 6)
        '
        'menuTransferToVan
        '
        Me.menuTransferToVan.Image = CType(resources.GetObject("menuTransferToVan.Image"), System.Drawing.Image)
        Me.menuTransferToVan.Name = "menuTransferToVan"
        Me.menuTransferToVan.Size = New System.Drawing.Size(424, 22)
        Me.menuTransferToVan.Text = "43.Goods Transferred To Van [Warehouse -> Van]"
        '
        'menuTransferBetweenVan
        '
        Me.menuTransferBetweenVan.Image = CType(resources.GetObject("menuTransferBetweenVan.Image"), System.Drawing.Image)
        Me.menuTransferBetweenVan.Name = "menuTransferBetweenVan"
        Me.menuTransferBetweenVan.Size = New System.Drawing.Size(424, 22)
        Me.menuTransferBetweenVan.Text = "44.Goods Transferred Between Van [Van -> Van] / Warehouse"
        '
        'menuReturnFromVan
        '
        Me.menuReturnFromVan.Image = CType(resources.GetObject("menuReturnFromVan.Image"), System.Drawing.Image)
        Me.menuReturnFromVan.Name = "menuReturnFromVan"
        Me.menuReturnFromVan.Size = New System.Drawing.Size(424, 22)
        Me.menuReturnFromVan.Text = "45.Goods Returned From Van [Van -> Warehouse]"
        '
        'menuAdjustStock
        '
        Me.menuAdjustStock.Name = "menuAdjustStock"
        Me.menuAdjustStock.Size = New System.Drawing.Size(424, 22)
        Me.menuAdjustStock.Text = "46.Stock Adjustment"
        '
        'menuStockAdjustWarehouse
        '
        Me.menuStockAdjustWarehouse.Name = "menuStockAdjustWarehouse"
        Me.menuStockAdjustWarehouse.Size = New System.Drawing.Size(424, 22)
        Me.menuStockAdjustWarehouse.Text = "47.Stock Adjustment (Warehouse)"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(421, 6)
        '
        'menuStockWarehouse
        '
        Me.menuStockWarehouse.Image = CType(resources.GetObject("menuStockWarehouse.Image"), System.Drawing.Image)
        Me.menuStockWarehouse.Name = "menuStockWarehouse"
        Me.menuStockWarehouse.Size = New System.Drawing.Size(424, 22)
        Me.menuStockWarehouse.Text = "48.Stock Balance View"
        '
        'MainMenuTransaction
        '
        Me.MainMenuTransaction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuViewPDATrans, Me.menuViewPriceRequest, Me.menuViewSalesMessage, Me.ToolStripSeparator11, Me.menuUpdateCustomerGPS, Me.menuUpdateCountStockOnVan, Me.ToolStripSeparator13, Me.menuSyncInfo, Me.ToolStripSeparator14, Me.menuViewPhoto, Me.menuGPSApproved, Me.menuEndDaily})
        Me.MainMenuTransaction.Name = "MainMenuTransaction"
        Me.MainMenuTransaction.Size = New System.Drawing.Size(120, 20)
        Me.MainMenuTransaction.Text = "5.PDA Transaction"
        '
        'menuViewPDATrans
        '
        Me.menuViewPDATrans.Image = CType(resources.GetObject("menuViewPDATrans.Image"), System.Drawing.Image)
        Me.menuViewPDATrans.Name = "menuViewPDATrans"
        Me.menuViewPDATrans.Size = New System.Drawing.Size(356, 22)
        Me.menuViewPDATrans.Text = "51.View General Transaction"
        '
        'menuViewPriceRequest
        '
        Me.menuViewPriceRequest.Name = "menuViewPriceRequest"
        Me.menuViewPriceRequest.Size = New System.Drawing.Size(356, 22)
        Me.menuViewPriceRequest.Text = "52.View Price List Request"
        '
        'menuViewSalesMessage
        '
        Me.menuViewSalesMessage.Name = "menuViewSalesMessage"
        Me.menuViewSalesMessage.Size = New System.Drawing.Size(356, 22)
        Me.menuViewSalesMessage.Text = "53.View Salesman Message"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(353, 6)
        '
        'menuUpdateCustomerGPS
        '
        Me.menuUpdateCustomerGPS.Name = "menuUpdateCustomerGPS"
        Me.menuUpdateCustomerGPS.Size = New System.Drawing.Size(356, 22)
        Me.menuUpdateCustomerGPS.Text = "54.View and Update New Customer's GPS Location"
        '
        'menuUpdateCountStockOnVan
        '
        Me.menuUpdateCountStockOnVan.Image = CType(resources.GetObject("menuUpdateCountStockOnVan.Image"), System.Drawing.Image)
        Me.menuUpdateCountStockOnVan.Name = "menuUpdateCountStockOnVan"
        Me.menuUpdateCountStockOnVan.Size = New System.Drawing.Size(356, 22)
        Me.menuUpdateCountStockOnVan.Text = "55.View and Update Stock Count on Van"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(353, 6)
        '
        'menuSyncInfo
        '
        Me.menuSyncInfo.Image = CType(resources.GetObject("menuSyncInfo.Image"), System.Drawing.Image)
        Me.menuSyncInfo.Name = "menuSyncInfo"
        Me.menuSyncInfo.Size = New System.Drawing.Size(356, 22)
        Me.menuSyncInfo.Text = "56.Synchronization Information"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(353, 6)
        '
        'menuViewPhoto
        '
        Me.menuViewPhoto.Name = "menuViewPhoto"
        Me.menuViewPhoto.Size = New System.Drawing.Size(356, 22)
        Me.menuViewPhoto.Text = "57.View Photo"
        '
        'menuGPSApproved
        '
        Me.menuGPSApproved.Name = "menuGPSApproved"
        Me.menuGPSApproved.Size = New System.Drawing.Size(356, 22)
        Me.menuGPSApproved.Text = "58.GPS Approved"
        '
        'menuEndDaily
        '
        Me.menuEndDaily.Enabled = False
        Me.menuEndDaily.Name = "menuEndDaily"
        Me.menuEndDaily.Size = New System.Drawing.Size(356, 22)
        Me.menuEndDaily.Text = "End Daily"
        Me.menuEndDaily.Visible = False
        '
        'MainMenuGenerateData
        '
        Me.MainMenuGenerateData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuGenerate, Me.menuFullDownloadData})
        Me.MainMenuGenerateData.Name = "MainMenuGenerateData"
        Me.MainMenuGenerateData.Size = New System.Drawing.Size(110, 20)
        Me.MainMenuGenerateData.Text = "6.Generate Data"
        '
        'menuGenerate
        '
        Me.menuGenerate.Name = "menuGenerate"
        Me.menuGenerate.Size = New System.Drawing.Size(231, 22)
        Me.menuGenerate.Text = "61.Day-end Data Processing "
        '
        'menuFullDownloadData
        '
        Me.menuFullDownloadData.Enabled = False
        Me.menuFullDownloadData.Name = "menuFullDownloadData"
        Me.menuFullDownloadData.Size = New System.Drawing.Size(231, 22)
        Me.menuFullDownloadData.Text = "62.Full Download Data"
        Me.menuFullDownloadData.Visible = False
        '
        'MainMenuReport
        '
        Me.MainMenuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.childmenuMasterReport, Me.childmenuSalesReport, Me.parentGoodsReturnedReport73, Me.parentCaseAndBottleReport74, Me.childmenuCollectionReport, Me.childmenuStockReport, Me.menuRptCoupon, Me.childmenuCustomerVisitReport, Me.menuSalesTargetReport, Me.childmenuFreeSPReport, Me.childmenuExchangeReport, Me.menuExpeseReport, Me.menuCustomerCountStock, Me.childmenuGISReport, Me.ToolStripMenuItem6, Me.menuRptSynchronize, Me.menuViewUserLogRpt, Me.ToolStripSeparator43, Me.childmenuDistributionReport, Me.JConsolidateReportToolStripMenuItem, Me.menuTaxReportToolStripMenuItem, Me.ToolStripSeparator10, Me.menu7LGPSApprovedReport, Me.ZCustomReportToolStripMenuItem, Me.MExchangeReportToolStripMenuItem, Me.NรายงานการขายStockประจำวนToolStripMenuItem, Me.menuReportTransport})
        Me.MainMenuReport.Name = "MainMenuReport"
        Me.MainMenuReport.Size = New System.Drawing.Size(67, 20)
        Me.MainMenuReport.Text = "7.Report"
        '
        'childmenuMasterReport
        '
        Me.childmenuMasterReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuProductReport, Me.menuCustomerReport})
        Me.childmenuMasterReport.Name = "childmenuMasterReport"
        Me.childmenuMasterReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuMasterReport.Text = "71.Master Report"
        '
        'menuProductReport
        '
        Me.menuProductReport.Name = "menuProductReport"
        Me.menuProductReport.Size = New System.Drawing.Size(151, 22)
        Me.menuProductReport.Text = "711.Product"
        '
        'menuCustomerReport
        '
        Me.menuCustomerReport.Name = "menuCustomerReport"
        Me.menuCustomerReport.Size = New System.Drawing.Size(151, 22)
        Me.menuCustomerReport.Text = "712.Customer"
        '
        'childmenuSalesReport
        '
        Me.childmenuSalesReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSummarySalesByDateSalesNo, Me.menuSummarySalesByClassCategory, Me.menuSummarySalesByCategoryItem, Me.menuSalesBySalesNoDateCust, Me.menuSummarySalesRptBySalesmanCustomerItem, Me.menuSalesRptSalesmanDateSalesOrder, Me.menuSummarySalesReportByDateSalesmanCategoryItem, Me.menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem, Me.menuSalesOrderDocumentCreditCustomerToolStripMenuItem, Me.menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem, Me.menuSalesReportBySalesmanShopTypeToolStripMenuItem, Me.menuDaysSalesOfInventoryDSIToolStripMenuItem, Me.menuNumberOfInvoiceReportByShopTypeToolStripMenuItem, Me.menuMonthToDateSalesReportByBranchItemToolStripMenuItem, Me.menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem, Me.GFreeItemInEachMonthReportBySalesmanToolStripMenuItem, Me.menuReport72H, Me.menuReport72I, Me.menuReport72J, Me.menuReport72K, Me.menuReport72L, Me.menuReport72M})
        Me.childmenuSalesReport.Name = "childmenuSalesReport"
        Me.childmenuSalesReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuSalesReport.Text = "72.Sales Report"
        '
        'menuSummarySalesByDateSalesNo
        '
        Me.menuSummarySalesByDateSalesNo.Name = "menuSummarySalesByDateSalesNo"
        Me.menuSummarySalesByDateSalesNo.Size = New System.Drawing.Size(436, 22)
        Me.menuSummarySalesByDateSalesNo.Text = "721.Summary Sales Report By Salesman"
        '
        'menuSummarySalesByClassCategory
        '
        Me.menuSummarySalesByClassCategory.Name = "menuSummarySalesByClassCategory"
        Me.menuSummarySalesByClassCategory.Size = New System.Drawing.Size(436, 22)
        Me.menuSummarySalesByClassCategory.Text = "722.Summary Sales Report By Salesman / Class / Category"
        '
        'menuSummarySalesByCategoryItem
        '
        Me.menuSummarySalesByCategoryItem.Name = "menuSummarySalesByCategoryItem"
        Me.menuSummarySalesByCategoryItem.Size = New System.Drawing.Size(436, 22)
        Me.menuSummarySalesByCategoryItem.Text = "723.Summary Sales Report By Category / Item"
        '
        'menuSalesBySalesNoDateCust
        '
        Me.menuSalesBySalesNoDateCust.Name = "menuSalesBySalesNoDateCust"
        Me.menuSalesBySalesNoDateCust.Size = New System.Drawing.Size(436, 22)
        Me.menuSalesBySalesNoDateCust.Text = "724.Sales Report By Salesman / Customer"
        '
        'menuSummarySalesRptBySalesmanCustomerItem
        '
        Me.menuSummarySalesRptBySalesmanCustomerItem.Name = "menuSummarySalesRptBySalesmanCustomerItem"
        Me.menuSummarySalesRptBySalesmanCustomerItem.Size = New System.Drawing.Size(436, 22)
        Me.menuSummarySalesRptBySalesmanCustomerItem.Text = "725.Summary Sales && Free Report By Salesman / Customer / Item"
        '
        'menuSalesRptSalesmanDateSalesOrder
        '
        Me.menuSalesRptSalesmanDateSalesOrder.Name = "menuSalesRptSalesmanDateSalesOrder"
        Me.menuSalesRptSalesmanDateSalesOrder.Size = New System.Drawing.Size(436, 22)
        Me.menuSalesRptSalesmanDateSalesOrder.Text = "726.Sales Report By Salesman / Date / Sales Order"
        '
        'menuSummarySalesReportByDateSalesmanCategoryItem
        '
        Me.menuSummarySalesReportByDateSalesmanCategoryItem.Name = "menuSummarySalesReportByDateSalesmanCategoryItem"
        Me.menuSummarySalesReportByDateSalesmanCategoryItem.Size = New System.Drawing.Size(436, 22)
        Me.menuSummarySalesReportByDateSalesmanCategoryItem.Text = "727.Summary Sales Report By Date / Salesman / Category / Item"
        '
        'menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem
        '
        Me.menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem.Name = "menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem"
        Me.menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem.Text = "728.Sales Order Document <Cash / Cheque Customer>"
        '
        'menuSalesOrderDocumentCreditCustomerToolStripMenuItem
        '
        Me.menuSalesOrderDocumentCreditCustomerToolStripMenuItem.Name = "menuSalesOrderDocumentCreditCustomerToolStripMenuItem"
        Me.menuSalesOrderDocumentCreditCustomerToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.menuSalesOrderDocumentCreditCustomerToolStripMenuItem.Text = "729.Sales Order Document <Credit Customer>"
        '
        'menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem
        '
        Me.menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem.Name = "menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem"
        Me.menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem.Text = "72A.Sales Order Document <Order Booking Customer>"
        '
        'menuSalesReportBySalesmanShopTypeToolStripMenuItem
        '
        Me.menuSalesReportBySalesmanShopTypeToolStripMenuItem.Name = "menuSalesReportBySalesmanShopTypeToolStripMenuItem"
        Me.menuSalesReportBySalesmanShopTypeToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.menuSalesReportBySalesmanShopTypeToolStripMenuItem.Text = "72B.Sales Report By Salesman / Shop Type"
        '
        'menuDaysSalesOfInventoryDSIToolStripMenuItem
        '
        Me.menuDaysSalesOfInventoryDSIToolStripMenuItem.Name = "menuDaysSalesOfInventoryDSIToolStripMenuItem"
        Me.menuDaysSalesOfInventoryDSIToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.menuDaysSalesOfInventoryDSIToolStripMenuItem.Text = "72C.Days Sales Of Inventory (DSI)"
        '
        'menuNumberOfInvoiceReportByShopTypeToolStripMenuItem
        '
        Me.menuNumberOfInvoiceReportByShopTypeToolStripMenuItem.Name = "menuNumberOfInvoiceReportByShopTypeToolStripMenuItem"
        Me.menuNumberOfInvoiceReportByShopTypeToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.menuNumberOfInvoiceReportByShopTypeToolStripMenuItem.Text = "72D.Number of Invoice Report By Shop Type"
        '
        'menuMonthToDateSalesReportByBranchItemToolStripMenuItem
        '
        Me.menuMonthToDateSalesReportByBranchItemToolStripMenuItem.Name = "menuMonthToDateSalesReportByBranchItemToolStripMenuItem"
        Me.menuMonthToDateSalesReportByBranchItemToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.menuMonthToDateSalesReportByBranchItemToolStripMenuItem.Text = "72E.Month to Date Sales Report By Branch / Item"
        '
        'menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem
        '
        Me.menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem.Name = "menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem"
        Me.menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem.Text = "72F.Sales & Stock On Van Report By Van / Sales Order / Item"
        '
        'GFreeItemInEachMonthReportBySalesmanToolStripMenuItem
        '
        Me.GFreeItemInEachMonthReportBySalesmanToolStripMenuItem.Name = "GFreeItemInEachMonthReportBySalesmanToolStripMenuItem"
        Me.GFreeItemInEachMonthReportBySalesmanToolStripMenuItem.Size = New System.Drawing.Size(436, 22)
        Me.GFreeItemInEachMonthReportBySalesmanToolStripMenuItem.Text = "72G.Free Item In Each Month Report By Salesman"
        '
        'menuReport72H
        '
        Me.menuReport72H.Name = "menuReport72H"
        Me.menuReport72H.Size = New System.Drawing.Size(436, 22)
        Me.menuReport72H.Text = "72H.Customer Got Free Item In Each Month Report By Salesman"
        '
        'menuReport72I
        '
        Me.menuReport72I.Name = "menuReport72I"
        Me.menuReport72I.Size = New System.Drawing.Size(436, 22)
        Me.menuReport72I.Text = "72I.Customer Bought  Item In Each Month Report By Salesman"
        '
        'menuReport72J
        '
        Me.menuReport72J.Name = "menuReport72J"
        Me.menuReport72J.Size = New System.Drawing.Size(436, 22)
        Me.menuReport72J.Text = "72J.Summary Sales Order In Each Month Report By Salesman"
        '
        'menuReport72K
        '
        Me.menuReport72K.Name = "menuReport72K"
        Me.menuReport72K.Size = New System.Drawing.Size(436, 22)
        Me.menuReport72K.Text = "72K.Daily Sales On Time Report By Customer / Item"
        '
        'menuReport72L
        '
        Me.menuReport72L.Name = "menuReport72L"
        Me.menuReport72L.Size = New System.Drawing.Size(436, 22)
        Me.menuReport72L.Text = "72L.Daily Sales And Free Report By Customer / Date "
        '
        'menuReport72M
        '
        Me.menuReport72M.Name = "menuReport72M"
        Me.menuReport72M.Size = New System.Drawing.Size(436, 22)
        Me.menuReport72M.Text = "72M.Summary Sales By Branch / Visited / Effectived"
        '
        'parentGoodsReturnedReport73
        '
        Me.parentGoodsReturnedReport73.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menGoodsReturnedDocumentCashChequeCustomer, Me.menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem, Me.menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem, Me.menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem, Me.menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem, Me.menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem, Me.GoodsReturnedTemporaryDocumentToolStripMenuItem})
        Me.parentGoodsReturnedReport73.Name = "parentGoodsReturnedReport73"
        Me.parentGoodsReturnedReport73.Size = New System.Drawing.Size(395, 22)
        Me.parentGoodsReturnedReport73.Text = "73.Goods Returned Report"
        '
        'menGoodsReturnedDocumentCashChequeCustomer
        '
        Me.menGoodsReturnedDocumentCashChequeCustomer.Name = "menGoodsReturnedDocumentCashChequeCustomer"
        Me.menGoodsReturnedDocumentCashChequeCustomer.Size = New System.Drawing.Size(434, 22)
        Me.menGoodsReturnedDocumentCashChequeCustomer.Text = "731.Goods Returned Document <Cash / Cheque Customer>"
        '
        'menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem
        '
        Me.menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem.Name = "menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem"
        Me.menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem.Text = "732.Goods Returned Document <Credit Customer>"
        '
        'menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem
        '
        Me.menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem.Name = "menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem"
        Me.menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem.Text = "733.Goods Returned Document <Order Booking Customer>"
        '
        'menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem
        '
        Me.menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem.Name = "menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem"
        Me.menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem.Text = "734.Summary Goods Returned Report By Date / Salesman"
        '
        'menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem
        '
        Me.menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem.Name = "menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem"
        Me.menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem.Text = "735.Summary Goods Returned Report By Date / Item"
        '
        'menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem
        '
        Me.menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem.Name = "menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem"
        Me.menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem.Text = "736.Summary Goods Returned Report By Date / Customer / Item"
        '
        'GoodsReturnedTemporaryDocumentToolStripMenuItem
        '
        Me.GoodsReturnedTemporaryDocumentToolStripMenuItem.Name = "GoodsReturnedTemporaryDocumentToolStripMenuItem"
        Me.GoodsReturnedTemporaryDocumentToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.GoodsReturnedTemporaryDocumentToolStripMenuItem.Text = "737.Goods Returned Temporary Document"
        '
        'parentCaseAndBottleReport74
        '
        Me.parentCaseAndBottleReport74.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSummaryCaseInsuranceReportByDateSaleman, Me.menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer, Me.menuSummaryCaseReturnedReportByDateSalesman, Me.menuSummaryBottleBuyBackReportByDateSalesman})
        Me.parentCaseAndBottleReport74.Name = "parentCaseAndBottleReport74"
        Me.parentCaseAndBottleReport74.Size = New System.Drawing.Size(395, 22)
        Me.parentCaseAndBottleReport74.Text = "74.Case And Bottle Guarantee Report "
        '
        'menuSummaryCaseInsuranceReportByDateSaleman
        '
        Me.menuSummaryCaseInsuranceReportByDateSaleman.Name = "menuSummaryCaseInsuranceReportByDateSaleman"
        Me.menuSummaryCaseInsuranceReportByDateSaleman.Size = New System.Drawing.Size(538, 22)
        Me.menuSummaryCaseInsuranceReportByDateSaleman.Text = "741.Summary Case Guarantee Report By Date / Salesman"
        '
        'menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer
        '
        Me.menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer.Name = "menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer"
        Me.menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer.Size = New System.Drawing.Size(538, 22)
        Me.menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer.Text = "742.Summary Case Guarantee Report By Customer / Sales Order <Credit Customer>"
        '
        'menuSummaryCaseReturnedReportByDateSalesman
        '
        Me.menuSummaryCaseReturnedReportByDateSalesman.Name = "menuSummaryCaseReturnedReportByDateSalesman"
        Me.menuSummaryCaseReturnedReportByDateSalesman.Size = New System.Drawing.Size(538, 22)
        Me.menuSummaryCaseReturnedReportByDateSalesman.Text = "743.Summary Case Guarantee Report By Date / Salesman"
        '
        'menuSummaryBottleBuyBackReportByDateSalesman
        '
        Me.menuSummaryBottleBuyBackReportByDateSalesman.Name = "menuSummaryBottleBuyBackReportByDateSalesman"
        Me.menuSummaryBottleBuyBackReportByDateSalesman.Size = New System.Drawing.Size(538, 22)
        Me.menuSummaryBottleBuyBackReportByDateSalesman.Text = "744.Summary Bottle Buy Back Report By Date / Salesman"
        '
        'childmenuCollectionReport
        '
        Me.childmenuCollectionReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDailyCollectionBySales, Me.menuCollectionBySalesNoInvoice, Me.menuSummaryCollectionBySalesNo, Me.menuCollectionBySalesNoCust, Me.menuChequeCollectionBySalesNo, Me.menuOutstandingReportByTripGroupCustomerInvoice, Me.menuCollectionByDateByInvoice})
        Me.childmenuCollectionReport.Name = "childmenuCollectionReport"
        Me.childmenuCollectionReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuCollectionReport.Text = "75.Money Collection Report"
        '
        'menuDailyCollectionBySales
        '
        Me.menuDailyCollectionBySales.Name = "menuDailyCollectionBySales"
        Me.menuDailyCollectionBySales.Size = New System.Drawing.Size(461, 22)
        Me.menuDailyCollectionBySales.Text = "751.Daily Money Collection Report By Salesman"
        '
        'menuCollectionBySalesNoInvoice
        '
        Me.menuCollectionBySalesNoInvoice.Name = "menuCollectionBySalesNoInvoice"
        Me.menuCollectionBySalesNoInvoice.Size = New System.Drawing.Size(461, 22)
        Me.menuCollectionBySalesNoInvoice.Text = "752.Daily Money Collection By Salesman / Date / Invoice"
        '
        'menuSummaryCollectionBySalesNo
        '
        Me.menuSummaryCollectionBySalesNo.Name = "menuSummaryCollectionBySalesNo"
        Me.menuSummaryCollectionBySalesNo.Size = New System.Drawing.Size(461, 22)
        Me.menuSummaryCollectionBySalesNo.Text = "753.Summary Money Collection Report By Salesman"
        '
        'menuCollectionBySalesNoCust
        '
        Me.menuCollectionBySalesNoCust.Name = "menuCollectionBySalesNoCust"
        Me.menuCollectionBySalesNoCust.Size = New System.Drawing.Size(461, 22)
        Me.menuCollectionBySalesNoCust.Text = "754.Summary Money Collection Report By Salesman / Date / Customer"
        '
        'menuChequeCollectionBySalesNo
        '
        Me.menuChequeCollectionBySalesNo.Name = "menuChequeCollectionBySalesNo"
        Me.menuChequeCollectionBySalesNo.Size = New System.Drawing.Size(461, 22)
        Me.menuChequeCollectionBySalesNo.Text = "755.Daily Cheque Collection Report By Salesman"
        '
        'menuOutstandingReportByTripGroupCustomerInvoice
        '
        Me.menuOutstandingReportByTripGroupCustomerInvoice.Name = "menuOutstandingReportByTripGroupCustomerInvoice"
        Me.menuOutstandingReportByTripGroupCustomerInvoice.Size = New System.Drawing.Size(461, 22)
        Me.menuOutstandingReportByTripGroupCustomerInvoice.Text = "756.Outstanding Report By Trip Group / Customer / Invoice"
        '
        'childmenuStockReport
        '
        Me.childmenuStockReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuVan1, Me.menuWarehouse1, Me.menuBranch1})
        Me.childmenuStockReport.Name = "childmenuStockReport"
        Me.childmenuStockReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuStockReport.Text = "76.Stock Report"
        '
        'menuVan1
        '
        Me.menuVan1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuStockLoadedToVan, Me.menuStockReturnFromVan, Me.menuStockAdjustForVan, Me.menuStockBalanceByVanItem, Me.menuSummaryStockBalanceByItem, Me.menuStockCardByVanItem, Me.menuStockMovementByVanItem, Me.menuStockDiscrepancyByVan, Me.menuAdjustStockByCount})
        Me.menuVan1.Name = "menuVan1"
        Me.menuVan1.Size = New System.Drawing.Size(161, 22)
        Me.menuVan1.Text = "761.Van"
        '
        'menuStockLoadedToVan
        '
        Me.menuStockLoadedToVan.Name = "menuStockLoadedToVan"
        Me.menuStockLoadedToVan.Size = New System.Drawing.Size(342, 22)
        Me.menuStockLoadedToVan.Text = "7611.Stock Transferred To Van Report"
        '
        'menuStockReturnFromVan
        '
        Me.menuStockReturnFromVan.Name = "menuStockReturnFromVan"
        Me.menuStockReturnFromVan.Size = New System.Drawing.Size(342, 22)
        Me.menuStockReturnFromVan.Text = "7612.Stock Returned From Van Report"
        '
        'menuStockAdjustForVan
        '
        Me.menuStockAdjustForVan.Name = "menuStockAdjustForVan"
        Me.menuStockAdjustForVan.Size = New System.Drawing.Size(342, 22)
        Me.menuStockAdjustForVan.Text = "7613.Stock On Van Adjustment (Manual) Report"
        '
        'menuStockBalanceByVanItem
        '
        Me.menuStockBalanceByVanItem.Name = "menuStockBalanceByVanItem"
        Me.menuStockBalanceByVanItem.Size = New System.Drawing.Size(342, 22)
        Me.menuStockBalanceByVanItem.Text = "7614.Stock Balance (Van) Report By Van"
        '
        'menuSummaryStockBalanceByItem
        '
        Me.menuSummaryStockBalanceByItem.Name = "menuSummaryStockBalanceByItem"
        Me.menuSummaryStockBalanceByItem.Size = New System.Drawing.Size(342, 22)
        Me.menuSummaryStockBalanceByItem.Text = "7615.Summary Stock Balance (Van) Report"
        '
        'menuStockCardByVanItem
        '
        Me.menuStockCardByVanItem.Name = "menuStockCardByVanItem"
        Me.menuStockCardByVanItem.Size = New System.Drawing.Size(342, 22)
        Me.menuStockCardByVanItem.Text = "7616.Stock Card (Van )Report"
        '
        'menuStockMovementByVanItem
        '
        Me.menuStockMovementByVanItem.Name = "menuStockMovementByVanItem"
        Me.menuStockMovementByVanItem.Size = New System.Drawing.Size(342, 22)
        Me.menuStockMovementByVanItem.Text = "7617.Stock Movement (Van) Report"
        '
        'menuStockDiscrepancyByVan
        '
        Me.menuStockDiscrepancyByVan.Name = "menuStockDiscrepancyByVan"
        Me.menuStockDiscrepancyByVan.Size = New System.Drawing.Size(342, 22)
        Me.menuStockDiscrepancyByVan.Text = "7618.Stock Discrepancy (From PDA) Report"
        '
        'menuAdjustStockByCount
        '
        Me.menuAdjustStockByCount.Name = "menuAdjustStockByCount"
        Me.menuAdjustStockByCount.Size = New System.Drawing.Size(342, 22)
        Me.menuAdjustStockByCount.Text = "7619.Stock Adjustment (From PDA) Report"
        '
        'menuWarehouse1
        '
        Me.menuWarehouse1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuGoodsReceivedFromSupplierReport_Warehouse, Me.menuGoodsReturntoSupplierReport_Warehouse, Me.menuStockInWarehouseAdjustmentManualReport_Warehouse, Me.menuStockBalanceWarehouseReportByWarehouse_Warehouse, Me.menuSummaryStockBalanceWarehouseReport_Warehouse, Me.menuStockCardWarehouseReport_Warehouse, Me.menuStockMovementWarehouseReport_Warehouse, Me.menuPurchaseOrderStatusReport, Me.ToolStripSeparator3, Me.menuGoodsReceivedSupplierReportByItem})
        Me.menuWarehouse1.Name = "menuWarehouse1"
        Me.menuWarehouse1.Size = New System.Drawing.Size(161, 22)
        Me.menuWarehouse1.Text = "762.Warehouse"
        '
        'menuGoodsReceivedFromSupplierReport_Warehouse
        '
        Me.menuGoodsReceivedFromSupplierReport_Warehouse.Name = "menuGoodsReceivedFromSupplierReport_Warehouse"
        Me.menuGoodsReceivedFromSupplierReport_Warehouse.Size = New System.Drawing.Size(383, 22)
        Me.menuGoodsReceivedFromSupplierReport_Warehouse.Text = "7621.Goods Received From Supplier Report"
        '
        'menuGoodsReturntoSupplierReport_Warehouse
        '
        Me.menuGoodsReturntoSupplierReport_Warehouse.Name = "menuGoodsReturntoSupplierReport_Warehouse"
        Me.menuGoodsReturntoSupplierReport_Warehouse.Size = New System.Drawing.Size(383, 22)
        Me.menuGoodsReturntoSupplierReport_Warehouse.Text = "7622.Goods Returned To Supplier Report"
        '
        'menuStockInWarehouseAdjustmentManualReport_Warehouse
        '
        Me.menuStockInWarehouseAdjustmentManualReport_Warehouse.Name = "menuStockInWarehouseAdjustmentManualReport_Warehouse"
        Me.menuStockInWarehouseAdjustmentManualReport_Warehouse.Size = New System.Drawing.Size(383, 22)
        Me.menuStockInWarehouseAdjustmentManualReport_Warehouse.Text = "7623.Stock In Warehouse Adjustment (Manual) Report"
        '
        'menuStockBalanceWarehouseReportByWarehouse_Warehouse
        '
        Me.menuStockBalanceWarehouseReportByWarehouse_Warehouse.Name = "menuStockBalanceWarehouseReportByWarehouse_Warehouse"
        Me.menuStockBalanceWarehouseReportByWarehouse_Warehouse.Size = New System.Drawing.Size(383, 22)
        Me.menuStockBalanceWarehouseReportByWarehouse_Warehouse.Text = "7624.Stock Balance (Warehouse) Report By Warehouse"
        '
        'menuSummaryStockBalanceWarehouseReport_Warehouse
        '
        Me.menuSummaryStockBalanceWarehouseReport_Warehouse.Name = "menuSummaryStockBalanceWarehouseReport_Warehouse"
        Me.menuSummaryStockBalanceWarehouseReport_Warehouse.Size = New System.Drawing.Size(383, 22)
        Me.menuSummaryStockBalanceWarehouseReport_Warehouse.Text = "7625.Summary Stock Balance (Warehouse) Report"
        '
        'menuStockCardWarehouseReport_Warehouse
        '
        Me.menuStockCardWarehouseReport_Warehouse.Name = "menuStockCardWarehouseReport_Warehouse"
        Me.menuStockCardWarehouseReport_Warehouse.Size = New System.Drawing.Size(383, 22)
        Me.menuStockCardWarehouseReport_Warehouse.Text = "7626.Stock Card (Warehouse) Report"
        '
        'menuStockMovementWarehouseReport_Warehouse
        '
        Me.menuStockMovementWarehouseReport_Warehouse.Name = "menuStockMovementWarehouseReport_Warehouse"
        Me.menuStockMovementWarehouseReport_Warehouse.Size = New System.Drawing.Size(383, 22)
        Me.menuStockMovementWarehouseReport_Warehouse.Text = "7627.Stock Movement (Warehouse) Report"
        '
        'menuPurchaseOrderStatusReport
        '
        Me.menuPurchaseOrderStatusReport.Name = "menuPurchaseOrderStatusReport"
        Me.menuPurchaseOrderStatusReport.Size = New System.Drawing.Size(383, 22)
        Me.menuPurchaseOrderStatusReport.Text = "7628.Purchase Order Status Report"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(380, 6)
        '
        'menuGoodsReceivedSupplierReportByItem
        '
        Me.menuGoodsReceivedSupplierReportByItem.Name = "menuGoodsReceivedSupplierReportByItem"
        Me.menuGoodsReceivedSupplierReportByItem.Size = New System.Drawing.Size(383, 22)
        Me.menuGoodsReceivedSupplierReportByItem.Text = "7629.Goods Received from Supplier By Item Report(PO)"
        '
        'menuBranch1
        '
        Me.menuBranch1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuStockBalanceBranchReportByBranch, Me.menuSummaryStockBalanceBranchReport})
        Me.menuBranch1.Name = "menuBranch1"
        Me.menuBranch1.Size = New System.Drawing.Size(161, 22)
        Me.menuBranch1.Text = "763.Branch"
        '
        'menuStockBalanceBranchReportByBranch
        '
        Me.menuStockBalanceBranchReportByBranch.Name = "menuStockBalanceBranchReportByBranch"
        Me.menuStockBalanceBranchReportByBranch.Size = New System.Drawing.Size(332, 22)
        Me.menuStockBalanceBranchReportByBranch.Text = "7631.Stock Balance (Branch) Report By Branch"
        '
        'menuSummaryStockBalanceBranchReport
        '
        Me.menuSummaryStockBalanceBranchReport.Name = "menuSummaryStockBalanceBranchReport"
        Me.menuSummaryStockBalanceBranchReport.Size = New System.Drawing.Size(332, 22)
        Me.menuSummaryStockBalanceBranchReport.Text = "7632.Summary Stock Balance (Branch) Report"
        '
        'menuRptCoupon
        '
        Me.menuRptCoupon.Name = "menuRptCoupon"
        Me.menuRptCoupon.Size = New System.Drawing.Size(395, 22)
        Me.menuRptCoupon.Text = "77.Coupon Report"
        '
        'childmenuCustomerVisitReport
        '
        Me.childmenuCustomerVisitReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCustomerVisitReportBySalesman, Me.menuCustomerVisitAnalysisReport, Me.CustomerNoVisitedToolStripMenuItem, Me.CustomerVisitInEachMonthBySalesman, Me.mnuCustomerNameSoldInEachMonthReportBySalesman, Me.SalesmanWorkingDateToolStripMenuItem})
        Me.childmenuCustomerVisitReport.Name = "childmenuCustomerVisitReport"
        Me.childmenuCustomerVisitReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuCustomerVisitReport.Text = "78.Customer Visit Report"
        '
        'menuCustomerVisitReportBySalesman
        '
        Me.menuCustomerVisitReportBySalesman.Name = "menuCustomerVisitReportBySalesman"
        Me.menuCustomerVisitReportBySalesman.Size = New System.Drawing.Size(447, 22)
        Me.menuCustomerVisitReportBySalesman.Text = "781.Customer Visit Report By Salesman"
        '
        'menuCustomerVisitAnalysisReport
        '
        Me.menuCustomerVisitAnalysisReport.Name = "menuCustomerVisitAnalysisReport"
        Me.menuCustomerVisitAnalysisReport.Size = New System.Drawing.Size(447, 22)
        Me.menuCustomerVisitAnalysisReport.Text = "782.Customer Visit Analysis Report"
        '
        'CustomerNoVisitedToolStripMenuItem
        '
        Me.CustomerNoVisitedToolStripMenuItem.Name = "CustomerNoVisitedToolStripMenuItem"
        Me.CustomerNoVisitedToolStripMenuItem.Size = New System.Drawing.Size(447, 22)
        Me.CustomerNoVisitedToolStripMenuItem.Text = "783.Customer Non Visited Report"
        '
        'CustomerVisitInEachMonthBySalesman
        '
        Me.CustomerVisitInEachMonthBySalesman.Name = "CustomerVisitInEachMonthBySalesman"
        Me.CustomerVisitInEachMonthBySalesman.Size = New System.Drawing.Size(447, 22)
        Me.CustomerVisitInEachMonthBySalesman.Text = "784.Customer Visit In Each Month Report By Salesman"
        '
        'mnuCustomerNameSoldInEachMonthReportBySalesman
        '
        Me.mnuCustomerNameSoldInEachMonthReportBySalesman.Name = "mnuCustomerNameSoldInEachMonthReportBySalesman"
        Me.mnuCustomerNameSoldInEachMonthReportBySalesman.Size = New System.Drawing.Size(447, 22)
        Me.mnuCustomerNameSoldInEachMonthReportBySalesman.Text = "785.Customer Order Report By Customer / Salesman In Each Month"
        '
        'SalesmanWorkingDateToolStripMenuItem
        '
        Me.SalesmanWorkingDateToolStripMenuItem.Name = "SalesmanWorkingDateToolStripMenuItem"
        Me.SalesmanWorkingDateToolStripMenuItem.Size = New System.Drawing.Size(447, 22)
        Me.SalesmanWorkingDateToolStripMenuItem.Text = "786.Salesman working date in each month Report"
        '
        'menuSalesTargetReport
        '
        Me.menuSalesTargetReport.Name = "menuSalesTargetReport"
        Me.menuSalesTargetReport.Size = New System.Drawing.Size(395, 22)
        Me.menuSalesTargetReport.Text = "79.Sales Target Report"
        '
        'childmenuFreeSPReport
        '
        Me.childmenuFreeSPReport.Name = "childmenuFreeSPReport"
        Me.childmenuFreeSPReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuFreeSPReport.Text = "7A.Special Free Item Quota Report"
        '
        'childmenuExchangeReport
        '
        Me.childmenuExchangeReport.Name = "childmenuExchangeReport"
        Me.childmenuExchangeReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuExchangeReport.Text = "7B.Summary Goods Exchanged Report By Salesman / Item"
        '
        'menuExpeseReport
        '
        Me.menuExpeseReport.Name = "menuExpeseReport"
        Me.menuExpeseReport.Size = New System.Drawing.Size(395, 22)
        Me.menuExpeseReport.Text = "7C.Daily Expense and Other Income Report"
        '
        'menuCustomerCountStock
        '
        Me.menuCustomerCountStock.Name = "menuCustomerCountStock"
        Me.menuCustomerCountStock.Size = New System.Drawing.Size(395, 22)
        Me.menuCustomerCountStock.Text = "7D.Customer Stock Report"
        '
        'childmenuGISReport
        '
        Me.childmenuGISReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.menuGISSales, Me.menu7E3SalesmanDailyOpertionTracking_GoogleEart, Me.menuCustomerLocation, Me.menuCustomerLocationBaseOnSalesVolumn})
        Me.childmenuGISReport.Name = "childmenuGISReport"
        Me.childmenuGISReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuGISReport.Text = "7E.GIS Report <Google Earth>"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(333, 22)
        Me.ToolStripMenuItem4.Text = "7E1.Salesman Movement Tracking (Online)"
        '
        'menuGISSales
        '
        Me.menuGISSales.Name = "menuGISSales"
        Me.menuGISSales.Size = New System.Drawing.Size(333, 22)
        Me.menuGISSales.Text = "7E2.Salesman Movement Tracking (Offline)"
        '
        'menu7E3SalesmanDailyOpertionTracking_GoogleEart
        '
        Me.menu7E3SalesmanDailyOpertionTracking_GoogleEart.Name = "menu7E3SalesmanDailyOpertionTracking_GoogleEart"
        Me.menu7E3SalesmanDailyOpertionTracking_GoogleEart.Size = New System.Drawing.Size(333, 22)
        Me.menu7E3SalesmanDailyOpertionTracking_GoogleEart.Text = "7E3.Salesman Daily Operation Tracking"
        '
        'menuCustomerLocation
        '
        Me.menuCustomerLocation.Name = "menuCustomerLocation"
        Me.menuCustomerLocation.Size = New System.Drawing.Size(333, 22)
        Me.menuCustomerLocation.Text = "7E4.Customer Location"
        '
        'menuCustomerLocationBaseOnSalesVolumn
        '
        Me.menuCustomerLocationBaseOnSalesVolumn.Name = "menuCustomerLocationBaseOnSalesVolumn"
        Me.menuCustomerLocationBaseOnSalesVolumn.Size = New System.Drawing.Size(333, 22)
        Me.menuCustomerLocationBaseOnSalesVolumn.Text = "7E5.Customer Location Based On Sales Volume"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.F1SalesmanMovementTrackingonLineToolStripMenuItem, Me.F2SalesmanMovementTrackingOffLineToolStripMenuItem, Me.F3SalesmanDailyOpertionTrackingToolStripMenuItem, Me.F4CustomerLocationToolStripMenuItem, Me.F5CustomerLocationBasedBySalesVolumeToolStripMenuItem})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(395, 22)
        Me.ToolStripMenuItem6.Text = "7F.GIS Report <Google Map>"
        '
        'F1SalesmanMovementTrackingonLineToolStripMenuItem
        '
        Me.F1SalesmanMovementTrackingonLineToolStripMenuItem.Name = "F1SalesmanMovementTrackingonLineToolStripMenuItem"
        Me.F1SalesmanMovementTrackingonLineToolStripMenuItem.Size = New System.Drawing.Size(332, 22)
        Me.F1SalesmanMovementTrackingonLineToolStripMenuItem.Text = "7F1.Salesman Movement Tracking (Online)"
        '
        'F2SalesmanMovementTrackingOffLineToolStripMenuItem
        '
        Me.F2SalesmanMovementTrackingOffLineToolStripMenuItem.Name = "F2SalesmanMovementTrackingOffLineToolStripMenuItem"
        Me.F2SalesmanMovementTrackingOffLineToolStripMenuItem.Size = New System.Drawing.Size(332, 22)
        Me.F2SalesmanMovementTrackingOffLineToolStripMenuItem.Text = "7F2.Salesman Movement Tracking (Offline)"
        '
        'F3SalesmanDailyOpertionTrackingToolStripMenuItem
        '
        Me.F3SalesmanDailyOpertionTrackingToolStripMenuItem.Name = "F3SalesmanDailyOpertionTrackingToolStripMenuItem"
        Me.F3SalesmanDailyOpertionTrackingToolStripMenuItem.Size = New System.Drawing.Size(332, 22)
        Me.F3SalesmanDailyOpertionTrackingToolStripMenuItem.Text = "7F3.Salesman Daily Operation Tracking"
        '
        'F4CustomerLocationToolStripMenuItem
        '
        Me.F4CustomerLocationToolStripMenuItem.Name = "F4CustomerLocationToolStripMenuItem"
        Me.F4CustomerLocationToolStripMenuItem.Size = New System.Drawing.Size(332, 22)
        Me.F4CustomerLocationToolStripMenuItem.Text = "7F4.Customer Location"
        '
        'F5CustomerLocationBasedBySalesVolumeToolStripMenuItem
        '
        Me.F5CustomerLocationBasedBySalesVolumeToolStripMenuItem.Name = "F5CustomerLocationBasedBySalesVolumeToolStripMenuItem"
        Me.F5CustomerLocationBasedBySalesVolumeToolStripMenuItem.Size = New System.Drawing.Size(332, 22)
        Me.F5CustomerLocationBasedBySalesVolumeToolStripMenuItem.Text = "7F5.Customer Location Based On Sales Volume"
        '
        'menuRptSynchronize
        '
        Me.menuRptSynchronize.Name = "menuRptSynchronize"
        Me.menuRptSynchronize.Size = New System.Drawing.Size(395, 22)
        Me.menuRptSynchronize.Text = "7G.Last Synchronized Report"
        '
        'menuViewUserLogRpt
        '
        Me.menuViewUserLogRpt.Name = "menuViewUserLogRpt"
        Me.menuViewUserLogRpt.Size = New System.Drawing.Size(395, 22)
        Me.menuViewUserLogRpt.Text = "7H.View User Log"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(392, 6)
        '
        'childmenuDistributionReport
        '
        Me.childmenuDistributionReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDistributionByCallCard, Me.menuDistributionBySales, Me.menuDistributionByAll})
        Me.childmenuDistributionReport.Name = "childmenuDistributionReport"
        Me.childmenuDistributionReport.Size = New System.Drawing.Size(395, 22)
        Me.childmenuDistributionReport.Text = "7I.Distribution Report"
        '
        'menuDistributionByCallCard
        '
        Me.menuDistributionByCallCard.Name = "menuDistributionByCallCard"
        Me.menuDistributionByCallCard.Size = New System.Drawing.Size(223, 22)
        Me.menuDistributionByCallCard.Text = "7I1.Distribution By Call Card"
        '
        'menuDistributionBySales
        '
        Me.menuDistributionBySales.Name = "menuDistributionBySales"
        Me.menuDistributionBySales.Size = New System.Drawing.Size(223, 22)
        Me.menuDistributionBySales.Text = "7I2.Distribution By Sales"
        '
        'menuDistributionByAll
        '
        Me.menuDistributionByAll.Name = "menuDistributionByAll"
        Me.menuDistributionByAll.Size = New System.Drawing.Size(223, 22)
        Me.menuDistributionByAll.Text = "7I3.Distribution By All"
        '
        'JConsolidateReportToolStripMenuItem
        '
        Me.JConsolidateReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuConsolidateStkBal, Me.menuConsolidateSumRpt, Me.menuConsolidateSumCateItem, Me.menuConsolidateSumReturnClassCate, Me.menuConsolidateSumReturnCateItem, Me.menuConsolidateCustLocation, Me.menuConsolidateCustomerLocationBasedOnSalesVolumn})
        Me.JConsolidateReportToolStripMenuItem.Name = "JConsolidateReportToolStripMenuItem"
        Me.JConsolidateReportToolStripMenuItem.Size = New System.Drawing.Size(395, 22)
        Me.JConsolidateReportToolStripMenuItem.Text = "7J.Consolidate Report"
        '
        'menuConsolidateStkBal
        '
        Me.menuConsolidateStkBal.Name = "menuConsolidateStkBal"
        Me.menuConsolidateStkBal.Size = New System.Drawing.Size(376, 22)
        Me.menuConsolidateStkBal.Text = "7J1.Stock Balance Report"
        '
        'menuConsolidateSumRpt
        '
        Me.menuConsolidateSumRpt.Name = "menuConsolidateSumRpt"
        Me.menuConsolidateSumRpt.Size = New System.Drawing.Size(376, 22)
        Me.menuConsolidateSumRpt.Text = "7J2.Summary Report By Class / Category"
        '
        'menuConsolidateSumCateItem
        '
        Me.menuConsolidateSumCateItem.Name = "menuConsolidateSumCateItem"
        Me.menuConsolidateSumCateItem.Size = New System.Drawing.Size(376, 22)
        Me.menuConsolidateSumCateItem.Text = "7J3.Summary Report By Category / Item"
        '
        'menuConsolidateSumReturnClassCate
        '
        Me.menuConsolidateSumReturnClassCate.Name = "menuConsolidateSumReturnClassCate"
        Me.menuConsolidateSumReturnClassCate.Size = New System.Drawing.Size(376, 22)
        Me.menuConsolidateSumReturnClassCate.Text = "7J4.Summary Goods Return Report By Class / Category"
        '
        'menuConsolidateSumReturnCateItem
        '
        Me.menuConsolidateSumReturnCateItem.Name = "menuConsolidateSumReturnCateItem"
        Me.menuConsolidateSumReturnCateItem.Size = New System.Drawing.Size(376, 22)
        Me.menuConsolidateSumReturnCateItem.Text = "7J5.Summary Goods Return Report By Category / Item"
        '
        'menuConsolidateCustLocation
        '
        Me.menuConsolidateCustLocation.Name = "menuConsolidateCustLocation"
        Me.menuConsolidateCustLocation.Size = New System.Drawing.Size(376, 22)
        Me.menuConsolidateCustLocation.Text = "7J6.Customer Location"
        '
        'menuConsolidateCustomerLocationBasedOnSalesVolumn
        '
        Me.menuConsolidateCustomerLocationBasedOnSalesVolumn.Name = "menuConsolidateCustomerLocationBasedOnSalesVolumn"
        Me.menuConsolidateCustomerLocationBasedOnSalesVolumn.Size = New System.Drawing.Size(376, 22)
        Me.menuConsolidateCustomerLocationBasedOnSalesVolumn.Text = "7J7.Customer Location Based On Sales Volume"
        '
        'menuTaxReportToolStripMenuItem
        '
        Me.menuTaxReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.K1SalesTaxReportToolStripMenuItem, Me.K2PurchaseTaxReportToolStripMenuItem, Me.menu7K3SalesTaxReportPCG})
        Me.menuTaxReportToolStripMenuItem.Name = "menuTaxReportToolStripMenuItem"
        Me.menuTaxReportToolStripMenuItem.Size = New System.Drawing.Size(395, 22)
        Me.menuTaxReportToolStripMenuItem.Text = "7K.Tax Report"
        '
        'K1SalesTaxReportToolStripMenuItem
        '
        Me.K1SalesTaxReportToolStripMenuItem.Name = "K1SalesTaxReportToolStripMenuItem"
        Me.K1SalesTaxReportToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.K1SalesTaxReportToolStripMenuItem.Text = "7K1.Sales Tax Report"
        '
        'K2PurchaseTaxReportToolStripMenuItem
        '
        Me.K2PurchaseTaxReportToolStripMenuItem.Name = "K2PurchaseTaxReportToolStripMenuItem"
        Me.K2PurchaseTaxReportToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.K2PurchaseTaxReportToolStripMenuItem.Text = "7K2.Purchase Tax Report"
        '
        'menu7K3SalesTaxReportPCG
        '
        Me.menu7K3SalesTaxReportPCG.Name = "menu7K3SalesTaxReportPCG"
        Me.menu7K3SalesTaxReportPCG.Size = New System.Drawing.Size(230, 22)
        Me.menu7K3SalesTaxReportPCG.Text = "7K3.Sales Tax Report <Full>"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(392, 6)
        '
        'menu7LGPSApprovedReport
        '
        Me.menu7LGPSApprovedReport.Name = "menu7LGPSApprovedReport"
        Me.menu7LGPSApprovedReport.Size = New System.Drawing.Size(395, 22)
        Me.menu7LGPSApprovedReport.Text = "7L.GPS Approved Report"
        '
        'ZCustomReportToolStripMenuItem
        '
        Me.ZCustomReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Z1CustomJalnorex, Me.Z2SummaryTransferAndCollectionMenuItem})
        Me.ZCustomReportToolStripMenuItem.Name = "ZCustomReportToolStripMenuItem"
        Me.ZCustomReportToolStripMenuItem.Size = New System.Drawing.Size(395, 22)
        Me.ZCustomReportToolStripMenuItem.Text = "7Z.Custom Report"
        Me.ZCustomReportToolStripMenuItem.Visible = False
        '
        'Z1CustomJalnorex
        '
        Me.Z1CustomJalnorex.Name = "Z1CustomJalnorex"
        Me.Z1CustomJalnorex.Size = New System.Drawing.Size(278, 22)
        Me.Z1CustomJalnorex.Text = "7Z1.Sales Working"
        '
        'Z2SummaryTransferAndCollectionMenuItem
        '
        Me.Z2SummaryTransferAndCollectionMenuItem.Enabled = False
        Me.Z2SummaryTransferAndCollectionMenuItem.Name = "Z2SummaryTransferAndCollectionMenuItem"
        Me.Z2SummaryTransferAndCollectionMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.Z2SummaryTransferAndCollectionMenuItem.Text = "7Z2.Summary Transfer and Collection"
        Me.Z2SummaryTransferAndCollectionMenuItem.Visible = False
        '
        'MExchangeReportToolStripMenuItem
        '
        Me.MExchangeReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M1ToolStripMenuItem, Me.M2ToolStripMenuItem, Me.M3ToolStripMenuItem})
        Me.MExchangeReportToolStripMenuItem.Name = "MExchangeReportToolStripMenuItem"
        Me.MExchangeReportToolStripMenuItem.Size = New System.Drawing.Size(395, 22)
        Me.MExchangeReportToolStripMenuItem.Text = "7M.Exchange Report"
        '
        'M1ToolStripMenuItem
        '
        Me.M1ToolStripMenuItem.Name = "M1ToolStripMenuItem"
        Me.M1ToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.M1ToolStripMenuItem.Text = "7M1.By Salesman"
        '
        'M2ToolStripMenuItem
        '
        Me.M2ToolStripMenuItem.Name = "M2ToolStripMenuItem"
        Me.M2ToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.M2ToolStripMenuItem.Text = "7M2.By Salesman / Shop Type"
        '
        'M3ToolStripMenuItem
        '
        Me.M3ToolStripMenuItem.Name = "M3ToolStripMenuItem"
        Me.M3ToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.M3ToolStripMenuItem.Text = "7M3.By Salesman / Customer / Item"
        '
        'NรายงานการขายStockประจำวนToolStripMenuItem
        '
        Me.NรายงานการขายStockประจำวนToolStripMenuItem.Name = "NรายงานการขายStockประจำวนToolStripMenuItem"
        Me.NรายงานการขายStockประจำวนToolStripMenuItem.Size = New System.Drawing.Size(395, 22)
        Me.NรายงานการขายStockประจำวนToolStripMenuItem.Text = "7N.รายงานการขาย - Stock ประจำวัน"
        '
        'menuReportTransport
        '
        Me.menuReportTransport.Name = "menuReportTransport"
        Me.menuReportTransport.Size = New System.Drawing.Size(395, 22)
        Me.menuReportTransport.Text = "7O.รายงานใบว่าจ้างขนส่ง"
        '
        'MainMenuImportExport
        '
        Me.MainMenuImportExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuImportMasterText, Me.menuExportTransText, Me.menuImportMasterSQL, Me.menuExportTransSQL, Me.menuImportExcel, Me.menuReceiveHeadOffice, Me.menuSetPath, Me.ToolStripSeparator2, Me.menuCooperateUpdate, Me.ToolStripSeparator7, Me.ExportTransactionDataTextQADToolStripMenuItem, Me.ExcelPivotExportTransactionDatapivotMenuItem, Me.ToolStripSeparator12, Me.menuExportMAC5, Me.menuGBExportToTL, Me.menuGBExport, Me.EInterfaceDataWithDRAROLIXToolStripMenuItem})
        Me.MainMenuImportExport.Name = "MainMenuImportExport"
        Me.MainMenuImportExport.Size = New System.Drawing.Size(116, 20)
        Me.MainMenuImportExport.Text = "8.Import / Export"
        '
        'menuImportMasterText
        '
        Me.menuImportMasterText.Name = "menuImportMasterText"
        Me.menuImportMasterText.Size = New System.Drawing.Size(348, 22)
        Me.menuImportMasterText.Text = "81.Import Master Data <Text>"
        '
        'menuExportTransText
        '
        Me.menuExportTransText.Name = "menuExportTransText"
        Me.menuExportTransText.Size = New System.Drawing.Size(348, 22)
        Me.menuExportTransText.Text = "82.Export Transaction Data <Text>"
        '
        'menuImportMasterSQL
        '
        Me.menuImportMasterSQL.Name = "menuImportMasterSQL"
        Me.menuImportMasterSQL.Size = New System.Drawing.Size(348, 22)
        Me.menuImportMasterSQL.Text = "83.Import Master Data <SQL>"
        '
        'menuExportTransSQL
        '
        Me.menuExportTransSQL.Name = "menuExportTransSQL"
        Me.menuExportTransSQL.Size = New System.Drawing.Size(348, 22)
        Me.menuExportTransSQL.Text = "84.Export Transaction Data <SQL>"
        '
        'menuImportExcel
        '
        Me.menuImportExcel.Name = "menuImportExcel"
        Me.menuImportExcel.Size = New System.Drawing.Size(348, 22)
        Me.menuImportExcel.Text = "85.Import Master Data <Excel xlsx>"
        '
        'menuReceiveHeadOffice
        '
        Me.menuReceiveHeadOffice.Name = "menuReceiveHeadOffice"
        Me.menuReceiveHeadOffice.Size = New System.Drawing.Size(348, 22)
        Me.menuReceiveHeadOffice.Text = "86.Receive Data From Head Office"
        '
        'menuSetPath
        '
        Me.menuSetPath.Name = "menuSetPath"
        Me.menuSetPath.Size = New System.Drawing.Size(348, 22)
        Me.menuSetPath.Text = "87.Set Path"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(345, 6)
        '
        'menuCooperateUpdate
        '
        Me.menuCooperateUpdate.Name = "menuCooperateUpdate"
        Me.menuCooperateUpdate.Size = New System.Drawing.Size(348, 22)
        Me.menuCooperateUpdate.Text = "88.Cooperate Update"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(345, 6)
        '
        'ExportTransactionDataTextQADToolStripMenuItem
        '
        Me.ExportTransactionDataTextQADToolStripMenuItem.Name = "ExportTransactionDataTextQADToolStripMenuItem"
        Me.ExportTransactionDataTextQADToolStripMenuItem.Size = New System.Drawing.Size(348, 22)
        Me.ExportTransactionDataTextQADToolStripMenuItem.Text = "89.Export Transaction Data <Text-QAD>"
        '
        'ExcelPivotExportTransactionDatapivotMenuItem
        '
        Me.ExcelPivotExportTransactionDatapivotMenuItem.Name = "ExcelPivotExportTransactionDatapivotMenuItem"
        Me.ExcelPivotExportTransactionDatapivotMenuItem.Size = New System.Drawing.Size(348, 22)
        Me.ExcelPivotExportTransactionDatapivotMenuItem.Text = "8A.Export Transaction Data <Excel Pivot>"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(345, 6)
        '
        'menuExportMAC5
        '
        Me.menuExportMAC5.Name = "menuExportMAC5"
        Me.menuExportMAC5.Size = New System.Drawing.Size(348, 22)
        Me.menuExportMAC5.Text = "8B.Interface Data with MAC5"
        '
        'menuGBExportToTL
        '
        Me.menuGBExportToTL.Name = "menuGBExportToTL"
        Me.menuGBExportToTL.Size = New System.Drawing.Size(348, 22)
        Me.menuGBExportToTL.Text = "8C.Export Invoice Transaction To TL<Excel .xlsx>"
        '
        'menuGBExport
        '
        Me.menuGBExport.Name = "menuGBExport"
        Me.menuGBExport.Size = New System.Drawing.Size(348, 22)
        Me.menuGBExport.Text = "8D.Export Transaction Data <Excel .xlsx>"
        '
        'EInterfaceDataWithDRAROLIXToolStripMenuItem
        '
        Me.EInterfaceDataWithDRAROLIXToolStripMenuItem.Enabled = False
        Me.EInterfaceDataWithDRAROLIXToolStripMenuItem.Name = "EInterfaceDataWithDRAROLIXToolStripMenuItem"
        Me.EInterfaceDataWithDRAROLIXToolStripMenuItem.Size = New System.Drawing.Size(348, 22)
        Me.EInterfaceDataWithDRAROLIXToolStripMenuItem.Text = "8E.Interface Data with DRAROLIX"
        '
        'MainMenuSystemSetting
        '
        Me.MainMenuSystemSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuConfiguration, Me.menuDocumentNumber, Me.ToolStripSeparator27, Me.childmenuSecurity, Me.menuPCInformation})
        Me.MainMenuSystemSetting.Name = "MainMenuSystemSetting"
        Me.MainMenuSystemSetting.Size = New System.Drawing.Size(114, 20)
        Me.MainMenuSystemSetting.Text = "9.System Setting"
        '
        'menuConfiguration
        '
        Me.menuConfiguration.Name = "menuConfiguration"
        Me.menuConfiguration.Size = New System.Drawing.Size(256, 22)
        Me.menuConfiguration.Text = "91.System Configuration"
        '
        'menuDocumentNumber
        '
        Me.menuDocumentNumber.Name = "menuDocumentNumber"
        Me.menuDocumentNumber.Size = New System.Drawing.Size(256, 22)
        Me.menuDocumentNumber.Text = "92.Back Office Document Format"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(253, 6)
        '
        'childmenuSecurity
        '
        Me.childmenuSecurity.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuGroupAccount, Me.menuUserAccount, Me.tssMelveRo})
        Me.childmenuSecurity.Image = CType(resources.GetObject("childmenuSecurity.Image"), System.Drawing.Image)
        Me.childmenuSecurity.Name = "childmenuSecurity"
        Me.childmenuSecurity.Size = New System.Drawing.Size(256, 22)
        Me.childmenuSecurity.Text = "93.Security..."
        '
        'menuGroupAccount
        '
        Me.menuGroupAccount.Name = "menuGroupAccount"
        Me.menuGroupAccount.Size = New System.Drawing.Size(182, 22)
        Me.menuGroupAccount.Text = "931.Group Account"
        '
        'menuUserAccount
        '
        Me.menuUserAccount.Image = CType(resources.GetObject("menuUserAccount.Image"), System.Drawing.Image)
        Me.menuUserAccount.Name = "menuUserAccount"
        Me.menuUserAccount.Size = New System.Drawing.Size(182, 22)
        Me.menuUserAccount.Text = "932.User Account"
        '
        'tssMelveRo
        '
        Me.tssMelveRo.Name = "tssMelveRo"
        Me.tssMelveRo.Size = New System.Drawing.Size(179, 6)
        '
        'menuPCInformation
        '
        Me.menuPCInformation.Enabled = False
        Me.menuPCInformation.Name = "menuPCInformation"
        Me.menuPCInformation.Size = New System.Drawing.Size(256, 22)
        Me.menuPCInformation.Text = "PC Information"
        Me.menuPCInformation.Visible = False
        '
        'MainMenuExit
        '
        Me.MainMenuExit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuLogOff, Me.menuExitProgram})
        Me.MainMenuExit.Name = "MainMenuExit"
        Me.MainMenuExit.Size = New System.Drawing.Size(50, 20)
        Me.MainMenuExit.Text = "X.Exit"
        '
        'menuLogOff
        '
        Me.menuLogOff.Image = CType(resources.GetObject("menuLogOff.Image"), System.Drawing.Image)
        Me.menuLogOff.Name = "menuLogOff"
        Me.menuLogOff.Size = New System.Drawing.Size(219, 22)
        Me.menuLogOff.Text = "X1.Log Off"
        '
        'menuExitProgram
        '
        Me.menuExitProgram.Image = CType(resources.GetObject("menuExitProgram.Image"), System.Drawing.Image)
        Me.menuExitProgram.Name = "menuExitProgram"
        Me.menuExitProgram.Size = New System.Drawing.Size(219, 22)
        Me.menuExitProgram.Text = "X2.Exit And Close Program"
        '
        'menuSuportMelveRo
        '
        Me.menuSuportMelveRo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuRegister, Me.menuMelveRo, Me.menuLANREROSystemConfig, Me.ToolStripSeparator8, Me.AdjustManualFollowByStockCardToolStripMenuItem, Me.menuAdjustManualFollowByStockOnVan})
        Me.menuSuportMelveRo.Name = "menuSuportMelveRo"
        Me.menuSuportMelveRo.Size = New System.Drawing.Size(110, 20)
        Me.menuSuportMelveRo.Text = "Z.Tech Support "
        '
        'menuRegister
        '
        Me.menuRegister.Name = "menuRegister"
        Me.menuRegister.Size = New System.Drawing.Size(282, 22)
        Me.menuRegister.Text = "Z2.Register"
        '
        'menuMelveRo
        '
        Me.menuMelveRo.ForeColor = System.Drawing.Color.Red
        Me.menuMelveRo.Name = "menuMelveRo"
        Me.menuMelveRo.Size = New System.Drawing.Size(282, 22)
        Me.menuMelveRo.Text = "LANRERO Admin"
        '
        'menuLANREROSystemConfig
        '
        Me.menuLANREROSystemConfig.ForeColor = System.Drawing.Color.Red
        Me.menuLANREROSystemConfig.Name = "menuLANREROSystemConfig"
        Me.menuLANREROSystemConfig.Size = New System.Drawing.Size(282, 22)
        Me.menuLANREROSystemConfig.Text = "LANRERO System Configuration"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(279, 6)
        '
        'AdjustManualFollowByStockCardToolStripMenuItem
        '
        Me.AdjustManualFollowByStockCardToolStripMenuItem.Name = "AdjustManualFollowByStockCardToolStripMenuItem"
        Me.AdjustManualFollowByStockCardToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.AdjustManualFollowByStockCardToolStripMenuItem.Text = "Adjust Manual Based On Stock card"
        '
        'menuAdjustManualFollowByStockOnVan
        '
        Me.menuAdjustManualFollowByStockOnVan.Name = "menuAdjustManualFollowByStockOnVan"
        Me.menuAdjustManualFollowByStockOnVan.Size = New System.Drawing.Size(282, 22)
        Me.menuAdjustManualFollowByStockOnVan.Text = "Adjust Manual Based On Stock on van"
        '
        'StatusMain
        '
        Me.StatusMain.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusMain.Location = New System.Drawing.Point(0, 539)
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.StatusMain.Size = New System.Drawing.Size(1184, 22)
        Me.StatusMain.TabIndex = 23
        Me.StatusMain.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(300, 17)
        Me.ToolStripStatusLabel1.Text = "CopyRight 2009  Contoso Systems Inc."
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(120, 17)
        Me.ToolStripStatusLabel2.Text = "Update 07/04/2010"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Red
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(300, 17)
        Me.ToolStripStatusLabel3.Text = "User : "
        '
        'Timer1
        '
        '
        'C1OutBar1
        '
        Me.C1OutBar1.Controls.Add(Me.C1OutPageInventory)
        Me.C1OutBar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.C1OutBar1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1OutBar1.Location = New System.Drawing.Point(0, 24)
        Me.C1OutBar1.Name = "C1OutBar1"
        Me.C1OutBar1.Pages.Add(Me.C1OutPageInventory)
        Me.C1OutBar1.SelectedIndex = 0
        Me.C1OutBar1.SelectedPage = Me.C1OutPageInventory
        Me.C1OutBar1.Size = New System.Drawing.Size(180, 515)
        Me.C1OutBar1.Text = "C1OutBar1"
        '
        'C1OutPageInventory
        '
        Me.C1OutPageInventory.Controls.Add(Me.C1ToolBar5)
        Me.C1OutPageInventory.Location = New System.Drawing.Point(0, 20)
        Me.C1OutPageInventory.Name = "C1OutPageInventory"
        Me.C1OutPageInventory.Size = New System.Drawing.Size(180, 475)
        Me.C1OutPageInventory.TabIndex = 4
        Me.C1OutPageInventory.Text = "Inventory"
        '
        'C1ToolBar5
        '
        Me.C1ToolBar5.ButtonLookVert = CType((C1.Win.C1Command.ButtonLookFlags.Text Or C1.Win.C1Command.ButtonLookFlags.Image), C1.Win.C1Command.ButtonLookFlags)
        Me.C1ToolBar5.CommandHolder = Nothing
        Me.C1ToolBar5.CommandLinks.Add(Me.C1CommandLink1)
        Me.C1ToolBar5.CommandLinks.Add(Me.C1CommandLink2)
        Me.C1ToolBar5.CommandLinks.Add(Me.C1CommandLink3)
        Me.C1ToolBar5.CommandLinks.Add(Me.C1CommandLink5)
        Me.C1ToolBar5.CommandLinks.Add(Me.C1CommandLink4)
        Me.C1ToolBar5.CommandLinks.Add(Me.C1CommandLink6)
        Me.C1ToolBar5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ToolBar5.Horizontal = False
        Me.C1ToolBar5.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar5.MinButtonSize = 44
        Me.C1ToolBar5.Name = "C1ToolBar5"
        Me.C1ToolBar5.Size = New System.Drawing.Size(180, 475)
        Me.C1ToolBar5.Text = "Page5"
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.c1cmdRFS
        Me.C1CommandLink1.Text = "[Supplier -> Warehouse]"
        '
        'c1cmdRFS
        '
        Me.c1cmdRFS.Name = "c1cmdRFS"
        Me.c1cmdRFS.Text = "[Supplier -> Warehouse]"
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.c1cmdRTS
        Me.C1CommandLink2.Text = "[Warehouse -> Supplier]"
        '
        'c1cmdRTS
        '
        Me.c1cmdRTS.Name = "c1cmdRTS"
        Me.c1cmdRTS.Text = "[Warehouse -> Supplier]"
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.Command = Me.c1cmdTTV
        Me.C1CommandLink3.Delimiter = True
        Me.C1CommandLink3.Text = " [Warehouse -> Van]"
        '
        'c1cmdTTV
        '
        Me.c1cmdTTV.Image = CType(resources.GetObject("c1cmdTTV.Image"), System.Drawing.Image)
        Me.c1cmdTTV.Name = "c1cmdTTV"
        Me.c1cmdTTV.Text = "Transfer to Van"
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.Command = Me.c1cmdTBV
        Me.C1CommandLink5.Text = "[Van -> Van]"
        '
        'c1cmdTBV
        '
        Me.c1cmdTBV.Image = CType(resources.GetObject("c1cmdTBV.Image"), System.Drawing.Image)
        Me.c1cmdTBV.Name = "c1cmdTBV"
        Me.c1cmdTBV.Text = "Transfer Between Van"
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.c1cmdRFV
        Me.C1CommandLink4.Text = "[Van -> Warehouse]"
        '
        'c1cmdRFV
        '
        Me.c1cmdRFV.Image = CType(resources.GetObject("c1cmdRFV.Image"), System.Drawing.Image)
        Me.c1cmdRFV.Name = "c1cmdRFV"
        Me.c1cmdRFV.Text = "Return from Van"
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.Command = Me.c1cmdStockOnWarehouse
        Me.C1CommandLink6.Delimiter = True
        Me.C1CommandLink6.Text = "Stock Balance View"
        '
        'c1cmdStockOnWarehouse
        '
        Me.c1cmdStockOnWarehouse.Image = CType(resources.GetObject("c1cmdStockOnWarehouse.Image"), System.Drawing.Image)
        Me.c1cmdStockOnWarehouse.Name = "c1cmdStockOnWarehouse"
        Me.c1cmdStockOnWarehouse.Text = "รายงานสินค้าคงเหลือ<Warehouse>"
        '
        'cmdDiscountMaintain
        '
        Me.cmdDiscountMaintain.Image = CType(resources.GetObject("cmdDiscountMaintain.Image"), System.Drawing.Image)
        Me.cmdDiscountMaintain.Name = "cmdDiscountMaintain"
        Me.cmdDiscountMaintain.Text = "Discount Maintain"
        '
        'cmdSalesTarget
        '
        Me.cmdSalesTarget.Image = CType(resources.GetObject("cmdSalesTarget.Image"), System.Drawing.Image)
        Me.cmdSalesTarget.Name = "cmdSalesTarget"
        Me.cmdSalesTarget.Text = "Sales Target"
        '
        'cmdCreateMessage
        '
        Me.cmdCreateMessage.Image = CType(resources.GetObject("cmdCreateMessage.Image"), System.Drawing.Image)
        Me.cmdCreateMessage.Name = "cmdCreateMessage"
        Me.cmdCreateMessage.Text = "Create Message"
        '
        'cmdClearMessage
        '
        Me.cmdClearMessage.Image = CType(resources.GetObject("cmdClearMessage.Image"), System.Drawing.Image)
        Me.cmdClearMessage.Name = "cmdClearMessage"
        Me.cmdClearMessage.Text = "Clear Message"
        '
        'cmdSyncInfo
        '
        Me.cmdSyncInfo.Image = CType(resources.GetObject("cmdSyncInfo.Image"), System.Drawing.Image)
        Me.cmdSyncInfo.Name = "cmdSyncInfo"
        Me.cmdSyncInfo.Text = "Sync Info"
        '
        'cmdViewPDATrans
        '
        Me.cmdViewPDATrans.Image = CType(resources.GetObject("cmdViewPDATrans.Image"), System.Drawing.Image)
        Me.cmdViewPDATrans.Name = "cmdViewPDATrans"
        Me.cmdViewPDATrans.Text = "New Command"
        '
        'cmdMaintainOutstanding
        '
        Me.cmdMaintainOutstanding.Image = CType(resources.GetObject("cmdMaintainOutstanding.Image"), System.Drawing.Image)
        Me.cmdMaintainOutstanding.Name = "cmdMaintainOutstanding"
        Me.cmdMaintainOutstanding.Text = "Maintain Outstanding Invoice"
        '
        'cmdUpdateCountStk
        '
        Me.cmdUpdateCountStk.Image = CType(resources.GetObject("cmdUpdateCountStk.Image"), System.Drawing.Image)
        Me.cmdUpdateCountStk.Name = "cmdUpdateCountStk"
        Me.cmdUpdateCountStk.Text = "Update Count Stock on Van"
        '
        'cmdToVan
        '
        Me.cmdToVan.Enabled = False
        Me.cmdToVan.Image = CType(resources.GetObject("cmdToVan.Image"), System.Drawing.Image)
        Me.cmdToVan.Name = "cmdToVan"
        Me.cmdToVan.Text = "การเบิกสินค้า"
        '
        'cmdReturnVan
        '
        Me.cmdReturnVan.Enabled = False
        Me.cmdReturnVan.Image = CType(resources.GetObject("cmdReturnVan.Image"), System.Drawing.Image)
        Me.cmdReturnVan.Name = "cmdReturnVan"
        Me.cmdReturnVan.Text = "การคืนสินค้า"
        '
        'cmdProductTransfer
        '
        Me.cmdProductTransfer.Enabled = False
        Me.cmdProductTransfer.Image = CType(resources.GetObject("cmdProductTransfer.Image"), System.Drawing.Image)
        Me.cmdProductTransfer.Name = "cmdProductTransfer"
        Me.cmdProductTransfer.Text = "Product Transfer"
        '
        'cmdAdjustVan
        '
        Me.cmdAdjustVan.Enabled = False
        Me.cmdAdjustVan.Image = CType(resources.GetObject("cmdAdjustVan.Image"), System.Drawing.Image)
        Me.cmdAdjustVan.Name = "cmdAdjustVan"
        Me.cmdAdjustVan.Text = "การปรับปรุงเพิ่ม/ลด สินค้า"
        '
        'cmdStockView
        '
        Me.cmdStockView.Enabled = False
        Me.cmdStockView.Image = CType(resources.GetObject("cmdStockView.Image"), System.Drawing.Image)
        Me.cmdStockView.Name = "cmdStockView"
        Me.cmdStockView.Text = "รายงานสินค้าคงเหลือ"
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.cmdToVan)
        Me.C1CommandHolder1.Commands.Add(Me.cmdReturnVan)
        Me.C1CommandHolder1.Commands.Add(Me.cmdProductTransfer)
        Me.C1CommandHolder1.Commands.Add(Me.cmdAdjustVan)
        Me.C1CommandHolder1.Commands.Add(Me.cmdStockView)
        Me.C1CommandHolder1.Commands.Add(Me.cmdDiscountMaintain)
        Me.C1CommandHolder1.Commands.Add(Me.cmdSalesTarget)
        Me.C1CommandHolder1.Commands.Add(Me.cmdCreateMessage)
        Me.C1CommandHolder1.Commands.Add(Me.cmdClearMessage)
        Me.C1CommandHolder1.Commands.Add(Me.cmdSyncInfo)
        Me.C1CommandHolder1.Commands.Add(Me.cmdViewPDATrans)
        Me.C1CommandHolder1.Commands.Add(Me.cmdMaintainOutstanding)
        Me.C1CommandHolder1.Commands.Add(Me.cmdUpdateCountStk)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdRFS)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdRTS)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdTTV)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdRFV)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdTBV)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdStockOnWarehouse)
        Me.C1CommandHolder1.Owner = Me
        '
        'ToolStripButton
        '
        Me.ToolStripButton.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolButton, Me.EditToolButton, Me.SaveToolButton, Me.DeleteToolButton, Me.ToolStripSeparatorToolbar1, Me.SearchToolButton, Me.PrintToolButton, Me.ToolStripSeparatorToolbar2, Me.CloseToolButton})
        Me.ToolStripButton.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripButton.Location = New System.Drawing.Point(180, 24)
        Me.ToolStripButton.Name = "ToolStripButton"
        Me.ToolStripButton.Size = New System.Drawing.Size(1004, 25)
        Me.ToolStripButton.TabIndex = 27
        Me.ToolStripButton.Text = "ToolStrip"
        '
        'NewToolButton
        '
        Me.NewToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolButton.Image = CType(resources.GetObject("NewToolButton.Image"), System.Drawing.Image)
        Me.NewToolButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolButton.Name = "NewToolButton"
        Me.NewToolButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolButton.Text = "New"
        '
        'EditToolButton
        '
        Me.EditToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditToolButton.Image = CType(resources.GetObject("EditToolButton.Image"), System.Drawing.Image)
        Me.EditToolButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.EditToolButton.Name = "EditToolButton"
        Me.EditToolButton.Size = New System.Drawing.Size(23, 22)
        Me.EditToolButton.Text = "Edit"
        '
        'SaveToolButton
        '
        Me.SaveToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolButton.Image = CType(resources.GetObject("SaveToolButton.Image"), System.Drawing.Image)
        Me.SaveToolButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolButton.Name = "SaveToolButton"
        Me.SaveToolButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolButton.Text = "Save"
        '
        'DeleteToolButton
        '
        Me.DeleteToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteToolButton.Image = CType(resources.GetObject("DeleteToolButton.Image"), System.Drawing.Image)
        Me.DeleteToolButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.DeleteToolButton.Name = "DeleteToolButton"
        Me.DeleteToolButton.Size = New System.Drawing.Size(23, 22)
        Me.DeleteToolButton.Text = "Cancel"
        '
        'ToolStripSeparatorToolbar1
        '
        Me.ToolStripSeparatorToolbar1.Name = "ToolStripSeparatorToolbar1"
        Me.ToolStripSeparatorToolbar1.Size = New System.Drawing.Size(6, 25)
        '
        'SearchToolButton
        '
        Me.SearchToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SearchToolButton.Image = CType(resources.GetObject("SearchToolButton.Image"), System.Drawing.Image)
        Me.SearchToolButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SearchToolButton.Name = "SearchToolButton"
        Me.SearchToolButton.Size = New System.Drawing.Size(23, 22)
        Me.SearchToolButton.Text = "Search"
        '
        'PrintToolButton
        '
        Me.PrintToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolButton.Image = CType(resources.GetObject("PrintToolButton.Image"), System.Drawing.Image)
        Me.PrintToolButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolButton.Name = "PrintToolButton"
        Me.PrintToolButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolButton.Text = "Print"
        '
        'ToolStripSeparatorToolbar2
        '
        Me.ToolStripSeparatorToolbar2.Name = "ToolStripSeparatorToolbar2"
        Me.ToolStripSeparatorToolbar2.Size = New System.Drawing.Size(6, 25)
        '
        'CloseToolButton
        '
        Me.CloseToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolButton.Image = CType(resources.GetObject("CloseToolButton.Image"), System.Drawing.Image)
        Me.CloseToolButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.CloseToolButton.Name = "CloseToolButton"
        Me.CloseToolButton.Size = New System.Drawing.Size(23, 22)
        Me.CloseToolButton.Text = "Close"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'Panel_BackOfficeUpdateVersion
        '
        Me.Panel_BackOfficeUpdateVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel_BackOfficeUpdateVersion.Controls.Add(Me.Label1)
        Me.Panel_BackOfficeUpdateVersion.Location = New System.Drawing.Point(186, 55)
        Me.Panel_BackOfficeUpdateVersion.Name = "Panel_BackOfficeUpdateVersion"
        Me.Panel_BackOfficeUpdateVersion.Size = New System.Drawing.Size(564, 182)
        Me.Panel_BackOfficeUpdateVersion.TabIndex = 31
        Me.Panel_BackOfficeUpdateVersion.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "สถานะการอัพเดทไฟล์ >>>"
        '
        'menuCollectionByDateByInvoice
        '
        Me.menuCollectionByDateByInvoice.Name = "menuCollectionByDateByInvoice"
        Me.menuCollectionByDateByInvoice.Size = New System.Drawing.Size(461, 22)
        Me.menuCollectionByDateByInvoice.Text = "757.Collection Report by Date / InvoiceNo"
        '
        'frmMDIMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = False
        Me.ClientSize = New System.Drawing.Size(1184, 561)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.ToolStripButton)
        Me.Controls.Add(Me.Panel_BackOfficeUpdateVersion)
        Me.Controls.Add(Me.C1OutBar1)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMDIMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Smart Sales BackOffice"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusMain.ResumeLayout(False)
        Me.StatusMain.PerformLayout()
        CType(Me.C1OutBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1OutBar1.ResumeLayout(False)
        Me.C1OutPageInventory.ResumeLayout(False)
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripButton.ResumeLayout(False)
        Me.ToolStripButton.PerformLayout()
        Me.Panel_BackOfficeUpdateVersion.ResumeLayout(False)
        Me.Panel_BackOfficeUpdateVersion.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
