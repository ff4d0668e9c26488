' Declares the controls and per-form state of a report options dialog, written as one half of a
' partial form class. The controls fall into a year picker, groups for branch, GM, manager,
' supervisor, sales and item filters, a group of report choice radio buttons, the chbExcludingCN
' checkbox, and preview, cancel and progress widgets. The constructor must run InitializeComponent
' before any handler touches these fields.
Imports System.data.SqlClient
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents xpcReportName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbBranch As System.Windows.Forms.GroupBox
    Friend WithEvents txtranchNo As System.Windows.Forms.TextBox
    Friend WithEvents lbBranchCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchBranch As System.Windows.Forms.Button
    Friend WithEvents gbGM As System.Windows.Forms.GroupBox
    Friend WithEvents txtGMCode As System.Windows.Forms.TextBox
    Friend WithEvents lbGMgrCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchGM As System.Windows.Forms.Button
    Friend WithEvents gbManager As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lbMgr As System.Windows.Forms.Label
    Friend WithEvents btnSearchMGR As System.Windows.Forms.Button
    Friend WithEvents gbSupervisor As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lbSup As System.Windows.Forms.Label
    Friend WithEvents btnSearchSup As System.Windows.Forms.Button
    Friend WithEvents gbSales As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents lbSalesCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchSales As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents pgbWork As System.Windows.Forms.ProgressBar
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents gbCondition As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Declaring these radio buttons WithEvents lets Handles clauses bind to their CheckedChanged
    ''' events.
    ''' </summary>
    Friend WithEvents rdo1SalesWorking As System.Windows.Forms.RadioButton
    Friend WithEvents rdo2VisitedCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents rdo4FreeItemByBranch As System.Windows.Forms.RadioButton
    Friend WithEvents rdo3SalesOrderByCustByVan As System.Windows.Forms.RadioButton
    Friend WithEvents rdo6 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo5FreeBySalesByCust As System.Windows.Forms.RadioButton
    Friend WithEvents rdo8 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo7 As System.Windows.Forms.RadioButton
    Friend WithEvents gbItem As System.Windows.Forms.GroupBox
    Friend WithEvents cmbClass As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCate As System.Windows.Forms.ComboBox
    Friend WithEvents lbItem As System.Windows.Forms.Label
    Friend WithEvents btnSearchItem As System.Windows.Forms.Button
    Friend WithEvents pnlCN As System.Windows.Forms.Panel
    Friend WithEvents chbExcludingCN As System.Windows.Forms.CheckBox

    Dim _rptname As String
    ''' <summary>
    ''' Being Public, code outside the form can read or set it, and it holds 0 if it is never
    ''' assigned.
    ''' </summary>
    Public OptionSelected As Integer
    Private CompanyID, CompanyName As String
    ''' <summary>
    ''' Field initializers create each of these business objects once per form instance, and they
    ''' run before the constructor body calls InitializeComponent.
    ''' </summary>
    Dim ReportUTLObj As New ReportUtility
    Dim ReportObj As New Report
    Dim SalesObj As New Sales
    Dim ProductObj As New Product
    Dim CustomerObj As New Customer
    Dim TransacObj As New Transac
    Dim BranchObj As New Branch
    Dim EmployeeObj As New Employee
    Dim dt As New DataTable
    ''' <summary>
    ''' These start as empty strings rather than Nothing, so concatenating or comparing them works
    ''' before any selection is made.
    ''' </summary>
    Private _StringBranchCode As String = ""
    Private _StringSalesNo As String = ""
    ''' <summary>
    ''' Boolean fields without an initializer start as False.
    ''' </summary>
    Private _LP_Branch_Chk As Boolean
    Private _LP_GM_Chk As Boolean
    Private _LP_MGR_Chk As Boolean
    Private _LP_SUP_Chk As Boolean
    Private _LP_SALES_Chk As Boolean
    ''' <summary>
    ''' This starts as False, so a cancel is recorded only when some code sets it explicitly.
    ''' </summary>
    Private _User_Cancel As Boolean = False
    Dim sALL As String

    ''' <summary>
    ''' InitializeComponent has to run here, because until it does every WithEvents control field
    ''' above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form still releases its own resources even if disposing
        ' the component container throws.
        Try
            ' Components are disposed only on an explicit Dispose call, when disposing is True,
            ' not during finalization, and only if the container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
