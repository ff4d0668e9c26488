Partial Class frmMDIMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuFreeByItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFreeByGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDirectShipByItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDirectShipByGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuAccumulatePromotion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPromotionEffective As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPointByItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPointByGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPurchaseByItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPurchaseByGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGenerateAccumulatePurchase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDiscountSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGroupPriceList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuInventory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuTransaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSyncInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuViewPDATrans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUpdateCountStockOnVan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuMasterReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCustomerReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuProductReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuSalesReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummarySalesByDateSalesNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesBySalesNoDateCust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummarySalesByClassCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummarySalesByCategoryItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuCollectionReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSummaryCollectionBySalesNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCollectionBySalesNoCust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCollectionBySalesNoInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDailyCollectionBySales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuChequeCollectionBySalesNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCustomerCountStock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesTargetReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuExpeseReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuSystemSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDocumentNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuSecurity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGroupAccount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUserAccount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuLogOff As System.Windows.Forms.ToolStripMenuItem
End Class
