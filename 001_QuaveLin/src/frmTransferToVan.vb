' Designer-side partial of a Windows Forms dialog that holds its grid, labels, buttons, panels and
' timer as event-capable fields, plus a set of business objects and state flags created along with
' each form instance. The constructor runs InitializeComponent to build the controls, and Dispose
' releases the component container before handing off to the base form. Every object field here is
' created with New at construction, so each form instance owns its own helpers rather than sharing
' them.
Imports QuaveLin.Utility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GemBox.Spreadsheet
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTransferToVan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's disposal run even if disposing the component container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose, when disposing is True;
            ' components stays Nothing when the designer added no container-tracked components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form releases the window handle and child controls, so this call must stay
            ' last and must always run.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in other partial files attach to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblLastModified As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btnEditItem As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbTotalVolume As System.Windows.Forms.Label
    Friend WithEvents lbTotalCurrentVolume As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lbTotalRequisVolume As System.Windows.Forms.Label
    Friend WithEvents lbTotalRequisWeight As System.Windows.Forms.Label
    Friend WithEvents lbTotalWeight As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lbTotalCurrentWeight As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' Being WithEvents, the timer's Tick can be handled declaratively, as with the other controls.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnlRef As System.Windows.Forms.Panel
    Friend WithEvents dtRefDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblRequestAll As System.Windows.Forms.Label
    Friend WithEvents lblWHStock As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblRequestQty As System.Windows.Forms.Label
    Friend WithEvents lblCoverageDay As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents btnCancelRequest As System.Windows.Forms.Button
    Friend WithEvents btnChangeStatus As System.Windows.Forms.Button
    Friend WithEvents btnSuggestion As System.Windows.Forms.Button
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lblExportStatus As System.Windows.Forms.Label
    Friend WithEvents lblUpdateStkDate As System.Windows.Forms.Label
    Friend WithEvents pnlTransporter As System.Windows.Forms.Panel
    Friend WithEvents txtWHCode As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtProvinceCode As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtTransporterCode As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label

    Private _GroupID As String
    Private _TaskID As String

#Region "Private Variable"
    ''' <summary>
    ''' The permission helper and an empty record are created per form, so the record starts with
    ''' default field values until filled.
    ''' </summary>
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord = New GroupPermission.GroupPermissionRecord

    Private SysConfObj As New SysConf

    Private SupplierObj As New Supplier
    Private TransacObj As New Transac
    Private VanObj As New Van
    Private SalesObj As New Sales
    Private ProdObj As New Product
    Private UnitItemObj As New UnitOfItem
    Private StkBO As New StockBO 'For Stock Calculation
    Private UnitBO_Obj As New UnitBO 'For Unit of Item Convert

    Private ReportObj As New ReportUtility

    ''' <summary>
    ''' These structure fields start at default values and hold whatever record is loaded into the
    ''' form.
    ''' </summary>
    Private rSales As Sales.SalesType
    Private rVan As Van.VanType
    Private rProduct As Product.ProductType

#End Region

#Region "Local Module Variable"

    ''' <summary>
    ''' Public, so the caller can set it before showing the form; it defaults to False.
    ''' </summary>
    Public NewDocument As Boolean

    Private Const varTransacType As String = "1"

    ''' <summary>
    ''' IsModified starts False, so a freshly opened form counts as unchanged.
    ''' </summary>
    Private IsModified As Boolean = False
    Private NewRecord As Boolean
    Private LoadedForm As Boolean = False

    Private _Edit_ItemCode As String = ""

    ''' <summary>
    ''' These option flags are strings that start at "0", so any code that sets them must assign
    ''' text, not Boolean values.
    ''' </summary>
    Private Use_Transfer_Suggestion As String = "0"
    Private Use_43Transfer_Enable_WH As String = "0"
    Private Use_Transporter As String = "0"

    ''' <summary>
    ''' IsLoading starts False, marking that no load is in progress when the form is built.
    ''' </summary>
    Private IsLoading As Boolean = False
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because the control fields above stay Nothing until it
    ''' creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
