' Declares the controls and state of a Windows Forms configuration dialog. Its two tabs hold
' general settings and promotion settings: text boxes for a tax rate, a safety factor and a
' password, grouped radio buttons and check boxes, and Save and Close buttons. Alongside the
' controls it keeps SysConf.SystemConf fields, each paired with a string constant holding a
' property name, plus a modification flag. The controls are declared WithEvents so handler methods
' of the class can bind to them through Handles clauses.
Partial Public Class frmSysConfig
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdoPromByAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents RadioPoint As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' NumericUpDown exposes a Decimal Value that is clamped between its Minimum and Maximum, which
    ''' default to 0 and 100.
    ''' </summary>
    Friend WithEvents NumOrderUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBranch As System.Windows.Forms.RadioButton
    Friend WithEvents RadioHeadOffice As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents radioEV As System.Windows.Forms.RadioButton
    Friend WithEvents radioIV As System.Windows.Forms.RadioButton
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' TextBox content is a String, so any numeric use of the safety factor or tax rate must parse
    ''' it, and parsing can fail on empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtSaftyFactor As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxRate As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPromByShopType As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPromByCustmer As System.Windows.Forms.RadioButton
    Friend WithEvents GroupTargetType As System.Windows.Forms.GroupBox
    Friend WithEvents RadioQty As System.Windows.Forms.RadioButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tabSystemConf As System.Windows.Forms.TabControl
    Friend WithEvents tabpageConfig As System.Windows.Forms.TabPage
    Friend WithEvents tabpagePromotion As System.Windows.Forms.TabPage
    Friend WithEvents TabPromotion As System.Windows.Forms.TabControl
    Friend WithEvents TabPageDiscProm As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Item and group discount promotions each get three numbered slots. Each slot has a check box
    ''' and start and end date labels, so adding a slot means adding all of its numbered controls
    ''' together.
    ''' </summary>
    Friend WithEvents chkDiscPromByGroupAlway3 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByGroupEndDate3 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupStartDate3 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByGroupAlway2 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByGroupEndDate2 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupStartDate2 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByGroupAlway1 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByGroupEndDate1 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupStartDate1 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByItemAlway3 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByItemEndDate3 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemStartDate3 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByItemAlway2 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByItemEndDate2 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemStartDate2 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByItemAlway1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemEndDate1 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemStartDate1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupDesc3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The lookup button, number text box and description label share the slot number 3 with the
    ''' group date controls above.
    ''' </summary>
    Friend WithEvents btnLookupDiscPromByGroup3 As System.Windows.Forms.Button
    Friend WithEvents txtDiscPromByGroupNo3 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupDesc2 As System.Windows.Forms.Label

    ''' <summary>
    ''' A class-level Dim is Private. The two strings start as Nothing and _newrow starts as False
    ''' until code assigns them.
    ''' </summary>
    Dim _GroupID As String
    Dim _TaskID As String
    Dim _newrow As Boolean

    ' Online_Tracking
    Private rSystemConf_Online_Tracking As SysConf.SystemConf
    ''' <summary>
    ''' Each SystemConf field is paired with a constant below whose text matches the field's suffix.
    ''' For example, rSystemConf_FirstTripPWD is paired with "Use_FirstTrip_PWD". Keep each pair
    ''' matched when adding a setting.
    ''' </summary>
    Private rSystemConf_FirstTripPWD As SysConf.SystemConf
    Private rSystemConf_ExitPWD As SysConf.SystemConf
    Private rSystemConf_CountStockPWD As SysConf.SystemConf
    Private rSystemConf_MessageSalesToSales As SysConf.SystemConf

    Private rSystemConf_Use_MultipleVatRate As SysConf.SystemConf

    ''' <summary>
    ''' Private Const strings are fixed when the class is compiled and cannot be reassigned at run
    ''' time.
    ''' </summary>
    Private Const PropertyName_Online_Tracking As String = "Use_Online_Tracking"
    Private Const PropertyName_FirstTripPWD As String = "Use_FirstTrip_PWD"
    Private Const PropertyName_ExitPWD As String = "Use_Exit_PWD"
    Private Const PropertyName_CountStockPWD As String = "Use_CountStock_PWD"
    Private Const PropertyName_UseMessageSalesToSales As String = "Use_Message_Sales_To_Sales"
    ''' <summary>
    ''' Pairs with rSystemConf_Use_MultipleVatRate, following the same field and constant pattern as
    ''' the settings above.
    ''' </summary>
    Private Const PropertyName_Use_MultipleVatRate As String = "Use_MultipleVatRate"

    ' Saleman shedule
    Private rSystemConf_Use_Salesman_Schedule As SysConf.SystemConf
    ''' <summary>
    ''' Pairs with rSystemConf_Use_Salesman_Schedule, declared on the previous line.
    ''' </summary>
    Private Const PropertyName_Use_Salesman_Schedule As String = "Use_Salesman_Schedule"

    ' Encrypt Password

    ' Printer
    Dim rSystemConf_Use_Printer_INCH As SysConf.SystemConf
    ''' <summary>
    ''' A Const without an access modifier inside a class is Private, like the explicitly Private
    ''' constants above.
    ''' </summary>
    Const PropertyName_Use_Printer_INCH As String = "Use_Printer_INCH"

    ''' <summary>
    ''' Starts as False and stays False until code in the class sets it.
    ''' </summary>
    Dim IsModified As Boolean

End Class
