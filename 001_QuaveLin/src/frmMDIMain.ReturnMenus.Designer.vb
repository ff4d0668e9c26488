Partial Class frmMDIMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuNumberOfInvoiceReportByShopTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuMonthToDateSalesReportByBranchItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents parentGoodsReturnedReport73 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menGoodsReturnedDocumentCashChequeCustomer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents parentCaseAndBottleReport74 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryCaseInsuranceReportByDateSaleman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryCaseReturnedReportByDateSalesman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryBottleBuyBackReportByDateSalesman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuOutstandingReportByTripGroupCustomerInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuCustomerVisitReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCustomerVisitReportBySalesman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCustomerVisitAnalysisReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F1SalesmanMovementTrackingonLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F2SalesmanMovementTrackingOffLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F3SalesmanDailyOpertionTrackingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F4CustomerLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F5CustomerLocationBasedBySalesVolumeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuViewUserLogRpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockAdjustWarehouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_BackOfficeUpdateVersion As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents menuIssue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuViewPhoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCustomerLocationBaseOnSalesVolumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuDistributionReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDistributionByCallCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDistributionBySales As System.Windows.Forms.ToolStripMenuItem

End Class
