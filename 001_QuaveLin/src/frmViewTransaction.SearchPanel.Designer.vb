Partial Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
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
        '
        'DataGridViewTextBoxColumn221
        '
        Me.DataGridViewTextBoxColumn221.DataPropertyName = "ExpireDateDisplay"
        DataGridViewCellStyle78.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle78.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn221.DefaultCellStyle = DataGridViewCellStyle78
        Me.DataGridViewTextBoxColumn221.HeaderText = "Expiry Date"
        Me.DataGridViewTextBoxColumn221.Name = "DataGridViewTextBoxColumn221"
        Me.DataGridViewTextBoxColumn221.ReadOnly = True
        '
        'DataGridViewTextBoxColumn222
        '
        Me.DataGridViewTextBoxColumn222.DataPropertyName = "NumFacing"
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle79.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn222.DefaultCellStyle = DataGridViewCellStyle79
        Me.DataGridViewTextBoxColumn222.HeaderText = "Facing "
        Me.DataGridViewTextBoxColumn222.Name = "DataGridViewTextBoxColumn222"
        Me.DataGridViewTextBoxColumn222.ReadOnly = True
        '
        'DataGridViewTextBoxColumn223
        '
        Me.DataGridViewTextBoxColumn223.DataPropertyName = "LastFlag"
        DataGridViewCellStyle80.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle80.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn223.DefaultCellStyle = DataGridViewCellStyle80
        Me.DataGridViewTextBoxColumn223.HeaderText = "Last lag"
        Me.DataGridViewTextBoxColumn223.Name = "DataGridViewTextBoxColumn223"
        Me.DataGridViewTextBoxColumn223.ReadOnly = True
        Me.DataGridViewTextBoxColumn223.Visible = False
        '
        'DataGridViewTextBoxColumn224
        '
        Me.DataGridViewTextBoxColumn224.DataPropertyName = "PromType"
        Me.DataGridViewTextBoxColumn224.HeaderText = "Prom Type"
        Me.DataGridViewTextBoxColumn224.Name = "DataGridViewTextBoxColumn224"
        Me.DataGridViewTextBoxColumn224.ReadOnly = True
        Me.DataGridViewTextBoxColumn224.Visible = False
        '
        'DataGridViewTextBoxColumn225
        '
        Me.DataGridViewTextBoxColumn225.DataPropertyName = "PromNo"
        Me.DataGridViewTextBoxColumn225.HeaderText = "Prom No."
        Me.DataGridViewTextBoxColumn225.Name = "DataGridViewTextBoxColumn225"
        Me.DataGridViewTextBoxColumn225.ReadOnly = True
        Me.DataGridViewTextBoxColumn225.Visible = False
        '
        'DataGridViewTextBoxColumn226
        '
        Me.DataGridViewTextBoxColumn226.DataPropertyName = "PromCorrect"
        Me.DataGridViewTextBoxColumn226.HeaderText = "Right Promotion"
        Me.DataGridViewTextBoxColumn226.Name = "DataGridViewTextBoxColumn226"
        Me.DataGridViewTextBoxColumn226.ReadOnly = True
        Me.DataGridViewTextBoxColumn226.Visible = False
        '
        'ShowRightPromotion
        '
        Me.ShowRightPromotion.DataPropertyName = "ShowRightPromotion"
        Me.ShowRightPromotion.HeaderText = "Right Promotion"
        Me.ShowRightPromotion.Name = "ShowRightPromotion"
        Me.ShowRightPromotion.ReadOnly = True
        Me.ShowRightPromotion.Width = 180
        '
        'CCHeaderGrid
        '
        Me.CCHeaderGrid.AllowUserToAddRows = False
        Me.CCHeaderGrid.AllowUserToDeleteRows = False
        Me.CCHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle81.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle81.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle81.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle81.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle81.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle81.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CCHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle81
        Me.CCHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CCHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn227, Me.dgcolCountNo, Me.DataGridViewTextBoxColumn231, Me.DataGridViewTextBoxColumn232, Me.DataGridViewTextBoxColumn229, Me.DataGridViewTextBoxColumn230, Me.DataGridViewTextBoxColumn233, Me.ColCallCardLatitude, Me.ColCallCardLongitude, Me.DataGridViewTextBoxColumn234})
        Me.CCHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.CCHeaderGrid.Location = New System.Drawing.Point(3, 3)
        Me.CCHeaderGrid.MultiSelect = False
        Me.CCHeaderGrid.Name = "CCHeaderGrid"
        Me.CCHeaderGrid.ReadOnly = True
        Me.CCHeaderGrid.RowHeadersVisible = False
        Me.CCHeaderGrid.RowTemplate.Height = 20
        Me.CCHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CCHeaderGrid.Size = New System.Drawing.Size(1104, 171)
        Me.CCHeaderGrid.TabIndex = 7
        '
        'DataGridViewTextBoxColumn227
        '
        Me.DataGridViewTextBoxColumn227.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn227.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn227.Name = "DataGridViewTextBoxColumn227"
        Me.DataGridViewTextBoxColumn227.ReadOnly = True
        '
        'dgcolCountNo
        '
        Me.dgcolCountNo.DataPropertyName = "CountNo"
        Me.dgcolCountNo.HeaderText = "Count No."
        Me.dgcolCountNo.Name = "dgcolCountNo"
        Me.dgcolCountNo.ReadOnly = True
        Me.dgcolCountNo.Visible = False
        '
        'DataGridViewTextBoxColumn231
        '
        Me.DataGridViewTextBoxColumn231.DataPropertyName = "CustNo"
        Me.DataGridViewTextBoxColumn231.HeaderText = "Customer Code"
        Me.DataGridViewTextBoxColumn231.Name = "DataGridViewTextBoxColumn231"
        Me.DataGridViewTextBoxColumn231.ReadOnly = True
        Me.DataGridViewTextBoxColumn231.Width = 90
        '
        'DataGridViewTextBoxColumn232
        '
        Me.DataGridViewTextBoxColumn232.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn232.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn232.Name = "DataGridViewTextBoxColumn232"
        Me.DataGridViewTextBoxColumn232.ReadOnly = True
        Me.DataGridViewTextBoxColumn232.Width = 180
        '
        'DataGridViewTextBoxColumn229
        '
        Me.DataGridViewTextBoxColumn229.DataPropertyName = "CountDateDisplay"
        Me.DataGridViewTextBoxColumn229.HeaderText = "Count Date"
        Me.DataGridViewTextBoxColumn229.Name = "DataGridViewTextBoxColumn229"
        Me.DataGridViewTextBoxColumn229.ReadOnly = True
        '
        'DataGridViewTextBoxColumn230
        '
        Me.DataGridViewTextBoxColumn230.DataPropertyName = "CountTime"
        Me.DataGridViewTextBoxColumn230.HeaderText = "Count Time"
        Me.DataGridViewTextBoxColumn230.Name = "DataGridViewTextBoxColumn230"
        Me.DataGridViewTextBoxColumn230.ReadOnly = True
        '
        'DataGridViewTextBoxColumn233
        '
        Me.DataGridViewTextBoxColumn233.DataPropertyName = "CountStatus"
        Me.DataGridViewTextBoxColumn233.HeaderText = "Count Status"
        Me.DataGridViewTextBoxColumn233.Name = "DataGridViewTextBoxColumn233"
        Me.DataGridViewTextBoxColumn233.ReadOnly = True
        Me.DataGridViewTextBoxColumn233.Visible = False
        '
        'ColCallCardLatitude
        '
        Me.ColCallCardLatitude.DataPropertyName = "Latitude"
        Me.ColCallCardLatitude.HeaderText = "Latitude"
        Me.ColCallCardLatitude.Name = "ColCallCardLatitude"
        Me.ColCallCardLatitude.ReadOnly = True
        '
        'ColCallCardLongitude
        '
        Me.ColCallCardLongitude.DataPropertyName = "Longitude"
        Me.ColCallCardLongitude.HeaderText = "Longitude"
        Me.ColCallCardLongitude.Name = "ColCallCardLongitude"
        Me.ColCallCardLongitude.ReadOnly = True
        '
        'DataGridViewTextBoxColumn234
        '
        Me.DataGridViewTextBoxColumn234.DataPropertyName = "Export"
        Me.DataGridViewTextBoxColumn234.HeaderText = "Export"
        Me.DataGridViewTextBoxColumn234.Name = "DataGridViewTextBoxColumn234"
        Me.DataGridViewTextBoxColumn234.ReadOnly = True
        Me.DataGridViewTextBoxColumn234.Visible = False
        '
        'TabReturn
        '
        Me.TabReturn.Controls.Add(Me.ReturnDetailGrid)
        Me.TabReturn.Controls.Add(Me.ReturnHeaderGrid)
        Me.TabReturn.Location = New System.Drawing.Point(4, 73)
        Me.TabReturn.Name = "TabReturn"
        Me.TabReturn.Padding = New System.Windows.Forms.Padding(3)
        Me.TabReturn.Size = New System.Drawing.Size(1110, 312)
        Me.TabReturn.TabIndex = 22
        Me.TabReturn.Text = "Return Temporary Transaction"
        Me.TabReturn.UseVisualStyleBackColor = True
        '
        'ReturnDetailGrid
        '
        Me.ReturnDetailGrid.AllowUserToAddRows = False
        Me.ReturnDetailGrid.AllowUserToDeleteRows = False
        Me.ReturnDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle82.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle82.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle82.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle82.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle82.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle82.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ReturnDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle82
        Me.ReturnDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ReturnDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn205, Me.DataGridViewTextBoxColumn206, Me.DataGridViewTextBoxColumn207, Me.DataGridViewTextBoxColumn208, Me.DataGridViewTextBoxColumn209, Me.DataGridViewTextBoxColumn210, Me.DataGridViewTextBoxColumn211, Me.DataGridViewTextBoxColumn212, Me.DataGridViewTextBoxColumn213, Me.DataGridViewTextBoxColumn214, Me.DataGridViewTextBoxColumn215, Me.DataGridViewTextBoxColumn217, Me.DataGridViewTextBoxColumn218, Me.DataGridViewTextBoxColumn219})
        Me.ReturnDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReturnDetailGrid.Location = New System.Drawing.Point(3, 177)
        Me.ReturnDetailGrid.MultiSelect = False
        Me.ReturnDetailGrid.Name = "ReturnDetailGrid"
        Me.ReturnDetailGrid.RowHeadersVisible = False
        Me.ReturnDetailGrid.RowTemplate.Height = 20
        Me.ReturnDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ReturnDetailGrid.Size = New System.Drawing.Size(1104, 132)
        Me.ReturnDetailGrid.TabIndex = 4
        '
        'DataGridViewTextBoxColumn205
        '
        Me.DataGridViewTextBoxColumn205.DataPropertyName = "RefundNo"
        Me.DataGridViewTextBoxColumn205.HeaderText = "DocNo"
        Me.DataGridViewTextBoxColumn205.Name = "DataGridViewTextBoxColumn205"
        Me.DataGridViewTextBoxColumn205.Visible = False
        '
        'DataGridViewTextBoxColumn206
        '
        Me.DataGridViewTextBoxColumn206.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn206.HeaderText = "#"
        Me.DataGridViewTextBoxColumn206.Name = "DataGridViewTextBoxColumn206"
        Me.DataGridViewTextBoxColumn206.Width = 40
        '
        'DataGridViewTextBoxColumn207
        '
        Me.DataGridViewTextBoxColumn207.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn207.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn207.Name = "DataGridViewTextBoxColumn207"
        '
        'DataGridViewTextBoxColumn208
        '
        Me.DataGridViewTextBoxColumn208.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn208.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn208.Name = "DataGridViewTextBoxColumn208"
        Me.DataGridViewTextBoxColumn208.Width = 180
        '
        'DataGridViewTextBoxColumn209
        '
        Me.DataGridViewTextBoxColumn209.DataPropertyName = "RefundQty"
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn209.DefaultCellStyle = DataGridViewCellStyle83
        Me.DataGridViewTextBoxColumn209.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn209.Name = "DataGridViewTextBoxColumn209"
        Me.DataGridViewTextBoxColumn209.Visible = False
        '
        'DataGridViewTextBoxColumn210
        '
        Me.DataGridViewTextBoxColumn210.DataPropertyName = "QtyDisplay"
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle84.Format = "0"
        Me.DataGridViewTextBoxColumn210.DefaultCellStyle = DataGridViewCellStyle84
        Me.DataGridViewTextBoxColumn210.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn210.Name = "DataGridViewTextBoxColumn210"
        Me.DataGridViewTextBoxColumn210.Width = 60
        '
        'DataGridViewTextBoxColumn211
        '
        Me.DataGridViewTextBoxColumn211.DataPropertyName = "UnitCode"
        Me.DataGridViewTextBoxColumn211.HeaderText = "UnitCode"
        Me.DataGridViewTextBoxColumn211.Name = "DataGridViewTextBoxColumn211"
        Me.DataGridViewTextBoxColumn211.Visible = False
        '
        'DataGridViewTextBoxColumn212
        '
        Me.DataGridViewTextBoxColumn212.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn212.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn212.Name = "DataGridViewTextBoxColumn212"
        '
        'DataGridViewTextBoxColumn213
        '
        Me.DataGridViewTextBoxColumn213.DataPropertyName = "Price"
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle85.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn213.DefaultCellStyle = DataGridViewCellStyle85
        Me.DataGridViewTextBoxColumn213.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn213.Name = "DataGridViewTextBoxColumn213"
        Me.DataGridViewTextBoxColumn213.Width = 60
        '
        'DataGridViewTextBoxColumn214
        '
        Me.DataGridViewTextBoxColumn214.DataPropertyName = "Amount"
        DataGridViewCellStyle86.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle86.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn214.DefaultCellStyle = DataGridViewCellStyle86
        Me.DataGridViewTextBoxColumn214.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn214.Name = "DataGridViewTextBoxColumn214"
        Me.DataGridViewTextBoxColumn214.Width = 80
        '
        'DataGridViewTextBoxColumn215
        '
        Me.DataGridViewTextBoxColumn215.DataPropertyName = "myBillDisc"
        DataGridViewCellStyle87.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle87.Format = "N2"
        Me.DataGridViewTextBoxColumn215.DefaultCellStyle = DataGridViewCellStyle87
        Me.DataGridViewTextBoxColumn215.HeaderText = "Bill Discount"
        Me.DataGridViewTextBoxColumn215.Name = "DataGridViewTextBoxColumn215"
        '
        'DataGridViewTextBoxColumn217
        '
        Me.DataGridViewTextBoxColumn217.DataPropertyName = "VatAmount"
        DataGridViewCellStyle88.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle88.Format = "N2"
        DataGridViewCellStyle88.NullValue = Nothing
        Me.DataGridViewTextBoxColumn217.DefaultCellStyle = DataGridViewCellStyle88
        Me.DataGridViewTextBoxColumn217.HeaderText = "VAT"
        Me.DataGridViewTextBoxColumn217.Name = "DataGridViewTextBoxColumn217"
        '
        'DataGridViewTextBoxColumn218
        '
        Me.DataGridViewTextBoxColumn218.DataPropertyName = "myNetAmount"
        DataGridViewCellStyle89.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle89.Format = "N2"
        DataGridViewCellStyle89.NullValue = Nothing
        Me.DataGridViewTextBoxColumn218.DefaultCellStyle = DataGridViewCellStyle89
        Me.DataGridViewTextBoxColumn218.HeaderText = "Net Amount"
        Me.DataGridViewTextBoxColumn218.Name = "DataGridViewTextBoxColumn218"
        '
        'DataGridViewTextBoxColumn219
        '
        Me.DataGridViewTextBoxColumn219.DataPropertyName = "RTypeDesc"
        DataGridViewCellStyle90.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle90.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn219.DefaultCellStyle = DataGridViewCellStyle90
        Me.DataGridViewTextBoxColumn219.HeaderText = "Return Types"
        Me.DataGridViewTextBoxColumn219.Name = "DataGridViewTextBoxColumn219"
        Me.DataGridViewTextBoxColumn219.Width = 120
        '
        'ReturnHeaderGrid
        '
        Me.ReturnHeaderGrid.AllowUserToAddRows = False
        Me.ReturnHeaderGrid.AllowUserToDeleteRows = False
        Me.ReturnHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle91.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle91.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle91.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle91.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle91.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle91.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle91.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ReturnHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle91
        Me.ReturnHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ReturnHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn194, Me.ColRefundNo1, Me.DataGridViewTextBoxColumn196, Me.DataGridViewTextBoxColumn197, Me.ColCustNo_RT, Me.DataGridViewTextBoxColumn199, Me.DataGridViewTextBoxColumn200, Me.DataGridViewTextBoxColumn201, Me.DataGridViewTextBoxColumn202, Me.DataGridViewTextBoxColumn203, Me.DataGridViewTextBoxColumn204, Me.ColReturnLatitude, Me.ColReturnLongitude})
        Me.ReturnHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ReturnHeaderGrid.Location = New System.Drawing.Point(3, 3)
        Me.ReturnHeaderGrid.MultiSelect = False
        Me.ReturnHeaderGrid.Name = "ReturnHeaderGrid"
        Me.ReturnHeaderGrid.ReadOnly = True
        Me.ReturnHeaderGrid.RowHeadersVisible = False
        Me.ReturnHeaderGrid.RowTemplate.Height = 20
        Me.ReturnHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ReturnHeaderGrid.Size = New System.Drawing.Size(1104, 174)
        Me.ReturnHeaderGrid.TabIndex = 2
        '
        'DataGridViewTextBoxColumn194
        '
        Me.DataGridViewTextBoxColumn194.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn194.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn194.Name = "DataGridViewTextBoxColumn194"
        Me.DataGridViewTextBoxColumn194.ReadOnly = True
        '
        'ColRefundNo1
        '
        Me.ColRefundNo1.DataPropertyName = "RefundNo"
        Me.ColRefundNo1.HeaderText = "Return No."
        Me.ColRefundNo1.Name = "ColRefundNo1"
        Me.ColRefundNo1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn196
        '
        Me.DataGridViewTextBoxColumn196.DataPropertyName = "RefundDate"
        Me.DataGridViewTextBoxColumn196.HeaderText = "ReturnDate"
        Me.DataGridViewTextBoxColumn196.Name = "DataGridViewTextBoxColumn196"
        Me.DataGridViewTextBoxColumn196.ReadOnly = True
        Me.DataGridViewTextBoxColumn196.Visible = False
        '
        'DataGridViewTextBoxColumn197
        '
        Me.DataGridViewTextBoxColumn197.DataPropertyName = "DocDateDisplay"
        Me.DataGridViewTextBoxColumn197.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn197.Name = "DataGridViewTextBoxColumn197"
        Me.DataGridViewTextBoxColumn197.ReadOnly = True
        '
        'ColCustNo_RT
        '
        Me.ColCustNo_RT.DataPropertyName = "CustNo"
        Me.ColCustNo_RT.HeaderText = "Customer Code"
        Me.ColCustNo_RT.Name = "ColCustNo_RT"
        Me.ColCustNo_RT.ReadOnly = True
        '
        'DataGridViewTextBoxColumn199
        '
        Me.DataGridViewTextBoxColumn199.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn199.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn199.Name = "DataGridViewTextBoxColumn199"
        Me.DataGridViewTextBoxColumn199.ReadOnly = True
        Me.DataGridViewTextBoxColumn199.Width = 200
        '
        'DataGridViewTextBoxColumn200
        '
        Me.DataGridViewTextBoxColumn200.DataPropertyName = "InvNumber"
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn200.DefaultCellStyle = DataGridViewCellStyle92
        Me.DataGridViewTextBoxColumn200.HeaderText = "Invoice No."
        Me.DataGridViewTextBoxColumn200.Name = "DataGridViewTextBoxColumn200"
        Me.DataGridViewTextBoxColumn200.ReadOnly = True
        Me.DataGridViewTextBoxColumn200.Visible = False
        '
        'DataGridViewTextBoxColumn201
        '
        Me.DataGridViewTextBoxColumn201.DataPropertyName = "TotalAmount"
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle93.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn201.DefaultCellStyle = DataGridViewCellStyle93
        Me.DataGridViewTextBoxColumn201.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn201.Name = "DataGridViewTextBoxColumn201"
        Me.DataGridViewTextBoxColumn201.ReadOnly = True
        '
        'DataGridViewTextBoxColumn202
        '
        Me.DataGridViewTextBoxColumn202.DataPropertyName = "VatTotal"
        DataGridViewCellStyle94.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle94.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn202.DefaultCellStyle = DataGridViewCellStyle94
        Me.DataGridViewTextBoxColumn202.HeaderText = "VAT"
        Me.DataGridViewTextBoxColumn202.Name = "DataGridViewTextBoxColumn202"
        Me.DataGridViewTextBoxColumn202.ReadOnly = True
        '
        'DataGridViewTextBoxColumn203
        '
        Me.DataGridViewTextBoxColumn203.DataPropertyName = "NetTotal"
        DataGridViewCellStyle95.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle95.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn203.DefaultCellStyle = DataGridViewCellStyle95
        Me.DataGridViewTextBoxColumn203.HeaderText = "Net Total"
        Me.DataGridViewTextBoxColumn203.Name = "DataGridViewTextBoxColumn203"
        Me.DataGridViewTextBoxColumn203.ReadOnly = True
        '
        'DataGridViewTextBoxColumn204
        '
        Me.DataGridViewTextBoxColumn204.DataPropertyName = "RefundStatus"
        DataGridViewCellStyle96.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn204.DefaultCellStyle = DataGridViewCellStyle96
        Me.DataGridViewTextBoxColumn204.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn204.Name = "DataGridViewTextBoxColumn204"
        Me.DataGridViewTextBoxColumn204.ReadOnly = True
        Me.DataGridViewTextBoxColumn204.Width = 50
        '
        'ColReturnLatitude
        '
        Me.ColReturnLatitude.DataPropertyName = "Latitude"
        Me.ColReturnLatitude.HeaderText = "Latitude"
        Me.ColReturnLatitude.Name = "ColReturnLatitude"
        Me.ColReturnLatitude.ReadOnly = True
        '
        'ColReturnLongitude
        '
        Me.ColReturnLongitude.DataPropertyName = "Longitude"
        Me.ColReturnLongitude.HeaderText = "Longitude"
        Me.ColReturnLongitude.Name = "ColReturnLongitude"
        Me.ColReturnLongitude.ReadOnly = True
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
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Controls.Add(Me.btnViewMap)
        Me.XpGradientPanel1.Controls.Add(Me.btnLoadData)
        Me.XpGradientPanel1.Controls.Add(Me.txtSalesNo)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.lbVanDesc)
        Me.XpGradientPanel1.Controls.Add(Me.lbVanNo)
        Me.XpGradientPanel1.Controls.Add(Me.Label8)
        Me.XpGradientPanel1.Controls.Add(Me.chkAllSales)
        Me.XpGradientPanel1.Controls.Add(Me.lbSalesName)
        Me.XpGradientPanel1.Controls.Add(Me.btnSalesLookup)
        Me.XpGradientPanel1.Controls.Add(Me.Label6)
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.AliceBlue
        Me.XpGradientPanel1.Gradient = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.XpGradientPanel1.Location = New System.Drawing.Point(12, 36)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(1118, 110)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.CornflowerBlue
        Me.XpGradientPanel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cboBranch)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(525, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(228, 100)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.SystemColors.Window
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.Enabled = False
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(6, 20)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(250, 21)
        Me.cboBranch.TabIndex = 2
        '
        'btnViewMap
        '
        Me.btnViewMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewMap.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.btnViewMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnViewMap.ForeColor = System.Drawing.Color.White
        Me.btnViewMap.Location = New System.Drawing.Point(320, 56)
        Me.btnViewMap.Name = "btnViewMap"
        Me.btnViewMap.Size = New System.Drawing.Size(112, 47)
        Me.btnViewMap.TabIndex = 13
        Me.btnViewMap.Text = "View Map"
        Me.btnViewMap.UseVisualStyleBackColor = False
        '
        'btnLoadData
        '
        Me.btnLoadData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadData.BackColor = System.Drawing.Color.Green
        Me.btnLoadData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnLoadData.ForeColor = System.Drawing.Color.White
        Me.btnLoadData.Location = New System.Drawing.Point(998, 8)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.Size = New System.Drawing.Size(112, 95)
        Me.btnLoadData.TabIndex = 12
        Me.btnLoadData.Text = "Load Data"
        Me.btnLoadData.UseVisualStyleBackColor = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalesNo.Location = New System.Drawing.Point(80, 8)
        Me.txtSalesNo.MaxLength = 6
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(70, 21)
        Me.txtSalesNo.TabIndex = 1
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.rdoDocument)
        Me.GroupBox2.Controls.Add(Me.rdoLastModified)
        Me.GroupBox2.Controls.Add(Me.dtpDateTo)
        Me.GroupBox2.Controls.Add(Me.dtpDateFrom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(772, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(223, 99)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Option Date By"
        '
        'rdoDocument
        '
        Me.rdoDocument.AutoSize = True
        Me.rdoDocument.BackColor = System.Drawing.Color.Transparent
        Me.rdoDocument.Checked = True
        Me.rdoDocument.Location = New System.Drawing.Point(20, 20)
        Me.rdoDocument.Name = "rdoDocument"
        Me.rdoDocument.Size = New System.Drawing.Size(83, 17)
        Me.rdoDocument.TabIndex = 12
        Me.rdoDocument.TabStop = True
        Me.rdoDocument.Text = "Document"
        Me.rdoDocument.UseVisualStyleBackColor = False
        '
        'rdoLastModified
        '
        Me.rdoLastModified.AutoSize = True
        Me.rdoLastModified.BackColor = System.Drawing.Color.Transparent
        Me.rdoLastModified.Location = New System.Drawing.Point(110, 19)
        Me.rdoLastModified.Name = "rdoLastModified"
        Me.rdoLastModified.Size = New System.Drawing.Size(100, 17)
        Me.rdoLastModified.TabIndex = 13
        Me.rdoLastModified.Text = "Last Modified"
        Me.rdoLastModified.UseVisualStyleBackColor = False
        '
        'dtpDateTo
        '
        Me.dtpDateTo.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(69, 70)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateTo.TabIndex = 28
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(69, 43)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateFrom.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "From :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbVanDesc
        '
        Me.lbVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVanDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanDesc.Location = New System.Drawing.Point(179, 32)
        Me.lbVanDesc.Name = "lbVanDesc"
        Me.lbVanDesc.Size = New System.Drawing.Size(250, 20)
        Me.lbVanDesc.TabIndex = 9
        Me.lbVanDesc.Text = "lbVanDesc"
        Me.lbVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVanNo
        '
        Me.lbVanNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVanNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanNo.Location = New System.Drawing.Point(80, 32)
        Me.lbVanNo.Name = "lbVanNo"
        Me.lbVanNo.Size = New System.Drawing.Size(93, 20)
        Me.lbVanNo.TabIndex = 8
        Me.lbVanNo.Text = "lbVanNo"
        Me.lbVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(6, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Van :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAllSales
        '
        Me.chkAllSales.AutoSize = True
        Me.chkAllSales.BackColor = System.Drawing.Color.Transparent
        Me.chkAllSales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAllSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAllSales.Location = New System.Drawing.Point(437, 10)
        Me.chkAllSales.Name = "chkAllSales"
        Me.chkAllSales.Size = New System.Drawing.Size(82, 17)
        Me.chkAllSales.TabIndex = 10
        Me.chkAllSales.Text = "All Salesman"
        Me.chkAllSales.UseVisualStyleBackColor = False
        '
        'lbSalesName
        '
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSalesName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSalesName.Location = New System.Drawing.Point(179, 8)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(250, 20)
        Me.lbSalesName.TabIndex = 3
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSalesLookup
        '
        Me.btnSalesLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalesLookup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSalesLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSalesLookup.ImageIndex = 0
        Me.btnSalesLookup.ImageList = Me.ImageList1
        Me.btnSalesLookup.Location = New System.Drawing.Point(152, 7)
        Me.btnSalesLookup.Name = "btnSalesLookup"
        Me.btnSalesLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnSalesLookup.TabIndex = 2
        Me.btnSalesLookup.TabStop = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(3, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Salesman :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(1142, 30)
        Me.XpCaption1.TabIndex = 0
        Me.XpCaption1.Text = "View Transaction"
        '
        'col_PayDate
        '
        Me.col_PayDate.Format = ""
        Me.col_PayDate.FormatInfo = Nothing
        Me.col_PayDate.HeaderText = "Pay Date"
        Me.col_PayDate.MappingName = "PayDate"
        Me.col_PayDate.Width = 75
        '
        'col_CheqNo
        '
        Me.col_CheqNo.Format = ""
        Me.col_CheqNo.FormatInfo = Nothing
        Me.col_CheqNo.HeaderText = "Cheque No."
        Me.col_CheqNo.MappingName = "CheqNo"
        Me.col_CheqNo.Width = 75
        '
        'col_CheqDate
        '
        Me.col_CheqDate.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.col_CheqDate.Format = ""
        Me.col_CheqDate.FormatInfo = Nothing
        Me.col_CheqDate.HeaderText = "Cheque Date"
        Me.col_CheqDate.MappingName = "CheqDate"
        Me.col_CheqDate.Width = 75
        '
        'col_CheqAmt
        '
        Me.col_CheqAmt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.col_CheqAmt.Format = ""
        Me.col_CheqAmt.FormatInfo = Nothing
        Me.col_CheqAmt.HeaderText = "Cheque Amount"
        Me.col_CheqAmt.MappingName = "CheqAmt"
        Me.col_CheqAmt.Width = 75
        '
        'col_BankCheq
        '
        Me.col_BankCheq.Format = ""
        Me.col_BankCheq.FormatInfo = Nothing
        Me.col_BankCheq.HeaderText = "Bank/Branch"
        Me.col_BankCheq.MappingName = "BankCheq"
        Me.col_BankCheq.Width = 120
        '
        'col_PayType
        '
        Me.col_PayType.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.col_PayType.Format = ""
        Me.col_PayType.FormatInfo = Nothing
        Me.col_PayType.HeaderText = "Pay Type"
        Me.col_PayType.MappingName = "PayType"
        Me.col_PayType.Width = 60
        '
        'col_PayAmt
        '
        Me.col_PayAmt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.col_PayAmt.Format = ""
        Me.col_PayAmt.FormatInfo = Nothing
        Me.col_PayAmt.HeaderText = "Paid Amount"
        Me.col_PayAmt.MappingName = "PayAmt"
        Me.col_PayAmt.Width = 75
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle97.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle97.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle97.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle97.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle97.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle97
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47})
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle98.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle98.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle98.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle98.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle98.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle98.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle98
        Me.DataGridView1.Location = New System.Drawing.Point(13, 201)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle99.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle99.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle99.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle99.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle99.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle99
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(719, 150)
        Me.DataGridView1.TabIndex = 2
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "DocNo"
        Me.DataGridViewTextBoxColumn29.HeaderText = "DocNo"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Visible = False
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn30.HeaderText = "#"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.Width = 40
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "IsFree"
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Free"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn34.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        '
        'DataGridViewTextBoxColumn39
        '
        Me.DataGridViewTextBoxColumn39.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn39.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.Width = 180
        '
        'DataGridViewTextBoxColumn40
        '
        Me.DataGridViewTextBoxColumn40.DataPropertyName = "Qty"
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle100
        Me.DataGridViewTextBoxColumn40.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.Visible = False
        '
        'DataGridViewTextBoxColumn41
        '
        Me.DataGridViewTextBoxColumn41.DataPropertyName = "QtyDisplay"
        DataGridViewCellStyle101.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle101.Format = "0"
        Me.DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle101
        Me.DataGridViewTextBoxColumn41.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.Width = 60
        '
        'DataGridViewTextBoxColumn42
        '
        Me.DataGridViewTextBoxColumn42.DataPropertyName = "UnitCode"
        Me.DataGridViewTextBoxColumn42.HeaderText = "UnitCode"
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.Visible = False
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn43.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.DataPropertyName = "Price"
        DataGridViewCellStyle102.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle102.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn44.DefaultCellStyle = DataGridViewCellStyle102
        Me.DataGridViewTextBoxColumn44.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.Width = 60
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.DataPropertyName = "Amount"
        DataGridViewCellStyle103.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle103.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn45.DefaultCellStyle = DataGridViewCellStyle103
        Me.DataGridViewTextBoxColumn45.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.Width = 80
        '
        'DataGridViewTextBoxColumn46
        '
        Me.DataGridViewTextBoxColumn46.DataPropertyName = "Discount"
        DataGridViewCellStyle104.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle104.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn46.DefaultCellStyle = DataGridViewCellStyle104
        Me.DataGridViewTextBoxColumn46.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        Me.DataGridViewTextBoxColumn46.Width = 60
        '
        'DataGridViewTextBoxColumn47
        '
        Me.DataGridViewTextBoxColumn47.DataPropertyName = "NetAmount"
        DataGridViewCellStyle105.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle105.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn47.DefaultCellStyle = DataGridViewCellStyle105
        Me.DataGridViewTextBoxColumn47.HeaderText = "Net Amount"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.Width = 90
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(816, 3)
        Me.Splitter2.TabIndex = 1
        Me.Splitter2.TabStop = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle106.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle106.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle106.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle106.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle106.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle106.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle106.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle106
    End Sub
End Class
