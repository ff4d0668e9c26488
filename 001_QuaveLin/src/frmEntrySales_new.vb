' Declares the controls and private state of a Windows Forms form that is split across partial
' class files. It holds paired format text boxes and number boxes, panels, a product-group combo
' box and a warehouse code lookup. It also carries flags, a DataSet, a system configuration record
' and a default format string. No methods appear here, so the order of calls and the data flow are
' set wherever these members are used.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEntrySales_new
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in the partial class attach to these C1 input boxes
    ''' through Handles clauses, and reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents ctxtReturnTBNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents ctxtExchangeNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents ctxtInvoiceTBNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents ctxtInvCRTBNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents ctxtSurveyNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtSurveyFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents ctxtCustStockNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCustStockFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents tabProduct As System.Windows.Forms.TabPage
    Friend WithEvents chbNoVan As System.Windows.Forms.CheckBox
    Friend WithEvents pnlVan As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboProductGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents pnlWH As System.Windows.Forms.Panel
    Friend WithEvents lblWHDesc As System.Windows.Forms.Label
    Friend WithEvents txtWHCode As System.Windows.Forms.TextBox
    Friend WithEvents btnWHLookup As System.Windows.Forms.Button
    Friend WithEvents chbGPSAutoApproved As System.Windows.Forms.CheckBox
    Friend WithEvents ctxtBillingTBNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtBillingTBFormat As System.Windows.Forms.TextBox
    Friend WithEvents ctxtBillingNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents txtBillingFormat As System.Windows.Forms.TextBox
    Friend WithEvents ctxtPaymentTBNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtPaymentTBFormat As System.Windows.Forms.TextBox
    Friend WithEvents pnlNotUse As System.Windows.Forms.Panel
    Friend WithEvents ctxtSalesInvoiceNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txtSalesInvoiceFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label

    ''' <summary>
    ''' Boolean fields such as this one and IsModified start as False until code assigns them.
    ''' </summary>
    Private _newrow As Boolean
    Private _salesno As String

    ''' <summary>
    ''' Stays Nothing until code assigns a DataSet, so any read before that must check for Nothing.
    ''' </summary>
    Private dsProductGroup As DataSet

    Private rSystemConf_Salesman_License As SysConf.SystemConf
    ''' <summary>
    ''' Being a Const, the property name is fixed at compile time and shared by every instance of
    ''' the form.
    ''' </summary>
    Private Const PropertyName_Salesman_License As String = "Use_Salesman_License"

    Private IsModified As Boolean

    ''' <summary>
    ''' Twelve characters long with a hyphen as the fifth character, fixed at compile time.
    ''' </summary>
    Private Const format_Default As String = "CCCC-0000000"

End Class
