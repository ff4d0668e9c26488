Partial Class frmMDIMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuViewSalesMessage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMaintain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuMaintainOutstandingInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuGenerateData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSuportMelveRo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuMelveRo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuLANREROSystemConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGenerate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuStockReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuVan1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockLoadedToVan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockReturnFromVan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockAdjustForVan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockCardByVanItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockMovementByVanItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockDiscrepancyByVan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAdjustStockByCount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWarehouse1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGoodsReceivedFromSupplierReport_Warehouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGoodsReturntoSupplierReport_Warehouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockInWarehouseAdjustmentManualReport_Warehouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockBalanceWarehouseReportByWarehouse_Warehouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryStockBalanceWarehouseReport_Warehouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockCardWarehouseReport_Warehouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockMovementWarehouseReport_Warehouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBranch1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockBalanceBranchReportByBranch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryStockBalanceBranchReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockBalanceByVanItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryStockBalanceByItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummarySalesRptBySalesmanCustomerItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesRptSalesmanDateSalesOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummarySalesReportByDateSalesmanCategoryItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesOrderDocumentCreditCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesReportBySalesmanShopTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDaysSalesOfInventoryDSIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
