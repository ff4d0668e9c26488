' Windows Forms designer half of the form class. It holds the form's controls, its business and
' report helper objects, and its edit-state flags, and it disposes the designer's component
' container. Because it is declared Partial, the rest of the class's members can live in other
' partial declarations of frmReturnFromVan.
Imports System.Data.SqlClient
Imports SmartAdmin

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReturnFromVan
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are declared WithEvents, so any method with a matching Handles clause is wired
    ''' to their events when the field is assigned.
    ''' </summary>
    Friend WithEvents lbTotalRequisWeight As System.Windows.Forms.Label
    Friend WithEvents lbTotalWeight As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lbTotalCurrentWeight As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Detail grid built on the C1FlexGrid control from the C1.Win library.
    ''' </summary>
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlReturn As System.Windows.Forms.Panel
    Friend WithEvents rdoReturnDamage As System.Windows.Forms.RadioButton
    Friend WithEvents rdoReturnNormal As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRef As System.Windows.Forms.Panel
    Friend WithEvents dtRefDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblExportStatus As System.Windows.Forms.Label
    Friend WithEvents chbAllProduct As System.Windows.Forms.CheckBox

    Private _GroupID As String
    Private _TaskID As String
    ''' <summary>
    ''' Each helper object is created when the form instance is constructed, before
    ''' InitializeComponent runs in New.
    ''' </summary>
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord = New GroupPermission.GroupPermissionRecord

    Dim SupplierObj As New Supplier
    Dim TransacObj As New Transac
    Dim VanObj As New Van
    Dim SalesObj As New Sales
    Dim ProdObj As New Product
    Dim UnitItemObj As New UnitOfItem
    Dim ReturnObj As New Refund
    Dim StkBO As New StockBO
    Dim UnitBO_Obj As New UnitBO

    Dim ReportObj As New ReportUtility
    Dim dsReturnType As New DataSet
    Dim rSales As Sales.SalesType
    Dim rVan As Van.VanType

    Public NewDocument As Boolean '_____ A state used to determine between a Saving Process or a Update Process, When SAVE button was clicked.
    Const varTransacType As String = "2"   '_____ Receive From Van

    ''' <summary>
    ''' Starts False, so a freshly constructed form reports no unsaved changes.
    ''' </summary>
    Private IsModified As Boolean = False
    Private NewRecord As Boolean
    Private _Edit_ItemCode As String = ""  '_____ Store Product Code that was retrieved for editing

    Private IsLoading As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' The components container is disposed only on an explicit Dispose call. When
            ' disposing is False, or when no container was created, the check skips it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
