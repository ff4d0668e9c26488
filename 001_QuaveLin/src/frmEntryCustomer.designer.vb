Partial Class frmEntryCustomer
    Inherits System.Windows.Forms.Form

    Public Sub New()
        CustObj = New Customer()
        CustAddrObj = New CustomerAddress()
        ProvObj = New Province()
        AmphurObj = New Amphur()
        CreditObj = New Credit()
        ShopTypeObj = New ShopType()
        PromObj = New Promotion()
        PriceListObj = New PriceList()
        TripGroupObj = New TripGroup()
        AreaObj = New Area()
        RegionObj = New Region()
        ds = New DataSet()
        dsAddress = New DataSet()
        _LoadedAmphur = False
        dsCustPromotion = New DataSet()
        Loaded = False
        Customer_Auto_Run_CustNo_byKey = "0"
        Use_PriceList_From = ""
        TripGroup_OLD = ""
        VATTYPE = ""
        Found_Image = False
        PhotoPath_BackOffice = ""
        PhotoPath_BackOffice_value3 = ""
        _createfromonetime = False
        _salesno = ""
        _docno = ""
        _new_custno = ""
        _ref_custno = ""
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtTumbol As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabShippingAddress As System.Windows.Forms.TabPage
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents dgShippingAddress As System.Windows.Forms.DataGridView
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tabDiscountPromotion As System.Windows.Forms.TabPage
    Friend WithEvents lbGroupProm3Date As System.Windows.Forms.Label
    Friend WithEvents lbGroupProm2Date As System.Windows.Forms.Label
    Friend WithEvents lbGroupProm1Date As System.Windows.Forms.Label
    Friend WithEvents lbGroupPromDesc3 As System.Windows.Forms.Label
    Friend WithEvents lbGroupPromDesc2 As System.Windows.Forms.Label
    Friend WithEvents lbGroupPromDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupGroupProm3 As System.Windows.Forms.Button
    Friend WithEvents txtGroupProm3 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupGroupProm2 As System.Windows.Forms.Button
    Friend WithEvents txtGroupProm2 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupGroupProm1 As System.Windows.Forms.Button
    Friend WithEvents txtGroupProm1 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lbProm3Date As System.Windows.Forms.Label
    Friend WithEvents lbProm3Desc As System.Windows.Forms.Label
    Friend WithEvents lbProm2Date As System.Windows.Forms.Label
    Friend WithEvents lbProm2Desc As System.Windows.Forms.Label
    Friend WithEvents lbProm1Date As System.Windows.Forms.Label
    Friend WithEvents lbProm1Desc As System.Windows.Forms.Label
    Friend WithEvents btnLookupProm3 As System.Windows.Forms.Button
    Friend WithEvents txtPromotion3 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupProm2 As System.Windows.Forms.Button
    Public AttrObj As New Attribute
    Public CompanyObj As New Company
    Public BranchObj As New Branch
    Public MenuObj As New Menu
    Public CustPhotoObj As New CustomerPhoto
    Friend WithEvents picShop As System.Windows.Forms.PictureBox
    Friend WithEvents picCustomer As System.Windows.Forms.PictureBox
    Public dsComBranch As New DataSet
    Friend WithEvents pnlMaps As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Protected WithEvents btnMapRefresh As System.Windows.Forms.Button
    Friend WithEvents btnLookupCustomerForOneTime As System.Windows.Forms.Button
    Public dsAttr As New DataSet
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnClear2 As System.Windows.Forms.Button
    Friend WithEvents btnClear1 As System.Windows.Forms.Button
    Friend WithEvents pnlPicture As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBoxReceivedPrintOutFormat As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPrintoutFormatExcludeVat As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPrintoutFormatIncludeVat As System.Windows.Forms.RadioButton
End Class
