' Declares the per-instance state of the goods-received form: helper objects for permissions,
' suppliers, transactions, vans, products, units, reports and purchase orders, the purchase-order
' header and detail records, editing flags and VAT settings, along with construction and disposal.
' The helper objects are created new for each form instance, so two open forms share no state
' through them.
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid
Imports QuaveLin.PurchaseOrder
Imports QuaveLin.GroupPermission
Imports System.Drawing
Imports CrystalDecisions.CrystalReports.Engine
Imports QuaveLin.Supplier
Imports QuaveLin.Transac
Imports QuaveLin.Van
Imports QuaveLin.Product
Imports Newtonsoft.Json

Partial Public Class frmGoodsReceivedSupplier
    Inherits System.Windows.Forms.Form

#Region "Declaration"

    'Required by the Windows Form Designer
    Private GroupPermissionObj As New GroupPermission()
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private SupplierObj As New Supplier()
    Private TransacObj As New Transac()
    Private VanObj As New Van()
    Private ProdObj As New Product()
    Private POHeaderRec As New PurchaseOrder.PO_Header
    Private PODetailRec As New PurchaseOrder.PO_Detail
    Private StkBO As New StockBO
    Private UnitBO_Obj As New UnitBO
    Private UnitOfItemObj As New UnitOfItem
    Private ReportObj As New ReportUtility()
    Private PoObj As New PurchaseOrder()

    Private IsModified As Boolean = False

    Private _Edit_ItemCode As String = ""
    Private lastmodified_refdoc As String = ""

    Private IsLoading As Boolean = False

    ''' <summary>
    ''' Read from the system configuration once per form instance, because field initializers run
    ''' before the constructor body, so an open form does not see later configuration changes.
    ''' </summary>
    Dim vatrate As Double = mDeclaration.SysConfObj.GetVatRate()
    Dim vatType As String = mDeclaration.SysConfObj.GetVatType()

    Dim sumVatAmt As Double = 0#

    Dim Bill_Seperate_VAT_Status As String = ""

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the designer's components
        ' throws; those components are released only on explicit disposal, not from the finalizer.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
