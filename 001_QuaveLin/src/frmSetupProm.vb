' Partial definition of a Windows Forms form that declares its designer controls, the business and
' report objects it works with, and the option flags and edit-state fields its other members
' share. The constructor builds the controls, and Dispose releases the designer's component
' container before the base form.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Object
Imports SteepValley.Windows.Forms
Imports QuaveLin.frmSetupProm_steper

Partial Public Class frmSetupProm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses elsewhere in the class stay attached to whatever
    ''' control instance is assigned to each field.
    ''' </summary>
    Friend WithEvents btnEditGroup As System.Windows.Forms.Button
    Friend WithEvents btnNewGroup As System.Windows.Forms.Button
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PanelItemPromDtl As System.Windows.Forms.Panel
    Friend WithEvents lbItemDesc As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbDiscFor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelDiscFor As System.Windows.Forms.Label
    Friend WithEvents cmbBreakBy As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnItemLookup As System.Windows.Forms.Button
    Friend WithEvents btnRemoveItem As System.Windows.Forms.Button
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents LabelDiscForDesc As System.Windows.Forms.Label
    Friend WithEvents btnPromStep As System.Windows.Forms.Button
    Friend WithEvents GroupPromItem As System.Windows.Forms.GroupBox
    Friend WithEvents ItemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label24 As System.Windows.Forms.Label

#Region "Variable"
    ''' <summary>
    ''' These have no initializer, so they are Nothing until some member assigns them.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String
    Private _parent_menu As String = ""
    Private _promtype As String
    ''' <summary>
    ''' Field initializers run before the constructor body, so these objects and the branch table
    ''' exist before InitializeComponent runs.
    ''' </summary>
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord

    Private NewEffect As Boolean
    Private NewDoc As Boolean
    Private PromObj As New Promotion
    Private ProdObj As New Product
    Private GroupObj As New PromGroup
    Private ReportObj As New ReportUtility
    Private BranchObj As New Branch
    Private dtBranch As New DataTable
    Private CustObj As New Customer
    Private SysConfObj As New SysConf

    ''' <summary>
    ''' These option flags are kept as strings rather than Booleans, so any test on them must
    ''' compare against string values such as "0".
    ''' </summary>
    Private _Use_Reward As String = "0"
    Private _Use_Accumulate As String = "0"
    Private _Use_Promotion_View_SetAttribute As String = "0"
    ''' <summary>
    ''' A Boolean field starts as False until set.
    ''' </summary>
    Private IsModified As Boolean

    ''' <summary>
    ''' All three start False, so a new form begins out of edit and exit mode.
    ''' </summary>
    Private Prom_Show As Boolean = False
    Private _Edit_Mode As Boolean = False
    Private _Exit_Mode As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only disposes components on an explicit Dispose; on the finalizer path (disposing False)
        ' managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called in every case and after the components, so the base form always runs its own
        ' cleanup.
        MyBase.Dispose(disposing)
    End Sub

End Class
