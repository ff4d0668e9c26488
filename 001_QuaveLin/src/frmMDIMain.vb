Imports QuaveLin.LoginAndOptionClass
Imports System.Threading
Imports QuaveLin.BraviVanUpdateManager
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMDIMain
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents menuReport72H As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72I As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72J As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72K As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72L As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelPivotExportTransactionDatapivotMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Z2SummaryTransferAndCollectionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu7K3SalesTaxReportPCG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGPSApproved As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuExportMAC5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menu7LGPSApprovedReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCreateInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MExchangeReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This identifier contains Thai characters, as do several comments below. The file must be
    ''' saved in an encoding that keeps them, or the name breaks and every Handles clause that
    ''' refers to it stops compiling.
    ''' </summary>
    Friend WithEvents NรายงานการขายStockประจำวนToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGBExportToTL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGBExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72M As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EInterfaceDataWithDRAROLIXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuMaintainTransport As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like the other unqualified declarations, this and the separator and menu item that follow
    ''' depend on the project-level import of System.Windows.Forms.
    ''' </summary>
    Friend WithEvents menu1KTransport As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents menuReportTransport As ToolStripMenuItem
    Friend WithEvents menuCreatePayment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCollectionByDateByInvoice As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Each field holds one reference, so this class can track at most one instance of each of
    ''' these forms. Closing a form does not clear its field. The object stays referenced, already
    ''' disposed, until code here assigns the field again, so reuse has to check both Is Nothing and
    ''' IsDisposed.
    ''' </summary>
    Dim FormGroupAccount As frmGroupAccount 'Protect multiple instance ของ Account
    Dim FormUserAccount As frmUserAccount 'Protect multiple instance ของ Account

    Dim FormMelveRo As frmMelveRoVisible
    Dim FormLANREROSystemConfig As frmLANREROSystemConfig
    Dim FormView As frmListView
    Dim FormStockWH As frmListStockOnWarehouse

    ''' <summary>
    ''' The same single-instance rule applies to each document form below: one field per form type
    ''' and at most one tracked instance at a time.
    ''' </summary>
    Dim FormGoodsReceivedSupplier As frmGoodsReceivedSupplier 'ใบรับของเข้าคลังสินค้ากลาง
    Dim FormGoodsReturnSupplier As frmGoodsReturnSupplier 'ใบคืนสินค้าให้ Supplier
    Dim FormTransferToVan As frmTransferToVan 'ใบโอนสินค้าไปแวน (Loading)
    Dim FormReturnFromVan As frmReturnFromVan 'ใบรับคืนสินค้าจากแวน (Unloading)
    Dim FormTransferBetweenVan As frmTransferBetweenVan 'ใบโอนสินค้าระหว่างสาขา
    Dim FormAdjustStock As frmAdjustStock 'ใบปรับปรุงสต็อก
    Dim FormAdjustStockWarehouse As frmAdjustStockWarehouse 'ใบปรับปรุงสต็อก  in Warehouse
    Dim FormCreateFromOrderBooking As frmCreateFromOrderBooking 'สร้างเอกสารขายจากใบจองสินค้า
    Dim FormCreateFromCN As frmCreateFromCN
    Dim FormCreateIR As frmCreateIR
    Dim FormPurchaseOrder As frmPurchaseOrder
    Dim FormCreateInvoice As frmCreateInvoice
    Dim FormTransportList As frmTransportList
    Dim FormCreatePayment As frmCreatePayment
    Dim FormTripSchedule As frmMaintainTripScheduleNew 'ตารางการวิ่งรถส่งของประจำวัน
    Dim FormRewardProm As frmRewardPromotion 'โปรโมชั่นแบบแลกรางวัล
    Dim FormDiscMaintain As frmBillDiscountMaintain
    Dim FormSalesTarget As frmTarget
    Dim FormGroupPriceList As frmGroupPriceList
    Dim FormBroadcast As frmBroadCast_Ver1
    Dim FormClearBroadcast As frmClearBroadcast
    Dim FormMaintainSurvey As frmMaintainSurveyMaster
    Dim FormExpenseMaster As frmExpenseMaster
    Dim FormMaintainRange As frmMaintainRange
    Dim FormPromTarget As frmFreeSPTarget

    ''' <summary>
    ''' This field follows the same single-reference rule as the Form fields above, even though it
    ''' uses a different prefix.
    ''' </summary>
    Dim fComboSetListView As frmComboSetListView

    ''' <summary>
    ''' Declared with no type, so it is Object. This line compiles only with Option Strict Off.
    ''' Every member used through it is late bound, so a misspelled member or an object without that
    ''' member fails at run time, not at compile time.
    ''' </summary>
    Dim frmNormalForm

    Dim FormEntryTransport As frmEntryTransport

    ''' <summary>
    ''' These fields start as Nothing. Anything that uses them must run after they are assigned.
    ''' </summary>
    Dim DocNumberObj As DocNumber
    Dim SysConfObj As SysConf

    ''' <summary>
    ''' These are also Nothing until assigned. The same rule applies: compare them with = instead of
    ''' calling members on them before they are set.
    ''' </summary>
    Dim _UserID As String
    Dim _GroupID As String

End Class
