<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateCountStockOnVan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnLookupSales As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateCountStockOnVan))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnLookupSales = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lbSalesDesc = New System.Windows.Forms.Label()
        Me.lbVanNo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkAllSales = New System.Windows.Forms.CheckBox()
        Me.lbVanDesc = New System.Windows.Forms.Label()
        Me.txtSalesNo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PayDate = New System.Windows.Forms.ColumnHeader()
        Me.CustName = New System.Windows.Forms.ColumnHeader()
        Me.InvNumber = New System.Windows.Forms.ColumnHeader()
        Me.PayType = New System.Windows.Forms.ColumnHeader()
        Me.PayAmt = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GridCountStkDetail = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.GridCountStkHeader = New System.Windows.Forms.DataGridView()
        Me.ColCountDate_CountStk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCountDate_Display_CountStk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCountNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesNo_CountStk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVanNo_CountStk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCountStatus_CountStk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotalOnhandAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotalCountAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotalDiffAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GridCountStkDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridCountStkHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnLookupSales)
        Me.GroupBox1.Controls.Add(Me.lbSalesDesc)
        Me.GroupBox1.Controls.Add(Me.lbVanNo)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.chkAllSales)
        Me.GroupBox1.Controls.Add(Me.lbVanDesc)
        Me.GroupBox1.Controls.Add(Me.txtSalesNo)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(770, 79)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnLookupSales
        '
        Me.btnLookupSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSales.ImageIndex = 0
        Me.btnLookupSales.ImageList = Me.ImageList1
        Me.btnLookupSales.Location = New System.Drawing.Point(146, 19)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSales.TabIndex = 33
        Me.btnLookupSales.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'lbSalesDesc
        '
        Me.lbSalesDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbSalesDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSalesDesc.Location = New System.Drawing.Point(174, 20)
        Me.lbSalesDesc.Name = "lbSalesDesc"
        Me.lbSalesDesc.Size = New System.Drawing.Size(272, 20)
        Me.lbSalesDesc.TabIndex = 32
        Me.lbSalesDesc.Text = "lblSalesDesc"
        Me.lbSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVanNo
        '
        Me.lbVanNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVanNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanNo.Location = New System.Drawing.Point(80, 43)
        Me.lbVanNo.Name = "lbVanNo"
        Me.lbVanNo.Size = New System.Drawing.Size(88, 20)
        Me.lbVanNo.TabIndex = 31
        Me.lbVanNo.Text = "lbVanNo"
        Me.lbVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 16)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Salesman :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAllSales
        '
        Me.chkAllSales.AutoSize = True
        Me.chkAllSales.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAllSales.Location = New System.Drawing.Point(470, 21)
        Me.chkAllSales.Name = "chkAllSales"
        Me.chkAllSales.Size = New System.Drawing.Size(91, 18)
        Me.chkAllSales.TabIndex = 0
        Me.chkAllSales.Text = "All Salesman"
        '
        'lbVanDesc
        '
        Me.lbVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVanDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanDesc.Location = New System.Drawing.Point(174, 42)
        Me.lbVanDesc.Name = "lbVanDesc"
        Me.lbVanDesc.Size = New System.Drawing.Size(272, 20)
        Me.lbVanDesc.TabIndex = 4
        Me.lbVanDesc.Text = "lblVanDesc"
        Me.lbVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalesNo.Location = New System.Drawing.Point(80, 20)
        Me.txtSalesNo.MaxLength = 6
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(64, 21)
        Me.txtSalesNo.TabIndex = 2
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Van :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnRemove)
        Me.Panel1.Controls.Add(Me.btnUpdate)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 432)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 40)
        Me.Panel1.TabIndex = 2
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Location = New System.Drawing.Point(148, 3)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(120, 30)
        Me.btnRemove.TabIndex = 1
        Me.btnRemove.Text = "Remove Count Stock Transaction"
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(12, 3)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(130, 30)
        Me.btnUpdate.TabIndex = 0
        Me.btnUpdate.Text = "Update Count Stock"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(343, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(439, 20)
        Me.ProgressBar1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(274, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "F2 : Lookup"
        Me.Label1.Visible = False
        '
        'PayDate
        '
        Me.PayDate.Text = "Payment Date"
        Me.PayDate.Width = 100
        '
        'CustName
        '
        Me.CustName.Text = "Customer"
        Me.CustName.Width = 220
        '
        'InvNumber
        '
        Me.InvNumber.Text = "Invoice No."
        Me.InvNumber.Width = 80
        '
        'PayType
        '
        Me.PayType.Text = "Pay Type"
        Me.PayType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PayAmt
        '
        Me.PayAmt.Text = "Paid Amount"
        Me.PayAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PayAmt.Width = 80
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Payment Date"
        Me.ColumnHeader7.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Customer"
        Me.ColumnHeader8.Width = 220
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Invoice No."
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Pay Type"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Cheque No."
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 90
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Paid Amount"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 80
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.GridCountStkDetail)
        Me.Panel2.Controls.Add(Me.Splitter1)
        Me.Panel2.Controls.Add(Me.GridCountStkHeader)
        Me.Panel2.Location = New System.Drawing.Point(12, 121)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(770, 305)
        Me.Panel2.TabIndex = 1
        '
        'GridCountStkDetail
        '
        Me.GridCountStkDetail.AllowEditing = False
        Me.GridCountStkDetail.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridCountStkDetail.BackColor = System.Drawing.SystemColors.Window
        Me.GridCountStkDetail.ColumnInfo = resources.GetString("GridCountStkDetail.ColumnInfo")
        Me.GridCountStkDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridCountStkDetail.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GridCountStkDetail.Location = New System.Drawing.Point(0, 194)
        Me.GridCountStkDetail.Name = "GridCountStkDetail"
        Me.GridCountStkDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridCountStkDetail.Size = New System.Drawing.Size(770, 111)
        Me.GridCountStkDetail.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("GridCountStkDetail.Styles"))
        Me.GridCountStkDetail.TabIndex = 5
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 191)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(770, 3)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'GridCountStkHeader
        '
        Me.GridCountStkHeader.AllowUserToAddRows = False
        Me.GridCountStkHeader.AllowUserToDeleteRows = False
        Me.GridCountStkHeader.AllowUserToResizeRows = False
        Me.GridCountStkHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCountStkHeader.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCountDate_CountStk, Me.ColCountDate_Display_CountStk, Me.ColCountNo, Me.ColSalesNo_CountStk, Me.ColVanNo_CountStk, Me.ColCountStatus_CountStk, Me.ColTotalOnhandAmt, Me.ColTotalCountAmt, Me.ColTotalDiffAmt})
        Me.GridCountStkHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridCountStkHeader.Location = New System.Drawing.Point(0, 0)
        Me.GridCountStkHeader.MultiSelect = False
        Me.GridCountStkHeader.Name = "GridCountStkHeader"
        Me.GridCountStkHeader.ReadOnly = True
        Me.GridCountStkHeader.RowHeadersVisible = False
        Me.GridCountStkHeader.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridCountStkHeader.Size = New System.Drawing.Size(770, 191)
        Me.GridCountStkHeader.TabIndex = 1
        '
        'ColCountDate_CountStk
        '
        Me.ColCountDate_CountStk.DataPropertyName = "CountDate"
        Me.ColCountDate_CountStk.HeaderText = "CountDate"
        Me.ColCountDate_CountStk.Name = "ColCountDate_CountStk"
        Me.ColCountDate_CountStk.ReadOnly = True
        Me.ColCountDate_CountStk.Visible = False
        '
        'ColCountDate_Display_CountStk
        '
        Me.ColCountDate_Display_CountStk.DataPropertyName = "CountDate_Display"
        Me.ColCountDate_Display_CountStk.HeaderText = "Count Date"
        Me.ColCountDate_Display_CountStk.Name = "ColCountDate_Display_CountStk"
        Me.ColCountDate_Display_CountStk.ReadOnly = True
        '
        'ColCountNo
        '
        Me.ColCountNo.DataPropertyName = "CountNo"
        Me.ColCountNo.HeaderText = "Count No."
        Me.ColCountNo.Name = "ColCountNo"
        Me.ColCountNo.ReadOnly = True
        Me.ColCountNo.Width = 120
        '
        'ColSalesNo_CountStk
        '
        Me.ColSalesNo_CountStk.DataPropertyName = "SalesNo"
        Me.ColSalesNo_CountStk.HeaderText = "Salesman Code"
        Me.ColSalesNo_CountStk.Name = "ColSalesNo_CountStk"
        Me.ColSalesNo_CountStk.ReadOnly = True
        Me.ColSalesNo_CountStk.Width = 120
        '
        'ColVanNo_CountStk
        '
        Me.ColVanNo_CountStk.DataPropertyName = "VanNo"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColVanNo_CountStk.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColVanNo_CountStk.HeaderText = "Van Code"
        Me.ColVanNo_CountStk.Name = "ColVanNo_CountStk"
        Me.ColVanNo_CountStk.ReadOnly = True
        '
        'ColCountStatus_CountStk
        '
        Me.ColCountStatus_CountStk.DataPropertyName = "CountStatus"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColCountStatus_CountStk.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColCountStatus_CountStk.HeaderText = "Status"
        Me.ColCountStatus_CountStk.Name = "ColCountStatus_CountStk"
        Me.ColCountStatus_CountStk.ReadOnly = True
        '
        'ColTotalOnhandAmt
        '
        Me.ColTotalOnhandAmt.DataPropertyName = "TotalOnhandAmt"
        Me.ColTotalOnhandAmt.HeaderText = "TotalOnhandAmt"
        Me.ColTotalOnhandAmt.Name = "ColTotalOnhandAmt"
        Me.ColTotalOnhandAmt.ReadOnly = True
        Me.ColTotalOnhandAmt.Visible = False
        '
        'ColTotalCountAmt
        '
        Me.ColTotalCountAmt.DataPropertyName = "TotalCountAmt"
        Me.ColTotalCountAmt.HeaderText = "TotalCountAmt"
        Me.ColTotalCountAmt.Name = "ColTotalCountAmt"
        Me.ColTotalCountAmt.ReadOnly = True
        Me.ColTotalCountAmt.Visible = False
        '
        'ColTotalDiffAmt
        '
        Me.ColTotalDiffAmt.DataPropertyName = "TotalDiffAmt"
        Me.ColTotalDiffAmt.HeaderText = "TotalDiffAmt"
        Me.ColTotalDiffAmt.Name = "ColTotalDiffAmt"
        Me.ColTotalDiffAmt.ReadOnly = True
        Me.ColTotalDiffAmt.Visible = False
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 4
        Me.XpCaption1.Text = "Update Count Stock On Van"
        '
        'frmUpdateCountStockOnVan
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(794, 472)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateCountStockOnVan"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.GridCountStkDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridCountStkHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents GridCountStkHeader As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbVanDesc As System.Windows.Forms.Label
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkAllSales As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SeqColumn As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ItemCodeColumn As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ItemDescColumn As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents QtyColumn As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Transac_DetailStyle As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents BlankTableStyle As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents PayDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents CustName As System.Windows.Forms.ColumnHeader
    Friend WithEvents InvNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents PayType As System.Windows.Forms.ColumnHeader
    Friend WithEvents PayAmt As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lbSalesDesc As System.Windows.Forms.Label
    Friend WithEvents lbVanNo As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GridCountStkDetail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ColCountDate_CountStk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCountDate_Display_CountStk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCountNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesNo_CountStk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVanNo_CountStk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCountStatus_CountStk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTotalOnhandAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTotalCountAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTotalDiffAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnRemove As Button
End Class
