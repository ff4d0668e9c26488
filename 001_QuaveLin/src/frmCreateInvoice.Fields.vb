' Declares the state of this form and handles its construction and disposal. When the form is
' created, it makes one instance each of the permission, configuration, supplier, transaction,
' van, sales, product, unit, customer, stock, report, invoice and promotion objects. Alongside
' these it holds option strings, VAT values, loading and modified flags, and promotion edit flags.
' The constructor builds the designer controls. Dispose releases designer components before
' handing off to the base form.
Imports C1.Win.C1FlexGrid
Imports System.Math

Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim GroupPermissionObj As GroupPermission = New GroupPermission()
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord = New GroupPermission.GroupPermissionRecord()
    Dim SysConfObj As SysConf = New SysConf()
    Dim SupplierObj As BackOffice.Supplier = New BackOffice.Supplier()
    Dim TransacObj As BackOffice.Transac = New BackOffice.Transac()
    Dim VanObj As BackOffice.Van = New BackOffice.Van()
    Dim SalesObj As BackOffice.Sales = New BackOffice.Sales()
    Dim ProdObj As BackOffice.Product = New BackOffice.Product()
    Dim UnitItemObj As BackOffice.UnitOfItem = New BackOffice.UnitOfItem()
    Dim CustObj As BackOffice.Customer = New BackOffice.Customer()
    Dim StkBO As BackOffice.StockBO = New BackOffice.StockBO
    Dim UnitBO_Obj As BackOffice.UnitBO = New BackOffice.UnitBO
    Dim ReportObj As SMARTPOSCLASS.ReportUtility = New SMARTPOSCLASS.ReportUtility
    Dim IsModified As Boolean = False
    Dim LoadedForm As Boolean = False
    Private _Edit_ItemCode As String = ""
    ''' <summary>
    ''' Option values are kept as strings: most start at "0", while some start empty, and a blank
    ''' string does not equal "0" in comparisons.
    ''' </summary>
    Dim Use_Transfer_Suggestion As String = "0"
    Dim IsLoading As Boolean = False
    Dim Bill_Header_Original As String = ""
    Dim Bill_Header_Copy As String = ""
    Dim Bill_Seperate_VAT_Status As String = ""
    Dim VATTYPE As String = ""
    ''' <summary>
    ''' Holds zero until assigned, so any amount computed from it before then carries no VAT.
    ''' </summary>
    Dim VATRATE As Double = 0
    Dim InvoiceObj As BackOffice.Invoice = New BackOffice.Invoice()
    Dim PromotionObj As BackOffice.Promotion = New BackOffice.Promotion()
    Dim Use_35Invoice_Select_Van_Only As String = "0"
    Dim Use_35Invoice_Print_Format As String = "0"
    Dim Use_Print_CompanyAddress As String = "0"
    Dim Use_Print_Amphur_Province As String = ""
    Dim Use_PrintPrefixAddress As String = ""
    Dim Use_35Invoice_can_edit_price As String = ""
    Dim Use_35Invoice_Promotion As String = "0"

    Dim Promotion_Edit_Quantity As Boolean = False
    Dim Promotion_Edit_Discount As Boolean = False
    Dim BillDiscount_Current As Double = 0

    ''' <summary>
    ''' Field initializers above run before InitializeComponent in this constructor, so every
    ''' business object exists before any control is built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The disposing check skips component release during finalization, and Finally ensures
            ' the base Dispose runs even if that release throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
