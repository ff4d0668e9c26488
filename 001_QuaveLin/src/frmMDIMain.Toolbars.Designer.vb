Partial Class frmMDIMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuExitProgram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusMain As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents C1OutBar1 As C1.Win.C1Command.C1OutBar
    Friend WithEvents NewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents EditToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SearchToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CloseToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton As System.Windows.Forms.ToolStrip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmdToVan As C1.Win.C1Command.C1Command
    Friend WithEvents cmdReturnVan As C1.Win.C1Command.C1Command
    Friend WithEvents cmdProductTransfer As C1.Win.C1Command.C1Command
    Friend WithEvents cmdAdjustVan As C1.Win.C1Command.C1Command
    Friend WithEvents cmdStockView As C1.Win.C1Command.C1Command
    Friend WithEvents cmdDiscountMaintain As C1.Win.C1Command.C1Command
    Friend WithEvents cmdSalesTarget As C1.Win.C1Command.C1Command
    Friend WithEvents cmdCreateMessage As C1.Win.C1Command.C1Command
    Friend WithEvents cmdClearMessage As C1.Win.C1Command.C1Command
    Friend WithEvents cmdSyncInfo As C1.Win.C1Command.C1Command
    Friend WithEvents cmdViewPDATrans As C1.Win.C1Command.C1Command
    Friend WithEvents cmdMaintainOutstanding As C1.Win.C1Command.C1Command
    Friend WithEvents cmdUpdateCountStk As C1.Win.C1Command.C1Command
    Friend WithEvents menuSales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparatorToolbar1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparatorToolbar2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents menuRptCoupon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents childmenuGISReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu7E3SalesmanDailyOpertionTracking_GoogleEart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGISSales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuReceivedFromSupplier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReturnToSupplier As System.Windows.Forms.ToolStripMenuItem

End Class
