Partial Class frmViewTransaction
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle88 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle89 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle90 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle103 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle104 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle105 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle106 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle107 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle108 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle109 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle110 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle111 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle112 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle113 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle114 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle115 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle

        Me.DataGridViewTextBoxColumn80.ReadOnly = True

        '
        'DataGridViewTextBoxColumn99
        '
        Me.DataGridViewTextBoxColumn99.DataPropertyName = "RefNo"
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle79.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn99.DefaultCellStyle = DataGridViewCellStyle79
        Me.DataGridViewTextBoxColumn99.HeaderText = "Request No."
        Me.DataGridViewTextBoxColumn99.Name = "DataGridViewTextBoxColumn99"
        Me.DataGridViewTextBoxColumn99.ReadOnly = True
        '
        'DataGridViewTextBoxColumn100
        '
        Me.DataGridViewTextBoxColumn100.DataPropertyName = "DocStatus"
        DataGridViewCellStyle80.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn100.DefaultCellStyle = DataGridViewCellStyle80
        Me.DataGridViewTextBoxColumn100.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn100.Name = "DataGridViewTextBoxColumn100"
        Me.DataGridViewTextBoxColumn100.ReadOnly = True
        Me.DataGridViewTextBoxColumn100.Width = 50
        '
        'CountStkOnVan
        '
        Me.CountStkOnVan.Controls.Add(Me.GridCountStkDetail)
        Me.CountStkOnVan.Controls.Add(Me.Splitter5)
        Me.CountStkOnVan.Controls.Add(Me.GridCountStkHeader)
        Me.CountStkOnVan.Location = New System.Drawing.Point(4, 25)
        Me.CountStkOnVan.Name = "CountStkOnVan"
        Me.CountStkOnVan.Size = New System.Drawing.Size(1110, 360)
        Me.CountStkOnVan.TabIndex = 8
        Me.CountStkOnVan.Text = "Count Stock On Van"
        Me.CountStkOnVan.UseVisualStyleBackColor = True
        '
        'GridCountStkDetail
        '
        Me.GridCountStkDetail.AllowUserToAddRows = False
        Me.GridCountStkDetail.AllowUserToDeleteRows = False
        Me.GridCountStkDetail.AllowUserToResizeRows = False
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle81.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle81.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle81.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle81.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle81.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle81.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridCountStkDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle81
        Me.GridCountStkDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCountStkDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.ColItemCode_CountStk, Me.ColItemDesc_CountStk, Me.ColCountQty_Display, Me.ColOnhandQty_Display, Me.ColDiffQty_Display, Me.ColCost_CountStk, Me.ColPrice_CountStk, Me.ColPackSize_CountStk})
        Me.GridCountStkDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridCountStkDetail.Location = New System.Drawing.Point(0, 153)
        Me.GridCountStkDetail.Name = "GridCountStkDetail"
        Me.GridCountStkDetail.ReadOnly = True
        Me.GridCountStkDetail.RowHeadersVisible = False
        Me.GridCountStkDetail.RowTemplate.Height = 20
        Me.GridCountStkDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridCountStkDetail.Size = New System.Drawing.Size(1110, 207)
        Me.GridCountStkDetail.TabIndex = 2
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "CountNo"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Count No."
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'ColItemCode_CountStk
        '
        Me.ColItemCode_CountStk.DataPropertyName = "ItemCode"
        Me.ColItemCode_CountStk.HeaderText = "Item Code"
        Me.ColItemCode_CountStk.Name = "ColItemCode_CountStk"
        Me.ColItemCode_CountStk.ReadOnly = True
        '
        'ColItemDesc_CountStk
        '
        Me.ColItemDesc_CountStk.DataPropertyName = "ItemDesc"
        Me.ColItemDesc_CountStk.HeaderText = "Item Name"
        Me.ColItemDesc_CountStk.Name = "ColItemDesc_CountStk"
        Me.ColItemDesc_CountStk.ReadOnly = True
        Me.ColItemDesc_CountStk.Width = 250
        '
        'ColCountQty_Display
        '
        Me.ColCountQty_Display.DataPropertyName = "CountQty_Display"
        Me.ColCountQty_Display.HeaderText = "Count Quantity"
        Me.ColCountQty_Display.Name = "ColCountQty_Display"
        Me.ColCountQty_Display.ReadOnly = True
        Me.ColCountQty_Display.Width = 120
        '
        'ColOnhandQty_Display
        '
        Me.ColOnhandQty_Display.DataPropertyName = "OnhandQty_Display"
        Me.ColOnhandQty_Display.HeaderText = "On Hand Quantity"
        Me.ColOnhandQty_Display.Name = "ColOnhandQty_Display"
        Me.ColOnhandQty_Display.ReadOnly = True
        Me.ColOnhandQty_Display.Width = 120
        '
        'ColDiffQty_Display
        '
        Me.ColDiffQty_Display.DataPropertyName = "DiffQty_Display"
        Me.ColDiffQty_Display.HeaderText = "Different Quantity"
        Me.ColDiffQty_Display.Name = "ColDiffQty_Display"
        Me.ColDiffQty_Display.ReadOnly = True
        Me.ColDiffQty_Display.Width = 120
        '
        'ColCost_CountStk
        '
        Me.ColCost_CountStk.DataPropertyName = "Cost"
        Me.ColCost_CountStk.HeaderText = "Cost"
        Me.ColCost_CountStk.Name = "ColCost_CountStk"
        Me.ColCost_CountStk.ReadOnly = True
        Me.ColCost_CountStk.Visible = False
        '
        'ColPrice_CountStk
        '
        Me.ColPrice_CountStk.DataPropertyName = "Price"
        Me.ColPrice_CountStk.HeaderText = "Price"
        Me.ColPrice_CountStk.Name = "ColPrice_CountStk"
        Me.ColPrice_CountStk.ReadOnly = True
        Me.ColPrice_CountStk.Visible = False
        '
        'ColPackSize_CountStk
        '
        Me.ColPackSize_CountStk.DataPropertyName = "PackSize"
        Me.ColPackSize_CountStk.HeaderText = "PackSize"
        Me.ColPackSize_CountStk.Name = "ColPackSize_CountStk"
        Me.ColPackSize_CountStk.ReadOnly = True
        Me.ColPackSize_CountStk.Visible = False
        '
        'Splitter5
        '
        Me.Splitter5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter5.Location = New System.Drawing.Point(0, 150)
        Me.Splitter5.Name = "Splitter5"
        Me.Splitter5.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter5.TabIndex = 1
        Me.Splitter5.TabStop = False
        '
        'GridCountStkHeader
        '
        Me.GridCountStkHeader.AllowUserToAddRows = False
        Me.GridCountStkHeader.AllowUserToDeleteRows = False
        Me.GridCountStkHeader.AllowUserToResizeRows = False
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle82.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle82.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle82.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle82.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle82.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle82.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridCountStkHeader.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle82
        Me.GridCountStkHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCountStkHeader.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo_CountStk, Me.ColCountNo_CountStk, Me.ColCountDate_CountStk, Me.ColCountDate_Display_CountStk, Me.ColVanNo_CountStk, Me.ColTotalOnhandAmt_CountStk, Me.ColTotalCountAmt_CountStk, Me.ColTotalDiffAmt_CountStk, Me.ColCountStatus_CountStk})
        Me.GridCountStkHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridCountStkHeader.Location = New System.Drawing.Point(0, 0)
        Me.GridCountStkHeader.Name = "GridCountStkHeader"
        Me.GridCountStkHeader.ReadOnly = True
        Me.GridCountStkHeader.RowHeadersVisible = False
        Me.GridCountStkHeader.RowTemplate.Height = 20
        Me.GridCountStkHeader.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridCountStkHeader.Size = New System.Drawing.Size(1110, 150)
        Me.GridCountStkHeader.TabIndex = 0
        '
        'ColSalesNo_CountStk
        '
        Me.ColSalesNo_CountStk.DataPropertyName = "SalesNo"
        Me.ColSalesNo_CountStk.HeaderText = "Salesman Code"
        Me.ColSalesNo_CountStk.Name = "ColSalesNo_CountStk"
        Me.ColSalesNo_CountStk.ReadOnly = True
        '
        'ColCountNo_CountStk
        '
        Me.ColCountNo_CountStk.DataPropertyName = "CountNo"
        Me.ColCountNo_CountStk.HeaderText = "Count No."
        Me.ColCountNo_CountStk.Name = "ColCountNo_CountStk"
        Me.ColCountNo_CountStk.ReadOnly = True
        '
        'ColCountDate_CountStk
        '
        Me.ColCountDate_CountStk.DataPropertyName = "CountDate"
        Me.ColCountDate_CountStk.HeaderText = "Count Date"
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
        'ColVanNo_CountStk
        '
        Me.ColVanNo_CountStk.DataPropertyName = "VanNo"
        Me.ColVanNo_CountStk.HeaderText = "Van Code"
        Me.ColVanNo_CountStk.Name = "ColVanNo_CountStk"
        Me.ColVanNo_CountStk.ReadOnly = True
        '
        'ColTotalOnhandAmt_CountStk
        '
        Me.ColTotalOnhandAmt_CountStk.DataPropertyName = "TotalOnhandAmt"
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColTotalOnhandAmt_CountStk.DefaultCellStyle = DataGridViewCellStyle83
        Me.ColTotalOnhandAmt_CountStk.HeaderText = "Total Onhand Amt"
        Me.ColTotalOnhandAmt_CountStk.Name = "ColTotalOnhandAmt_CountStk"
        Me.ColTotalOnhandAmt_CountStk.ReadOnly = True
        Me.ColTotalOnhandAmt_CountStk.Visible = False
        '
        'ColTotalCountAmt_CountStk
        '
        Me.ColTotalCountAmt_CountStk.DataPropertyName = "TotalCountAmt"
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColTotalCountAmt_CountStk.DefaultCellStyle = DataGridViewCellStyle84
        Me.ColTotalCountAmt_CountStk.HeaderText = "Total Count Amt"
        Me.ColTotalCountAmt_CountStk.Name = "ColTotalCountAmt_CountStk"
        Me.ColTotalCountAmt_CountStk.ReadOnly = True
        Me.ColTotalCountAmt_CountStk.Visible = False
        '
        'ColTotalDiffAmt_CountStk
        '
        Me.ColTotalDiffAmt_CountStk.DataPropertyName = "TotalDiffAmt"
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColTotalDiffAmt_CountStk.DefaultCellStyle = DataGridViewCellStyle85
        Me.ColTotalDiffAmt_CountStk.HeaderText = "Total Diff Amt"
        Me.ColTotalDiffAmt_CountStk.Name = "ColTotalDiffAmt_CountStk"
        Me.ColTotalDiffAmt_CountStk.ReadOnly = True
        Me.ColTotalDiffAmt_CountStk.Visible = False
        '
        'ColCountStatus_CountStk
        '
        Me.ColCountStatus_CountStk.DataPropertyName = "CountStatus"
        DataGridViewCellStyle86.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColCountStatus_CountStk.DefaultCellStyle = DataGridViewCellStyle86
        Me.ColCountStatus_CountStk.HeaderText = "Status"
        Me.ColCountStatus_CountStk.Name = "ColCountStatus_CountStk"
        Me.ColCountStatus_CountStk.ReadOnly = True
        '
        'CaseInsurance
        '
        Me.CaseInsurance.Controls.Add(Me.CaseInsuranceDetailGrid)
        Me.CaseInsurance.Controls.Add(Me.Splitter7)
        Me.CaseInsurance.Controls.Add(Me.CaseInsuranceHeaderGrid)
        Me.CaseInsurance.Location = New System.Drawing.Point(4, 49)
        Me.CaseInsurance.Name = "CaseInsurance"
        Me.CaseInsurance.Padding = New System.Windows.Forms.Padding(3)
        Me.CaseInsurance.Size = New System.Drawing.Size(1110, 336)
        Me.CaseInsurance.TabIndex = 9
        Me.CaseInsurance.Text = "Case Guarantee"
        Me.CaseInsurance.UseVisualStyleBackColor = True
        '
        'CaseInsuranceDetailGrid
        '
        Me.CaseInsuranceDetailGrid.AllowUserToAddRows = False
        Me.CaseInsuranceDetailGrid.AllowUserToDeleteRows = False
        Me.CaseInsuranceDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle87.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle87.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle87.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle87.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle87.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle87.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle87.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CaseInsuranceDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle87
        Me.CaseInsuranceDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CaseInsuranceDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCaseInsurDetDocNo, Me.ColCaseInsurDetSeq, Me.ColCaseInsurDetItemCode, Me.ColCaseInsurDetItemDesc, Me.ColCaseInsurDetCaseQty, Me.ColCaseInsurDetUnitName, Me.ColCaseInsurDetPrice, Me.ColCaseInsurDetAmount})
        Me.CaseInsuranceDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaseInsuranceDetailGrid.Location = New System.Drawing.Point(3, 183)
        Me.CaseInsuranceDetailGrid.MultiSelect = False
        Me.CaseInsuranceDetailGrid.Name = "CaseInsuranceDetailGrid"
        Me.CaseInsuranceDetailGrid.ReadOnly = True
        Me.CaseInsuranceDetailGrid.RowHeadersVisible = False
        Me.CaseInsuranceDetailGrid.RowTemplate.Height = 20
        Me.CaseInsuranceDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CaseInsuranceDetailGrid.Size = New System.Drawing.Size(1104, 150)
        Me.CaseInsuranceDetailGrid.TabIndex = 2
        '
        'ColCaseInsurDetDocNo
        '
        Me.ColCaseInsurDetDocNo.DataPropertyName = "DocNo"
        Me.ColCaseInsurDetDocNo.HeaderText = "DocNo"
        Me.ColCaseInsurDetDocNo.Name = "ColCaseInsurDetDocNo"
        Me.ColCaseInsurDetDocNo.ReadOnly = True
        Me.ColCaseInsurDetDocNo.Visible = False
        '
        'ColCaseInsurDetSeq
        '
        Me.ColCaseInsurDetSeq.DataPropertyName = "Seq"
        Me.ColCaseInsurDetSeq.HeaderText = "#"
        Me.ColCaseInsurDetSeq.Name = "ColCaseInsurDetSeq"
        Me.ColCaseInsurDetSeq.ReadOnly = True
        Me.ColCaseInsurDetSeq.Width = 40
        '
        'ColCaseInsurDetItemCode
        '
        Me.ColCaseInsurDetItemCode.DataPropertyName = "ItemCode"
        Me.ColCaseInsurDetItemCode.HeaderText = "Item Code"
        Me.ColCaseInsurDetItemCode.Name = "ColCaseInsurDetItemCode"
        Me.ColCaseInsurDetItemCode.ReadOnly = True
        '
        'ColCaseInsurDetItemDesc
        '
        Me.ColCaseInsurDetItemDesc.DataPropertyName = "ItemDesc"
        Me.ColCaseInsurDetItemDesc.HeaderText = "Item Name"
        Me.ColCaseInsurDetItemDesc.Name = "ColCaseInsurDetItemDesc"
        Me.ColCaseInsurDetItemDesc.ReadOnly = True
        Me.ColCaseInsurDetItemDesc.Width = 200
        '
        'ColCaseInsurDetCaseQty
        '
        Me.ColCaseInsurDetCaseQty.DataPropertyName = "CaseQty_Display"
        DataGridViewCellStyle88.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle88.Format = "0"
        Me.ColCaseInsurDetCaseQty.DefaultCellStyle = DataGridViewCellStyle88
        Me.ColCaseInsurDetCaseQty.HeaderText = "Case Quantity"
        Me.ColCaseInsurDetCaseQty.Name = "ColCaseInsurDetCaseQty"
        Me.ColCaseInsurDetCaseQty.ReadOnly = True
        '
        'ColCaseInsurDetUnitName
        '
        Me.ColCaseInsurDetUnitName.DataPropertyName = "UnitName"
        Me.ColCaseInsurDetUnitName.HeaderText = "Unit"
        Me.ColCaseInsurDetUnitName.Name = "ColCaseInsurDetUnitName"
        Me.ColCaseInsurDetUnitName.ReadOnly = True
        '
        'ColCaseInsurDetPrice
        '
        Me.ColCaseInsurDetPrice.DataPropertyName = "Price"
        DataGridViewCellStyle89.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle89.Format = "###,##0.00"
        Me.ColCaseInsurDetPrice.DefaultCellStyle = DataGridViewCellStyle89
        Me.ColCaseInsurDetPrice.HeaderText = "Price"
        Me.ColCaseInsurDetPrice.Name = "ColCaseInsurDetPrice"
        Me.ColCaseInsurDetPrice.ReadOnly = True
        '
        'ColCaseInsurDetAmount
        '
        Me.ColCaseInsurDetAmount.DataPropertyName = "Amount"
        DataGridViewCellStyle90.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle90.Format = "###,##0.00"
        Me.ColCaseInsurDetAmount.DefaultCellStyle = DataGridViewCellStyle90
        Me.ColCaseInsurDetAmount.HeaderText = "Amount"
        Me.ColCaseInsurDetAmount.Name = "ColCaseInsurDetAmount"
        Me.ColCaseInsurDetAmount.ReadOnly = True
        '
        'Splitter7
        '
        Me.Splitter7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter7.Location = New System.Drawing.Point(3, 180)
        Me.Splitter7.Name = "Splitter7"
        Me.Splitter7.Size = New System.Drawing.Size(1104, 3)
        Me.Splitter7.TabIndex = 1
        Me.Splitter7.TabStop = False
        '
        'CaseInsuranceHeaderGrid
        '
        Me.CaseInsuranceHeaderGrid.AllowUserToAddRows = False
        Me.CaseInsuranceHeaderGrid.AllowUserToDeleteRows = False
        Me.CaseInsuranceHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle91.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle91.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle91.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle91.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle91.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle91.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle91.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CaseInsuranceHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle91
        Me.CaseInsuranceHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CaseInsuranceHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCaseInsurHeadDocNo, Me.ColCaseInsurHeadDocDate, Me.ColCaseInsurHeadDocDate_Disp, Me.ColCaseInsurHeadSalesNo, Me.ColCaseInsurHeadVanNo, Me.ColCaseInsurHeadCustNo, Me.ColCaseInsurHeadCustName, Me.ColCaseInsurHeadTotalAmount, Me.ColCaseInsurHeadRefNo, Me.ColCaseInsurHeadDocStatus})
        Me.CaseInsuranceHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.CaseInsuranceHeaderGrid.Location = New System.Drawing.Point(3, 3)
        Me.CaseInsuranceHeaderGrid.MultiSelect = False
        Me.CaseInsuranceHeaderGrid.Name = "CaseInsuranceHeaderGrid"
        Me.CaseInsuranceHeaderGrid.ReadOnly = True
        Me.CaseInsuranceHeaderGrid.RowHeadersVisible = False
        Me.CaseInsuranceHeaderGrid.RowTemplate.Height = 20
        Me.CaseInsuranceHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CaseInsuranceHeaderGrid.Size = New System.Drawing.Size(1104, 177)
        Me.CaseInsuranceHeaderGrid.TabIndex = 0
        '
        'ColCaseInsurHeadDocNo
        '
        Me.ColCaseInsurHeadDocNo.DataPropertyName = "DocNo"
        Me.ColCaseInsurHeadDocNo.HeaderText = "Document No."
        Me.ColCaseInsurHeadDocNo.Name = "ColCaseInsurHeadDocNo"
        Me.ColCaseInsurHeadDocNo.ReadOnly = True
        '
        'ColCaseInsurHeadDocDate
        '
        Me.ColCaseInsurHeadDocDate.DataPropertyName = "DocDate"
        Me.ColCaseInsurHeadDocDate.HeaderText = "DocDate"
        Me.ColCaseInsurHeadDocDate.Name = "ColCaseInsurHeadDocDate"
        Me.ColCaseInsurHeadDocDate.ReadOnly = True
        Me.ColCaseInsurHeadDocDate.Visible = False
        '
        'ColCaseInsurHeadDocDate_Disp
        '
        Me.ColCaseInsurHeadDocDate_Disp.DataPropertyName = "DocDate_Display"
        Me.ColCaseInsurHeadDocDate_Disp.HeaderText = "Date"
        Me.ColCaseInsurHeadDocDate_Disp.Name = "ColCaseInsurHeadDocDate_Disp"
        Me.ColCaseInsurHeadDocDate_Disp.ReadOnly = True
        '
        'ColCaseInsurHeadSalesNo
        '
        Me.ColCaseInsurHeadSalesNo.DataPropertyName = "SalesNo"
        Me.ColCaseInsurHeadSalesNo.HeaderText = "Salesman Code"
        Me.ColCaseInsurHeadSalesNo.Name = "ColCaseInsurHeadSalesNo"
        Me.ColCaseInsurHeadSalesNo.ReadOnly = True
        '
        'ColCaseInsurHeadVanNo
        '
        Me.ColCaseInsurHeadVanNo.DataPropertyName = "VanNo"
        Me.ColCaseInsurHeadVanNo.HeaderText = "Van Code"
        Me.ColCaseInsurHeadVanNo.Name = "ColCaseInsurHeadVanNo"
        Me.ColCaseInsurHeadVanNo.ReadOnly = True
        Me.ColCaseInsurHeadVanNo.Width = 90
        '
        'ColCaseInsurHeadCustNo
        '
        Me.ColCaseInsurHeadCustNo.DataPropertyName = "CustNo"
        Me.ColCaseInsurHeadCustNo.HeaderText = "Customer Code"
        Me.ColCaseInsurHeadCustNo.Name = "ColCaseInsurHeadCustNo"
        Me.ColCaseInsurHeadCustNo.ReadOnly = True
        '
        'ColCaseInsurHeadCustName
        '
        Me.ColCaseInsurHeadCustName.DataPropertyName = "CustName"
        Me.ColCaseInsurHeadCustName.HeaderText = "Customer Name"
        Me.ColCaseInsurHeadCustName.Name = "ColCaseInsurHeadCustName"
        Me.ColCaseInsurHeadCustName.ReadOnly = True
        Me.ColCaseInsurHeadCustName.Width = 200
        '
        'ColCaseInsurHeadTotalAmount
        '
        Me.ColCaseInsurHeadTotalAmount.DataPropertyName = "TotalAmount"
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle92.Format = "###,##0.00"
        Me.ColCaseInsurHeadTotalAmount.DefaultCellStyle = DataGridViewCellStyle92
        Me.ColCaseInsurHeadTotalAmount.HeaderText = "Total Amount"
        Me.ColCaseInsurHeadTotalAmount.Name = "ColCaseInsurHeadTotalAmount"
        Me.ColCaseInsurHeadTotalAmount.ReadOnly = True
        '
        'ColCaseInsurHeadRefNo
        '
        Me.ColCaseInsurHeadRefNo.DataPropertyName = "RefNo"
        Me.ColCaseInsurHeadRefNo.HeaderText = "Invoice No."
        Me.ColCaseInsurHeadRefNo.Name = "ColCaseInsurHeadRefNo"
        Me.ColCaseInsurHeadRefNo.ReadOnly = True
        '
        'ColCaseInsurHeadDocStatus
        '
        Me.ColCaseInsurHeadDocStatus.DataPropertyName = "DocStatus"
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColCaseInsurHeadDocStatus.DefaultCellStyle = DataGridViewCellStyle93
        Me.ColCaseInsurHeadDocStatus.HeaderText = "Status"
        Me.ColCaseInsurHeadDocStatus.Name = "ColCaseInsurHeadDocStatus"
        Me.ColCaseInsurHeadDocStatus.ReadOnly = True
        Me.ColCaseInsurHeadDocStatus.Width = 60
        '
        'CaseRefund
        '
        Me.CaseRefund.Controls.Add(Me.CaseRefundDetailGrid)
        Me.CaseRefund.Controls.Add(Me.Splitter8)
        Me.CaseRefund.Controls.Add(Me.CaseRefundHeaderGrid)
        Me.CaseRefund.Location = New System.Drawing.Point(4, 49)
        Me.CaseRefund.Name = "CaseRefund"
        Me.CaseRefund.Size = New System.Drawing.Size(1110, 336)
        Me.CaseRefund.TabIndex = 10
        Me.CaseRefund.Text = "Case Return"
        Me.CaseRefund.UseVisualStyleBackColor = True
        '
        'CaseRefundDetailGrid
        '
        Me.CaseRefundDetailGrid.AllowUserToAddRows = False
        Me.CaseRefundDetailGrid.AllowUserToDeleteRows = False
        Me.CaseRefundDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle94.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle94.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle94.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle94.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle94.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle94.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle94.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CaseRefundDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle94
        Me.CaseRefundDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CaseRefundDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCaseRefundDetDocNo, Me.ColCaseRefundDetSeq, Me.ColCaseRefundDetItemCode, Me.ColCaseRefundDetItemDesc, Me.ColCaseRefundDetCaseQty, Me.ColCaseRefundDetUnitName, Me.ColCaseRefundDetPrice, Me.ColCaseRefundDetAmount})
        Me.CaseRefundDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaseRefundDetailGrid.Location = New System.Drawing.Point(0, 180)
        Me.CaseRefundDetailGrid.MultiSelect = False
        Me.CaseRefundDetailGrid.Name = "CaseRefundDetailGrid"
        Me.CaseRefundDetailGrid.ReadOnly = True
        Me.CaseRefundDetailGrid.RowHeadersVisible = False
        Me.CaseRefundDetailGrid.RowTemplate.Height = 20
        Me.CaseRefundDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CaseRefundDetailGrid.Size = New System.Drawing.Size(1110, 156)
        Me.CaseRefundDetailGrid.TabIndex = 3
        '
        'ColCaseRefundDetDocNo
        '
        Me.ColCaseRefundDetDocNo.DataPropertyName = "DocNo"
        Me.ColCaseRefundDetDocNo.HeaderText = "DocNo"
        Me.ColCaseRefundDetDocNo.Name = "ColCaseRefundDetDocNo"
        Me.ColCaseRefundDetDocNo.ReadOnly = True
        Me.ColCaseRefundDetDocNo.Visible = False
        '
        'ColCaseRefundDetSeq
        '
        Me.ColCaseRefundDetSeq.DataPropertyName = "Seq"
        Me.ColCaseRefundDetSeq.HeaderText = "#"
        Me.ColCaseRefundDetSeq.Name = "ColCaseRefundDetSeq"
        Me.ColCaseRefundDetSeq.ReadOnly = True
        Me.ColCaseRefundDetSeq.Width = 40
        '
        'ColCaseRefundDetItemCode
        '
        Me.ColCaseRefundDetItemCode.DataPropertyName = "ItemCode"
        Me.ColCaseRefundDetItemCode.HeaderText = "Item Code"
        Me.ColCaseRefundDetItemCode.Name = "ColCaseRefundDetItemCode"
        Me.ColCaseRefundDetItemCode.ReadOnly = True
        '
        'ColCaseRefundDetItemDesc
        '
        Me.ColCaseRefundDetItemDesc.DataPropertyName = "ItemDesc"
        Me.ColCaseRefundDetItemDesc.HeaderText = "Item Name"
        Me.ColCaseRefundDetItemDesc.Name = "ColCaseRefundDetItemDesc"
        Me.ColCaseRefundDetItemDesc.ReadOnly = True
        Me.ColCaseRefundDetItemDesc.Width = 200
        '
        'ColCaseRefundDetCaseQty
        '
        Me.ColCaseRefundDetCaseQty.DataPropertyName = "CaseQty_Display"
        DataGridViewCellStyle95.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle95.Format = "0"
        Me.ColCaseRefundDetCaseQty.DefaultCellStyle = DataGridViewCellStyle95
        Me.ColCaseRefundDetCaseQty.HeaderText = "Case Quantity"
        Me.ColCaseRefundDetCaseQty.Name = "ColCaseRefundDetCaseQty"
        Me.ColCaseRefundDetCaseQty.ReadOnly = True
        '
        'ColCaseRefundDetUnitName
        '
        Me.ColCaseRefundDetUnitName.DataPropertyName = "UnitName"
        Me.ColCaseRefundDetUnitName.HeaderText = "Unit"
        Me.ColCaseRefundDetUnitName.Name = "ColCaseRefundDetUnitName"
        Me.ColCaseRefundDetUnitName.ReadOnly = True
        '
        'ColCaseRefundDetPrice
        '
        Me.ColCaseRefundDetPrice.DataPropertyName = "Price"
        DataGridViewCellStyle96.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle96.Format = "###,##0.00"
        Me.ColCaseRefundDetPrice.DefaultCellStyle = DataGridViewCellStyle96
        Me.ColCaseRefundDetPrice.HeaderText = "Price"
        Me.ColCaseRefundDetPrice.Name = "ColCaseRefundDetPrice"
        Me.ColCaseRefundDetPrice.ReadOnly = True
        '
        'ColCaseRefundDetAmount
        '
        Me.ColCaseRefundDetAmount.DataPropertyName = "Amount"
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle97.Format = "###,##0.00"
        Me.ColCaseRefundDetAmount.DefaultCellStyle = DataGridViewCellStyle97
        Me.ColCaseRefundDetAmount.HeaderText = "Amount"
        Me.ColCaseRefundDetAmount.Name = "ColCaseRefundDetAmount"
        Me.ColCaseRefundDetAmount.ReadOnly = True
        '
        'Splitter8
        '
        Me.Splitter8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter8.Location = New System.Drawing.Point(0, 177)
        Me.Splitter8.Name = "Splitter8"
        Me.Splitter8.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter8.TabIndex = 2
        Me.Splitter8.TabStop = False
        '
        'CaseRefundHeaderGrid
        '
        Me.CaseRefundHeaderGrid.AllowUserToAddRows = False
        Me.CaseRefundHeaderGrid.AllowUserToDeleteRows = False
        Me.CaseRefundHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle98.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle98.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle98.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle98.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle98.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle98.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CaseRefundHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle98
        Me.CaseRefundHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CaseRefundHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCaseRefundHeadDocNo, Me.ColCaseRefundHeadDocDate, Me.ColCaseRefundHeadDocDate_Disp, Me.ColCaseRefundHeadSalesNo, Me.ColCaseRefundHeadVanNo, Me.ColCaseRefundHeadCustNo, Me.ColCaseRefundHeadCustName, Me.ColCaseRefundHeadTotalAmount, Me.ColCaseRefundHeadRefNo, Me.ColCaseRefundHeadDocStatus})
        Me.CaseRefundHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.CaseRefundHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.CaseRefundHeaderGrid.MultiSelect = False
        Me.CaseRefundHeaderGrid.Name = "CaseRefundHeaderGrid"
        Me.CaseRefundHeaderGrid.ReadOnly = True
        Me.CaseRefundHeaderGrid.RowHeadersVisible = False
        Me.CaseRefundHeaderGrid.RowTemplate.Height = 20
        Me.CaseRefundHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CaseRefundHeaderGrid.Size = New System.Drawing.Size(1110, 177)
        Me.CaseRefundHeaderGrid.TabIndex = 1
        '
        'ColCaseRefundHeadDocNo
        '
        Me.ColCaseRefundHeadDocNo.DataPropertyName = "DocNo"
        Me.ColCaseRefundHeadDocNo.HeaderText = "Document No."
        Me.ColCaseRefundHeadDocNo.Name = "ColCaseRefundHeadDocNo"
        Me.ColCaseRefundHeadDocNo.ReadOnly = True
        '
        'ColCaseRefundHeadDocDate
        '
        Me.ColCaseRefundHeadDocDate.DataPropertyName = "DocDate"
        Me.ColCaseRefundHeadDocDate.HeaderText = "DocDate"
        Me.ColCaseRefundHeadDocDate.Name = "ColCaseRefundHeadDocDate"
        Me.ColCaseRefundHeadDocDate.ReadOnly = True
        Me.ColCaseRefundHeadDocDate.Visible = False
        '
        'ColCaseRefundHeadDocDate_Disp
        '
        Me.ColCaseRefundHeadDocDate_Disp.DataPropertyName = "DocDate_Display"
        Me.ColCaseRefundHeadDocDate_Disp.HeaderText = "Date"
        Me.ColCaseRefundHeadDocDate_Disp.Name = "ColCaseRefundHeadDocDate_Disp"
        Me.ColCaseRefundHeadDocDate_Disp.ReadOnly = True
        '
        'ColCaseRefundHeadSalesNo
        '
        Me.ColCaseRefundHeadSalesNo.DataPropertyName = "SalesNo"
        Me.ColCaseRefundHeadSalesNo.HeaderText = "Salesman Code"
        Me.ColCaseRefundHeadSalesNo.Name = "ColCaseRefundHeadSalesNo"
        Me.ColCaseRefundHeadSalesNo.ReadOnly = True
        '
        'ColCaseRefundHeadVanNo
        '
        Me.ColCaseRefundHeadVanNo.DataPropertyName = "VanNo"
        Me.ColCaseRefundHeadVanNo.HeaderText = "Van Code"
        Me.ColCaseRefundHeadVanNo.Name = "ColCaseRefundHeadVanNo"
        Me.ColCaseRefundHeadVanNo.ReadOnly = True
        Me.ColCaseRefundHeadVanNo.Width = 90
        '
        'ColCaseRefundHeadCustNo
        '
        Me.ColCaseRefundHeadCustNo.DataPropertyName = "CustNo"
        Me.ColCaseRefundHeadCustNo.HeaderText = "Customer Code"
        Me.ColCaseRefundHeadCustNo.Name = "ColCaseRefundHeadCustNo"
        Me.ColCaseRefundHeadCustNo.ReadOnly = True
        '
        'ColCaseRefundHeadCustName
        '
        Me.ColCaseRefundHeadCustName.DataPropertyName = "CustName"
        Me.ColCaseRefundHeadCustName.HeaderText = "Customer Name"
        Me.ColCaseRefundHeadCustName.Name = "ColCaseRefundHeadCustName"
        Me.ColCaseRefundHeadCustName.ReadOnly = True
        Me.ColCaseRefundHeadCustName.Width = 200
        '
        'ColCaseRefundHeadTotalAmount
        '
        Me.ColCaseRefundHeadTotalAmount.DataPropertyName = "TotalAmount"
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle99.Format = "###,##0.00"
        Me.ColCaseRefundHeadTotalAmount.DefaultCellStyle = DataGridViewCellStyle99
        Me.ColCaseRefundHeadTotalAmount.HeaderText = "Total Amount"
        Me.ColCaseRefundHeadTotalAmount.Name = "ColCaseRefundHeadTotalAmount"
        Me.ColCaseRefundHeadTotalAmount.ReadOnly = True
        '
        'ColCaseRefundHeadRefNo
        '
        Me.ColCaseRefundHeadRefNo.DataPropertyName = "RefNo"
        Me.ColCaseRefundHeadRefNo.HeaderText = "Invoice No."
        Me.ColCaseRefundHeadRefNo.Name = "ColCaseRefundHeadRefNo"
        Me.ColCaseRefundHeadRefNo.ReadOnly = True
        '
        'ColCaseRefundHeadDocStatus
        '
        Me.ColCaseRefundHeadDocStatus.DataPropertyName = "DocStatus"
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColCaseRefundHeadDocStatus.DefaultCellStyle = DataGridViewCellStyle100
        Me.ColCaseRefundHeadDocStatus.HeaderText = "Status"
        Me.ColCaseRefundHeadDocStatus.Name = "ColCaseRefundHeadDocStatus"
        Me.ColCaseRefundHeadDocStatus.ReadOnly = True
        Me.ColCaseRefundHeadDocStatus.Width = 60
        '
        'BuyBottle
        '
        Me.BuyBottle.Controls.Add(Me.BottleDetailGrid)
        Me.BuyBottle.Controls.Add(Me.Splitter9)
        Me.BuyBottle.Controls.Add(Me.BottleHeaderGrid)
        Me.BuyBottle.Location = New System.Drawing.Point(4, 49)
        Me.BuyBottle.Name = "BuyBottle"
        Me.BuyBottle.Size = New System.Drawing.Size(1110, 336)
        Me.BuyBottle.TabIndex = 11
        Me.BuyBottle.Text = "Buy Bottle"
        Me.BuyBottle.UseVisualStyleBackColor = True
        '
        'BottleDetailGrid
        '
        Me.BottleDetailGrid.AllowUserToAddRows = False
        Me.BottleDetailGrid.AllowUserToDeleteRows = False
        Me.BottleDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle101.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle101.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle101.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle101.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle101.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle101.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle101.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BottleDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle101
        Me.BottleDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BottleDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColBottleDetDocNo, Me.ColBottleDetSeq, Me.ColBottleDetItemCode, Me.ColBottleDetItemDesc, Me.ColBottleDetQty, Me.ColBottleDetUnitName, Me.ColBottleDetPrice, Me.ColBottleDetAmount})
        Me.BottleDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BottleDetailGrid.Location = New System.Drawing.Point(0, 180)
        Me.BottleDetailGrid.MultiSelect = False
        Me.BottleDetailGrid.Name = "BottleDetailGrid"
        Me.BottleDetailGrid.ReadOnly = True
        Me.BottleDetailGrid.RowHeadersVisible = False
        Me.BottleDetailGrid.RowTemplate.Height = 20
        Me.BottleDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BottleDetailGrid.Size = New System.Drawing.Size(1110, 156)
        Me.BottleDetailGrid.TabIndex = 3
        '
        'ColBottleDetDocNo
        '
        Me.ColBottleDetDocNo.DataPropertyName = "DocNo"
        Me.ColBottleDetDocNo.HeaderText = "DocNo"
        Me.ColBottleDetDocNo.Name = "ColBottleDetDocNo"
        Me.ColBottleDetDocNo.ReadOnly = True
        Me.ColBottleDetDocNo.Visible = False
        '
        'ColBottleDetSeq
        '
        Me.ColBottleDetSeq.DataPropertyName = "Seq"
        Me.ColBottleDetSeq.HeaderText = "#"
        Me.ColBottleDetSeq.Name = "ColBottleDetSeq"
        Me.ColBottleDetSeq.ReadOnly = True
        Me.ColBottleDetSeq.Width = 40
        '
        'ColBottleDetItemCode
        '
        Me.ColBottleDetItemCode.DataPropertyName = "ItemCode"
        Me.ColBottleDetItemCode.HeaderText = "Item Code"
        Me.ColBottleDetItemCode.Name = "ColBottleDetItemCode"
        Me.ColBottleDetItemCode.ReadOnly = True
        '
        'ColBottleDetItemDesc
        '
        Me.ColBottleDetItemDesc.DataPropertyName = "ItemDesc"
        Me.ColBottleDetItemDesc.HeaderText = "Item Name"
        Me.ColBottleDetItemDesc.Name = "ColBottleDetItemDesc"
        Me.ColBottleDetItemDesc.ReadOnly = True
        Me.ColBottleDetItemDesc.Width = 200
        '
        'ColBottleDetQty
        '
        Me.ColBottleDetQty.DataPropertyName = "Qty_Display"
        DataGridViewCellStyle102.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle102.Format = "0"
        Me.ColBottleDetQty.DefaultCellStyle = DataGridViewCellStyle102
        Me.ColBottleDetQty.HeaderText = "Quantity"
        Me.ColBottleDetQty.Name = "ColBottleDetQty"
        Me.ColBottleDetQty.ReadOnly = True
        '
        'ColBottleDetUnitName
        '
        Me.ColBottleDetUnitName.DataPropertyName = "UnitName"
        Me.ColBottleDetUnitName.HeaderText = "Unit"
        Me.ColBottleDetUnitName.Name = "ColBottleDetUnitName"
        Me.ColBottleDetUnitName.ReadOnly = True
        '
        'ColBottleDetPrice
        '
        Me.ColBottleDetPrice.DataPropertyName = "Price"
        DataGridViewCellStyle103.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle103.Format = "###,##0.00"
        Me.ColBottleDetPrice.DefaultCellStyle = DataGridViewCellStyle103
        Me.ColBottleDetPrice.HeaderText = "Price"
        Me.ColBottleDetPrice.Name = "ColBottleDetPrice"
        Me.ColBottleDetPrice.ReadOnly = True
        '
        'ColBottleDetAmount
        '
        Me.ColBottleDetAmount.DataPropertyName = "Amount"
        DataGridViewCellStyle104.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle104.Format = "###,##0.00"
        Me.ColBottleDetAmount.DefaultCellStyle = DataGridViewCellStyle104
        Me.ColBottleDetAmount.HeaderText = "Amount"
        Me.ColBottleDetAmount.Name = "ColBottleDetAmount"
        Me.ColBottleDetAmount.ReadOnly = True
        '
        'Splitter9
        '
        Me.Splitter9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter9.Location = New System.Drawing.Point(0, 177)
        Me.Splitter9.Name = "Splitter9"
        Me.Splitter9.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter9.TabIndex = 2
        Me.Splitter9.TabStop = False
        '
        'BottleHeaderGrid
        '
        Me.BottleHeaderGrid.AllowUserToAddRows = False
        Me.BottleHeaderGrid.AllowUserToDeleteRows = False
        Me.BottleHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle105.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle105.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle105.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle105.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle105.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle105.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle105.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BottleHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle105
        Me.BottleHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BottleHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColBottleHeadDocNo, Me.ColBottleHeadDocDate, Me.ColBottleHeadDocDate_Disp, Me.ColBottleHeadSalesNo, Me.ColBottleHeadCustNo, Me.ColBottleHeadCustName, Me.ColBottleHeadTotalAmount, Me.ColBottleHeadDocStatus})
        Me.BottleHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottleHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.BottleHeaderGrid.MultiSelect = False
        Me.BottleHeaderGrid.Name = "BottleHeaderGrid"
        Me.BottleHeaderGrid.ReadOnly = True
        Me.BottleHeaderGrid.RowHeadersVisible = False
        Me.BottleHeaderGrid.RowTemplate.Height = 20
        Me.BottleHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BottleHeaderGrid.Size = New System.Drawing.Size(1110, 177)
        Me.BottleHeaderGrid.TabIndex = 1
        '
        'ColBottleHeadDocNo
        '
        Me.ColBottleHeadDocNo.DataPropertyName = "DocNo"
        Me.ColBottleHeadDocNo.HeaderText = "Document No."
        Me.ColBottleHeadDocNo.Name = "ColBottleHeadDocNo"
        Me.ColBottleHeadDocNo.ReadOnly = True
        '
        'ColBottleHeadDocDate
        '
        Me.ColBottleHeadDocDate.DataPropertyName = "DocDate"
        Me.ColBottleHeadDocDate.HeaderText = "DocDate"
        Me.ColBottleHeadDocDate.Name = "ColBottleHeadDocDate"
        Me.ColBottleHeadDocDate.ReadOnly = True
        Me.ColBottleHeadDocDate.Visible = False
        '
        'ColBottleHeadDocDate_Disp
        '
        Me.ColBottleHeadDocDate_Disp.DataPropertyName = "DocDate_Display"
        Me.ColBottleHeadDocDate_Disp.HeaderText = "Date"
        Me.ColBottleHeadDocDate_Disp.Name = "ColBottleHeadDocDate_Disp"
        Me.ColBottleHeadDocDate_Disp.ReadOnly = True
        '
        'ColBottleHeadSalesNo
        '
        Me.ColBottleHeadSalesNo.DataPropertyName = "SalesNo"
        Me.ColBottleHeadSalesNo.HeaderText = "Salesman Code"
        Me.ColBottleHeadSalesNo.Name = "ColBottleHeadSalesNo"
        Me.ColBottleHeadSalesNo.ReadOnly = True
        '
        'ColBottleHeadCustNo
        '
        Me.ColBottleHeadCustNo.DataPropertyName = "CustNo"
        Me.ColBottleHeadCustNo.HeaderText = "Customer Code"
        Me.ColBottleHeadCustNo.Name = "ColBottleHeadCustNo"
        Me.ColBottleHeadCustNo.ReadOnly = True
        '
        'ColBottleHeadCustName
        '
        Me.ColBottleHeadCustName.DataPropertyName = "CustName"
        Me.ColBottleHeadCustName.HeaderText = "Customer Name"
        Me.ColBottleHeadCustName.Name = "ColBottleHeadCustName"
        Me.ColBottleHeadCustName.ReadOnly = True
        Me.ColBottleHeadCustName.Width = 200
        '
        'ColBottleHeadTotalAmount
        '
        Me.ColBottleHeadTotalAmount.DataPropertyName = "TotalAmount"
        DataGridViewCellStyle106.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle106.Format = "###,##0.00"
        Me.ColBottleHeadTotalAmount.DefaultCellStyle = DataGridViewCellStyle106
        Me.ColBottleHeadTotalAmount.HeaderText = "Total Amount"
        Me.ColBottleHeadTotalAmount.Name = "ColBottleHeadTotalAmount"
        Me.ColBottleHeadTotalAmount.ReadOnly = True
        '
        'ColBottleHeadDocStatus
        '
        Me.ColBottleHeadDocStatus.DataPropertyName = "DocStatus"
        DataGridViewCellStyle107.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColBottleHeadDocStatus.DefaultCellStyle = DataGridViewCellStyle107
        Me.ColBottleHeadDocStatus.HeaderText = "Status"
        Me.ColBottleHeadDocStatus.Name = "ColBottleHeadDocStatus"
        Me.ColBottleHeadDocStatus.ReadOnly = True
        Me.ColBottleHeadDocStatus.Width = 60
        '
        'pageTransferMoney
        '
        Me.pageTransferMoney.Controls.Add(Me.Splitter11)
        Me.pageTransferMoney.Controls.Add(Me.dgTransMoneyD)
        Me.pageTransferMoney.Controls.Add(Me.dgTransMoneyH)
        Me.pageTransferMoney.Location = New System.Drawing.Point(4, 49)
        Me.pageTransferMoney.Name = "pageTransferMoney"
        Me.pageTransferMoney.Padding = New System.Windows.Forms.Padding(3)
        Me.pageTransferMoney.Size = New System.Drawing.Size(1110, 336)
        Me.pageTransferMoney.TabIndex = 13
        Me.pageTransferMoney.Text = "Transfer Money"
        Me.pageTransferMoney.UseVisualStyleBackColor = True
        '
        'Splitter11
        '
        Me.Splitter11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter11.Location = New System.Drawing.Point(3, 179)
        Me.Splitter11.Name = "Splitter11"
        Me.Splitter11.Size = New System.Drawing.Size(1104, 5)
        Me.Splitter11.TabIndex = 4
        Me.Splitter11.TabStop = False
        '
        'dgTransMoneyD
        '
        Me.dgTransMoneyD.AllowUserToAddRows = False
        Me.dgTransMoneyD.AllowUserToDeleteRows = False
        Me.dgTransMoneyD.AllowUserToResizeRows = False
        DataGridViewCellStyle108.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle108.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle108.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle108.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle108.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle108.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle108.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTransMoneyD.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle108
        Me.dgTransMoneyD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTransMoneyD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Seq, Me.InvNo, Me.InvDate, Me.NetAmount, Me.TransferAmount, Me.TransMoneyDocNo, Me.TransMoneyInvDate})
        Me.dgTransMoneyD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTransMoneyD.Location = New System.Drawing.Point(3, 179)
        Me.dgTransMoneyD.MultiSelect = False
        Me.dgTransMoneyD.Name = "dgTransMoneyD"
        Me.dgTransMoneyD.ReadOnly = True
        Me.dgTransMoneyD.RowHeadersVisible = False
        Me.dgTransMoneyD.RowTemplate.Height = 20
        Me.dgTransMoneyD.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgTransMoneyD.Size = New System.Drawing.Size(1104, 154)
        Me.dgTransMoneyD.TabIndex = 3
        '
        'Seq
        '
        Me.Seq.DataPropertyName = "Seq"
        Me.Seq.Frozen = True
        Me.Seq.HeaderText = "#"
        Me.Seq.MinimumWidth = 50
        Me.Seq.Name = "Seq"
        Me.Seq.ReadOnly = True
        Me.Seq.Width = 50
        '
        'InvNo
        '
        Me.InvNo.DataPropertyName = "InvNo"
        Me.InvNo.Frozen = True
        Me.InvNo.HeaderText = "Invoice No."
        Me.InvNo.MinimumWidth = 100
        Me.InvNo.Name = "InvNo"
        Me.InvNo.ReadOnly = True
        '
        'InvDate
        '
        Me.InvDate.DataPropertyName = "InvDate_Display"
        Me.InvDate.Frozen = True
        Me.InvDate.HeaderText = "Invoice Date"
        Me.InvDate.MinimumWidth = 100
        Me.InvDate.Name = "InvDate"
        Me.InvDate.ReadOnly = True
        '
        'NetAmount
        '
        Me.NetAmount.DataPropertyName = "NetAmt"
        DataGridViewCellStyle109.Format = "###,##0.00"
        Me.NetAmount.DefaultCellStyle = DataGridViewCellStyle109
        Me.NetAmount.Frozen = True
        Me.NetAmount.HeaderText = "Net Amount"
        Me.NetAmount.MinimumWidth = 120
        Me.NetAmount.Name = "NetAmount"
        Me.NetAmount.ReadOnly = True
        Me.NetAmount.Width = 120
        '
        'TransferAmount
        '
        Me.TransferAmount.DataPropertyName = "TransferAmt"
        DataGridViewCellStyle110.Format = "###,##0.00"
        Me.TransferAmount.DefaultCellStyle = DataGridViewCellStyle110
        Me.TransferAmount.Frozen = True
        Me.TransferAmount.HeaderText = "Transfer Amount"
        Me.TransferAmount.MinimumWidth = 120
        Me.TransferAmount.Name = "TransferAmount"
        Me.TransferAmount.ReadOnly = True
        Me.TransferAmount.Width = 120
        '
        'TransMoneyDocNo
        '
        Me.TransMoneyDocNo.DataPropertyName = "DocNo"
        Me.TransMoneyDocNo.Frozen = True
        Me.TransMoneyDocNo.HeaderText = "Document No."
        Me.TransMoneyDocNo.Name = "TransMoneyDocNo"
        Me.TransMoneyDocNo.ReadOnly = True
        Me.TransMoneyDocNo.Visible = False
        '
        'TransMoneyInvDate
        '
        Me.TransMoneyInvDate.DataPropertyName = "InvDate"
        Me.TransMoneyInvDate.Frozen = True
        Me.TransMoneyInvDate.HeaderText = "InvDate"
        Me.TransMoneyInvDate.Name = "TransMoneyInvDate"
        Me.TransMoneyInvDate.ReadOnly = True
        Me.TransMoneyInvDate.Visible = False
        '
        'dgTransMoneyH
        '
        Me.dgTransMoneyH.AllowUserToAddRows = False
        Me.dgTransMoneyH.AllowUserToDeleteRows = False
        Me.dgTransMoneyH.AllowUserToResizeRows = False
        Me.dgTransMoneyH.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle111.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle111.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle111.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle111.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle111.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle111.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle111.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTransMoneyH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle111
        Me.dgTransMoneyH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTransMoneyH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTransMoneyNo, Me.DataGridViewTextBoxColumn81, Me.DocTime, Me.DataGridViewTextBoxColumn84, Me.DataGridViewTextBoxColumn94, Me.DataGridViewTextBoxColumn95, Me.BankCode, Me.PaymentCode, Me.DataGridViewTextBoxColumn96, Me.TransferTotal, Me.DataGridViewTextBoxColumn97, Me.Note, Me.Column1, Me.Column2, Me.Column23})
        Me.dgTransMoneyH.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgTransMoneyH.Location = New System.Drawing.Point(3, 3)
        Me.dgTransMoneyH.MultiSelect = False
        Me.dgTransMoneyH.Name = "dgTransMoneyH"
        Me.dgTransMoneyH.ReadOnly = True
        Me.dgTransMoneyH.RowHeadersVisible = False
        Me.dgTransMoneyH.RowTemplate.Height = 20
        Me.dgTransMoneyH.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgTransMoneyH.Size = New System.Drawing.Size(1104, 176)
        Me.dgTransMoneyH.TabIndex = 2
        '
        'colTransMoneyNo
        '
        Me.colTransMoneyNo.DataPropertyName = "DocNo"
        Me.colTransMoneyNo.HeaderText = "Document No."
        Me.colTransMoneyNo.MinimumWidth = 100
        Me.colTransMoneyNo.Name = "colTransMoneyNo"
        Me.colTransMoneyNo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn81
        '
        Me.DataGridViewTextBoxColumn81.DataPropertyName = "DocDate_Display"
        Me.DataGridViewTextBoxColumn81.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn81.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        Me.DataGridViewTextBoxColumn81.ReadOnly = True
        '
        'DocTime
        '
        Me.DocTime.DataPropertyName = "DocTime"
        Me.DocTime.HeaderText = "Time"
        Me.DocTime.Name = "DocTime"
        Me.DocTime.ReadOnly = True
        '
        'DataGridViewTextBoxColumn84
        '
        Me.DataGridViewTextBoxColumn84.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn84.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn84.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        Me.DataGridViewTextBoxColumn84.ReadOnly = True
        '
        'DataGridViewTextBoxColumn94
        '
        Me.DataGridViewTextBoxColumn94.DataPropertyName = "TransferNo"
        Me.DataGridViewTextBoxColumn94.HeaderText = "Transfer No."
        Me.DataGridViewTextBoxColumn94.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn94.Name = "DataGridViewTextBoxColumn94"
        Me.DataGridViewTextBoxColumn94.ReadOnly = True
        '
        'DataGridViewTextBoxColumn95
        '
        Me.DataGridViewTextBoxColumn95.DataPropertyName = "TransferDate_Display"
        Me.DataGridViewTextBoxColumn95.HeaderText = "Transfer Date"
        Me.DataGridViewTextBoxColumn95.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn95.Name = "DataGridViewTextBoxColumn95"
        Me.DataGridViewTextBoxColumn95.ReadOnly = True
        '
        'BankCode
        '
        Me.BankCode.DataPropertyName = "BankCode"
        Me.BankCode.HeaderText = "Bank Code"
        Me.BankCode.MinimumWidth = 100
        Me.BankCode.Name = "BankCode"
        Me.BankCode.ReadOnly = True
        '
        'PaymentCode
        '
        Me.PaymentCode.DataPropertyName = "PaymentCode"
        Me.PaymentCode.HeaderText = "Payment Code"
        Me.PaymentCode.MinimumWidth = 120
        Me.PaymentCode.Name = "PaymentCode"
        Me.PaymentCode.ReadOnly = True
        Me.PaymentCode.Width = 120
        '
        'DataGridViewTextBoxColumn96
        '
        Me.DataGridViewTextBoxColumn96.DataPropertyName = "NetTotal"
        DataGridViewCellStyle112.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle112.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn96.DefaultCellStyle = DataGridViewCellStyle112
        Me.DataGridViewTextBoxColumn96.HeaderText = "Net Total"
        Me.DataGridViewTextBoxColumn96.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn96.Name = "DataGridViewTextBoxColumn96"
        Me.DataGridViewTextBoxColumn96.ReadOnly = True
        '
        'TransferTotal
        '
        Me.TransferTotal.DataPropertyName = "TransferTotal"
        DataGridViewCellStyle113.Format = "###,##0.00"
        Me.TransferTotal.DefaultCellStyle = DataGridViewCellStyle113
        Me.TransferTotal.HeaderText = "Transfer Total"
        Me.TransferTotal.MinimumWidth = 100
        Me.TransferTotal.Name = "TransferTotal"
        Me.TransferTotal.ReadOnly = True
        '
        'DataGridViewTextBoxColumn97
        '
        Me.DataGridViewTextBoxColumn97.DataPropertyName = "DocStatus"
        DataGridViewCellStyle114.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn97.DefaultCellStyle = DataGridViewCellStyle114
        Me.DataGridViewTextBoxColumn97.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn97.MinimumWidth = 70
        Me.DataGridViewTextBoxColumn97.Name = "DataGridViewTextBoxColumn97"
        Me.DataGridViewTextBoxColumn97.ReadOnly = True
        Me.DataGridViewTextBoxColumn97.Width = 70
        '
        'Note
        '
        Me.Note.DataPropertyName = "Note"
        Me.Note.HeaderText = "Note"
        Me.Note.MinimumWidth = 200
        Me.Note.Name = "Note"
        Me.Note.ReadOnly = True
        Me.Note.Width = 200
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "DocDate"
        Me.Column1.HeaderText = "_DocDate"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "TransferDate"
        Me.Column2.HeaderText = "_TransferDate"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Visible = False
        '
        'Column23
        '
        Me.Column23.DataPropertyName = "last_modified"
        Me.Column23.HeaderText = "Last Modified"
        Me.Column23.Name = "Column23"
        Me.Column23.ReadOnly = True
        Me.Column23.Width = 120
        '
        'TabPageExchange
        '
        Me.TabPageExchange.Controls.Add(Me.ExchangeDetailGrid)
        Me.TabPageExchange.Controls.Add(Me.Splitter15)
        Me.TabPageExchange.Controls.Add(Me.ExchangeHeaderGrid)
        Me.TabPageExchange.Location = New System.Drawing.Point(4, 49)
        Me.TabPageExchange.Name = "TabPageExchange"
        Me.TabPageExchange.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageExchange.Size = New System.Drawing.Size(1110, 336)
        Me.TabPageExchange.TabIndex = 14
        Me.TabPageExchange.Text = "Exchange"
        Me.TabPageExchange.UseVisualStyleBackColor = True
        '
        'ExchangeDetailGrid
        '
        Me.ExchangeDetailGrid.AllowUserToAddRows = False
        Me.ExchangeDetailGrid.AllowUserToDeleteRows = False
        Me.ExchangeDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle115.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle115.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle115.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle115.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle115.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle115.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle115.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ExchangeDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle115
        Me.ExchangeDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExchangeDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn121, Me.DataGridViewTextBoxColumn122, Me.DataGridViewTextBoxColumn123, Me.DataGridViewTextBoxColumn124, Me.Column15, Me.DataGridViewTextBoxColumn125, Me.DataGridViewTextBoxColumn126, Me.DataGridViewTextBoxColumn127, Me.DataGridViewTextBoxColumn128})
        Me.ExchangeDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExchangeDetailGrid.Location = New System.Drawing.Point(3, 183)
        Me.ExchangeDetailGrid.MultiSelect = False
        Me.ExchangeDetailGrid.Name = "ExchangeDetailGrid"
        Me.ExchangeDetailGrid.ReadOnly = True
        Me.ExchangeDetailGrid.RowHeadersVisible = False
        Me.ExchangeDetailGrid.RowTemplate.Height = 20
        Me.ExchangeDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ExchangeDetailGrid.Size = New System.Drawing.Size(1104, 150)
        Me.ExchangeDetailGrid.TabIndex = 4
        '
        'DataGridViewTextBoxColumn121
        '
        Me.DataGridViewTextBoxColumn121.DataPropertyName = "DocNo"
        Me.DataGridViewTextBoxColumn121.HeaderText = "Document No."
        Me.DataGridViewTextBoxColumn121.Name = "DataGridViewTextBoxColumn121"
        Me.DataGridViewTextBoxColumn121.ReadOnly = True
        Me.DataGridViewTextBoxColumn121.Visible = False
        '
        'DataGridViewTextBoxColumn122
        '
        Me.DataGridViewTextBoxColumn122.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn122.HeaderText = "#"
    End Sub

End Class
