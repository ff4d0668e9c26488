' Declares the controls and working state of a Windows Forms wizard for setting up a combo set,
' and handles its construction and disposal. The controls cover three rows of free-item entry, a
' summary panel with a grid and labels, and a choice between free product and discount with two
' averaging options. Private fields hold permission records, business objects, header, group and
' detail record buffers, a dataset, and the wizard's panel array with the index of the panel being
' shown. The constructor runs InitializeComponent before anything else touches these controls.
' Dispose releases the component container and then always hands off to the base form.
Imports Microsoft.Win32
Imports GemBox.Spreadsheet
Imports System.Object
Imports QuaveLin.RadAddress

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmComboSet_Wizard
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Three parallel sets of free-item controls, suffixed 1 to 3, each with a quantity box, code
    ''' box, lookup button, unit combo and description label. WithEvents lets Handles clauses bind
    ''' to their events.
    ''' </summary>
    Friend WithEvents cboFreeUnit3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblFreeDesc3 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreeCode3 As System.Windows.Forms.Button
    Friend WithEvents txtFreeCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFreeQty3 As System.Windows.Forms.TextBox
    Friend WithEvents cboFreeUnit2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblFreeDesc2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreeCode2 As System.Windows.Forms.Button
    Friend WithEvents txtFreeCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFreeQty2 As System.Windows.Forms.TextBox
    Friend WithEvents cboFreeUnit1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblFreeDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreeCode1 As System.Windows.Forms.Button
    Friend WithEvents txtFreeCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFreeQty1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chbFreeGroup As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Grid columns declared as fields so code can refer to particular columns by name.
    ''' </summary>
    Friend WithEvents ColGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQtyPerSet As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The summary panel's labels and grid show the combo set number, description, note, effective
    ''' date and free-item lines for review.
    ''' </summary>
    Friend WithEvents pnlSummaryDefault As System.Windows.Forms.Panel
    Friend WithEvents xpcStep As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents lblCSetDesc As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblCSetNo As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblEffectiveDate As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents dgSummary As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblFree4 As System.Windows.Forms.Label
    Friend WithEvents lblFree3 As System.Windows.Forms.Label
    Friend WithEvents lblFree2 As System.Windows.Forms.Label
    Friend WithEvents lblFree1 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblFreeByGroupItem As System.Windows.Forms.Label
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents btnAttribute As System.Windows.Forms.Button
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents gbFree As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These two radio buttons set whether the combo set gives free products or a discount.
    ''' </summary>
    Friend WithEvents rdoFreeProduct As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDiscount As System.Windows.Forms.RadioButton
    Friend WithEvents lblDiscountBaht As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents gbDiscountView As System.Windows.Forms.GroupBox
    Friend WithEvents gbDiscount As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These radio buttons choose between averaging by quantity and averaging by amount.
    ''' </summary>
    Friend WithEvents rdoAvgByQty1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAvgByAmt1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtDiscountBaht As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblAvgDiscountBy As System.Windows.Forms.Label

#Region "Variables"
    ''' <summary>
    ''' Group and task identifiers are only declared here and start as Nothing.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String
    ''' <summary>
    ''' Field initializers like these run during construction, before InitializeComponent, so every
    ''' form instance gets its own permission object and record.
    ''' </summary>
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim _parent_menu As String = ""
    Private _NewRecord As Boolean
    Private _CSetNo As String = ""

    ''' <summary>
    ''' Each form instance creates its own business objects for combo sets, groups, customers,
    ''' products, units and units of item.
    ''' </summary>
    Dim ComboSetObj As New ComboSet
    Dim GroupObj As New PromGroup
    Dim CustObj As New Customer
    Dim ProductObj As New Product
    Dim UnitObj As New Unit
    Dim UnitOfItemObj As New UnitOfItem

    ''' <summary>
    ''' Record buffers that are created once and reused, together with a dataset that starts empty.
    ''' </summary>
    Dim rHeader As New ComboSet.Header
    Dim rDetailGroup As New ComboSet.Group
    Dim rDetailFree As New ComboSet.Detail
    Dim dsData As New DataSet

    ''' <summary>
    ''' WizardPanel is not assigned here, so it is Nothing until other code fills it. current_panel
    ''' starts at 0, the first slot of that array, and Summary_Panel starts False.
    ''' </summary>
    Private WizardPanel() As Panel
    Private current_panel As Integer = 0
    Private Summary_Panel As Boolean = False


#End Region

    ''' <summary>
    ''' Calling InitializeComponent first ensures the WithEvents controls exist before any other
    ''' code in the form uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees that MyBase.Dispose runs even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not
            ' during finalization, and only when it was actually created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
