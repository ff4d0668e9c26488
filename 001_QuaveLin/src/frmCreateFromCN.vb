' Declares the fields shared by the members of a partial form class, plus a constructor; field
' initializers run when an instance is built, before the constructor body.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Math
Imports System.Security.Cryptography

Imports System.Drawing.Printing

Partial Public Class frmCreateFromCN

#Region "Var"
    ''' <summary>
    ''' Both ID fields start as Nothing, because they have no initializer.
    ''' </summary>
    Dim _GroupID As String
    Dim _TaskID As String

    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim SysConfObj As New SysConf
    Dim SupplierObj As New Supplier
    Dim TransacObj As New Transac

    Dim VanObj As New Van
    Dim SalesObj As New Sales
    Dim ProdObj As New Product
    Dim UnitItemObj As New UnitOfItem
    Dim CustObj As New Customer
    Dim StkBO As New StockBO
    Dim UnitBO_Obj As New UnitBO
    Dim ReportObj As New ReportUtility

    Dim rSales As Sales.SalesType
    Dim rVan As Van.VanType
    Dim rProduct As Product.ProductType

    Public NewDocument As Boolean

    Const varTransacType As String = "4"
    Private IsModified As Boolean = False
    Private NewRecord As Boolean
    Private LoadedForm As Boolean = False

    Dim _Edit_ItemCode As String = ""
    ''' <summary>
    ''' These option flags are strings rather than Booleans, and each starts at "0" until changed.
    ''' </summary>
    Dim Use_Transfer_Suggestion As String = "0"
    Dim Use_Return_DetailByInvoice As String = "0"
    Dim Return_Type As String = "CN"

    Dim Use_Print_CompanyAddress As String = "0"

    Dim IsLoading As Boolean = False

    Private Pnt01 As String
    Private Pnt02 As String
    Dim Sys_VatType As String
    Dim Sys_VatRate As String

    Dim BranchCode_OB As String = ""
    Dim CompanyID_OB As String = ""
    Dim isQtyError As Boolean = False
    Dim qtyError As String = ""
    Dim Returned_Bill As Boolean = False
    ''' <summary>
    ''' Stays Nothing until code assigns a DataSet, so using its members before then would throw.
    ''' </summary>
    Dim dsReturnType As DataSet

    Dim Use_35Invoice_Select_Van_Only As String = "0"
    Dim Use_35Invoice_Print_Format As String = "0"

#End Region

    ''' <summary>
    ''' InitializeComponent runs first so the designer-created controls exist before any other code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
