Partial Class frmMDIMain
	Inherits System.Windows.Forms.Form

	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menuComboSetPromotion As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuSuperSKU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCreateFromOrderBooking As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuCooperateUpdate As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menuDistributionByAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuFullDownloadData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCreateCN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JConsolidateReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConsolidateStkBal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConsolidateSumRpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConsolidateSumCateItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConsolidateSumReturnClassCate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConsolidateSumReturnCateItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConsolidateCustLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConsolidateCustomerLocationBasedOnSalesVolumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCreatePurchaseOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoodsReturnedTemporaryDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuProductGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPurchaseOrderStatusReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuGoodsReceivedSupplierReportByItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportTransactionDataTextQADToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AdjustManualFollowByStockCardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAdjustManualFollowByStockOnVan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuCreateIR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerNoVisitedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZCustomReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Z1CustomJalnorex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTaxReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents K1SalesTaxReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents K2PurchaseTaxReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalesmanWorkingDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerVisitInEachMonthBySalesman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCustomerNameSoldInEachMonthReportBySalesman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GFreeItemInEachMonthReportBySalesmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
