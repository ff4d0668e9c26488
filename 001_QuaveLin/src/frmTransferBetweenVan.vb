' Declares the designer side of a Windows Forms window: its control fields, the business objects
' and flags each instance keeps, and its construction and disposal. Field initializers create
' every business object before the constructor body calls InitializeComponent, so both exist
' before any event handler can fire. Dispose releases the component container and then always
' hands off to the base form.
Imports QuaveLin.PrintBO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTransferBetweenVan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent runs, so any code that touches
    ''' them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if releasing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; components may also be Nothing if no component was ever added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls through Handles clauses, and reassigning a
    ''' field moves those bindings to the new control.
    ''' </summary>
    Friend WithEvents btnEditItem As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblFromVanDesc As System.Windows.Forms.Label
    Friend WithEvents lblFromVolume As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFromSales As System.Windows.Forms.Button
    Friend WithEvents txtFromSales As System.Windows.Forms.TextBox
    Friend WithEvents lblFromSales As System.Windows.Forms.Label
    Friend WithEvents lblFromVanNo As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents gbFromSales As System.Windows.Forms.GroupBox
    Friend WithEvents gbToSales As System.Windows.Forms.GroupBox
    Friend WithEvents dtRefDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlRef As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblExportStatus As System.Windows.Forms.Label
    Friend WithEvents gbVanWH As System.Windows.Forms.GroupBox
    Friend WithEvents rdoWH As System.Windows.Forms.RadioButton
    Friend WithEvents rdoVan As System.Windows.Forms.RadioButton
    Friend WithEvents pnlToWarehouse As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtToWarehouse As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupToWarehouse As System.Windows.Forms.Button
    Friend WithEvents lblToWarehouse As System.Windows.Forms.Label
    Friend WithEvents pnlFromWarehouse As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtFromWarehouse As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupFromWarehouse As System.Windows.Forms.Button
    Friend WithEvents lblFromWarehouse As System.Windows.Forms.Label
    Friend WithEvents pnlTransfer As System.Windows.Forms.Panel
    Friend WithEvents rdoTransferDamage As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTransferNormal As System.Windows.Forms.RadioButton
    Friend WithEvents chbAllProduct As System.Windows.Forms.CheckBox

#Region "Variable Declaration"

    Private _GroupID As String
    Private _TaskID As String
    ''' <summary>
    ''' Each form instance gets its own instance of each of these objects, created as soon as the
    ''' form is constructed.
    ''' </summary>
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord

    Private SupplierObj As New Supplier
    Private TransacObj As New Transac
    Private VanObj As New Van
    Private SalesObj As New Sales
    Private ProdObj As New Product
    Private UnitItemObj As New UnitOfItem
    Private StkBO As New StockBO
    Private UnitBO_Obj As New UnitBO
    Private ReportObj As New ReportUtility

    Private rSales As Sales.SalesType
    Private rVan As Van.VanType
    Private rProduct As Product.ProductType

    Public NewDocument As Boolean
    ''' <summary>
    ''' Being Const, this value is fixed at compile time and shared by every instance of the form.
    ''' </summary>
    Const varTransacType As String = "7"

    Dim IsModified As Boolean = False
    ''' <summary>
    ''' With no initializer this Boolean starts False, the same as IsModified.
    ''' </summary>
    Dim NewRecord As Boolean
    Dim _Current_WHCode As String = ""
    Dim _Edit_ItemCode As String = ""

    Dim IsLoading As Boolean = False

#End Region

End Class
