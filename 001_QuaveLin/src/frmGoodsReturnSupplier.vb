Option Explicit On

Imports SteepValley.Windows.Forms
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.threading
Imports System.Collections.Generic
Imports CrystalDecisions.Shared

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGoodsReturnSupplier
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblUpdateStk As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnUpdateStk As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnlReturn As System.Windows.Forms.Panel
    Friend WithEvents pnlRef As System.Windows.Forms.Panel
    Friend WithEvents rdoReturnDamage As System.Windows.Forms.RadioButton
    Friend WithEvents rdoReturnNormal As System.Windows.Forms.RadioButton
    Friend WithEvents dtRefDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblExportStatus As System.Windows.Forms.Label
    Friend WithEvents btnApproved As System.Windows.Forms.Button

    Private _GroupID As String
    Private _TaskID As String

    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord   'Row

    ''' <summary>
    ''' These field initializers run before the constructor body, so the business objects already
    ''' exist when InitializeComponent raises control events.
    ''' </summary>
    Dim SupplierObj As New Supplier
    Dim TransacObj As New Transac
    Dim VanObj As New Van
    Dim ProdObj As New Product
    Dim ReturnObj As New Refund
    Dim StkBO As New StockBO
    Dim UnitBO_Obj As New UnitBO
    Dim ReportObj As New ReportUtility

    ''' <summary>
    ''' Created with the form, so this DataSet is never Nothing, though it holds no tables until it
    ''' is filled.
    ''' </summary>
    Dim dsReturnType As New DataSet

    ''' <summary>
    ''' Public so code outside the form can mark the document as new. It stays False until something
    ''' assigns it.
    ''' </summary>
    Public NewDocument As Boolean

    ''' <summary>
    ''' Declared Const, so every instance of the form uses the same transaction type code and it
    ''' cannot change at run time.
    ''' </summary>
    Const varTransacType As String = "B"

    Dim IsModified As Boolean = False
    Dim NewRecord As Boolean

    ''' <summary>
    ''' Holds the item code from before an edit so the code entered afterwards can be compared
    ''' against it.
    ''' </summary>
    Dim _Edit_ItemCode As String = "" 'This variable is for comparing old-new Item code

    ''' <summary>
    ''' Starts False and is not set anywhere in the form's construction.
    ''' </summary>
    Dim IsLoading As Boolean = False

    ''' <summary>
    ''' The stock a return takes from: on-hand goods for a normal return, the damaged balance for a
    ''' damaged one.
    ''' </summary>
    Private Enum StockType
        Ready_Sell_Normal = 1
        Damage = 2
    End Enum

    ''' <summary>
    ''' Passed as the Increase flag of StockOnVan.Update_OnhandQty/Update_DamageQty when a cancel
    ''' puts the saved quantity (in stock units) back.
    ''' </summary>
    Private Enum Transac_Unit
        Big = 1
    End Enum

    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must run before anything touches a control, since every WithEvents
    ''' control field is Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose; during finalization the managed
            ' objects may already have been collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form releases its handle even if disposing a component
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
