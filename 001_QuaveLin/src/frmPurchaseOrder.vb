' Declares the designer-managed half of a Windows form for purchase orders. It holds the form's
' controls and grid columns, one instance per form of each business and report helper, and the
' editing state flags. It also reads the VAT rate and type once per form instance. Field
' initializers run first, then InitializeComponent builds the controls. Dispose later releases the
' component container before the base form is disposed.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Threading
Imports CrystalDecisions.Shared

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False the call comes from finalization, so only the base cleanup
            ' runs. components stays Nothing if the designer never created the container.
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
    ''' WithEvents lets Handles clauses in the form's other partial code attach to these controls.
    ''' Assigning a new control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents txtDiscBaht As System.Windows.Forms.TextBox
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lbAmount As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnCopyForm As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents btnBackToPending As System.Windows.Forms.Button
    Friend WithEvents btnApplyDisc As System.Windows.Forms.Button
    Friend WithEvents pnlManualDiscountH As System.Windows.Forms.Panel
    Friend WithEvents lblManualDiscount As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtDiscBahtH As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtDiscPerH As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblTotalBillDiscount As System.Windows.Forms.Label
    Friend WithEvents chbIsFree As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Grid columns are held as fields so code can address a column through its field rather than
    ''' by a fixed index or name string.
    ''' </summary>
    Friend WithEvents colSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIsFree As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCurrentQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReceived As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPending As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPer1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPer2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPer3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPerAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPerBaht As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotalDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmtAfterDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVatAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotalIncludingVat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAvgDiscPer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAvgDiscBaht As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These two are plain strings with no initializer, so they start as Nothing until assigned.
    ''' </summary>
    Dim _GroupID As String
    Dim _TaskID As String
    ''' <summary>
    ''' Each of these objects is created when the form is constructed. Every open form therefore
    ''' gets its own set, and none is shared between forms.
    ''' </summary>
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim SupplierObj As New Supplier
    Dim TransacObj As New Transac
    Dim VanObj As New Van
    Dim ProdObj As New Product
    Dim StkBO As New StockBO
    Dim UnitBO_Obj As New UnitBO
    Dim PoObj As New PurchaseOrder
    Dim ReportObj As New ReportUtility

    Const varTransacType As String = "A"

    ''' <summary>
    ''' NewRecord and EditItem have no initializer and start False. NewDocument is Public, so a
    ''' caller can set it after construction and before the form loads.
    ''' </summary>
    Dim IsModified As Boolean = False
    Dim LoadedForm As Boolean = False
    Dim NewRecord As Boolean
    Dim EditItem As Boolean
    Public NewDocument As Boolean
    ''' <summary>
    ''' These start as empty strings rather than Nothing, so they can be compared without a null
    ''' check.
    ''' </summary>
    Dim _Edit_ItemCode As String = ""
    Dim _UnitCode As String = ""
    ''' <summary>
    ''' xPrice starts at 0 until code assigns it.
    ''' </summary>
    Dim xPrice As Double
    Dim IsCopyForm As Boolean
    Dim _rptname As String

    ''' <summary>
    ''' Both values are fetched once, when the form is constructed. A configuration change made
    ''' while the form is open is not seen. mDeclaration.SysConfObj must already be available before
    ''' any instance of this form is created.
    ''' </summary>
    Dim vatRate As Double = mDeclaration.SysConfObj.GetVatRate()
    Dim vatType As String = mDeclaration.SysConfObj.GetVatType()

    ''' <summary>
    ''' VB runs the field initializers above before this body, so the controls do not yet exist
    ''' while they run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
