' Holds the state and control declarations for a Windows Forms window that shows several kinds of
' transaction in header and detail grid pairs split by splitters: orders, payments, case
' insurance, case refunds, bottles, stock counts and an OB tab. The fields keep one instance of
' each business object, two DataSets, a list sorter, selected map coordinates and text-valued
' settings, all shared by every handler of one form instance. The constructor must build the
' controls before anything uses them, and Dispose releases the designer's components container.
Partial Public Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The permission object and its nested record type are created together, so permission checks
    ''' never meet a Nothing reference.
    ''' </summary>
    Private GroupPermissionObj As New GroupPermission()
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    ''' <summary>
    ''' Both DataSets exist from construction, so they can be filled or read without a Nothing
    ''' check; each form instance keeps its own pair.
    ''' </summary>
    Private RefundDetailData As New System.Data.DataSet()
    Private TransferDetailData As New System.Data.DataSet()
    Private lvwColumnSorter As New ListViewColumnSorter()
    ''' <summary>
    ''' Each business object is created once per form and reused for every load, rather than being
    ''' created per call.
    ''' </summary>
    Private SalesObj As New Sales()
    Private CaseInsuranceObj As New CaseInsurance()
    Private CaseRefundObj As New CaseRefund()
    Private BottleObj As New Bottle()
    Private TransMoneyObj As New TransferMoney()
    Private ExchangeObj As New Exchange()
    Private RewardObj As New Reward()
    Private SignObj As New Signature()
    ''' <summary>
    ''' Coordinates are kept as strings that start empty, with one pair for the selected point and
    ''' one for the customer, so an empty value shows that nothing has been selected yet.
    ''' </summary>
    Private SelectedLatitude As String = ""
    Private SelectedLongitude As String = ""
    Private SelectedCustomer As String = ""
    Private SelectedLatitudeCustomer As String = ""
    Private SelectedLongitudeCustomer As String = ""
    ''' <summary>
    ''' This is the map base address; it is an instance field rather than a constant, so code in
    ''' this class can reassign it.
    ''' </summary>
    Private URL_Map As String = "https://www.google.co.th/maps/"
    Private CustomerObj As New Customer()
    Private SysConfObj As New SysConf()
    ''' <summary>
    ''' These settings are held as text, with "0" as the initial flag value and empty header strings
    ''' until something assigns them.
    ''' </summary>
    Private Use_35Invoice_Print_Format As String = "0"
    Private Bill_Header_Original As String = ""
    Private Bill_Header_Copy As String = ""
    Private Use_Print_CompanyAddress As String = "0"
    ''' <summary>
    ''' The photo paths start empty and are stored per form instance.
    ''' </summary>
    Private PhotoPath_BackOffice As String = ""
    Private PhotoPath_BackOffice_value3 As String = ""

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field below stays
    ''' Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on an explicit Dispose call (disposing is
        ' True), not during finalization, when managed objects may already be gone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form is always disposed, whatever the value of disposing, so its window handle
        ' and child controls are released.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Because these are WithEvents, assigning a control hooks its Handles-clause event handlers,
    ''' and reassigning the field unhooks the previous control.
    ''' </summary>
    Friend WithEvents OrderHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents OrderDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents OneTimeGrid As System.Windows.Forms.DataGridView
    Friend WithEvents PaymentTab As System.Windows.Forms.TabPage
    Friend WithEvents PaymentHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents PaymentDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Splitter6 As System.Windows.Forms.Splitter
    Friend WithEvents CaseInsurance As System.Windows.Forms.TabPage
    Friend WithEvents CaseRefund As System.Windows.Forms.TabPage
    Friend WithEvents BuyBottle As System.Windows.Forms.TabPage
    Friend WithEvents CaseInsuranceHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CaseInsuranceDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Splitter7 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter8 As System.Windows.Forms.Splitter
    Friend WithEvents CaseRefundHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CaseRefundDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents BottleDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Splitter9 As System.Windows.Forms.Splitter
    Friend WithEvents BottleHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents GridCountStkHeader As System.Windows.Forms.DataGridView
    Friend WithEvents GridCountStkDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Splitter5 As System.Windows.Forms.Splitter
    Friend WithEvents OBTab As System.Windows.Forms.TabPage
    Friend WithEvents OBDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Splitter10 As System.Windows.Forms.Splitter
    Friend WithEvents OBHeaderGrid As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' DataGridView1 and DataGridView2 keep their default designer names, so their numbered columns
    ''' must be matched to the grids by position in this list.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn43 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn45 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn46 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn47 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn48 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn49 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn50 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn51 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn52 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn53 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn54 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn57 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region

End Class
