' A Windows Forms dialog class that keeps its controls in WithEvents fields and creates its own
' instance of each of several business objects when the form is constructed. It also holds editing
' and print options in private fields. The constructor only calls InitializeComponent. Dispose
' releases the component container and then hands off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCreateFromOrderBooking
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields are Nothing until something assigns them. Once assigned, events from the
    ''' object reach handlers declared with Handles on that field.
    ''' </summary>
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btnEditItem As System.Windows.Forms.Button
    Friend WithEvents lblRequestAll As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblPendingQty As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblDeliveredQty As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblExportStatus As System.Windows.Forms.Label
    Friend WithEvents Button_OB_View As System.Windows.Forms.Button
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents chkIR_Approved As System.Windows.Forms.CheckBox
    Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents chbIsFree As System.Windows.Forms.CheckBox
    Friend WithEvents lblCustTax As System.Windows.Forms.Label
    Friend WithEvents lblCustAddress As System.Windows.Forms.Label
    Friend WithEvents chbTemporaryBill As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDirectShip As System.Windows.Forms.Panel
    Friend WithEvents chbShipByCustomer As System.Windows.Forms.CheckBox

#Region ": Class Member Declarations :"

    Private _GroupID As String
    Private _TaskID As String
    ''' <summary>
    ''' Each New field is created as part of constructing the form, so every form instance gets its
    ''' own objects.
    ''' </summary>
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private SysConfObj As New SysConf
    Private SupplierObj As New Supplier
    Private TransacObj As New Transac
    Private VanObj As New Van
    Private SalesObj As New Sales
    Private ProdObj As New Product
    Private UnitItemObj As New UnitOfItem
    Private CustObj As New Customer
    Private StkBO As New StockBO
    Private UnitBO_Obj As New UnitBO
    Private ReportObj As New ReportUtility
    Private rSales As Sales.SalesType
    Private rVan As Van.VanType
    Private rProduct As Product.ProductType


    'flag new document created by this form.
    Public NewDocument As Boolean
    ''' <summary>
    ''' As a Const this string is fixed at compile time and is the same for all instances.
    ''' </summary>
    Const varTransacType As String = "3"
    Private IsModified As Boolean = False
    Private NewRecord As Boolean
    Private LoadedForm As Boolean = False
    Private _Edit_ItemCode As String = ""
    ''' <summary>
    ''' Flags like this one are kept as strings defaulting to "0", not as Boolean, so code reading
    ''' them compares text rather than True or False.
    ''' </summary>
    Private Use_Transfer_Suggestion As String = "0"
    Private IsLoading As Boolean = False
    Private Pnt01 As String
    Private Pnt02 As String
    Private Bill_Header_Original As String = ""
    Private Bill_Header_Copy As String = ""
    Private BranchCode_OB As String = ""
    Private CompanyID_OB As String = ""
    ''' <summary>
    ''' At class level Dim declares a Private field, like the declarations above.
    ''' </summary>
    Dim qtyError As String = ""
    Dim isQtyError As Boolean = False
    Dim Bill_Seperate_VAT_Status As String = ""
    Dim Allow_Delivery_Over_Pending As String = ""
    Dim Use_35Invoice_Print_Format As String = "0"
    Dim Use_Print_CompanyAddress As String = "0"

#End Region

    ''' <summary>
    ''' Any setup that touches the control fields has to run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when the call comes from a finalizer, and then the container is
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base form's cleanup runs even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
