Partial Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim DataGridViewCellStyle225 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle226 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle227 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle228 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle229 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle230 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle231 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle232 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle233 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle234 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle235 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle236 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle237 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle238 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle239 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle240 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle241 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle242 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle243 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle244 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle245 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle246 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle247 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle248 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle249 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle250 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle251 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle252 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle253 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle254 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle255 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        '
        'DataGridViewTextBoxColumn122
        '
        Me.DataGridViewTextBoxColumn122.Name = "DataGridViewTextBoxColumn122"
        Me.DataGridViewTextBoxColumn122.ReadOnly = True
        Me.DataGridViewTextBoxColumn122.Width = 40
        '
        'DataGridViewTextBoxColumn123
        '
        Me.DataGridViewTextBoxColumn123.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn123.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn123.Name = "DataGridViewTextBoxColumn123"
        Me.DataGridViewTextBoxColumn123.ReadOnly = True
        '
        'DataGridViewTextBoxColumn124
        '
        Me.DataGridViewTextBoxColumn124.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn124.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn124.Name = "DataGridViewTextBoxColumn124"
        Me.DataGridViewTextBoxColumn124.ReadOnly = True
        Me.DataGridViewTextBoxColumn124.Width = 200
        '
        'Column15
        '
        Me.Column15.DataPropertyName = "Exchange"
        Me.Column15.HeaderText = "Exchange"
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        Me.Column15.Width = 60
        '
        'DataGridViewTextBoxColumn125
        '
        Me.DataGridViewTextBoxColumn125.DataPropertyName = "QtyDisplay"
        DataGridViewCellStyle225.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle225.Format = "0"
        Me.DataGridViewTextBoxColumn125.DefaultCellStyle = DataGridViewCellStyle225
        Me.DataGridViewTextBoxColumn125.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn125.Name = "DataGridViewTextBoxColumn125"
        Me.DataGridViewTextBoxColumn125.ReadOnly = True
        Me.DataGridViewTextBoxColumn125.Width = 60
        '
        'DataGridViewTextBoxColumn126
        '
        Me.DataGridViewTextBoxColumn126.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn126.HeaderText = "Unit"
        Me.DataGridViewTextBoxColumn126.Name = "DataGridViewTextBoxColumn126"
        Me.DataGridViewTextBoxColumn126.ReadOnly = True
        Me.DataGridViewTextBoxColumn126.Width = 60
        '
        'DataGridViewTextBoxColumn127
        '
        Me.DataGridViewTextBoxColumn127.DataPropertyName = "Price"
        DataGridViewCellStyle226.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle226.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn127.DefaultCellStyle = DataGridViewCellStyle226
        Me.DataGridViewTextBoxColumn127.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn127.Name = "DataGridViewTextBoxColumn127"
        Me.DataGridViewTextBoxColumn127.ReadOnly = True
        '
        'DataGridViewTextBoxColumn128
        '
        Me.DataGridViewTextBoxColumn128.DataPropertyName = "Amount"
        DataGridViewCellStyle227.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle227.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn128.DefaultCellStyle = DataGridViewCellStyle227
        Me.DataGridViewTextBoxColumn128.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn128.Name = "DataGridViewTextBoxColumn128"
        Me.DataGridViewTextBoxColumn128.ReadOnly = True
        '
        'Splitter15
        '
        Me.Splitter15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter15.Location = New System.Drawing.Point(3, 180)
        Me.Splitter15.Name = "Splitter15"
        Me.Splitter15.Size = New System.Drawing.Size(1104, 3)
        Me.Splitter15.TabIndex = 3
        Me.Splitter15.TabStop = False
        '
        'ExchangeHeaderGrid
        '
        Me.ExchangeHeaderGrid.AllowUserToAddRows = False
        Me.ExchangeHeaderGrid.AllowUserToDeleteRows = False
        Me.ExchangeHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle228.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle228.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle228.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle228.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle228.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle228.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle228.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ExchangeHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle228
        Me.ExchangeHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExchangeHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn116, Me.ColExchangeDocNo, Me.DataGridViewTextBoxColumn114, Me.DataGridViewTextBoxColumn115, Me.Column11, Me.DataGridViewTextBoxColumn117, Me.DataGridViewTextBoxColumn118, Me.DataGridViewTextBoxColumn119, Me.Column12, Me.Column13, Me.DataGridViewTextBoxColumn120, Me.Column14})
        Me.ExchangeHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExchangeHeaderGrid.Location = New System.Drawing.Point(3, 3)
        Me.ExchangeHeaderGrid.MultiSelect = False
        Me.ExchangeHeaderGrid.Name = "ExchangeHeaderGrid"
        Me.ExchangeHeaderGrid.ReadOnly = True
        Me.ExchangeHeaderGrid.RowHeadersVisible = False
        Me.ExchangeHeaderGrid.RowTemplate.Height = 20
        Me.ExchangeHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ExchangeHeaderGrid.Size = New System.Drawing.Size(1104, 177)
        Me.ExchangeHeaderGrid.TabIndex = 2
        '
        'DataGridViewTextBoxColumn116
        '
        Me.DataGridViewTextBoxColumn116.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn116.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        Me.DataGridViewTextBoxColumn116.ReadOnly = True
        '
        'ColExchangeDocNo
        '
        Me.ColExchangeDocNo.DataPropertyName = "Document No."
        Me.ColExchangeDocNo.HeaderText = "Doc No."
        Me.ColExchangeDocNo.Name = "ColExchangeDocNo"
        Me.ColExchangeDocNo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn114
        '
        Me.DataGridViewTextBoxColumn114.DataPropertyName = "DocDate"
        Me.DataGridViewTextBoxColumn114.HeaderText = "DocDate"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        Me.DataGridViewTextBoxColumn114.ReadOnly = True
        Me.DataGridViewTextBoxColumn114.Visible = False
        '
        'DataGridViewTextBoxColumn115
        '
        Me.DataGridViewTextBoxColumn115.DataPropertyName = "DocDateDisplay"
        Me.DataGridViewTextBoxColumn115.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        Me.DataGridViewTextBoxColumn115.ReadOnly = True
        '
        'Column11
        '
        Me.Column11.DataPropertyName = "DocTime"
        Me.Column11.HeaderText = "Time"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        Me.Column11.Width = 60
        '
        'DataGridViewTextBoxColumn117
        '
        Me.DataGridViewTextBoxColumn117.DataPropertyName = "CustNo"
        Me.DataGridViewTextBoxColumn117.HeaderText = "Customer Code"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        Me.DataGridViewTextBoxColumn117.ReadOnly = True
        '
        'DataGridViewTextBoxColumn118
        '
        Me.DataGridViewTextBoxColumn118.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn118.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn118.Name = "DataGridViewTextBoxColumn118"
        Me.DataGridViewTextBoxColumn118.ReadOnly = True
        Me.DataGridViewTextBoxColumn118.Width = 200
        '
        'DataGridViewTextBoxColumn119
        '
        Me.DataGridViewTextBoxColumn119.DataPropertyName = "AmountTotal"
        DataGridViewCellStyle229.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle229.Format = "#,##0.00"
        Me.DataGridViewTextBoxColumn119.DefaultCellStyle = DataGridViewCellStyle229
        Me.DataGridViewTextBoxColumn119.HeaderText = "Total Amount"
        Me.DataGridViewTextBoxColumn119.Name = "DataGridViewTextBoxColumn119"
        Me.DataGridViewTextBoxColumn119.ReadOnly = True
        '
        'Column12
        '
        Me.Column12.DataPropertyName = "VatTotal"
        DataGridViewCellStyle230.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle230.Format = "#,##0.00"
        Me.Column12.DefaultCellStyle = DataGridViewCellStyle230
        Me.Column12.HeaderText = "VAT Total"
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        '
        'Column13
        '
        Me.Column13.DataPropertyName = "NetTotal"
        DataGridViewCellStyle231.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle231.Format = "#,##0.00"
        Me.Column13.DefaultCellStyle = DataGridViewCellStyle231
        Me.Column13.HeaderText = "Net Total"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn120
        '
        Me.DataGridViewTextBoxColumn120.DataPropertyName = "DocStatus"
        DataGridViewCellStyle232.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn120.DefaultCellStyle = DataGridViewCellStyle232
        Me.DataGridViewTextBoxColumn120.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn120.Name = "DataGridViewTextBoxColumn120"
        Me.DataGridViewTextBoxColumn120.ReadOnly = True
        Me.DataGridViewTextBoxColumn120.Width = 60
        '
        'Column14
        '
        Me.Column14.DataPropertyName = "Note"
        Me.Column14.HeaderText = "Note"
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        Me.Column14.Width = 200
        '
        'TabPageReward
        '
        Me.TabPageReward.Controls.Add(Me.RewardTransDetailGrid)
        Me.TabPageReward.Controls.Add(Me.Splitter16)
        Me.TabPageReward.Controls.Add(Me.RewardTransHeaderGrid)
        Me.TabPageReward.Location = New System.Drawing.Point(4, 49)
        Me.TabPageReward.Name = "TabPageReward"
        Me.TabPageReward.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageReward.Size = New System.Drawing.Size(1110, 336)
        Me.TabPageReward.TabIndex = 15
        Me.TabPageReward.Text = "Reward"
        Me.TabPageReward.UseVisualStyleBackColor = True
        '
        'RewardTransDetailGrid
        '
        Me.RewardTransDetailGrid.AllowUserToAddRows = False
        Me.RewardTransDetailGrid.AllowUserToDeleteRows = False
        Me.RewardTransDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle233.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle233.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle233.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle233.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle233.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle233.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle233.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RewardTransDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle233
        Me.RewardTransDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RewardTransDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column21, Me.DataGridViewTextBoxColumn137, Me.DataGridViewTextBoxColumn138, Me.Column22, Me.DataGridViewTextBoxColumn139, Me.DataGridViewTextBoxColumn140, Me.Column24, Me.DataGridViewTextBoxColumn141, Me.DataGridViewTextBoxColumn142})
        Me.RewardTransDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RewardTransDetailGrid.Location = New System.Drawing.Point(3, 183)
        Me.RewardTransDetailGrid.MultiSelect = False
        Me.RewardTransDetailGrid.Name = "RewardTransDetailGrid"
        Me.RewardTransDetailGrid.ReadOnly = True
        Me.RewardTransDetailGrid.RowHeadersVisible = False
        Me.RewardTransDetailGrid.RowTemplate.Height = 20
        Me.RewardTransDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.RewardTransDetailGrid.Size = New System.Drawing.Size(1104, 150)
        Me.RewardTransDetailGrid.TabIndex = 5
        '
        'Column21
        '
        Me.Column21.DataPropertyName = "SalesNo"
        Me.Column21.HeaderText = "SalesNo"
        Me.Column21.Name = "Column21"
        Me.Column21.ReadOnly = True
        Me.Column21.Visible = False
        '
        'DataGridViewTextBoxColumn137
        '
        Me.DataGridViewTextBoxColumn137.DataPropertyName = "DocNo"
        Me.DataGridViewTextBoxColumn137.HeaderText = "DocNo"
        Me.DataGridViewTextBoxColumn137.Name = "DataGridViewTextBoxColumn137"
        Me.DataGridViewTextBoxColumn137.ReadOnly = True
        Me.DataGridViewTextBoxColumn137.Visible = False
        '
        'DataGridViewTextBoxColumn138
        '
        Me.DataGridViewTextBoxColumn138.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn138.HeaderText = "#"
        Me.DataGridViewTextBoxColumn138.Name = "DataGridViewTextBoxColumn138"
        Me.DataGridViewTextBoxColumn138.ReadOnly = True
        Me.DataGridViewTextBoxColumn138.Width = 40
        '
        'Column22
        '
        Me.Column22.DataPropertyName = "RewardNo"
        Me.Column22.HeaderText = "Reward No."
        Me.Column22.Name = "Column22"
        Me.Column22.ReadOnly = True
        '
        'DataGridViewTextBoxColumn139
        '
        Me.DataGridViewTextBoxColumn139.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn139.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn139.Name = "DataGridViewTextBoxColumn139"
        Me.DataGridViewTextBoxColumn139.ReadOnly = True
        '
        'DataGridViewTextBoxColumn140
        '
        Me.DataGridViewTextBoxColumn140.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn140.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn140.Name = "DataGridViewTextBoxColumn140"
        Me.DataGridViewTextBoxColumn140.ReadOnly = True
        Me.DataGridViewTextBoxColumn140.Width = 200
        '
        'Column24
        '
        Me.Column24.DataPropertyName = "PointDisplay"
        DataGridViewCellStyle234.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle234.Format = "#,##0"
        Me.Column24.DefaultCellStyle = DataGridViewCellStyle234
        Me.Column24.HeaderText = "Point"
        Me.Column24.Name = "Column24"
        Me.Column24.ReadOnly = True
        Me.Column24.Width = 80
        '
        'DataGridViewTextBoxColumn141
        '
        Me.DataGridViewTextBoxColumn141.DataPropertyName = "QtyDisplay"
        DataGridViewCellStyle235.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle235.Format = "#,##0"
        Me.DataGridViewTextBoxColumn141.DefaultCellStyle = DataGridViewCellStyle235
        Me.DataGridViewTextBoxColumn141.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn141.Name = "DataGridViewTextBoxColumn141"
        Me.DataGridViewTextBoxColumn141.ReadOnly = True
        Me.DataGridViewTextBoxColumn141.Width = 80
        '
        'DataGridViewTextBoxColumn142
        '
        Me.DataGridViewTextBoxColumn142.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn142.HeaderText = "Unit"
        Me.DataGridViewTextBoxColumn142.Name = "DataGridViewTextBoxColumn142"
        Me.DataGridViewTextBoxColumn142.ReadOnly = True
        Me.DataGridViewTextBoxColumn142.Width = 80
        '
        'Splitter16
        '
        Me.Splitter16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter16.Location = New System.Drawing.Point(3, 180)
        Me.Splitter16.Name = "Splitter16"
        Me.Splitter16.Size = New System.Drawing.Size(1104, 3)
        Me.Splitter16.TabIndex = 4
        Me.Splitter16.TabStop = False
        '
        'RewardTransHeaderGrid
        '
        Me.RewardTransHeaderGrid.AllowUserToAddRows = False
        Me.RewardTransHeaderGrid.AllowUserToDeleteRows = False
        Me.RewardTransHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle236.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle236.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle236.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle236.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle236.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle236.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle236.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RewardTransHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle236
        Me.RewardTransHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RewardTransHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColRewardSalesNo, Me.ColRewardDocNo, Me.DataGridViewTextBoxColumn130, Me.DataGridViewTextBoxColumn131, Me.Column16, Me.DataGridViewTextBoxColumn133, Me.DataGridViewTextBoxColumn134, Me.Column17, Me.DataGridViewTextBoxColumn136, Me.Column18, Me.Column19, Me.Column20})
        Me.RewardTransHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.RewardTransHeaderGrid.Location = New System.Drawing.Point(3, 3)
        Me.RewardTransHeaderGrid.MultiSelect = False
        Me.RewardTransHeaderGrid.Name = "RewardTransHeaderGrid"
        Me.RewardTransHeaderGrid.ReadOnly = True
        Me.RewardTransHeaderGrid.RowHeadersVisible = False
        Me.RewardTransHeaderGrid.RowTemplate.Height = 20
        Me.RewardTransHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.RewardTransHeaderGrid.Size = New System.Drawing.Size(1104, 177)
        Me.RewardTransHeaderGrid.TabIndex = 3
        '
        'ColRewardSalesNo
        '
        Me.ColRewardSalesNo.DataPropertyName = "SalesNo"
        Me.ColRewardSalesNo.HeaderText = "Salesman Code"
        Me.ColRewardSalesNo.Name = "ColRewardSalesNo"
        Me.ColRewardSalesNo.ReadOnly = True
        '
        'ColRewardDocNo
        '
        Me.ColRewardDocNo.DataPropertyName = "DocNo"
        Me.ColRewardDocNo.HeaderText = "Document No."
        Me.ColRewardDocNo.Name = "ColRewardDocNo"
        Me.ColRewardDocNo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn130
        '
        Me.DataGridViewTextBoxColumn130.DataPropertyName = "DocDate"
        Me.DataGridViewTextBoxColumn130.HeaderText = "Document Date"
        Me.DataGridViewTextBoxColumn130.Name = "DataGridViewTextBoxColumn130"
        Me.DataGridViewTextBoxColumn130.ReadOnly = True
        Me.DataGridViewTextBoxColumn130.Visible = False
        '
        'DataGridViewTextBoxColumn131
        '
        Me.DataGridViewTextBoxColumn131.DataPropertyName = "DocDateDisplay"
        Me.DataGridViewTextBoxColumn131.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn131.Name = "DataGridViewTextBoxColumn131"
        Me.DataGridViewTextBoxColumn131.ReadOnly = True
        '
        'Column16
        '
        Me.Column16.DataPropertyName = "DocTime"
        Me.Column16.HeaderText = "Time"
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        Me.Column16.Width = 60
        '
        'DataGridViewTextBoxColumn133
        '
        Me.DataGridViewTextBoxColumn133.DataPropertyName = "CustNo"
        Me.DataGridViewTextBoxColumn133.HeaderText = "Customer Code"
        Me.DataGridViewTextBoxColumn133.Name = "DataGridViewTextBoxColumn133"
        Me.DataGridViewTextBoxColumn133.ReadOnly = True
        '
        'DataGridViewTextBoxColumn134
        '
        Me.DataGridViewTextBoxColumn134.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn134.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn134.Name = "DataGridViewTextBoxColumn134"
        Me.DataGridViewTextBoxColumn134.ReadOnly = True
        Me.DataGridViewTextBoxColumn134.Width = 200
        '
        'Column17
        '
        Me.Column17.DataPropertyName = "TotalUsePoint"
        DataGridViewCellStyle237.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle237.Format = "#,##0"
        Me.Column17.DefaultCellStyle = DataGridViewCellStyle237
        Me.Column17.HeaderText = "Total Point"
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        '
        'DataGridViewTextBoxColumn136
        '
        Me.DataGridViewTextBoxColumn136.DataPropertyName = "DocStatus"
        DataGridViewCellStyle238.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn136.DefaultCellStyle = DataGridViewCellStyle238
        Me.DataGridViewTextBoxColumn136.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn136.Name = "DataGridViewTextBoxColumn136"
        Me.DataGridViewTextBoxColumn136.ReadOnly = True
        Me.DataGridViewTextBoxColumn136.Width = 60
        '
        'Column18
        '
        Me.Column18.DataPropertyName = "Note"
        Me.Column18.HeaderText = "Note"
        Me.Column18.Name = "Column18"
        Me.Column18.ReadOnly = True
        Me.Column18.Width = 200
        '
        'Column19
        '
        Me.Column19.DataPropertyName = "PointByPromType"
        Me.Column19.HeaderText = "By Promotion Type"
        Me.Column19.Name = "Column19"
        Me.Column19.ReadOnly = True
        '
        'Column20
        '
        Me.Column20.DataPropertyName = "PointByPromNo"
        Me.Column20.HeaderText = "By Promotion No."
        Me.Column20.Name = "Column20"
        Me.Column20.ReadOnly = True
        '
        'GPSTrackingTab
        '
        Me.GPSTrackingTab.Controls.Add(Me.GPSTrackingGrid)
        Me.GPSTrackingTab.Location = New System.Drawing.Point(4, 49)
        Me.GPSTrackingTab.Name = "GPSTrackingTab"
        Me.GPSTrackingTab.Padding = New System.Windows.Forms.Padding(3)
        Me.GPSTrackingTab.Size = New System.Drawing.Size(1110, 336)
        Me.GPSTrackingTab.TabIndex = 16
        Me.GPSTrackingTab.Text = "GPS Tracking"
        Me.GPSTrackingTab.UseVisualStyleBackColor = True
        '
        'GPSTrackingGrid
        '
        Me.GPSTrackingGrid.AllowUserToAddRows = False
        Me.GPSTrackingGrid.AllowUserToDeleteRows = False
        Me.GPSTrackingGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle239.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle239.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle239.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle239.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle239.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle239.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle239.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GPSTrackingGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle239
        Me.GPSTrackingGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GPSTrackingGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn113, Me.DataGridViewTextBoxColumn129, Me.DataGridViewTextBoxColumn132, Me.DataGridViewTextBoxColumn135, Me.DataGridViewTextBoxColumn143, Me.colVisitedTime, Me.ColCustNo_Tracking, Me.DataGridViewTextBoxColumn145, Me.DataGridViewTextBoxColumn146, Me.DataGridViewTextBoxColumn147, Me.DataGridViewTextBoxColumn148, Me.DataGridViewTextBoxColumn149})
        Me.GPSTrackingGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GPSTrackingGrid.Location = New System.Drawing.Point(3, 3)
        Me.GPSTrackingGrid.MultiSelect = False
        Me.GPSTrackingGrid.Name = "GPSTrackingGrid"
        Me.GPSTrackingGrid.ReadOnly = True
        Me.GPSTrackingGrid.RowHeadersVisible = False
        Me.GPSTrackingGrid.RowTemplate.Height = 20
        Me.GPSTrackingGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GPSTrackingGrid.Size = New System.Drawing.Size(1104, 330)
        Me.GPSTrackingGrid.TabIndex = 3
        '
        'DataGridViewTextBoxColumn113
        '
        Me.DataGridViewTextBoxColumn113.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn113.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        Me.DataGridViewTextBoxColumn113.ReadOnly = True
        '
        'DataGridViewTextBoxColumn129
        '
        Me.DataGridViewTextBoxColumn129.DataPropertyName = "DocNo"
        Me.DataGridViewTextBoxColumn129.HeaderText = "Document No."
        Me.DataGridViewTextBoxColumn129.Name = "DataGridViewTextBoxColumn129"
        Me.DataGridViewTextBoxColumn129.ReadOnly = True
        '
        'DataGridViewTextBoxColumn132
        '
        Me.DataGridViewTextBoxColumn132.DataPropertyName = "DocType"
        Me.DataGridViewTextBoxColumn132.HeaderText = "Type"
        Me.DataGridViewTextBoxColumn132.Name = "DataGridViewTextBoxColumn132"
        Me.DataGridViewTextBoxColumn132.ReadOnly = True
        '
        'DataGridViewTextBoxColumn135
        '
        Me.DataGridViewTextBoxColumn135.DataPropertyName = "VisitedDate"
        Me.DataGridViewTextBoxColumn135.HeaderText = "VisitedDate"
        Me.DataGridViewTextBoxColumn135.Name = "DataGridViewTextBoxColumn135"
        Me.DataGridViewTextBoxColumn135.ReadOnly = True
        Me.DataGridViewTextBoxColumn135.Visible = False
        '
        'DataGridViewTextBoxColumn143
        '
        Me.DataGridViewTextBoxColumn143.DataPropertyName = "VisitedDateDisplay"
        Me.DataGridViewTextBoxColumn143.HeaderText = "Visited Date"
        Me.DataGridViewTextBoxColumn143.Name = "DataGridViewTextBoxColumn143"
        Me.DataGridViewTextBoxColumn143.ReadOnly = True
        '
        'colVisitedTime
        '
        Me.colVisitedTime.DataPropertyName = "VisitedTime"
        Me.colVisitedTime.HeaderText = "Time"
        Me.colVisitedTime.Name = "colVisitedTime"
        Me.colVisitedTime.ReadOnly = True
        '
        'ColCustNo_Tracking
        '
        Me.ColCustNo_Tracking.DataPropertyName = "CustNo"
        Me.ColCustNo_Tracking.HeaderText = "Customer Code"
        Me.ColCustNo_Tracking.Name = "ColCustNo_Tracking"
        Me.ColCustNo_Tracking.ReadOnly = True
        '
        'DataGridViewTextBoxColumn145
        '
        Me.DataGridViewTextBoxColumn145.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn145.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn145.Name = "DataGridViewTextBoxColumn145"
        Me.DataGridViewTextBoxColumn145.ReadOnly = True
        Me.DataGridViewTextBoxColumn145.Width = 180
        '
        'DataGridViewTextBoxColumn146
        '
        Me.DataGridViewTextBoxColumn146.DataPropertyName = "BranchName"
        Me.DataGridViewTextBoxColumn146.HeaderText = "Shipping Description"
        Me.DataGridViewTextBoxColumn146.Name = "DataGridViewTextBoxColumn146"
        Me.DataGridViewTextBoxColumn146.ReadOnly = True
        Me.DataGridViewTextBoxColumn146.Width = 150
        '
        'DataGridViewTextBoxColumn147
        '
        Me.DataGridViewTextBoxColumn147.DataPropertyName = "Latitude"
        Me.DataGridViewTextBoxColumn147.HeaderText = "Latitude"
        Me.DataGridViewTextBoxColumn147.Name = "DataGridViewTextBoxColumn147"
        Me.DataGridViewTextBoxColumn147.ReadOnly = True
        Me.DataGridViewTextBoxColumn147.Width = 120
        '
        'DataGridViewTextBoxColumn148
        '
        Me.DataGridViewTextBoxColumn148.DataPropertyName = "Longitude"
        Me.DataGridViewTextBoxColumn148.HeaderText = "Longitude"
        Me.DataGridViewTextBoxColumn148.Name = "DataGridViewTextBoxColumn148"
        Me.DataGridViewTextBoxColumn148.ReadOnly = True
        Me.DataGridViewTextBoxColumn148.Width = 120
        '
        'DataGridViewTextBoxColumn149
        '
        Me.DataGridViewTextBoxColumn149.DataPropertyName = "SatelliteTime"
        Me.DataGridViewTextBoxColumn149.HeaderText = "SatelliteTime"
        Me.DataGridViewTextBoxColumn149.Name = "DataGridViewTextBoxColumn149"
        Me.DataGridViewTextBoxColumn149.ReadOnly = True
        Me.DataGridViewTextBoxColumn149.Visible = False
        '
        'CustGPSTab
        '
        Me.CustGPSTab.Controls.Add(Me.GPSCustomerGrid)
        Me.CustGPSTab.Location = New System.Drawing.Point(4, 49)
        Me.CustGPSTab.Name = "CustGPSTab"
        Me.CustGPSTab.Padding = New System.Windows.Forms.Padding(3)
        Me.CustGPSTab.Size = New System.Drawing.Size(1110, 336)
        Me.CustGPSTab.TabIndex = 17
        Me.CustGPSTab.Text = "Customer GPS Location"
        Me.CustGPSTab.UseVisualStyleBackColor = True
        '
        'GPSCustomerGrid
        '
        Me.GPSCustomerGrid.AllowUserToAddRows = False
        Me.GPSCustomerGrid.AllowUserToDeleteRows = False
        Me.GPSCustomerGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle240.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle240.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle240.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle240.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle240.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle240.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle240.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GPSCustomerGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle240
        Me.GPSCustomerGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GPSCustomerGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn150, Me.DataGridViewTextBoxColumn151, Me.DataGridViewTextBoxColumn152, Me.colTime, Me.ColCustNo_GPS, Me.DataGridViewTextBoxColumn154, Me.DataGridViewTextBoxColumn155, Me.colDiscrepancy, Me.ColCustomerGPSLatitude, Me.ColCustomerGPSLongitude, Me.DataGridViewTextBoxColumn158, Me.ColRemind})
        Me.GPSCustomerGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GPSCustomerGrid.Location = New System.Drawing.Point(3, 3)
        Me.GPSCustomerGrid.MultiSelect = False
        Me.GPSCustomerGrid.Name = "GPSCustomerGrid"
        Me.GPSCustomerGrid.ReadOnly = True
        Me.GPSCustomerGrid.RowHeadersVisible = False
        Me.GPSCustomerGrid.RowTemplate.Height = 20
        Me.GPSCustomerGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GPSCustomerGrid.Size = New System.Drawing.Size(1104, 330)
        Me.GPSCustomerGrid.TabIndex = 3
        '
        'DataGridViewTextBoxColumn150
        '
        Me.DataGridViewTextBoxColumn150.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn150.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn150.Name = "DataGridViewTextBoxColumn150"
        Me.DataGridViewTextBoxColumn150.ReadOnly = True
        '
        'DataGridViewTextBoxColumn151
        '
        Me.DataGridViewTextBoxColumn151.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn151.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn151.Name = "DataGridViewTextBoxColumn151"
        Me.DataGridViewTextBoxColumn151.ReadOnly = True
        Me.DataGridViewTextBoxColumn151.Visible = False
        '
        'DataGridViewTextBoxColumn152
        '
        Me.DataGridViewTextBoxColumn152.DataPropertyName = "DateDisplay"
        Me.DataGridViewTextBoxColumn152.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn152.Name = "DataGridViewTextBoxColumn152"
        Me.DataGridViewTextBoxColumn152.ReadOnly = True
        Me.DataGridViewTextBoxColumn152.Width = 80
        '
        'colTime
        '
        Me.colTime.DataPropertyName = "Time"
        Me.colTime.HeaderText = "Time"
        Me.colTime.Name = "colTime"
        Me.colTime.ReadOnly = True
        Me.colTime.Width = 60
        '
        'ColCustNo_GPS
        '
        Me.ColCustNo_GPS.DataPropertyName = "CustNo"
        Me.ColCustNo_GPS.HeaderText = "Customer Code"
        Me.ColCustNo_GPS.Name = "ColCustNo_GPS"
        Me.ColCustNo_GPS.ReadOnly = True
        '
        'DataGridViewTextBoxColumn154
        '
        Me.DataGridViewTextBoxColumn154.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn154.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn154.Name = "DataGridViewTextBoxColumn154"
        Me.DataGridViewTextBoxColumn154.ReadOnly = True
        Me.DataGridViewTextBoxColumn154.Width = 180
        '
        'DataGridViewTextBoxColumn155
        '
        Me.DataGridViewTextBoxColumn155.DataPropertyName = "BranchName"
        Me.DataGridViewTextBoxColumn155.HeaderText = "Shipping Description"
        Me.DataGridViewTextBoxColumn155.Name = "DataGridViewTextBoxColumn155"
        Me.DataGridViewTextBoxColumn155.ReadOnly = True
        Me.DataGridViewTextBoxColumn155.Width = 150
        '
        'colDiscrepancy
        '
        Me.colDiscrepancy.DataPropertyName = "Discrepancy"
        Me.colDiscrepancy.HeaderText = "ระยะห่างจุดเดิม (เมตร)"
        Me.colDiscrepancy.Name = "colDiscrepancy"
        Me.colDiscrepancy.ReadOnly = True
        Me.colDiscrepancy.Width = 120
        '
        'ColCustomerGPSLatitude
        '
        Me.ColCustomerGPSLatitude.DataPropertyName = "Latitude"
        Me.ColCustomerGPSLatitude.HeaderText = "Latitude"
        Me.ColCustomerGPSLatitude.Name = "ColCustomerGPSLatitude"
        Me.ColCustomerGPSLatitude.ReadOnly = True
        Me.ColCustomerGPSLatitude.Width = 120
        '
        'ColCustomerGPSLongitude
        '
        Me.ColCustomerGPSLongitude.DataPropertyName = "Longtitude"
        Me.ColCustomerGPSLongitude.HeaderText = "Longitude"
        Me.ColCustomerGPSLongitude.Name = "ColCustomerGPSLongitude"
        Me.ColCustomerGPSLongitude.ReadOnly = True
        Me.ColCustomerGPSLongitude.Width = 120
        '
        'DataGridViewTextBoxColumn158
        '
        Me.DataGridViewTextBoxColumn158.DataPropertyName = "SatelliteTime"
        Me.DataGridViewTextBoxColumn158.HeaderText = "SatelliteTime"
        Me.DataGridViewTextBoxColumn158.Name = "DataGridViewTextBoxColumn158"
        Me.DataGridViewTextBoxColumn158.ReadOnly = True
        Me.DataGridViewTextBoxColumn158.Visible = False
        '
        'ColRemind
        '
        Me.ColRemind.DataPropertyName = "Remind"
        Me.ColRemind.HeaderText = "Remind"
        Me.ColRemind.Name = "ColRemind"
        Me.ColRemind.ReadOnly = True
        Me.ColRemind.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColRemind.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'MustSellTab
        '
        Me.MustSellTab.Controls.Add(Me.MustSellDetailGrid)
        Me.MustSellTab.Controls.Add(Me.Splitter17)
        Me.MustSellTab.Controls.Add(Me.MustSellHeaderGrid)
        Me.MustSellTab.Location = New System.Drawing.Point(4, 49)
        Me.MustSellTab.Name = "MustSellTab"
        Me.MustSellTab.Padding = New System.Windows.Forms.Padding(3)
        Me.MustSellTab.Size = New System.Drawing.Size(1110, 336)
        Me.MustSellTab.TabIndex = 18
        Me.MustSellTab.Text = "Must-Sell Product"
        Me.MustSellTab.UseVisualStyleBackColor = True
        '
        'MustSellDetailGrid
        '
        Me.MustSellDetailGrid.AllowUserToAddRows = False
        Me.MustSellDetailGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle241.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle241.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle241.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle241.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle241.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle241.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle241.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MustSellDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle241
        Me.MustSellDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MustSellDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn180, Me.DataGridViewTextBoxColumn181, Me.DataGridViewTextBoxColumn182})
        Me.MustSellDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MustSellDetailGrid.Location = New System.Drawing.Point(3, 148)
        Me.MustSellDetailGrid.MultiSelect = False
        Me.MustSellDetailGrid.Name = "MustSellDetailGrid"
        Me.MustSellDetailGrid.ReadOnly = True
        Me.MustSellDetailGrid.RowHeadersVisible = False
        Me.MustSellDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MustSellDetailGrid.Size = New System.Drawing.Size(1104, 185)
        Me.MustSellDetailGrid.TabIndex = 8
        '
        'DataGridViewTextBoxColumn180
        '
        Me.DataGridViewTextBoxColumn180.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn180.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn180.Name = "DataGridViewTextBoxColumn180"
        Me.DataGridViewTextBoxColumn180.ReadOnly = True
        '
        'DataGridViewTextBoxColumn181
        '
        Me.DataGridViewTextBoxColumn181.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn181.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn181.Name = "DataGridViewTextBoxColumn181"
        Me.DataGridViewTextBoxColumn181.ReadOnly = True
        Me.DataGridViewTextBoxColumn181.Width = 300
        '
        'DataGridViewTextBoxColumn182
        '
        Me.DataGridViewTextBoxColumn182.DataPropertyName = "ReasonDesc"
        DataGridViewCellStyle242.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle242.NullValue = "0"
        Me.DataGridViewTextBoxColumn182.DefaultCellStyle = DataGridViewCellStyle242
        Me.DataGridViewTextBoxColumn182.HeaderText = "Reason"
        Me.DataGridViewTextBoxColumn182.Name = "DataGridViewTextBoxColumn182"
        Me.DataGridViewTextBoxColumn182.ReadOnly = True
        Me.DataGridViewTextBoxColumn182.Width = 200
        '
        'Splitter17
        '
        Me.Splitter17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter17.Location = New System.Drawing.Point(3, 145)
        Me.Splitter17.Name = "Splitter17"
        Me.Splitter17.Size = New System.Drawing.Size(1104, 3)
        Me.Splitter17.TabIndex = 7
        Me.Splitter17.TabStop = False
        '
        'MustSellHeaderGrid
        '
        Me.MustSellHeaderGrid.AllowUserToAddRows = False
        Me.MustSellHeaderGrid.AllowUserToDeleteRows = False
        Me.MustSellHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle243.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle243.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle243.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle243.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle243.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle243.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle243.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MustSellHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle243
        Me.MustSellHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MustSellHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn159, Me.ColOrderNoMustSell, Me.DataGridViewTextBoxColumn161, Me.DataGridViewTextBoxColumn162, Me.DataGridViewTextBoxColumn163, Me.DataGridViewTextBoxColumn164, Me.DataGridViewTextBoxColumn165, Me.DataGridViewTextBoxColumn166, Me.DataGridViewTextBoxColumn167, Me.DataGridViewTextBoxColumn168, Me.DataGridViewTextBoxColumn169, Me.DataGridViewTextBoxColumn170, Me.DataGridViewTextBoxColumn171, Me.DataGridViewTextBoxColumn172, Me.DataGridViewTextBoxColumn173, Me.DataGridViewTextBoxColumn174, Me.DataGridViewCheckBoxColumn4, Me.ColMustSellLatitude, Me.ColMustSellLongitude, Me.DataGridViewTextBoxColumn177})
        Me.MustSellHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.MustSellHeaderGrid.Location = New System.Drawing.Point(3, 3)
        Me.MustSellHeaderGrid.MultiSelect = False
        Me.MustSellHeaderGrid.Name = "MustSellHeaderGrid"
        Me.MustSellHeaderGrid.ReadOnly = True
        Me.MustSellHeaderGrid.RowHeadersVisible = False
        Me.MustSellHeaderGrid.RowTemplate.Height = 20
        Me.MustSellHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MustSellHeaderGrid.Size = New System.Drawing.Size(1104, 142)
        Me.MustSellHeaderGrid.TabIndex = 6
        '
        'DataGridViewTextBoxColumn159
        '
        Me.DataGridViewTextBoxColumn159.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn159.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn159.Name = "DataGridViewTextBoxColumn159"
        Me.DataGridViewTextBoxColumn159.ReadOnly = True
        '
        'ColOrderNoMustSell
        '
        Me.ColOrderNoMustSell.DataPropertyName = "OrderNo"
        Me.ColOrderNoMustSell.HeaderText = "Order No."
        Me.ColOrderNoMustSell.Name = "ColOrderNoMustSell"
        Me.ColOrderNoMustSell.ReadOnly = True
        '
        'DataGridViewTextBoxColumn161
        '
        Me.DataGridViewTextBoxColumn161.DataPropertyName = "OrderDate"
        Me.DataGridViewTextBoxColumn161.HeaderText = "OrderDate"
        Me.DataGridViewTextBoxColumn161.Name = "DataGridViewTextBoxColumn161"
        Me.DataGridViewTextBoxColumn161.ReadOnly = True
        Me.DataGridViewTextBoxColumn161.Visible = False
        '
        'DataGridViewTextBoxColumn162
        '
        Me.DataGridViewTextBoxColumn162.DataPropertyName = "OrderDateDisplay"
        Me.DataGridViewTextBoxColumn162.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn162.Name = "DataGridViewTextBoxColumn162"
        Me.DataGridViewTextBoxColumn162.ReadOnly = True
        '
        'DataGridViewTextBoxColumn163
        '
        Me.DataGridViewTextBoxColumn163.DataPropertyName = "OrderTime"
        Me.DataGridViewTextBoxColumn163.HeaderText = "Time"
        Me.DataGridViewTextBoxColumn163.Name = "DataGridViewTextBoxColumn163"
        Me.DataGridViewTextBoxColumn163.ReadOnly = True
        Me.DataGridViewTextBoxColumn163.Width = 90
        '
        'DataGridViewTextBoxColumn164
        '
        Me.DataGridViewTextBoxColumn164.DataPropertyName = "ShipDate"
        Me.DataGridViewTextBoxColumn164.HeaderText = "Shipped Date"
        Me.DataGridViewTextBoxColumn164.Name = "DataGridViewTextBoxColumn164"
        Me.DataGridViewTextBoxColumn164.ReadOnly = True
        Me.DataGridViewTextBoxColumn164.Visible = False
        '
        'DataGridViewTextBoxColumn165
        '
        Me.DataGridViewTextBoxColumn165.DataPropertyName = "ShipDateDisplay"
        Me.DataGridViewTextBoxColumn165.HeaderText = "Shipped Date"
        Me.DataGridViewTextBoxColumn165.Name = "DataGridViewTextBoxColumn165"
        Me.DataGridViewTextBoxColumn165.ReadOnly = True
        '
        'DataGridViewTextBoxColumn166
        '
        Me.DataGridViewTextBoxColumn166.DataPropertyName = "CustNo"
        Me.DataGridViewTextBoxColumn166.HeaderText = "Customer Code"
        Me.DataGridViewTextBoxColumn166.Name = "DataGridViewTextBoxColumn166"
        Me.DataGridViewTextBoxColumn166.ReadOnly = True
        '
        'DataGridViewTextBoxColumn167
        '
        Me.DataGridViewTextBoxColumn167.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn167.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn167.Name = "DataGridViewTextBoxColumn167"
        Me.DataGridViewTextBoxColumn167.ReadOnly = True
        Me.DataGridViewTextBoxColumn167.Width = 180
        '
        'DataGridViewTextBoxColumn168
        '
        Me.DataGridViewTextBoxColumn168.DataPropertyName = "TotalBeforeDisc"
        DataGridViewCellStyle244.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn168.DefaultCellStyle = DataGridViewCellStyle244
        Me.DataGridViewTextBoxColumn168.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn168.Name = "DataGridViewTextBoxColumn168"
        Me.DataGridViewTextBoxColumn168.ReadOnly = True
        Me.DataGridViewTextBoxColumn168.Visible = False
        '
        'DataGridViewTextBoxColumn169
        '
        Me.DataGridViewTextBoxColumn169.DataPropertyName = "Discount"
        DataGridViewCellStyle245.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn169.DefaultCellStyle = DataGridViewCellStyle245
        Me.DataGridViewTextBoxColumn169.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn169.Name = "DataGridViewTextBoxColumn169"
        Me.DataGridViewTextBoxColumn169.ReadOnly = True
        '
        'DataGridViewTextBoxColumn170
        '
        Me.DataGridViewTextBoxColumn170.DataPropertyName = "TotalCoupon"
        DataGridViewCellStyle246.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle246.Format = "N2"
        DataGridViewCellStyle246.NullValue = "0"
        Me.DataGridViewTextBoxColumn170.DefaultCellStyle = DataGridViewCellStyle246
        Me.DataGridViewTextBoxColumn170.HeaderText = "Total Coupon"
        Me.DataGridViewTextBoxColumn170.Name = "DataGridViewTextBoxColumn170"
        Me.DataGridViewTextBoxColumn170.ReadOnly = True
        '
        'DataGridViewTextBoxColumn171
        '
        Me.DataGridViewTextBoxColumn171.DataPropertyName = "TotalAfterDisc"
        DataGridViewCellStyle247.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle247.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn171.DefaultCellStyle = DataGridViewCellStyle247
        Me.DataGridViewTextBoxColumn171.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn171.Name = "DataGridViewTextBoxColumn171"
        Me.DataGridViewTextBoxColumn171.ReadOnly = True
        '
        'DataGridViewTextBoxColumn172
        '
        Me.DataGridViewTextBoxColumn172.DataPropertyName = "VatTotal"
        DataGridViewCellStyle248.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle248.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn172.DefaultCellStyle = DataGridViewCellStyle248
        Me.DataGridViewTextBoxColumn172.HeaderText = "VAT"
        Me.DataGridViewTextBoxColumn172.Name = "DataGridViewTextBoxColumn172"
        Me.DataGridViewTextBoxColumn172.ReadOnly = True
        '
        'DataGridViewTextBoxColumn173
        '
        Me.DataGridViewTextBoxColumn173.DataPropertyName = "NetTotal"
        DataGridViewCellStyle249.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle249.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn173.DefaultCellStyle = DataGridViewCellStyle249
        Me.DataGridViewTextBoxColumn173.HeaderText = "Net Total"
        Me.DataGridViewTextBoxColumn173.Name = "DataGridViewTextBoxColumn173"
        Me.DataGridViewTextBoxColumn173.ReadOnly = True
        '
        'DataGridViewTextBoxColumn174
        '
        Me.DataGridViewTextBoxColumn174.DataPropertyName = "OrderStatus"
        DataGridViewCellStyle250.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn174.DefaultCellStyle = DataGridViewCellStyle250
        Me.DataGridViewTextBoxColumn174.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn174.Name = "DataGridViewTextBoxColumn174"
        Me.DataGridViewTextBoxColumn174.ReadOnly = True
        Me.DataGridViewTextBoxColumn174.Width = 50
        '
        'DataGridViewCheckBoxColumn4
        '
        Me.DataGridViewCheckBoxColumn4.DataPropertyName = "OneTime"
        Me.DataGridViewCheckBoxColumn4.HeaderText = "Casual Customer"
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn4.ReadOnly = True
        Me.DataGridViewCheckBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewCheckBoxColumn4.Width = 50
        '
        'ColMustSellLatitude
        '
        Me.ColMustSellLatitude.DataPropertyName = "Latitude"
        Me.ColMustSellLatitude.HeaderText = "Latitude"
        Me.ColMustSellLatitude.Name = "ColMustSellLatitude"
        Me.ColMustSellLatitude.ReadOnly = True
        Me.ColMustSellLatitude.Width = 120
        '
        'ColMustSellLongitude
        '
        Me.ColMustSellLongitude.DataPropertyName = "Longtitude"
        Me.ColMustSellLongitude.HeaderText = "Longitude"
        Me.ColMustSellLongitude.Name = "ColMustSellLongitude"
        Me.ColMustSellLongitude.ReadOnly = True
        Me.ColMustSellLongitude.Width = 120
        '
        'DataGridViewTextBoxColumn177
        '
        Me.DataGridViewTextBoxColumn177.DataPropertyName = "SatelliteTime"
        Me.DataGridViewTextBoxColumn177.HeaderText = "SattleliteTime"
        Me.DataGridViewTextBoxColumn177.Name = "DataGridViewTextBoxColumn177"
        Me.DataGridViewTextBoxColumn177.ReadOnly = True
        Me.DataGridViewTextBoxColumn177.Visible = False
        '
        'CustomerIssueTab
        '
        Me.CustomerIssueTab.Controls.Add(Me.CustomerIssueGrid)
        Me.CustomerIssueTab.Location = New System.Drawing.Point(4, 49)
        Me.CustomerIssueTab.Name = "CustomerIssueTab"
        Me.CustomerIssueTab.Padding = New System.Windows.Forms.Padding(3)
        Me.CustomerIssueTab.Size = New System.Drawing.Size(1110, 336)
        Me.CustomerIssueTab.TabIndex = 19
        Me.CustomerIssueTab.Text = "Customer Issue"
        Me.CustomerIssueTab.UseVisualStyleBackColor = True
        '
        'CustomerIssueGrid
        '
        Me.CustomerIssueGrid.AllowUserToAddRows = False
        Me.CustomerIssueGrid.AllowUserToDeleteRows = False
        Me.CustomerIssueGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle251.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle251.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle251.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle251.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle251.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle251.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle251.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CustomerIssueGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle251
        Me.CustomerIssueGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CustomerIssueGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCustNo_Issue, Me.DataGridViewTextBoxColumn187, Me.DataGridViewTextBoxColumn188, Me.DataGridViewTextBoxColumn189, Me.DataGridViewTextBoxColumn191, Me.Column25, Me.Column26, Me.Column27, Me.ColCustomerIssueLatitude, Me.ColCustomerIssueLongitude, Me.ShowSolveStatus, Me.Column28})
        Me.CustomerIssueGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomerIssueGrid.Location = New System.Drawing.Point(3, 3)
        Me.CustomerIssueGrid.MultiSelect = False
        Me.CustomerIssueGrid.Name = "CustomerIssueGrid"
        Me.CustomerIssueGrid.ReadOnly = True
        Me.CustomerIssueGrid.RowHeadersVisible = False
        Me.CustomerIssueGrid.RowTemplate.Height = 20
        Me.CustomerIssueGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CustomerIssueGrid.Size = New System.Drawing.Size(1104, 330)
        Me.CustomerIssueGrid.TabIndex = 5
        '
        'ColCustNo_Issue
        '
        Me.ColCustNo_Issue.DataPropertyName = "CustNo"
        Me.ColCustNo_Issue.HeaderText = "Customer Code"
        Me.ColCustNo_Issue.Name = "ColCustNo_Issue"
        Me.ColCustNo_Issue.ReadOnly = True
        '
        'DataGridViewTextBoxColumn187
        '
        Me.DataGridViewTextBoxColumn187.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn187.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn187.Name = "DataGridViewTextBoxColumn187"
        Me.DataGridViewTextBoxColumn187.ReadOnly = True
        Me.DataGridViewTextBoxColumn187.Width = 250
        '
        'DataGridViewTextBoxColumn188
        '
        Me.DataGridViewTextBoxColumn188.DataPropertyName = "IssueDateDisplay"
        Me.DataGridViewTextBoxColumn188.HeaderText = "Issue Date"
        Me.DataGridViewTextBoxColumn188.Name = "DataGridViewTextBoxColumn188"
        Me.DataGridViewTextBoxColumn188.ReadOnly = True
        '
        'DataGridViewTextBoxColumn189
        '
        Me.DataGridViewTextBoxColumn189.DataPropertyName = "IssueTime"
        Me.DataGridViewTextBoxColumn189.HeaderText = "Issue Time"
        Me.DataGridViewTextBoxColumn189.Name = "DataGridViewTextBoxColumn189"
        Me.DataGridViewTextBoxColumn189.ReadOnly = True
        '
        'DataGridViewTextBoxColumn191
        '
        Me.DataGridViewTextBoxColumn191.DataPropertyName = "IssueType"
        Me.DataGridViewTextBoxColumn191.HeaderText = "Issue Type"
        Me.DataGridViewTextBoxColumn191.Name = "DataGridViewTextBoxColumn191"
        Me.DataGridViewTextBoxColumn191.ReadOnly = True
        Me.DataGridViewTextBoxColumn191.Visible = False
        Me.DataGridViewTextBoxColumn191.Width = 120
        '
        'Column25
        '
        Me.Column25.DataPropertyName = "IssueTypeDesc"
        Me.Column25.HeaderText = "Issue Type"
        Me.Column25.Name = "Column25"
        Me.Column25.ReadOnly = True
        '
        'Column26
        '
        Me.Column26.DataPropertyName = "IssueSeq"
        Me.Column26.HeaderText = "Issue Seq"
        Me.Column26.Name = "Column26"
        Me.Column26.ReadOnly = True
        Me.Column26.Visible = False
        Me.Column26.Width = 5
        '
        'Column27
        '
        Me.Column27.DataPropertyName = "IssueDesc"
        Me.Column27.HeaderText = "Issue Description"
        Me.Column27.Name = "Column27"
        Me.Column27.ReadOnly = True
        Me.Column27.Width = 250
        '
        'ColCustomerIssueLatitude
        '
        Me.ColCustomerIssueLatitude.DataPropertyName = "Latitude"
        Me.ColCustomerIssueLatitude.HeaderText = "Latitude"
        Me.ColCustomerIssueLatitude.Name = "ColCustomerIssueLatitude"
        Me.ColCustomerIssueLatitude.ReadOnly = True
        '
        'ColCustomerIssueLongitude
        '
        Me.ColCustomerIssueLongitude.DataPropertyName = "Longitude"
        Me.ColCustomerIssueLongitude.HeaderText = "Longitude"
        Me.ColCustomerIssueLongitude.Name = "ColCustomerIssueLongitude"
        Me.ColCustomerIssueLongitude.ReadOnly = True
        '
        'ShowSolveStatus
        '
        Me.ShowSolveStatus.DataPropertyName = "ShowSolveStatus"
        Me.ShowSolveStatus.HeaderText = "Solving Status"
        Me.ShowSolveStatus.Name = "ShowSolveStatus"
        Me.ShowSolveStatus.ReadOnly = True
        Me.ShowSolveStatus.Visible = False
        '
        'Column28
        '
        Me.Column28.DataPropertyName = "SolveStatus"
        Me.Column28.HeaderText = "Solving Status"
        Me.Column28.Name = "Column28"
        Me.Column28.ReadOnly = True
        Me.Column28.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'CallCardTab
        '
        Me.CallCardTab.Controls.Add(Me.CCDetailGrid)
        Me.CallCardTab.Controls.Add(Me.CCHeaderGrid)
        Me.CallCardTab.Location = New System.Drawing.Point(4, 49)
        Me.CallCardTab.Name = "CallCardTab"
        Me.CallCardTab.Padding = New System.Windows.Forms.Padding(3)
        Me.CallCardTab.Size = New System.Drawing.Size(1110, 336)
        Me.CallCardTab.TabIndex = 20
        Me.CallCardTab.Text = "Call Card"
        Me.CallCardTab.UseVisualStyleBackColor = True
        '
        'CCDetailGrid
        '
        Me.CCDetailGrid.AllowUserToAddRows = False
        Me.CCDetailGrid.AllowUserToDeleteRows = False
        Me.CCDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle252.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle252.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle252.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle252.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle252.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle252.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle252.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CCDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle252
        Me.CCDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CCDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn160, Me.DataGridViewTextBoxColumn178, Me.DataGridViewTextBoxColumn179, Me.DataGridViewTextBoxColumn183, Me.DataGridViewTextBoxColumn184, Me.DataGridViewTextBoxColumn185, Me.DataGridViewTextBoxColumn190, Me.DataGridViewTextBoxColumn192, Me.DataGridViewTextBoxColumn193, Me.DataGridViewTextBoxColumn221, Me.DataGridViewTextBoxColumn222, Me.DataGridViewTextBoxColumn223, Me.DataGridViewTextBoxColumn224, Me.DataGridViewTextBoxColumn225, Me.DataGridViewTextBoxColumn226, Me.ShowRightPromotion})
        Me.CCDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CCDetailGrid.Location = New System.Drawing.Point(3, 174)
        Me.CCDetailGrid.MultiSelect = False
        Me.CCDetailGrid.Name = "CCDetailGrid"
        Me.CCDetailGrid.ReadOnly = True
        Me.CCDetailGrid.RowHeadersVisible = False
        Me.CCDetailGrid.RowTemplate.Height = 20
        Me.CCDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CCDetailGrid.Size = New System.Drawing.Size(1104, 159)
        Me.CCDetailGrid.TabIndex = 8
        '
        'DataGridViewTextBoxColumn160
        '
        Me.DataGridViewTextBoxColumn160.DataPropertyName = "CountNo"
        Me.DataGridViewTextBoxColumn160.HeaderText = "CountNo"
        Me.DataGridViewTextBoxColumn160.Name = "DataGridViewTextBoxColumn160"
        Me.DataGridViewTextBoxColumn160.ReadOnly = True
        Me.DataGridViewTextBoxColumn160.Visible = False
        '
        'DataGridViewTextBoxColumn178
        '
        Me.DataGridViewTextBoxColumn178.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn178.HeaderText = "#"
        Me.DataGridViewTextBoxColumn178.Name = "DataGridViewTextBoxColumn178"
        Me.DataGridViewTextBoxColumn178.ReadOnly = True
        Me.DataGridViewTextBoxColumn178.Width = 40
        '
        'DataGridViewTextBoxColumn179
        '
        Me.DataGridViewTextBoxColumn179.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn179.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn179.Name = "DataGridViewTextBoxColumn179"
        Me.DataGridViewTextBoxColumn179.ReadOnly = True
        '
        'DataGridViewTextBoxColumn183
        '
        Me.DataGridViewTextBoxColumn183.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn183.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn183.Name = "DataGridViewTextBoxColumn183"
        Me.DataGridViewTextBoxColumn183.ReadOnly = True
        Me.DataGridViewTextBoxColumn183.Width = 180
        '
        'DataGridViewTextBoxColumn184
        '
        Me.DataGridViewTextBoxColumn184.DataPropertyName = "CountQty"
        DataGridViewCellStyle253.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn184.DefaultCellStyle = DataGridViewCellStyle253
        Me.DataGridViewTextBoxColumn184.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn184.Name = "DataGridViewTextBoxColumn184"
        Me.DataGridViewTextBoxColumn184.ReadOnly = True
        Me.DataGridViewTextBoxColumn184.Visible = False
        '
        'DataGridViewTextBoxColumn185
        '
        Me.DataGridViewTextBoxColumn185.DataPropertyName = "CountQtyDisplay"
        DataGridViewCellStyle254.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle254.Format = "0"
        Me.DataGridViewTextBoxColumn185.DefaultCellStyle = DataGridViewCellStyle254
        Me.DataGridViewTextBoxColumn185.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn185.Name = "DataGridViewTextBoxColumn185"
        Me.DataGridViewTextBoxColumn185.ReadOnly = True
        Me.DataGridViewTextBoxColumn185.Width = 60
        '
        'DataGridViewTextBoxColumn190
        '
        Me.DataGridViewTextBoxColumn190.DataPropertyName = "UnitCode"
        Me.DataGridViewTextBoxColumn190.HeaderText = "Unit Code"
        Me.DataGridViewTextBoxColumn190.Name = "DataGridViewTextBoxColumn190"
        Me.DataGridViewTextBoxColumn190.ReadOnly = True
        Me.DataGridViewTextBoxColumn190.Visible = False
        '
        'DataGridViewTextBoxColumn192
        '
        Me.DataGridViewTextBoxColumn192.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn192.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn192.Name = "DataGridViewTextBoxColumn192"
        Me.DataGridViewTextBoxColumn192.ReadOnly = True
        '
        'DataGridViewTextBoxColumn193
        '
        Me.DataGridViewTextBoxColumn193.DataPropertyName = "RetailPrice"
        DataGridViewCellStyle255.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle255.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn193.DefaultCellStyle = DataGridViewCellStyle255
        Me.DataGridViewTextBoxColumn193.HeaderText = "Retail Price"
        Me.DataGridViewTextBoxColumn193.Name = "DataGridViewTextBoxColumn193"
        Me.DataGridViewTextBoxColumn193.ReadOnly = True
    End Sub

End Class
