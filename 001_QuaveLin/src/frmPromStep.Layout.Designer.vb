Partial Class frmPromStep
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPromStep))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkDiscPerPC = New System.Windows.Forms.CheckBox
        Me.lbPromDesc = New System.Windows.Forms.Label
        Me.lbPromNo = New System.Windows.Forms.Label
        Me.lblBigUnit = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelDiscForDesc = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lbDiscFor = New System.Windows.Forms.Label
        Me.lbBreakBy = New System.Windows.Forms.Label
        Me.LbTotalUnit = New System.Windows.Forms.Label
        Me.LabelDiscFor = New System.Windows.Forms.Label
        Me.lbFactor = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lbItemDesc = New System.Windows.Forms.Label
        Me.lbItemCode = New System.Windows.Forms.Label
        Me.LabelPromCode = New System.Windows.Forms.Label
        Me.pnlStepDetail = New System.Windows.Forms.Panel
        Me.pnl_FreeGroup = New System.Windows.Forms.Panel
        Me.GroupBoxFreeItem = New System.Windows.Forms.GroupBox
        Me.chbFreeAllItem = New System.Windows.Forms.CheckBox
        Me.txtGLAccount4 = New System.Windows.Forms.TextBox
        Me.txtGLAccount3 = New System.Windows.Forms.TextBox
        Me.txtGLAccount2 = New System.Windows.Forms.TextBox
        Me.txtGLAccount1 = New System.Windows.Forms.TextBox
        Me.ComboFreeUnit4 = New System.Windows.Forms.ComboBox
        Me.lbFreeItemDesc4 = New System.Windows.Forms.Label
        Me.btnLookupFreeItem4 = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFreeItem4 = New System.Windows.Forms.TextBox
        Me.txtFreeQty4 = New System.Windows.Forms.TextBox
        Me.ComboFreeUnit3 = New System.Windows.Forms.ComboBox
        Me.lbFreeItemDesc3 = New System.Windows.Forms.Label
        Me.btnLookupFreeItem3 = New System.Windows.Forms.Button
        Me.txtFreeItem3 = New System.Windows.Forms.TextBox
        Me.txtFreeQty3 = New System.Windows.Forms.TextBox
        Me.ComboFreeUnit2 = New System.Windows.Forms.ComboBox
        Me.lbFreeItemDesc2 = New System.Windows.Forms.Label
        Me.btnLookupFreeItem2 = New System.Windows.Forms.Button
        Me.txtFreeItem2 = New System.Windows.Forms.TextBox
        Me.txtFreeQty2 = New System.Windows.Forms.TextBox
        Me.ComboFreeUnit1 = New System.Windows.Forms.ComboBox
        Me.lbFreeItemDesc1 = New System.Windows.Forms.Label
        Me.btnLookupFreeItem1 = New System.Windows.Forms.Button
        Me.txtFreeItem1 = New System.Windows.Forms.TextBox
        Me.txtFreeQty1 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBoxFreeGroup = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnEditGroup = New System.Windows.Forms.Button
        Me.btnNewGroup = New System.Windows.Forms.Button
        Me.txtFreeGroupGLAccount = New System.Windows.Forms.TextBox
        Me.lblFreeGroupDesc = New System.Windows.Forms.Label
        Me.btnFreeGroupLookup = New System.Windows.Forms.Button
        Me.txtFreeGroupCode = New System.Windows.Forms.TextBox
        Me.txtFreeGroupQty = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBoxPriceList = New System.Windows.Forms.GroupBox
        Me.txtPriceListGLAccount = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblPriceListDesc = New System.Windows.Forms.Label
        Me.btnLookupPriceList = New System.Windows.Forms.Button
        Me.txtPriceListNo = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupReward = New System.Windows.Forms.GroupBox
        Me.txtGLAccount = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ComboRewardUnit = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.lbRewardName = New System.Windows.Forms.Label
        Me.btnLookupReward = New System.Windows.Forms.Button
        Me.txtRewardCode = New System.Windows.Forms.TextBox
        Me.txtRewardQty = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.btnAddToStep = New System.Windows.Forms.Button
        Me.btnRemoveStep = New System.Windows.Forms.Button
        Me.GroupPoint = New System.Windows.Forms.GroupBox
        Me.lbPoint = New System.Windows.Forms.Label
        Me.txtPoint = New System.Windows.Forms.TextBox
        Me.chbFreeGroup = New System.Windows.Forms.CheckBox
        Me.GroupDiscount = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDiscPerLevel3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDiscPerLevel2 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtDiscBaht = New System.Windows.Forms.TextBox
        Me.LabelDiscAmt = New System.Windows.Forms.Label
        Me.txtDiscPerLevel1 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.ComboBreakQtyUnit = New System.Windows.Forms.ComboBox
        Me.LabelUnit = New System.Windows.Forms.Label
        Me.txtBreakAmt = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtBreakQty = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.StepGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1.SuspendLayout()
        Me.pnlStepDetail.SuspendLayout()
        Me.pnl_FreeGroup.SuspendLayout()
        Me.GroupBoxFreeItem.SuspendLayout()
        Me.GroupBoxFreeGroup.SuspendLayout()
        Me.GroupBoxPriceList.SuspendLayout()
        Me.GroupReward.SuspendLayout()
        Me.GroupPoint.SuspendLayout()
        Me.GroupDiscount.SuspendLayout()
        CType(Me.StepGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.LightGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkDiscPerPC)
        Me.Panel1.Controls.Add(Me.lbPromDesc)
        Me.Panel1.Controls.Add(Me.lbPromNo)
        Me.Panel1.Controls.Add(Me.lblBigUnit)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.LabelDiscForDesc)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.lbDiscFor)
        Me.Panel1.Controls.Add(Me.lbBreakBy)
        Me.Panel1.Controls.Add(Me.LbTotalUnit)
        Me.Panel1.Controls.Add(Me.LabelDiscFor)
        Me.Panel1.Controls.Add(Me.lbFactor)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.lbItemDesc)
        Me.Panel1.Controls.Add(Me.lbItemCode)
        Me.Panel1.Controls.Add(Me.LabelPromCode)
        Me.Panel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(870, 110)
        Me.Panel1.TabIndex = 0
        'chkDiscPerPC
        Me.chkDiscPerPC.Enabled = False
        Me.chkDiscPerPC.Location = New System.Drawing.Point(246, 82)
        Me.chkDiscPerPC.Name = "chkDiscPerPC"
        Me.chkDiscPerPC.Size = New System.Drawing.Size(320, 16)
        Me.chkDiscPerPC.TabIndex = 18
        Me.chkDiscPerPC.Text = "Discount (฿) per Smallest Unit < Pack Size = 1 >"
        'lbPromDesc
        Me.lbPromDesc.BackColor = System.Drawing.SystemColors.Info
        Me.lbPromDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbPromDesc.Location = New System.Drawing.Point(246, 10)
        Me.lbPromDesc.Name = "lbPromDesc"
        Me.lbPromDesc.Size = New System.Drawing.Size(320, 20)
        Me.lbPromDesc.TabIndex = 2
        Me.lbPromDesc.Text = "lbPromDesc"
        Me.lbPromDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lbPromNo
        Me.lbPromNo.BackColor = System.Drawing.SystemColors.Info
        Me.lbPromNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbPromNo.Location = New System.Drawing.Point(120, 10)
        Me.lbPromNo.Name = "lbPromNo"
        Me.lbPromNo.Size = New System.Drawing.Size(120, 20)
        Me.lbPromNo.TabIndex = 1
        Me.lbPromNo.Text = "lbPromNo"
        Me.lbPromNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblBigUnit
        Me.lblBigUnit.AutoSize = True
        Me.lblBigUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBigUnit.ForeColor = System.Drawing.Color.Red
        Me.lblBigUnit.Location = New System.Drawing.Point(246, 60)
        Me.lblBigUnit.Name = "lblBigUnit"
        Me.lblBigUnit.Size = New System.Drawing.Size(74, 13)
        Me.lblBigUnit.TabIndex = 14
        Me.lblBigUnit.Text = "Default Unit"
        'Label2
        Me.Label2.Location = New System.Drawing.Point(6, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Promotion No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'LabelDiscForDesc
        Me.LabelDiscForDesc.AutoSize = True
        Me.LabelDiscForDesc.Enabled = False
        Me.LabelDiscForDesc.ForeColor = System.Drawing.Color.Red
        Me.LabelDiscForDesc.Location = New System.Drawing.Point(726, 81)
        Me.LabelDiscForDesc.Name = "LabelDiscForDesc"
        Me.LabelDiscForDesc.Size = New System.Drawing.Size(113, 13)
        Me.LabelDiscForDesc.TabIndex = 17
        Me.LabelDiscForDesc.Text = "(B - Baht, P - Percent)"
        Me.LabelDiscForDesc.Visible = False
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(726, 63)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(136, 13)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "(Q - Quantity, A - Amount)"
        Me.Label18.Visible = False
        'lbDiscFor
        Me.lbDiscFor.BackColor = System.Drawing.SystemColors.Info
        Me.lbDiscFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbDiscFor.ForeColor = System.Drawing.Color.Red
        Me.lbDiscFor.Location = New System.Drawing.Point(120, 79)
        Me.lbDiscFor.Name = "lbDiscFor"
        Me.lbDiscFor.Size = New System.Drawing.Size(120, 20)
        Me.lbDiscFor.TabIndex = 16
        Me.lbDiscFor.Text = "lbDiscFor"
        Me.lbDiscFor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lbBreakBy
        Me.lbBreakBy.BackColor = System.Drawing.SystemColors.Info
        Me.lbBreakBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbBreakBy.ForeColor = System.Drawing.Color.Red
        Me.lbBreakBy.Location = New System.Drawing.Point(120, 56)
        Me.lbBreakBy.Name = "lbBreakBy"
        Me.lbBreakBy.Size = New System.Drawing.Size(120, 20)
        Me.lbBreakBy.TabIndex = 13
        Me.lbBreakBy.Text = "lbBreakBy"
        Me.lbBreakBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LbTotalUnit
        Me.LbTotalUnit.AutoSize = True
        Me.LbTotalUnit.Enabled = False
        Me.LbTotalUnit.ForeColor = System.Drawing.Color.Red
        Me.LbTotalUnit.Location = New System.Drawing.Point(572, 37)
        Me.LbTotalUnit.Name = "LbTotalUnit"
        Me.LbTotalUnit.Size = New System.Drawing.Size(95, 13)
        Me.LbTotalUnit.TabIndex = 13
        Me.LbTotalUnit.Text = "Average Pack Size"
        Me.LbTotalUnit.Visible = False
        'LabelDiscFor
        Me.LabelDiscFor.Location = New System.Drawing.Point(40, 83)
        Me.LabelDiscFor.Name = "LabelDiscFor"
        Me.LabelDiscFor.Size = New System.Drawing.Size(74, 13)
        Me.LabelDiscFor.TabIndex = 15
        Me.LabelDiscFor.Text = "Based On :"
        Me.LabelDiscFor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lbFactor
        Me.lbFactor.Enabled = False
        Me.lbFactor.ForeColor = System.Drawing.Color.Red
        Me.lbFactor.Location = New System.Drawing.Point(663, 37)
        Me.lbFactor.Name = "lbFactor"
        Me.lbFactor.Size = New System.Drawing.Size(79, 13)
        Me.lbFactor.TabIndex = 12
        Me.lbFactor.Text = "lbFactor"
        Me.lbFactor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbFactor.Visible = False
        'Label17
        Me.Label17.Location = New System.Drawing.Point(37, 60)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Break By :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lbItemDesc
        Me.lbItemDesc.BackColor = System.Drawing.SystemColors.Info
        Me.lbItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbItemDesc.Location = New System.Drawing.Point(246, 33)
        Me.lbItemDesc.Name = "lbItemDesc"
        Me.lbItemDesc.Size = New System.Drawing.Size(320, 20)
        Me.lbItemDesc.TabIndex = 5
        Me.lbItemDesc.Text = "lbItemDesc"
        Me.lbItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lbItemCode
        Me.lbItemCode.BackColor = System.Drawing.SystemColors.Info
        Me.lbItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbItemCode.Location = New System.Drawing.Point(120, 33)
        Me.lbItemCode.Name = "lbItemCode"
        Me.lbItemCode.Size = New System.Drawing.Size(120, 20)
        Me.lbItemCode.TabIndex = 4
        Me.lbItemCode.Text = "lbItemCode"
        Me.lbItemCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LabelPromCode
        Me.LabelPromCode.Location = New System.Drawing.Point(3, 37)
        Me.LabelPromCode.Name = "LabelPromCode"
        Me.LabelPromCode.Size = New System.Drawing.Size(111, 13)
        Me.LabelPromCode.TabIndex = 3
        Me.LabelPromCode.Text = "Item/Group Code :"
        Me.LabelPromCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'pnlStepDetail
        Me.pnlStepDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStepDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStepDetail.Controls.Add(Me.pnl_FreeGroup)
        Me.pnlStepDetail.Controls.Add(Me.GroupReward)
        Me.pnlStepDetail.Controls.Add(Me.btnAddToStep)
        Me.pnlStepDetail.Controls.Add(Me.btnRemoveStep)
        Me.pnlStepDetail.Controls.Add(Me.GroupPoint)
        Me.pnlStepDetail.Controls.Add(Me.chbFreeGroup)
        Me.pnlStepDetail.Controls.Add(Me.GroupDiscount)
        Me.pnlStepDetail.Controls.Add(Me.ComboBreakQtyUnit)
        Me.pnlStepDetail.Controls.Add(Me.LabelUnit)
        Me.pnlStepDetail.Controls.Add(Me.txtBreakAmt)
        Me.pnlStepDetail.Controls.Add(Me.Label27)
        Me.pnlStepDetail.Controls.Add(Me.txtBreakQty)
        Me.pnlStepDetail.Controls.Add(Me.Label28)
        Me.pnlStepDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.pnlStepDetail.Location = New System.Drawing.Point(3, 3)
        Me.pnlStepDetail.Name = "pnlStepDetail"
        Me.pnlStepDetail.Size = New System.Drawing.Size(864, 364)
        Me.pnlStepDetail.TabIndex = 1
        'pnl_FreeGroup
        Me.pnl_FreeGroup.Controls.Add(Me.GroupBoxFreeItem)
        Me.pnl_FreeGroup.Controls.Add(Me.GroupBoxFreeGroup)
        Me.pnl_FreeGroup.Controls.Add(Me.GroupBoxPriceList)
        Me.pnl_FreeGroup.Location = New System.Drawing.Point(3, 158)
        Me.pnl_FreeGroup.Name = "pnl_FreeGroup"
        Me.pnl_FreeGroup.Size = New System.Drawing.Size(720, 165)
        Me.pnl_FreeGroup.TabIndex = 18
        'GroupBoxFreeItem
        Me.GroupBoxFreeItem.Controls.Add(Me.chbFreeAllItem)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtGLAccount4)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtGLAccount3)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtGLAccount2)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtGLAccount1)
        Me.GroupBoxFreeItem.Controls.Add(Me.ComboFreeUnit4)
        Me.GroupBoxFreeItem.Controls.Add(Me.lbFreeItemDesc4)
        Me.GroupBoxFreeItem.Controls.Add(Me.btnLookupFreeItem4)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtFreeItem4)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtFreeQty4)
        Me.GroupBoxFreeItem.Controls.Add(Me.ComboFreeUnit3)
        Me.GroupBoxFreeItem.Controls.Add(Me.lbFreeItemDesc3)
        Me.GroupBoxFreeItem.Controls.Add(Me.btnLookupFreeItem3)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtFreeItem3)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtFreeQty3)
        Me.GroupBoxFreeItem.Controls.Add(Me.ComboFreeUnit2)
        Me.GroupBoxFreeItem.Controls.Add(Me.lbFreeItemDesc2)
        Me.GroupBoxFreeItem.Controls.Add(Me.btnLookupFreeItem2)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtFreeItem2)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtFreeQty2)
        Me.GroupBoxFreeItem.Controls.Add(Me.ComboFreeUnit1)
        Me.GroupBoxFreeItem.Controls.Add(Me.lbFreeItemDesc1)
        Me.GroupBoxFreeItem.Controls.Add(Me.btnLookupFreeItem1)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtFreeItem1)
        Me.GroupBoxFreeItem.Controls.Add(Me.txtFreeQty1)
        Me.GroupBoxFreeItem.Controls.Add(Me.Label6)
        Me.GroupBoxFreeItem.Controls.Add(Me.Label19)
        Me.GroupBoxFreeItem.Controls.Add(Me.Label5)
        Me.GroupBoxFreeItem.Controls.Add(Me.Label25)
        Me.GroupBoxFreeItem.Controls.Add(Me.Label29)
        Me.GroupBoxFreeItem.Location = New System.Drawing.Point(274, 4)
        Me.GroupBoxFreeItem.Name = "GroupBoxFreeItem"
        Me.GroupBoxFreeItem.Size = New System.Drawing.Size(253, 133)
        Me.GroupBoxFreeItem.TabIndex = 7
        Me.GroupBoxFreeItem.TabStop = False
        Me.GroupBoxFreeItem.Text = "Free By Item"
        'chbFreeAllItem
        Me.chbFreeAllItem.AutoSize = True
        Me.chbFreeAllItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbFreeAllItem.ForeColor = System.Drawing.Color.Red
        Me.chbFreeAllItem.Location = New System.Drawing.Point(278, 16)
        Me.chbFreeAllItem.Name = "chbFreeAllItem"
        Me.chbFreeAllItem.Size = New System.Drawing.Size(99, 17)
        Me.chbFreeAllItem.TabIndex = 19
        Me.chbFreeAllItem.Text = "Free All Item"
        Me.chbFreeAllItem.UseVisualStyleBackColor = True
        'txtGLAccount4
        Me.txtGLAccount4.Location = New System.Drawing.Point(568, 119)
        Me.txtGLAccount4.Name = "txtGLAccount4"
        Me.txtGLAccount4.Size = New System.Drawing.Size(100, 21)
        Me.txtGLAccount4.TabIndex = 28
        Me.txtGLAccount4.Text = "txtGLAccount4"
        'txtGLAccount3
        Me.txtGLAccount3.Location = New System.Drawing.Point(568, 96)
        Me.txtGLAccount3.Name = "txtGLAccount3"
        Me.txtGLAccount3.Size = New System.Drawing.Size(100, 21)
        Me.txtGLAccount3.TabIndex = 22
        Me.txtGLAccount3.Text = "txtGLAccount3"
        'txtGLAccount2
        Me.txtGLAccount2.Location = New System.Drawing.Point(568, 73)
        Me.txtGLAccount2.Name = "txtGLAccount2"
        Me.txtGLAccount2.Size = New System.Drawing.Size(100, 21)
        Me.txtGLAccount2.TabIndex = 16
        Me.txtGLAccount2.Text = "txtGLAccount2"
        'txtGLAccount1
        Me.txtGLAccount1.Location = New System.Drawing.Point(568, 50)
        Me.txtGLAccount1.Name = "txtGLAccount1"
        Me.txtGLAccount1.Size = New System.Drawing.Size(100, 21)
        Me.txtGLAccount1.TabIndex = 10
        Me.txtGLAccount1.Text = "txtGLAccount1"
        'ComboFreeUnit4
        Me.ComboFreeUnit4.FormattingEnabled = True
        Me.ComboFreeUnit4.Location = New System.Drawing.Point(462, 119)
        Me.ComboFreeUnit4.Name = "ComboFreeUnit4"
        Me.ComboFreeUnit4.Size = New System.Drawing.Size(100, 21)
        Me.ComboFreeUnit4.TabIndex = 27
        'lbFreeItemDesc4
        Me.lbFreeItemDesc4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreeItemDesc4.Location = New System.Drawing.Point(148, 119)
        Me.lbFreeItemDesc4.Name = "lbFreeItemDesc4"
        Me.lbFreeItemDesc4.Size = New System.Drawing.Size(256, 20)
        Me.lbFreeItemDesc4.TabIndex = 25
        Me.lbFreeItemDesc4.Text = "lbFreeItemDesc4"
        Me.lbFreeItemDesc4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLookupFreeItem4
        Me.btnLookupFreeItem4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeItem4.ImageIndex = 0
        Me.btnLookupFreeItem4.ImageList = Me.ImageList1
        Me.btnLookupFreeItem4.Location = New System.Drawing.Point(122, 118)
        Me.btnLookupFreeItem4.Name = "btnLookupFreeItem4"
        Me.btnLookupFreeItem4.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeItem4.TabIndex = 24
        Me.btnLookupFreeItem4.TabStop = False
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        'txtFreeItem4
        Me.txtFreeItem4.Location = New System.Drawing.Point(19, 119)
        Me.txtFreeItem4.Name = "txtFreeItem4"
        Me.txtFreeItem4.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeItem4.TabIndex = 23
        Me.txtFreeItem4.Text = "txtFreeItem4"
        'txtFreeQty4
        Me.txtFreeQty4.Location = New System.Drawing.Point(410, 119)
        Me.txtFreeQty4.Name = "txtFreeQty4"
        Me.txtFreeQty4.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty4.TabIndex = 26
        Me.txtFreeQty4.Text = "txtFreeQty4"
        'ComboFreeUnit3
        Me.ComboFreeUnit3.FormattingEnabled = True
        Me.ComboFreeUnit3.Location = New System.Drawing.Point(462, 96)
        Me.ComboFreeUnit3.Name = "ComboFreeUnit3"
        Me.ComboFreeUnit3.Size = New System.Drawing.Size(100, 21)
        Me.ComboFreeUnit3.TabIndex = 21
        'lbFreeItemDesc3
        Me.lbFreeItemDesc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreeItemDesc3.Location = New System.Drawing.Point(148, 96)
        Me.lbFreeItemDesc3.Name = "lbFreeItemDesc3"
        Me.lbFreeItemDesc3.Size = New System.Drawing.Size(256, 20)
        Me.lbFreeItemDesc3.TabIndex = 19
        Me.lbFreeItemDesc3.Text = "lbFreeItemDesc3"
        Me.lbFreeItemDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLookupFreeItem3
        Me.btnLookupFreeItem3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeItem3.ImageIndex = 0
        Me.btnLookupFreeItem3.ImageList = Me.ImageList1
        Me.btnLookupFreeItem3.Location = New System.Drawing.Point(122, 95)
        Me.btnLookupFreeItem3.Name = "btnLookupFreeItem3"
        Me.btnLookupFreeItem3.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeItem3.TabIndex = 18
        Me.btnLookupFreeItem3.TabStop = False
        'txtFreeItem3
        Me.txtFreeItem3.Location = New System.Drawing.Point(19, 96)
        Me.txtFreeItem3.Name = "txtFreeItem3"
        Me.txtFreeItem3.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeItem3.TabIndex = 17
        Me.txtFreeItem3.Text = "txtFreeItem3"
        'txtFreeQty3
        Me.txtFreeQty3.Location = New System.Drawing.Point(410, 96)
        Me.txtFreeQty3.Name = "txtFreeQty3"
        Me.txtFreeQty3.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty3.TabIndex = 20
        Me.txtFreeQty3.Text = "txtFreeQty3"
        'ComboFreeUnit2
        Me.ComboFreeUnit2.FormattingEnabled = True
        Me.ComboFreeUnit2.Location = New System.Drawing.Point(462, 73)
        Me.ComboFreeUnit2.Name = "ComboFreeUnit2"
        Me.ComboFreeUnit2.Size = New System.Drawing.Size(100, 21)
        Me.ComboFreeUnit2.TabIndex = 15
        'lbFreeItemDesc2
        Me.lbFreeItemDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreeItemDesc2.Location = New System.Drawing.Point(148, 73)
        Me.lbFreeItemDesc2.Name = "lbFreeItemDesc2"
        Me.lbFreeItemDesc2.Size = New System.Drawing.Size(256, 20)
        Me.lbFreeItemDesc2.TabIndex = 13
        Me.lbFreeItemDesc2.Text = "lbFreeItemDesc2"
        Me.lbFreeItemDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLookupFreeItem2
        Me.btnLookupFreeItem2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeItem2.ImageIndex = 0
        Me.btnLookupFreeItem2.ImageList = Me.ImageList1
        Me.btnLookupFreeItem2.Location = New System.Drawing.Point(122, 72)
        Me.btnLookupFreeItem2.Name = "btnLookupFreeItem2"
        Me.btnLookupFreeItem2.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeItem2.TabIndex = 12
        Me.btnLookupFreeItem2.TabStop = False
        'txtFreeItem2
        Me.txtFreeItem2.Location = New System.Drawing.Point(19, 73)
        Me.txtFreeItem2.Name = "txtFreeItem2"
        Me.txtFreeItem2.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeItem2.TabIndex = 11
        Me.txtFreeItem2.Text = "txtFreeItem2"
        'txtFreeQty2
        Me.txtFreeQty2.Location = New System.Drawing.Point(410, 73)
        Me.txtFreeQty2.Name = "txtFreeQty2"
        Me.txtFreeQty2.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty2.TabIndex = 14
        Me.txtFreeQty2.Text = "txtFreeQty2"
        'ComboFreeUnit1
        Me.ComboFreeUnit1.FormattingEnabled = True
        Me.ComboFreeUnit1.Location = New System.Drawing.Point(462, 50)
        Me.ComboFreeUnit1.Name = "ComboFreeUnit1"
        Me.ComboFreeUnit1.Size = New System.Drawing.Size(100, 21)
        Me.ComboFreeUnit1.TabIndex = 9
        'lbFreeItemDesc1
        Me.lbFreeItemDesc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreeItemDesc1.Location = New System.Drawing.Point(148, 50)
        Me.lbFreeItemDesc1.Name = "lbFreeItemDesc1"
        Me.lbFreeItemDesc1.Size = New System.Drawing.Size(256, 20)
        Me.lbFreeItemDesc1.TabIndex = 7
        Me.lbFreeItemDesc1.Text = "lbFreeItemDesc1"
        Me.lbFreeItemDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLookupFreeItem1
        Me.btnLookupFreeItem1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeItem1.ImageIndex = 0
        Me.btnLookupFreeItem1.ImageList = Me.ImageList1
        Me.btnLookupFreeItem1.Location = New System.Drawing.Point(122, 49)
        Me.btnLookupFreeItem1.Name = "btnLookupFreeItem1"
        Me.btnLookupFreeItem1.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeItem1.TabIndex = 6
        Me.btnLookupFreeItem1.TabStop = False
        'txtFreeItem1
        Me.txtFreeItem1.Location = New System.Drawing.Point(19, 50)
        Me.txtFreeItem1.Name = "txtFreeItem1"
        Me.txtFreeItem1.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeItem1.TabIndex = 5
        Me.txtFreeItem1.Text = "txtFreeItem1"
        'txtFreeQty1
        Me.txtFreeQty1.Location = New System.Drawing.Point(410, 50)
        Me.txtFreeQty1.Name = "txtFreeQty1"
        Me.txtFreeQty1.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty1.TabIndex = 8
        Me.txtFreeQty1.Text = "txtFreeQty1"
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(151, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Description"
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(571, 34)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(61, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "GL Account"
        'Label5
        Me.Label5.Location = New System.Drawing.Point(462, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Unit"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(22, 34)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(57, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Item Code"
        'Label29
        Me.Label29.Location = New System.Drawing.Point(407, 34)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(49, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Quantity"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'GroupBoxFreeGroup
        Me.GroupBoxFreeGroup.Controls.Add(Me.Label9)
        Me.GroupBoxFreeGroup.Controls.Add(Me.btnEditGroup)
        Me.GroupBoxFreeGroup.Controls.Add(Me.btnNewGroup)
        Me.GroupBoxFreeGroup.Controls.Add(Me.txtFreeGroupGLAccount)
        Me.GroupBoxFreeGroup.Controls.Add(Me.lblFreeGroupDesc)
        Me.GroupBoxFreeGroup.Controls.Add(Me.btnFreeGroupLookup)
        Me.GroupBoxFreeGroup.Controls.Add(Me.txtFreeGroupCode)
        Me.GroupBoxFreeGroup.Controls.Add(Me.txtFreeGroupQty)
        Me.GroupBoxFreeGroup.Controls.Add(Me.Label1)
        Me.GroupBoxFreeGroup.Controls.Add(Me.Label8)
        Me.GroupBoxFreeGroup.Controls.Add(Me.Label11)
        Me.GroupBoxFreeGroup.Controls.Add(Me.Label12)
        Me.GroupBoxFreeGroup.Location = New System.Drawing.Point(9, 0)
        Me.GroupBoxFreeGroup.Name = "GroupBoxFreeGroup"
        Me.GroupBoxFreeGroup.Size = New System.Drawing.Size(259, 140)
        Me.GroupBoxFreeGroup.TabIndex = 16
        Me.GroupBoxFreeGroup.TabStop = False
        Me.GroupBoxFreeGroup.Text = "Free By Group"
        'Label9
        Me.Label9.Location = New System.Drawing.Point(406, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(164, 21)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "(หน่วยเล็กสุด UnitFactor = 1)"
        'btnEditGroup
        Me.btnEditGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEditGroup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditGroup.Location = New System.Drawing.Point(128, 60)
        Me.btnEditGroup.Name = "btnEditGroup"
        Me.btnEditGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnEditGroup.TabIndex = 24
        Me.btnEditGroup.TabStop = False
        Me.btnEditGroup.Text = "Edit Group"
        'btnNewGroup
        Me.btnNewGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNewGroup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNewGroup.Location = New System.Drawing.Point(22, 60)
        Me.btnNewGroup.Name = "btnNewGroup"
        Me.btnNewGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnNewGroup.TabIndex = 23
        Me.btnNewGroup.TabStop = False
        Me.btnNewGroup.Text = "New Group"
        'txtFreeGroupGLAccount
        Me.txtFreeGroupGLAccount.Location = New System.Drawing.Point(464, 36)
        Me.txtFreeGroupGLAccount.Name = "txtFreeGroupGLAccount"
        Me.txtFreeGroupGLAccount.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGroupGLAccount.TabIndex = 21
        Me.txtFreeGroupGLAccount.Text = "txtFreeGroupGLAccount"
        'lblFreeGroupDesc
        Me.lblFreeGroupDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreeGroupDesc.Location = New System.Drawing.Point(147, 36)
        Me.lblFreeGroupDesc.Name = "lblFreeGroupDesc"
        Me.lblFreeGroupDesc.Size = New System.Drawing.Size(256, 20)
        Me.lblFreeGroupDesc.TabIndex = 18
        Me.lblFreeGroupDesc.Text = "lblFreeGroupDesc"
        Me.lblFreeGroupDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnFreeGroupLookup
        Me.btnFreeGroupLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFreeGroupLookup.ImageIndex = 0
        Me.btnFreeGroupLookup.ImageList = Me.ImageList1
        Me.btnFreeGroupLookup.Location = New System.Drawing.Point(123, 35)
        Me.btnFreeGroupLookup.Name = "btnFreeGroupLookup"
        Me.btnFreeGroupLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFreeGroupLookup.TabIndex = 17
        Me.btnFreeGroupLookup.TabStop = False
        'txtFreeGroupCode
        Me.txtFreeGroupCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtFreeGroupCode.Location = New System.Drawing.Point(22, 36)
        Me.txtFreeGroupCode.Name = "txtFreeGroupCode"
        Me.txtFreeGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGroupCode.TabIndex = 16
        Me.txtFreeGroupCode.Text = "txtFreeGroupCode"
        'txtFreeGroupQty
        Me.txtFreeGroupQty.BackColor = System.Drawing.SystemColors.Window
        Me.txtFreeGroupQty.Location = New System.Drawing.Point(409, 36)
        Me.txtFreeGroupQty.Name = "txtFreeGroupQty"
        Me.txtFreeGroupQty.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeGroupQty.TabIndex = 19
        Me.txtFreeGroupQty.Text = "txtFreeGroupQty"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(150, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Description"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(467, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "GL Account"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(25, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Group Code"
        'Label12
        Me.Label12.Location = New System.Drawing.Point(406, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'GroupBoxPriceList
        Me.GroupBoxPriceList.Controls.Add(Me.txtPriceListGLAccount)
        Me.GroupBoxPriceList.Controls.Add(Me.Label15)
        Me.GroupBoxPriceList.Controls.Add(Me.lblPriceListDesc)
        Me.GroupBoxPriceList.Controls.Add(Me.btnLookupPriceList)
        Me.GroupBoxPriceList.Controls.Add(Me.txtPriceListNo)
        Me.GroupBoxPriceList.Controls.Add(Me.Label10)
        Me.GroupBoxPriceList.Controls.Add(Me.Label14)
        Me.GroupBoxPriceList.Enabled = False
        Me.GroupBoxPriceList.Location = New System.Drawing.Point(543, 4)
        Me.GroupBoxPriceList.Name = "GroupBoxPriceList"
        Me.GroupBoxPriceList.Size = New System.Drawing.Size(174, 133)
        Me.GroupBoxPriceList.TabIndex = 17
        Me.GroupBoxPriceList.TabStop = False
        Me.GroupBoxPriceList.Text = "Price List"
        Me.GroupBoxPriceList.Visible = False
        'txtPriceListGLAccount
        Me.txtPriceListGLAccount.Location = New System.Drawing.Point(419, 33)
        Me.txtPriceListGLAccount.Name = "txtPriceListGLAccount"
        Me.txtPriceListGLAccount.Size = New System.Drawing.Size(100, 21)
        Me.txtPriceListGLAccount.TabIndex = 23
        Me.txtPriceListGLAccount.Text = "txtPriceListGLAccount"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(422, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 13)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "GL Account"
        'lblPriceListDesc
        Me.lblPriceListDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceListDesc.Location = New System.Drawing.Point(157, 33)
        Me.lblPriceListDesc.Name = "lblPriceListDesc"
        Me.lblPriceListDesc.Size = New System.Drawing.Size(256, 20)
        Me.lblPriceListDesc.TabIndex = 19
        Me.lblPriceListDesc.Text = "lblPriceListDesc"
        Me.lblPriceListDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLookupPriceList
        Me.btnLookupPriceList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupPriceList.ImageIndex = 0
        Me.btnLookupPriceList.ImageList = Me.ImageList1
        Me.btnLookupPriceList.Location = New System.Drawing.Point(129, 32)
        Me.btnLookupPriceList.Name = "btnLookupPriceList"
        Me.btnLookupPriceList.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupPriceList.TabIndex = 18
        Me.btnLookupPriceList.TabStop = False
        'txtPriceListNo
        Me.txtPriceListNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtPriceListNo.Location = New System.Drawing.Point(22, 33)
        Me.txtPriceListNo.Name = "txtPriceListNo"
        Me.txtPriceListNo.Size = New System.Drawing.Size(100, 21)
        Me.txtPriceListNo.TabIndex = 0
        Me.txtPriceListNo.Text = "txtPriceListNo"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(160, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Description"
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(25, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Code"
        'GroupReward
        Me.GroupReward.Controls.Add(Me.txtGLAccount)
        Me.GroupReward.Controls.Add(Me.Label7)
        Me.GroupReward.Controls.Add(Me.Label16)
        Me.GroupReward.Controls.Add(Me.Label13)
        Me.GroupReward.Controls.Add(Me.ComboRewardUnit)
        Me.GroupReward.Controls.Add(Me.Label35)
        Me.GroupReward.Controls.Add(Me.lbRewardName)
        Me.GroupReward.Controls.Add(Me.btnLookupReward)
        Me.GroupReward.Controls.Add(Me.txtRewardCode)
        Me.GroupReward.Controls.Add(Me.txtRewardQty)
        Me.GroupReward.Controls.Add(Me.Label38)
        Me.GroupReward.Location = New System.Drawing.Point(715, 54)
        Me.GroupReward.Name = "GroupReward"
        Me.GroupReward.Size = New System.Drawing.Size(718, 76)
        Me.GroupReward.TabIndex = 11
        Me.GroupReward.TabStop = False
        Me.GroupReward.Text = " Reward "
        Me.GroupReward.Visible = False
        'txtGLAccount
        Me.txtGLAccount.Location = New System.Drawing.Point(577, 40)
        Me.txtGLAccount.Name = "txtGLAccount"
        Me.txtGLAccount.Size = New System.Drawing.Size(100, 21)
        Me.txtGLAccount.TabIndex = 12
        Me.txtGLAccount.Text = "txtGLAccount"
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(580, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "GL Account"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(139, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Description"
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Code"
        'ComboRewardUnit
        Me.ComboRewardUnit.FormattingEnabled = True
        Me.ComboRewardUnit.Location = New System.Drawing.Point(450, 40)
        Me.ComboRewardUnit.Name = "ComboRewardUnit"
        Me.ComboRewardUnit.Size = New System.Drawing.Size(121, 21)
        Me.ComboRewardUnit.TabIndex = 8
        'Label35
        Me.Label35.Location = New System.Drawing.Point(450, 24)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(121, 13)
        Me.Label35.TabIndex = 7
        Me.Label35.Text = "Unit"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lbRewardName
        Me.lbRewardName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbRewardName.Location = New System.Drawing.Point(136, 40)
        Me.lbRewardName.Name = "lbRewardName"
        Me.lbRewardName.Size = New System.Drawing.Size(256, 20)
        Me.lbRewardName.TabIndex = 4
        Me.lbRewardName.Text = "lbRewardName"
        Me.lbRewardName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLookupReward
        Me.btnLookupReward.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupReward.ImageIndex = 0
        Me.btnLookupReward.ImageList = Me.ImageList1
        Me.btnLookupReward.Location = New System.Drawing.Point(112, 39)
        Me.btnLookupReward.Name = "btnLookupReward"
        Me.btnLookupReward.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupReward.TabIndex = 2
        Me.btnLookupReward.TabStop = False
        'txtRewardCode
        Me.txtRewardCode.Location = New System.Drawing.Point(11, 40)
        Me.txtRewardCode.Name = "txtRewardCode"
        Me.txtRewardCode.Size = New System.Drawing.Size(100, 21)
        Me.txtRewardCode.TabIndex = 1
        Me.txtRewardCode.Text = "txtRewardCode"
        'txtRewardQty
        Me.txtRewardQty.Location = New System.Drawing.Point(398, 40)
        Me.txtRewardQty.Name = "txtRewardQty"
        Me.txtRewardQty.Size = New System.Drawing.Size(46, 21)
        Me.txtRewardQty.TabIndex = 6
        Me.txtRewardQty.Text = "txtRewardQty"
        'Label38
        Me.Label38.Location = New System.Drawing.Point(395, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 13)
        Me.Label38.TabIndex = 5
        Me.Label38.Text = "Quantity"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'btnAddToStep
        Me.btnAddToStep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddToStep.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddToStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddToStep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnAddToStep.ImageIndex = 4
        Me.btnAddToStep.ImageList = Me.ImageList1
        Me.btnAddToStep.Location = New System.Drawing.Point(3, 329)
        Me.btnAddToStep.Name = "btnAddToStep"
        Me.btnAddToStep.Size = New System.Drawing.Size(30, 30)
        Me.btnAddToStep.TabIndex = 8
        Me.btnAddToStep.UseVisualStyleBackColor = False
        'btnRemoveStep
        Me.btnRemoveStep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveStep.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemoveStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveStep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnRemoveStep.ImageIndex = 5
        Me.btnRemoveStep.ImageList = Me.ImageList1
        Me.btnRemoveStep.Location = New System.Drawing.Point(39, 329)
        Me.btnRemoveStep.Name = "btnRemoveStep"
        Me.btnRemoveStep.Size = New System.Drawing.Size(30, 30)
        Me.btnRemoveStep.TabIndex = 9
        Me.btnRemoveStep.UseVisualStyleBackColor = False
        'GroupPoint
        Me.GroupPoint.Controls.Add(Me.lbPoint)
        Me.GroupPoint.Controls.Add(Me.txtPoint)
        Me.GroupPoint.Location = New System.Drawing.Point(409, 54)
        Me.GroupPoint.Name = "GroupPoint"
        Me.GroupPoint.Size = New System.Drawing.Size(300, 58)
        Me.GroupPoint.TabIndex = 10
        Me.GroupPoint.TabStop = False
        Me.GroupPoint.Text = " Point "
        Me.GroupPoint.Visible = False
        'lbPoint
        Me.lbPoint.AutoSize = True
        Me.lbPoint.Location = New System.Drawing.Point(156, 22)
        Me.lbPoint.Name = "lbPoint"
        Me.lbPoint.Size = New System.Drawing.Size(36, 13)
        Me.lbPoint.TabIndex = 1
        Me.lbPoint.Text = "Points"
        'txtPoint
        Me.txtPoint.BackColor = System.Drawing.Color.Pink
        Me.txtPoint.Location = New System.Drawing.Point(87, 19)
        Me.txtPoint.Name = "txtPoint"
        Me.txtPoint.Size = New System.Drawing.Size(63, 21)
        Me.txtPoint.TabIndex = 0
        'chbFreeGroup
        Me.chbFreeGroup.AutoSize = True
        Me.chbFreeGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbFreeGroup.ForeColor = System.Drawing.Color.Red
        Me.chbFreeGroup.Location = New System.Drawing.Point(22, 135)
        Me.chbFreeGroup.Name = "chbFreeGroup"
        Me.chbFreeGroup.Size = New System.Drawing.Size(143, 17)
        Me.chbFreeGroup.TabIndex = 15
        Me.chbFreeGroup.Text = "Use Free Item Group"
        Me.chbFreeGroup.UseVisualStyleBackColor = True
        'GroupDiscount
        Me.GroupDiscount.Controls.Add(Me.Label4)
        Me.GroupDiscount.Controls.Add(Me.txtDiscPerLevel3)
        Me.GroupDiscount.Controls.Add(Me.Label3)
        Me.GroupDiscount.Controls.Add(Me.txtDiscPerLevel2)
        Me.GroupDiscount.Controls.Add(Me.Label32)
        Me.GroupDiscount.Controls.Add(Me.txtDiscBaht)
        Me.GroupDiscount.Controls.Add(Me.LabelDiscAmt)
        Me.GroupDiscount.Controls.Add(Me.txtDiscPerLevel1)
        Me.GroupDiscount.Controls.Add(Me.Label26)
        Me.GroupDiscount.Enabled = False
        Me.GroupDiscount.Location = New System.Drawing.Point(3, 54)
        Me.GroupDiscount.Name = "GroupDiscount"
        Me.GroupDiscount.Size = New System.Drawing.Size(400, 75)
        Me.GroupDiscount.TabIndex = 6
        Me.GroupDiscount.TabStop = False
        Me.GroupDiscount.Text = "Discount"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(340, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "%"
        'txtDiscPerLevel3
        Me.txtDiscPerLevel3.Location = New System.Drawing.Point(278, 16)
        Me.txtDiscPerLevel3.Name = "txtDiscPerLevel3"
        Me.txtDiscPerLevel3.Size = New System.Drawing.Size(60, 21)
        Me.txtDiscPerLevel3.TabIndex = 5
        Me.txtDiscPerLevel3.Text = "00.0000"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(257, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "%"
        'txtDiscPerLevel2
        Me.txtDiscPerLevel2.Location = New System.Drawing.Point(196, 16)
        Me.txtDiscPerLevel2.Name = "txtDiscPerLevel2"
        Me.txtDiscPerLevel2.Size = New System.Drawing.Size(60, 21)
        Me.txtDiscPerLevel2.TabIndex = 3
        Me.txtDiscPerLevel2.Text = "00.0000"
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(175, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(18, 13)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "%"
        'txtDiscBaht
        Me.txtDiscBaht.Location = New System.Drawing.Point(114, 43)
        Me.txtDiscBaht.Name = "txtDiscBaht"
        Me.txtDiscBaht.Size = New System.Drawing.Size(80, 21)
        Me.txtDiscBaht.TabIndex = 8
        Me.txtDiscBaht.Text = "0,000.0000"
        'LabelDiscAmt
        Me.LabelDiscAmt.Location = New System.Drawing.Point(22, 46)
        Me.LabelDiscAmt.Name = "LabelDiscAmt"
        Me.LabelDiscAmt.Size = New System.Drawing.Size(86, 13)
        Me.LabelDiscAmt.TabIndex = 7
        Me.LabelDiscAmt.Text = "Baht :"
        Me.LabelDiscAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtDiscPerLevel1
        Me.txtDiscPerLevel1.Location = New System.Drawing.Point(114, 16)
        Me.txtDiscPerLevel1.Name = "txtDiscPerLevel1"
        Me.txtDiscPerLevel1.Size = New System.Drawing.Size(60, 21)
        Me.txtDiscPerLevel1.TabIndex = 1
        Me.txtDiscPerLevel1.Text = "00.0000"
        'Label26
        Me.Label26.Location = New System.Drawing.Point(16, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(92, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Percent :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ComboBreakQtyUnit
        Me.ComboBreakQtyUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBreakQtyUnit.FormattingEnabled = True
        Me.ComboBreakQtyUnit.Location = New System.Drawing.Point(223, 3)
        Me.ComboBreakQtyUnit.Name = "ComboBreakQtyUnit"
        Me.ComboBreakQtyUnit.Size = New System.Drawing.Size(121, 21)
        Me.ComboBreakQtyUnit.TabIndex = 3
        'LabelUnit
        Me.LabelUnit.Location = New System.Drawing.Point(169, 6)
        Me.LabelUnit.Name = "LabelUnit"
        Me.LabelUnit.Size = New System.Drawing.Size(48, 13)
        Me.LabelUnit.TabIndex = 2
        Me.LabelUnit.Text = "Unit :"
        Me.LabelUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtBreakAmt
        Me.txtBreakAmt.BackColor = System.Drawing.Color.Pink
        Me.txtBreakAmt.Enabled = False
        Me.txtBreakAmt.Location = New System.Drawing.Point(117, 27)
        Me.txtBreakAmt.Name = "txtBreakAmt"
        Me.txtBreakAmt.Size = New System.Drawing.Size(100, 21)
        Me.txtBreakAmt.TabIndex = 5
        Me.txtBreakAmt.Text = "0,000.0000"
        'Label27
        Me.Label27.Location = New System.Drawing.Point(9, 30)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(102, 13)
        Me.Label27.TabIndex = 4
        Me.Label27.Tag = "P"
        Me.Label27.Text = "Break Amount :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtBreakQty
        Me.txtBreakQty.BackColor = System.Drawing.Color.Pink
        Me.txtBreakQty.Enabled = False
        Me.txtBreakQty.Location = New System.Drawing.Point(117, 3)
        Me.txtBreakQty.Name = "txtBreakQty"
        Me.txtBreakQty.Size = New System.Drawing.Size(46, 21)
        Me.txtBreakQty.TabIndex = 1
        Me.txtBreakQty.Text = "000"
        Me.txtBreakQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label28
        Me.Label28.Location = New System.Drawing.Point(6, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(105, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Tag = "Q"
        Me.Label28.Text = "Break Quantity :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'StepGrid
        Me.StepGrid.AllowEditing = False
        Me.StepGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.StepGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StepGrid.BackColor = System.Drawing.Color.Wheat
        Me.StepGrid.ColumnInfo = resources.GetString("StepGrid.ColumnInfo")
        Me.StepGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.StepGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.StepGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StepGrid.Location = New System.Drawing.Point(3, 373)
        Me.StepGrid.Name = "StepGrid"
        Me.StepGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.StepGrid.ShowSort = False
        Me.StepGrid.Size = New System.Drawing.Size(864, 148)
        Me.StepGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("StepGrid.Styles"))
        Me.StepGrid.TabIndex = 10
        'btnClose
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnClose.Location = New System.Drawing.Point(803, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        'btnSave
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(3, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 32)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        'Panel2
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 658)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(894, 40)
        Me.Panel2.TabIndex = 13
        'TableLayoutPanel1
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.StepGrid, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlStepDetail, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 128)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(870, 524)
        Me.TableLayoutPanel1.TabIndex = 14
        'frmPromStep
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(894, 698)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPromStep"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Promotion Step"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlStepDetail.ResumeLayout(False)
        Me.pnlStepDetail.PerformLayout()
        Me.pnl_FreeGroup.ResumeLayout(False)
        Me.GroupBoxFreeItem.ResumeLayout(False)
        Me.GroupBoxFreeItem.PerformLayout()
        Me.GroupBoxFreeGroup.ResumeLayout(False)
        Me.GroupBoxFreeGroup.PerformLayout()
        Me.GroupBoxPriceList.ResumeLayout(False)
        Me.GroupBoxPriceList.PerformLayout()
        Me.GroupReward.ResumeLayout(False)
        Me.GroupReward.PerformLayout()
        Me.GroupPoint.ResumeLayout(False)
        Me.GroupPoint.PerformLayout()
        Me.GroupDiscount.ResumeLayout(False)
        Me.GroupDiscount.PerformLayout()
        CType(Me.StepGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
