<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptMaster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pnCustomer As System.Windows.Forms.Panel
    Friend WithEvents pnProduct As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxCategory As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbToCateName As System.Windows.Forms.Label
    Friend WithEvents btnToCateLookup As System.Windows.Forms.Button
    Friend WithEvents txtToCate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbFromCateName As System.Windows.Forms.Label
    Friend WithEvents btnFromCateLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromCate As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxClass As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbToClassName As System.Windows.Forms.Label
    Friend WithEvents btnToClassLookup As System.Windows.Forms.Button
    Friend WithEvents txtToClass As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lbFromClassName As System.Windows.Forms.Label
    Friend WithEvents btnFromClassLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromClass As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxShopType As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbToShopTypeDesc As System.Windows.Forms.Label
    Friend WithEvents btnToShopTypeLookup As System.Windows.Forms.Button
    Friend WithEvents txtToShopType As System.Windows.Forms.TextBox
    Friend WithEvents lbFromShopTypeDesc As System.Windows.Forms.Label
    Friend WithEvents btnFromShopTypeLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromShopType As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxRoute As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtToGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFromGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents lbToGroupName As System.Windows.Forms.Label
    Friend WithEvents btnLookupToGroup As System.Windows.Forms.Button
    Friend WithEvents lbFromGroupName As System.Windows.Forms.Label
    Friend WithEvents btnLookupFromGroup As System.Windows.Forms.Button
    Friend WithEvents GroupBoxCust As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbToCustName As System.Windows.Forms.Label
    Friend WithEvents btnToCustLookup As System.Windows.Forms.Button
    Friend WithEvents txtToCustNo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lbFromCustName As System.Windows.Forms.Label
    Friend WithEvents btnFromCustLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromCustNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxItem As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbToItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnToItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtToItemCode As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lbFromItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnFromItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromItemCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents xpcReportName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents chkCustomerForExport As System.Windows.Forms.CheckBox
    Friend WithEvents cboAmphur As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptMaster))
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnCustomer = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboAmphur = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cboProvince = New System.Windows.Forms.ComboBox
        Me.GroupBoxRoute = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbToGroupName = New System.Windows.Forms.Label
        Me.btnLookupToGroup = New System.Windows.Forms.Button
        Me.txtToGroupCode = New System.Windows.Forms.TextBox
        Me.lbFromGroupName = New System.Windows.Forms.Label
        Me.btnLookupFromGroup = New System.Windows.Forms.Button
        Me.txtFromGroupCode = New System.Windows.Forms.TextBox
        Me.GroupBoxShopType = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbToShopTypeDesc = New System.Windows.Forms.Label
        Me.btnToShopTypeLookup = New System.Windows.Forms.Button
        Me.txtToShopType = New System.Windows.Forms.TextBox
        Me.lbFromShopTypeDesc = New System.Windows.Forms.Label
        Me.btnFromShopTypeLookup = New System.Windows.Forms.Button
        Me.txtFromShopType = New System.Windows.Forms.TextBox
        Me.GroupBoxCust = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lbToCustName = New System.Windows.Forms.Label
        Me.btnToCustLookup = New System.Windows.Forms.Button
        Me.txtToCustNo = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbFromCustName = New System.Windows.Forms.Label
        Me.btnFromCustLookup = New System.Windows.Forms.Button
        Me.txtFromCustNo = New System.Windows.Forms.TextBox
        Me.pnProduct = New System.Windows.Forms.Panel
        Me.GroupBoxItem = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lbToItemDesc = New System.Windows.Forms.Label
        Me.btnToItemLookup = New System.Windows.Forms.Button
        Me.txtToItemCode = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lbFromItemDesc = New System.Windows.Forms.Label
        Me.btnFromItemLookup = New System.Windows.Forms.Button
        Me.txtFromItemCode = New System.Windows.Forms.TextBox
        Me.GroupBoxCategory = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbToCateName = New System.Windows.Forms.Label
        Me.btnToCateLookup = New System.Windows.Forms.Button
        Me.txtToCate = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbFromCateName = New System.Windows.Forms.Label
        Me.btnFromCateLookup = New System.Windows.Forms.Button
        Me.txtFromCate = New System.Windows.Forms.TextBox
        Me.GroupBoxClass = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbToClassName = New System.Windows.Forms.Label
        Me.btnToClassLookup = New System.Windows.Forms.Button
        Me.txtToClass = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lbFromClassName = New System.Windows.Forms.Label
        Me.btnFromClassLookup = New System.Windows.Forms.Button
        Me.txtFromClass = New System.Windows.Forms.TextBox
        Me.xpcReportName = New SteepValley.Windows.Forms.XPCaption
        Me.chkCustomerForExport = New System.Windows.Forms.CheckBox
        Me.PanelButton.SuspendLayout()
        Me.pnCustomer.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxRoute.SuspendLayout()
        Me.GroupBoxShopType.SuspendLayout()
        Me.GroupBoxCust.SuspendLayout()
        Me.pnProduct.SuspendLayout()
        Me.GroupBoxItem.SuspendLayout()
        Me.GroupBoxCategory.SuspendLayout()
        Me.GroupBoxClass.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.chkCustomerForExport)
        Me.PanelButton.Controls.Add(Me.btnPrint)
        Me.PanelButton.Controls.Add(Me.btnPreview)
        Me.PanelButton.Controls.Add(Me.btnClose)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 601)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(438, 64)
        Me.PanelButton.TabIndex = 2
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(91, 4)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 56)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(8, 4)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 56)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(352, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 56)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'pnCustomer
        '
        Me.pnCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnCustomer.Controls.Add(Me.GroupBox1)
        Me.pnCustomer.Controls.Add(Me.GroupBoxRoute)
        Me.pnCustomer.Controls.Add(Me.GroupBoxShopType)
        Me.pnCustomer.Controls.Add(Me.GroupBoxCust)
        Me.pnCustomer.Location = New System.Drawing.Point(0, 286)
        Me.pnCustomer.Name = "pnCustomer"
        Me.pnCustomer.Size = New System.Drawing.Size(438, 312)
        Me.pnCustomer.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboAmphur)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cboProvince)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 56)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Province-Amphur"
        '
        'cboAmphur
        '
        Me.cboAmphur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAmphur.Location = New System.Drawing.Point(279, 24)
        Me.cboAmphur.Name = "cboAmphur"
        Me.cboAmphur.Size = New System.Drawing.Size(130, 21)
        Me.cboAmphur.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(207, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 19)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Amphur :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 20)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Province :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboProvince
        '
        Me.cboProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvince.Location = New System.Drawing.Point(71, 24)
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(130, 21)
        Me.cboProvince.TabIndex = 0
        '
        'GroupBoxRoute
        '
        Me.GroupBoxRoute.Controls.Add(Me.Label3)
        Me.GroupBoxRoute.Controls.Add(Me.Label5)
        Me.GroupBoxRoute.Controls.Add(Me.lbToGroupName)
        Me.GroupBoxRoute.Controls.Add(Me.btnLookupToGroup)
        Me.GroupBoxRoute.Controls.Add(Me.txtToGroupCode)
        Me.GroupBoxRoute.Controls.Add(Me.lbFromGroupName)
        Me.GroupBoxRoute.Controls.Add(Me.btnLookupFromGroup)
        Me.GroupBoxRoute.Controls.Add(Me.txtFromGroupCode)
        Me.GroupBoxRoute.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxRoute.Location = New System.Drawing.Point(7, 8)
        Me.GroupBoxRoute.Name = "GroupBoxRoute"
        Me.GroupBoxRoute.Size = New System.Drawing.Size(424, 80)
        Me.GroupBoxRoute.TabIndex = 0
        Me.GroupBoxRoute.TabStop = False
        Me.GroupBoxRoute.Text = "Trip Group"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "To :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "From :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToGroupName
        '
        Me.lbToGroupName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbToGroupName.Location = New System.Drawing.Point(160, 48)
        Me.lbToGroupName.Name = "lbToGroupName"
        Me.lbToGroupName.Size = New System.Drawing.Size(248, 20)
        Me.lbToGroupName.TabIndex = 6
        Me.lbToGroupName.Text = "lbToGroupName"
        Me.lbToGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupToGroup
        '
        Me.btnLookupToGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupToGroup.ImageIndex = 0
        Me.btnLookupToGroup.ImageList = Me.ImageList1
        Me.btnLookupToGroup.Location = New System.Drawing.Point(136, 47)
        Me.btnLookupToGroup.Name = "btnLookupToGroup"
        Me.btnLookupToGroup.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupToGroup.TabIndex = 5
        Me.btnLookupToGroup.TabStop = False
        '
        'txtToGroupCode
        '
        Me.txtToGroupCode.Location = New System.Drawing.Point(56, 48)
        Me.txtToGroupCode.MaxLength = 6
        Me.txtToGroupCode.Name = "txtToGroupCode"
        Me.txtToGroupCode.Size = New System.Drawing.Size(80, 21)
        Me.txtToGroupCode.TabIndex = 1
        Me.txtToGroupCode.Text = "txtToGroupCode"
        '
        'lbFromGroupName
        '
        Me.lbFromGroupName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFromGroupName.Location = New System.Drawing.Point(160, 22)
        Me.lbFromGroupName.Name = "lbFromGroupName"
        Me.lbFromGroupName.Size = New System.Drawing.Size(248, 20)
        Me.lbFromGroupName.TabIndex = 3
        Me.lbFromGroupName.Text = "lbFromGroupName"
        Me.lbFromGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFromGroup
        '
        Me.btnLookupFromGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFromGroup.ImageIndex = 0
        Me.btnLookupFromGroup.ImageList = Me.ImageList1
        Me.btnLookupFromGroup.Location = New System.Drawing.Point(136, 21)
        Me.btnLookupFromGroup.Name = "btnLookupFromGroup"
        Me.btnLookupFromGroup.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFromGroup.TabIndex = 1
        Me.btnLookupFromGroup.TabStop = False
        '
        'txtFromGroupCode
        '
        Me.txtFromGroupCode.Location = New System.Drawing.Point(56, 22)
        Me.txtFromGroupCode.MaxLength = 6
        Me.txtFromGroupCode.Name = "txtFromGroupCode"
        Me.txtFromGroupCode.Size = New System.Drawing.Size(80, 21)
        Me.txtFromGroupCode.TabIndex = 0
        Me.txtFromGroupCode.Text = "txtFromGroupCode"
        '
        'GroupBoxShopType
        '
        Me.GroupBoxShopType.Controls.Add(Me.Label1)
        Me.GroupBoxShopType.Controls.Add(Me.Label2)
        Me.GroupBoxShopType.Controls.Add(Me.lbToShopTypeDesc)
        Me.GroupBoxShopType.Controls.Add(Me.btnToShopTypeLookup)
        Me.GroupBoxShopType.Controls.Add(Me.txtToShopType)
        Me.GroupBoxShopType.Controls.Add(Me.lbFromShopTypeDesc)
        Me.GroupBoxShopType.Controls.Add(Me.btnFromShopTypeLookup)
        Me.GroupBoxShopType.Controls.Add(Me.txtFromShopType)
        Me.GroupBoxShopType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxShopType.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxShopType.Name = "GroupBoxShopType"
        Me.GroupBoxShopType.Size = New System.Drawing.Size(424, 80)
        Me.GroupBoxShopType.TabIndex = 1
        Me.GroupBoxShopType.TabStop = False
        Me.GroupBoxShopType.Text = "Shop Type"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "To :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "From :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToShopTypeDesc
        '
        Me.lbToShopTypeDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbToShopTypeDesc.Location = New System.Drawing.Point(160, 48)
        Me.lbToShopTypeDesc.Name = "lbToShopTypeDesc"
        Me.lbToShopTypeDesc.Size = New System.Drawing.Size(248, 20)
        Me.lbToShopTypeDesc.TabIndex = 6
        Me.lbToShopTypeDesc.Text = "lbToShopTypeDesc"
        Me.lbToShopTypeDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToShopTypeLookup
        '
        Me.btnToShopTypeLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToShopTypeLookup.ImageIndex = 0
        Me.btnToShopTypeLookup.ImageList = Me.ImageList1
        Me.btnToShopTypeLookup.Location = New System.Drawing.Point(136, 47)
        Me.btnToShopTypeLookup.Name = "btnToShopTypeLookup"
        Me.btnToShopTypeLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToShopTypeLookup.TabIndex = 5
        Me.btnToShopTypeLookup.TabStop = False
        '
        'txtToShopType
        '
        Me.txtToShopType.Location = New System.Drawing.Point(56, 48)
        Me.txtToShopType.MaxLength = 10
        Me.txtToShopType.Name = "txtToShopType"
        Me.txtToShopType.Size = New System.Drawing.Size(80, 21)
        Me.txtToShopType.TabIndex = 1
        Me.txtToShopType.Text = "txtToShopType"
        '
        'lbFromShopTypeDesc
        '
        Me.lbFromShopTypeDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFromShopTypeDesc.Location = New System.Drawing.Point(160, 22)
        Me.lbFromShopTypeDesc.Name = "lbFromShopTypeDesc"
        Me.lbFromShopTypeDesc.Size = New System.Drawing.Size(248, 20)
        Me.lbFromShopTypeDesc.TabIndex = 3
        Me.lbFromShopTypeDesc.Text = "lbFromShopTypeDesc"
        Me.lbFromShopTypeDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromShopTypeLookup
        '
        Me.btnFromShopTypeLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromShopTypeLookup.ImageIndex = 0
        Me.btnFromShopTypeLookup.ImageList = Me.ImageList1
        Me.btnFromShopTypeLookup.Location = New System.Drawing.Point(136, 21)
        Me.btnFromShopTypeLookup.Name = "btnFromShopTypeLookup"
        Me.btnFromShopTypeLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromShopTypeLookup.TabIndex = 1
        Me.btnFromShopTypeLookup.TabStop = False
        '
        'txtFromShopType
        '
        Me.txtFromShopType.Location = New System.Drawing.Point(56, 22)
        Me.txtFromShopType.MaxLength = 10
        Me.txtFromShopType.Name = "txtFromShopType"
        Me.txtFromShopType.Size = New System.Drawing.Size(80, 21)
        Me.txtFromShopType.TabIndex = 0
        Me.txtFromShopType.Text = "txtFromShopType"
        '
        'GroupBoxCust
        '
        Me.GroupBoxCust.Controls.Add(Me.Label9)
        Me.GroupBoxCust.Controls.Add(Me.lbToCustName)
        Me.GroupBoxCust.Controls.Add(Me.btnToCustLookup)
        Me.GroupBoxCust.Controls.Add(Me.txtToCustNo)
        Me.GroupBoxCust.Controls.Add(Me.Label11)
        Me.GroupBoxCust.Controls.Add(Me.lbFromCustName)
        Me.GroupBoxCust.Controls.Add(Me.btnFromCustLookup)
        Me.GroupBoxCust.Controls.Add(Me.txtFromCustNo)
        Me.GroupBoxCust.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxCust.Location = New System.Drawing.Point(8, 224)
        Me.GroupBoxCust.Name = "GroupBoxCust"
        Me.GroupBoxCust.Size = New System.Drawing.Size(424, 80)
        Me.GroupBoxCust.TabIndex = 3
        Me.GroupBoxCust.TabStop = False
        Me.GroupBoxCust.Text = "Customer"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "To :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToCustName
        '
        Me.lbToCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbToCustName.Location = New System.Drawing.Point(184, 46)
        Me.lbToCustName.Name = "lbToCustName"
        Me.lbToCustName.Size = New System.Drawing.Size(224, 20)
        Me.lbToCustName.TabIndex = 7
        Me.lbToCustName.Text = "lbToCustName"
        Me.lbToCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToCustLookup
        '
        Me.btnToCustLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToCustLookup.Image = CType(resources.GetObject("btnToCustLookup.Image"), System.Drawing.Image)
        Me.btnToCustLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnToCustLookup.Location = New System.Drawing.Point(160, 45)
        Me.btnToCustLookup.Name = "btnToCustLookup"
        Me.btnToCustLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToCustLookup.TabIndex = 6
        Me.btnToCustLookup.TabStop = False
        '
        'txtToCustNo
        '
        Me.txtToCustNo.Location = New System.Drawing.Point(56, 46)
        Me.txtToCustNo.MaxLength = 15
        Me.txtToCustNo.Name = "txtToCustNo"
        Me.txtToCustNo.Size = New System.Drawing.Size(104, 21)
        Me.txtToCustNo.TabIndex = 1
        Me.txtToCustNo.Text = "txtToCustNo"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "From :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFromCustName
        '
        Me.lbFromCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFromCustName.Location = New System.Drawing.Point(184, 22)
        Me.lbFromCustName.Name = "lbFromCustName"
        Me.lbFromCustName.Size = New System.Drawing.Size(224, 20)
        Me.lbFromCustName.TabIndex = 3
        Me.lbFromCustName.Text = "lbFromCustName"
        Me.lbFromCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromCustLookup
        '
        Me.btnFromCustLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromCustLookup.Image = CType(resources.GetObject("btnFromCustLookup.Image"), System.Drawing.Image)
        Me.btnFromCustLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFromCustLookup.Location = New System.Drawing.Point(160, 21)
        Me.btnFromCustLookup.Name = "btnFromCustLookup"
        Me.btnFromCustLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromCustLookup.TabIndex = 2
        Me.btnFromCustLookup.TabStop = False
        '
        'txtFromCustNo
        '
        Me.txtFromCustNo.Location = New System.Drawing.Point(56, 22)
        Me.txtFromCustNo.MaxLength = 15
        Me.txtFromCustNo.Name = "txtFromCustNo"
        Me.txtFromCustNo.Size = New System.Drawing.Size(104, 21)
        Me.txtFromCustNo.TabIndex = 0
        Me.txtFromCustNo.Text = "txtFromCustNo"
        '
        'pnProduct
        '
        Me.pnProduct.Controls.Add(Me.GroupBoxItem)
        Me.pnProduct.Controls.Add(Me.GroupBoxCategory)
        Me.pnProduct.Controls.Add(Me.GroupBoxClass)
        Me.pnProduct.Location = New System.Drawing.Point(0, 27)
        Me.pnProduct.Name = "pnProduct"
        Me.pnProduct.Size = New System.Drawing.Size(438, 256)
        Me.pnProduct.TabIndex = 0
        '
        'GroupBoxItem
        '
        Me.GroupBoxItem.Controls.Add(Me.Label12)
        Me.GroupBoxItem.Controls.Add(Me.lbToItemDesc)
        Me.GroupBoxItem.Controls.Add(Me.btnToItemLookup)
        Me.GroupBoxItem.Controls.Add(Me.txtToItemCode)
        Me.GroupBoxItem.Controls.Add(Me.Label13)
        Me.GroupBoxItem.Controls.Add(Me.lbFromItemDesc)
        Me.GroupBoxItem.Controls.Add(Me.btnFromItemLookup)
        Me.GroupBoxItem.Controls.Add(Me.txtFromItemCode)
        Me.GroupBoxItem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxItem.Location = New System.Drawing.Point(7, 168)
        Me.GroupBoxItem.Name = "GroupBoxItem"
        Me.GroupBoxItem.Size = New System.Drawing.Size(424, 80)
        Me.GroupBoxItem.TabIndex = 2
        Me.GroupBoxItem.TabStop = False
        Me.GroupBoxItem.Text = "Item"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "To :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToItemDesc
        '
        Me.lbToItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbToItemDesc.Location = New System.Drawing.Point(184, 46)
        Me.lbToItemDesc.Name = "lbToItemDesc"
        Me.lbToItemDesc.Size = New System.Drawing.Size(224, 20)
        Me.lbToItemDesc.TabIndex = 7
        Me.lbToItemDesc.Text = "lbToItemDesc"
        Me.lbToItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToItemLookup
        '
        Me.btnToItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToItemLookup.ImageIndex = 0
        Me.btnToItemLookup.ImageList = Me.ImageList1
        Me.btnToItemLookup.Location = New System.Drawing.Point(160, 45)
        Me.btnToItemLookup.Name = "btnToItemLookup"
        Me.btnToItemLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToItemLookup.TabIndex = 6
        Me.btnToItemLookup.TabStop = False
        '
        'txtToItemCode
        '
        Me.txtToItemCode.Location = New System.Drawing.Point(56, 46)
        Me.txtToItemCode.MaxLength = 16
        Me.txtToItemCode.Name = "txtToItemCode"
        Me.txtToItemCode.Size = New System.Drawing.Size(104, 21)
        Me.txtToItemCode.TabIndex = 1
        Me.txtToItemCode.Text = "txtToItemCode"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "From :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFromItemDesc
        '
        Me.lbFromItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFromItemDesc.Location = New System.Drawing.Point(184, 23)
        Me.lbFromItemDesc.Name = "lbFromItemDesc"
        Me.lbFromItemDesc.Size = New System.Drawing.Size(224, 20)
        Me.lbFromItemDesc.TabIndex = 3
        Me.lbFromItemDesc.Text = "lbFromItemDesc"
        Me.lbFromItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromItemLookup
        '
        Me.btnFromItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromItemLookup.ImageIndex = 0
        Me.btnFromItemLookup.ImageList = Me.ImageList1
        Me.btnFromItemLookup.Location = New System.Drawing.Point(160, 22)
        Me.btnFromItemLookup.Name = "btnFromItemLookup"
        Me.btnFromItemLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromItemLookup.TabIndex = 2
        Me.btnFromItemLookup.TabStop = False
        '
        'txtFromItemCode
        '
        Me.txtFromItemCode.Location = New System.Drawing.Point(56, 23)
        Me.txtFromItemCode.MaxLength = 16
        Me.txtFromItemCode.Name = "txtFromItemCode"
        Me.txtFromItemCode.Size = New System.Drawing.Size(104, 21)
        Me.txtFromItemCode.TabIndex = 0
        Me.txtFromItemCode.Text = "txtFromItemCode"
        '
        'GroupBoxCategory
        '
        Me.GroupBoxCategory.Controls.Add(Me.Label4)
        Me.GroupBoxCategory.Controls.Add(Me.lbToCateName)
        Me.GroupBoxCategory.Controls.Add(Me.btnToCateLookup)
        Me.GroupBoxCategory.Controls.Add(Me.txtToCate)
        Me.GroupBoxCategory.Controls.Add(Me.Label7)
        Me.GroupBoxCategory.Controls.Add(Me.lbFromCateName)
        Me.GroupBoxCategory.Controls.Add(Me.btnFromCateLookup)
        Me.GroupBoxCategory.Controls.Add(Me.txtFromCate)
        Me.GroupBoxCategory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxCategory.Location = New System.Drawing.Point(7, 88)
        Me.GroupBoxCategory.Name = "GroupBoxCategory"
        Me.GroupBoxCategory.Size = New System.Drawing.Size(424, 80)
        Me.GroupBoxCategory.TabIndex = 1
        Me.GroupBoxCategory.TabStop = False
        Me.GroupBoxCategory.Text = "Category"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "To :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToCateName
        '
        Me.lbToCateName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbToCateName.Location = New System.Drawing.Point(160, 48)
        Me.lbToCateName.Name = "lbToCateName"
        Me.lbToCateName.Size = New System.Drawing.Size(248, 20)
        Me.lbToCateName.TabIndex = 15
        Me.lbToCateName.Text = "lbToCateName"
        Me.lbToCateName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToCateLookup
        '
        Me.btnToCateLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToCateLookup.ImageIndex = 0
        Me.btnToCateLookup.ImageList = Me.ImageList1
        Me.btnToCateLookup.Location = New System.Drawing.Point(136, 47)
        Me.btnToCateLookup.Name = "btnToCateLookup"
        Me.btnToCateLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToCateLookup.TabIndex = 3
        Me.btnToCateLookup.TabStop = False
        '
        'txtToCate
        '
        Me.txtToCate.Location = New System.Drawing.Point(56, 48)
        Me.txtToCate.MaxLength = 10
        Me.txtToCate.Name = "txtToCate"
        Me.txtToCate.Size = New System.Drawing.Size(80, 21)
        Me.txtToCate.TabIndex = 1
        Me.txtToCate.Text = "txtToCate"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "From :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFromCateName
        '
        Me.lbFromCateName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFromCateName.Location = New System.Drawing.Point(160, 24)
        Me.lbFromCateName.Name = "lbFromCateName"
        Me.lbFromCateName.Size = New System.Drawing.Size(248, 20)
        Me.lbFromCateName.TabIndex = 11
        Me.lbFromCateName.Text = "lbFromCateName"
        Me.lbFromCateName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromCateLookup
        '
        Me.btnFromCateLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromCateLookup.ImageIndex = 0
        Me.btnFromCateLookup.ImageList = Me.ImageList1
        Me.btnFromCateLookup.Location = New System.Drawing.Point(136, 23)
        Me.btnFromCateLookup.Name = "btnFromCateLookup"
        Me.btnFromCateLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromCateLookup.TabIndex = 1
        Me.btnFromCateLookup.TabStop = False
        '
        'txtFromCate
        '
        Me.txtFromCate.Location = New System.Drawing.Point(56, 24)
        Me.txtFromCate.MaxLength = 10
        Me.txtFromCate.Name = "txtFromCate"
        Me.txtFromCate.Size = New System.Drawing.Size(80, 21)
        Me.txtFromCate.TabIndex = 0
        Me.txtFromCate.Text = "txtFromCate"
        '
        'GroupBoxClass
        '
        Me.GroupBoxClass.Controls.Add(Me.Label6)
        Me.GroupBoxClass.Controls.Add(Me.lbToClassName)
        Me.GroupBoxClass.Controls.Add(Me.btnToClassLookup)
        Me.GroupBoxClass.Controls.Add(Me.txtToClass)
        Me.GroupBoxClass.Controls.Add(Me.Label10)
        Me.GroupBoxClass.Controls.Add(Me.lbFromClassName)
        Me.GroupBoxClass.Controls.Add(Me.btnFromClassLookup)
        Me.GroupBoxClass.Controls.Add(Me.txtFromClass)
        Me.GroupBoxClass.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxClass.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxClass.Name = "GroupBoxClass"
        Me.GroupBoxClass.Size = New System.Drawing.Size(424, 80)
        Me.GroupBoxClass.TabIndex = 0
        Me.GroupBoxClass.TabStop = False
        Me.GroupBoxClass.Text = "Class"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "To :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToClassName
        '
        Me.lbToClassName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbToClassName.Location = New System.Drawing.Point(160, 48)
        Me.lbToClassName.Name = "lbToClassName"
        Me.lbToClassName.Size = New System.Drawing.Size(248, 20)
        Me.lbToClassName.TabIndex = 15
        Me.lbToClassName.Text = "lbToClassName"
        Me.lbToClassName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToClassLookup
        '
        Me.btnToClassLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToClassLookup.ImageIndex = 0
        Me.btnToClassLookup.ImageList = Me.ImageList1
        Me.btnToClassLookup.Location = New System.Drawing.Point(136, 47)
        Me.btnToClassLookup.Name = "btnToClassLookup"
        Me.btnToClassLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToClassLookup.TabIndex = 3
        Me.btnToClassLookup.TabStop = False
        '
        'txtToClass
        '
        Me.txtToClass.Location = New System.Drawing.Point(56, 48)
        Me.txtToClass.MaxLength = 10
        Me.txtToClass.Name = "txtToClass"
        Me.txtToClass.Size = New System.Drawing.Size(80, 21)
        Me.txtToClass.TabIndex = 1
        Me.txtToClass.Text = "txtToClass"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "From :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFromClassName
        '
        Me.lbFromClassName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFromClassName.Location = New System.Drawing.Point(160, 24)
        Me.lbFromClassName.Name = "lbFromClassName"
        Me.lbFromClassName.Size = New System.Drawing.Size(248, 20)
        Me.lbFromClassName.TabIndex = 11
        Me.lbFromClassName.Text = "lbFromClassName"
        Me.lbFromClassName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromClassLookup
        '
        Me.btnFromClassLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromClassLookup.ImageIndex = 0
        Me.btnFromClassLookup.ImageList = Me.ImageList1
        Me.btnFromClassLookup.Location = New System.Drawing.Point(136, 23)
        Me.btnFromClassLookup.Name = "btnFromClassLookup"
        Me.btnFromClassLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromClassLookup.TabIndex = 1
        Me.btnFromClassLookup.TabStop = False
        '
        'txtFromClass
        '
        Me.txtFromClass.Location = New System.Drawing.Point(56, 24)
        Me.txtFromClass.MaxLength = 10
        Me.txtFromClass.Name = "txtFromClass"
        Me.txtFromClass.Size = New System.Drawing.Size(80, 21)
        Me.txtFromClass.TabIndex = 0
        Me.txtFromClass.Text = "txtFromClass"
        '
        'xpcReportName
        '
        Me.xpcReportName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcReportName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcReportName.Location = New System.Drawing.Point(0, 0)
        Me.xpcReportName.Name = "xpcReportName"
        Me.xpcReportName.Size = New System.Drawing.Size(438, 30)
        Me.xpcReportName.TabIndex = 6
        Me.xpcReportName.Text = "Report GB"
        '
        'chkCustomerForExport
        '
        Me.chkCustomerForExport.AutoSize = True
        Me.chkCustomerForExport.Location = New System.Drawing.Point(176, 9)
        Me.chkCustomerForExport.Name = "chkCustomerForExport"
        Me.chkCustomerForExport.Size = New System.Drawing.Size(126, 17)
        Me.chkCustomerForExport.TabIndex = 3
        Me.chkCustomerForExport.Text = "Customer For Export"
        Me.chkCustomerForExport.UseVisualStyleBackColor = True
        '
        'frmRptMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(438, 665)
        Me.Controls.Add(Me.xpcReportName)
        Me.Controls.Add(Me.pnProduct)
        Me.Controls.Add(Me.pnCustomer)
        Me.Controls.Add(Me.PanelButton)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptMaster"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.PanelButton.ResumeLayout(False)
        Me.PanelButton.PerformLayout()
        Me.pnCustomer.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBoxRoute.ResumeLayout(False)
        Me.GroupBoxRoute.PerformLayout()
        Me.GroupBoxShopType.ResumeLayout(False)
        Me.GroupBoxShopType.PerformLayout()
        Me.GroupBoxCust.ResumeLayout(False)
        Me.GroupBoxCust.PerformLayout()
        Me.pnProduct.ResumeLayout(False)
        Me.GroupBoxItem.ResumeLayout(False)
        Me.GroupBoxItem.PerformLayout()
        Me.GroupBoxCategory.ResumeLayout(False)
        Me.GroupBoxCategory.PerformLayout()
        Me.GroupBoxClass.ResumeLayout(False)
        Me.GroupBoxClass.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
