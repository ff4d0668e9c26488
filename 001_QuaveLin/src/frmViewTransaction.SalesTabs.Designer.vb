Partial Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()

        '
        'TabTransaction
        '
        Me.TabTransaction.Controls.Add(Me.CaseRefund)
        Me.TabTransaction.Controls.Add(Me.BuyBottle)
        Me.TabTransaction.Controls.Add(Me.pageTransferMoney)
        Me.TabTransaction.Controls.Add(Me.TabPageExchange)
        Me.TabTransaction.Controls.Add(Me.TabPageReward)
        Me.TabTransaction.Controls.Add(Me.GPSTrackingTab)
        Me.TabTransaction.Controls.Add(Me.CustGPSTab)
        Me.TabTransaction.Controls.Add(Me.MustSellTab)
        Me.TabTransaction.Controls.Add(Me.CustomerIssueTab)
        Me.TabTransaction.Controls.Add(Me.CallCardTab)
        Me.TabTransaction.Controls.Add(Me.TabReturn)
        Me.TabTransaction.Location = New System.Drawing.Point(12, 152)
        Me.TabTransaction.Multiline = True
        Me.TabTransaction.Name = "TabTransaction"
        Me.TabTransaction.SelectedIndex = 0
        Me.TabTransaction.Size = New System.Drawing.Size(1118, 389)
        Me.TabTransaction.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabTransaction.TabIndex = 1
        '
        'SalesTab
        '
        Me.SalesTab.BackColor = System.Drawing.Color.Transparent
        Me.SalesTab.Controls.Add(Me.pnlTransacDetail)
        Me.SalesTab.Controls.Add(Me.Splitter1)
        Me.SalesTab.Controls.Add(Me.OrderHeaderGrid)
        Me.SalesTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.SalesTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SalesTab.Location = New System.Drawing.Point(4, 73)
        Me.SalesTab.Name = "SalesTab"
        Me.SalesTab.Size = New System.Drawing.Size(1110, 312)
        Me.SalesTab.TabIndex = 0
        Me.SalesTab.Text = "Sales Transaction"
        Me.SalesTab.UseVisualStyleBackColor = True
        '
        'pnlTransacDetail
        '
        Me.pnlTransacDetail.Controls.Add(Me.Panel_DisplayTotal)
        Me.pnlTransacDetail.Controls.Add(Me.OrderDetailCouponGrid)
        Me.pnlTransacDetail.Controls.Add(Me.Splitter13)
        Me.pnlTransacDetail.Controls.Add(Me.OrderDetailGrid)
        Me.pnlTransacDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTransacDetail.Location = New System.Drawing.Point(0, 88)
        Me.pnlTransacDetail.Name = "pnlTransacDetail"
        Me.pnlTransacDetail.Size = New System.Drawing.Size(1110, 224)
        Me.pnlTransacDetail.TabIndex = 3
        '
        'Panel_DisplayTotal
        '
        Me.Panel_DisplayTotal.Controls.Add(Me.btnPrint)
        Me.Panel_DisplayTotal.Controls.Add(Me.Label11)
        Me.Panel_DisplayTotal.Controls.Add(Me.txtTotalSalesAmount)
        Me.Panel_DisplayTotal.Controls.Add(Me.Label10)
        Me.Panel_DisplayTotal.Controls.Add(Me.txtTotalFreeQty)
        Me.Panel_DisplayTotal.Controls.Add(Me.Label9)
        Me.Panel_DisplayTotal.Controls.Add(Me.txtTotalSalesQty)
        Me.Panel_DisplayTotal.Controls.Add(Me.Label7)
        Me.Panel_DisplayTotal.Controls.Add(Me.txtTotalInvNo)
        Me.Panel_DisplayTotal.Controls.Add(Me.Label5)
        Me.Panel_DisplayTotal.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_DisplayTotal.Location = New System.Drawing.Point(0, 183)
        Me.Panel_DisplayTotal.Name = "Panel_DisplayTotal"
        Me.Panel_DisplayTotal.Size = New System.Drawing.Size(1110, 41)
        Me.Panel_DisplayTotal.TabIndex = 6
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(1007, 6)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(100, 30)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(660, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(380, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "***The  canceled(C) and no print(N) document status do not include in the total."
        '
        'txtTotalSalesAmount
        '
        Me.txtTotalSalesAmount.Location = New System.Drawing.Point(552, 12)
        Me.txtTotalSalesAmount.Name = "txtTotalSalesAmount"
        Me.txtTotalSalesAmount.ReadOnly = True
        Me.txtTotalSalesAmount.Size = New System.Drawing.Size(99, 20)
        Me.txtTotalSalesAmount.TabIndex = 8
        Me.txtTotalSalesAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(470, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Sales Amount :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotalFreeQty
        '
        Me.txtTotalFreeQty.Location = New System.Drawing.Point(401, 12)
        Me.txtTotalFreeQty.Name = "txtTotalFreeQty"
        Me.txtTotalFreeQty.ReadOnly = True
        Me.txtTotalFreeQty.Size = New System.Drawing.Size(65, 20)
        Me.txtTotalFreeQty.TabIndex = 6
        Me.txtTotalFreeQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(322, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Free Quantity :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotalSalesQty
        '
        Me.txtTotalSalesQty.Location = New System.Drawing.Point(253, 12)
        Me.txtTotalSalesQty.Name = "txtTotalSalesQty"
        Me.txtTotalSalesQty.ReadOnly = True
        Me.txtTotalSalesQty.Size = New System.Drawing.Size(65, 20)
        Me.txtTotalSalesQty.TabIndex = 4
        Me.txtTotalSalesQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(168, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Sales Quantity :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotalInvNo
        '
        Me.txtTotalInvNo.Location = New System.Drawing.Point(88, 12)
        Me.txtTotalInvNo.Name = "txtTotalInvNo"
        Me.txtTotalInvNo.ReadOnly = True
        Me.txtTotalInvNo.Size = New System.Drawing.Size(65, 20)
        Me.txtTotalInvNo.TabIndex = 2
        Me.txtTotalInvNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(2, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Total   Invoice :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OrderDetailCouponGrid
        '
        Me.OrderDetailCouponGrid.AllowUserToAddRows = False
        Me.OrderDetailCouponGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderDetailCouponGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.OrderDetailCouponGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OrderDetailCouponGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Trans_Seq, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.OrderDetailCouponGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OrderDetailCouponGrid.Location = New System.Drawing.Point(0, 95)
        Me.OrderDetailCouponGrid.MultiSelect = False
        Me.OrderDetailCouponGrid.Name = "OrderDetailCouponGrid"
        Me.OrderDetailCouponGrid.ReadOnly = True
        Me.OrderDetailCouponGrid.RowHeadersVisible = False
        Me.OrderDetailCouponGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OrderDetailCouponGrid.Size = New System.Drawing.Size(1110, 129)
        Me.OrderDetailCouponGrid.TabIndex = 4
        '
        'Trans_Seq
        '
        Me.Trans_Seq.DataPropertyName = "Seq"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Trans_Seq.DefaultCellStyle = DataGridViewCellStyle2
        Me.Trans_Seq.HeaderText = "#"
        Me.Trans_Seq.Name = "Trans_Seq"
        Me.Trans_Seq.ReadOnly = True
        Me.Trans_Seq.Width = 40
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "CouponCode"
        Me.Column3.HeaderText = "Coupon Code"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "CouponDesc"
        Me.Column4.HeaderText = "Coupon Description"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 150
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "CouponQty"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.NullValue = "0"
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column5.HeaderText = "Quantity"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 70
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "Value"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = "0"
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column6.HeaderText = "Value"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 70
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "Amount"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = "0"
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column7.HeaderText = "Amount"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 80
        '
        'Splitter13
        '
        Me.Splitter13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter13.Location = New System.Drawing.Point(0, 92)
        Me.Splitter13.Name = "Splitter13"
        Me.Splitter13.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter13.TabIndex = 5
        Me.Splitter13.TabStop = False
        '
        'OrderDetailGrid
        '
        Me.OrderDetailGrid.AllowUserToAddRows = False
        Me.OrderDetailGrid.AllowUserToDeleteRows = False
        Me.OrderDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.OrderDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OrderDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColDocNo1, Me.ColSeq, Me.ColIsFree, Me.ColItemCode, Me.ColItemDesc, Me.ColQty, Me.ColQtyDisplay, Me.ColUnitCode, Me.ColUnitName, Me.ColPrice, Me.ColAmount, Me.ColDiscount1, Me.colBillDisc, Me.colVatRate_VS, Me.ColVatAmountDetail, Me.ColNetAmount})
        Me.OrderDetailGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.OrderDetailGrid.Location = New System.Drawing.Point(0, 0)
        Me.OrderDetailGrid.MultiSelect = False
        Me.OrderDetailGrid.Name = "OrderDetailGrid"
        Me.OrderDetailGrid.ReadOnly = True
        Me.OrderDetailGrid.RowHeadersVisible = False
        Me.OrderDetailGrid.RowTemplate.Height = 20
        Me.OrderDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OrderDetailGrid.Size = New System.Drawing.Size(1110, 92)
        Me.OrderDetailGrid.TabIndex = 2
        '
        'ColDocNo1
        '
        Me.ColDocNo1.DataPropertyName = "DocNo"
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.ColDocNo1.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColDocNo1.HeaderText = "DocNo"
        Me.ColDocNo1.Name = "ColDocNo1"
        Me.ColDocNo1.ReadOnly = True
        Me.ColDocNo1.Visible = False
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "Seq"
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 40
        '
        'ColIsFree
        '
        Me.ColIsFree.DataPropertyName = "IsFree"
        Me.ColIsFree.HeaderText = "Free"
        Me.ColIsFree.Name = "ColIsFree"
        Me.ColIsFree.ReadOnly = True
        Me.ColIsFree.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColIsFree.Width = 40
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Item Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "Item Name"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 180
        '
        'ColQty
        '
        Me.ColQty.DataPropertyName = "Qty"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColQty.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColQty.HeaderText = "Qty"
        Me.ColQty.Name = "ColQty"
        Me.ColQty.ReadOnly = True
        Me.ColQty.Visible = False
        '
        'ColQtyDisplay
        '
        Me.ColQtyDisplay.DataPropertyName = "QtyDisplay"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "0"
        Me.ColQtyDisplay.DefaultCellStyle = DataGridViewCellStyle9
        Me.ColQtyDisplay.HeaderText = "Quantity"
        Me.ColQtyDisplay.Name = "ColQtyDisplay"
        Me.ColQtyDisplay.ReadOnly = True
        Me.ColQtyDisplay.Width = 60
        '
        'ColUnitCode
        '
        Me.ColUnitCode.DataPropertyName = "UnitCode"
        Me.ColUnitCode.HeaderText = "UnitCode"
        Me.ColUnitCode.Name = "ColUnitCode"
        Me.ColUnitCode.ReadOnly = True
        Me.ColUnitCode.Visible = False
        '
        'ColUnitName
        '
        Me.ColUnitName.DataPropertyName = "UnitName"
        Me.ColUnitName.HeaderText = "Unit Name"
        Me.ColUnitName.Name = "ColUnitName"
        Me.ColUnitName.ReadOnly = True
        '
        'ColPrice
        '
        Me.ColPrice.DataPropertyName = "Price"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "###,##0.00"
        Me.ColPrice.DefaultCellStyle = DataGridViewCellStyle10
        Me.ColPrice.HeaderText = "Price"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        Me.ColPrice.Width = 60
        '
        'ColAmount
        '
        Me.ColAmount.DataPropertyName = "Amount"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "###,##0.00"
        Me.ColAmount.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColAmount.HeaderText = "Amount"
        Me.ColAmount.Name = "ColAmount"
        Me.ColAmount.ReadOnly = True
        Me.ColAmount.Width = 80
        '
        'ColDiscount1
        '
        Me.ColDiscount1.DataPropertyName = "Discount"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "###,##0.00"
        Me.ColDiscount1.DefaultCellStyle = DataGridViewCellStyle12
        Me.ColDiscount1.HeaderText = "Discount"
        Me.ColDiscount1.Name = "ColDiscount1"
        Me.ColDiscount1.ReadOnly = True
        Me.ColDiscount1.Width = 60
        '
        'colBillDisc
        '
        Me.colBillDisc.DataPropertyName = "myBillDisc"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        Me.colBillDisc.DefaultCellStyle = DataGridViewCellStyle13
        Me.colBillDisc.HeaderText = "Bill Discount"
        Me.colBillDisc.Name = "colBillDisc"
        Me.colBillDisc.ReadOnly = True
        '
        'colVatRate_VS
        '
        Me.colVatRate_VS.DataPropertyName = "Cost"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "###,##0.00"
        Me.colVatRate_VS.DefaultCellStyle = DataGridViewCellStyle14
        Me.colVatRate_VS.HeaderText = "VAT Rate"
        Me.colVatRate_VS.Name = "colVatRate_VS"
        Me.colVatRate_VS.ReadOnly = True
        Me.colVatRate_VS.Visible = False
        '
        'ColVatAmountDetail
        '
        Me.ColVatAmountDetail.DataPropertyName = "VatAmount"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "###,##0.00"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.ColVatAmountDetail.DefaultCellStyle = DataGridViewCellStyle15
        Me.ColVatAmountDetail.HeaderText = "VAT"
        Me.ColVatAmountDetail.Name = "ColVatAmountDetail"
        Me.ColVatAmountDetail.ReadOnly = True
        Me.ColVatAmountDetail.Width = 80
        '
        'ColNetAmount
        '
        Me.ColNetAmount.DataPropertyName = "myNetAmount"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "###,##0.00"
        Me.ColNetAmount.DefaultCellStyle = DataGridViewCellStyle16
        Me.ColNetAmount.HeaderText = "Net Amount"
        Me.ColNetAmount.Name = "ColNetAmount"
        Me.ColNetAmount.ReadOnly = True
        Me.ColNetAmount.Width = 90
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 85)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'OrderHeaderGrid
        '
        Me.OrderHeaderGrid.AllowUserToAddRows = False
        Me.OrderHeaderGrid.AllowUserToDeleteRows = False
        Me.OrderHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.OrderHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OrderHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColDocStatus, Me.colFlag1, Me.ColSalesNo, Me.ColDocNo, Me.ColDocDateDisplay, Me.colDocDate, Me.Column9, Me.colSlipNo, Me.colSlipDateDisplay, Me.ColCustNo, Me.ColCustName, Me.ColShipDate, Me.colShipDateDisplay, Me.ColTotal, Me.ColDisc, Me.TotalCoupon, Me.ColAfterDisc, Me.ColVatTotal, Me.ColNetTotal, Me.ColOneTime, Me.ColSalesTransactionLatitude, Me.ColSalesTransactionLongitude, Me.SatelliteTime, Me.colTransferAmt, Me.colAccountNo, Me.colSalesNote, Me.colShopTypeVS, Me.ColVanNoVS, Me.last_modified, Me.ColVatType, Me.ColOrderType})
        Me.OrderHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.OrderHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.OrderHeaderGrid.MultiSelect = False
        Me.OrderHeaderGrid.Name = "OrderHeaderGrid"
        Me.OrderHeaderGrid.ReadOnly = True
        Me.OrderHeaderGrid.RowHeadersVisible = False
        Me.OrderHeaderGrid.RowTemplate.Height = 20
        Me.OrderHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OrderHeaderGrid.Size = New System.Drawing.Size(1110, 85)
        Me.OrderHeaderGrid.TabIndex = 0
        '
        'ColDocStatus
        '
        Me.ColDocStatus.DataPropertyName = "DocStatus"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColDocStatus.DefaultCellStyle = DataGridViewCellStyle18
        Me.ColDocStatus.HeaderText = "Status"
        Me.ColDocStatus.Name = "ColDocStatus"
        Me.ColDocStatus.ReadOnly = True
        Me.ColDocStatus.Width = 50
        '
        'colFlag1
        '
        Me.colFlag1.DataPropertyName = "Flag1"
        Me.colFlag1.HeaderText = "  "
        Me.colFlag1.Name = "colFlag1"
        Me.colFlag1.ReadOnly = True
        Me.colFlag1.Width = 30
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman Code"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        '
        'ColDocNo
        '
        Me.ColDocNo.DataPropertyName = "DocNo"
        Me.ColDocNo.HeaderText = "Document No."
        Me.ColDocNo.Name = "ColDocNo"
        Me.ColDocNo.ReadOnly = True
        '
        'ColDocDateDisplay
        '
        Me.ColDocDateDisplay.DataPropertyName = "DocDateDisplay"
        Me.ColDocDateDisplay.HeaderText = "Date"
        Me.ColDocDateDisplay.Name = "ColDocDateDisplay"
        Me.ColDocDateDisplay.ReadOnly = True
        '
        'colDocDate
        '
        Me.colDocDate.DataPropertyName = "DocDate"
        Me.colDocDate.HeaderText = "Document Date"
        Me.colDocDate.Name = "colDocDate"
        Me.colDocDate.ReadOnly = True
        Me.colDocDate.Visible = False
        '
        'Column9
        '
        Me.Column9.DataPropertyName = "DocTime"
        Me.Column9.HeaderText = "Time"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 80
        '
        'colSlipNo
        '
        Me.colSlipNo.DataPropertyName = "SlipNo"
        Me.colSlipNo.HeaderText = "Slip No."
        Me.colSlipNo.Name = "colSlipNo"
        Me.colSlipNo.ReadOnly = True
        '
        'colSlipDateDisplay
        '
        Me.colSlipDateDisplay.DataPropertyName = "SlipDateDisplay"
        Me.colSlipDateDisplay.HeaderText = "Slip Date"
        Me.colSlipDateDisplay.Name = "colSlipDateDisplay"
        Me.colSlipDateDisplay.ReadOnly = True
        '
        'ColCustNo
        '
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.HeaderText = "Customer Code"
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.ReadOnly = True
        '
        'ColCustName
        '
        Me.ColCustName.DataPropertyName = "CustName"
        Me.ColCustName.HeaderText = "Customer Name"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.ReadOnly = True
        Me.ColCustName.Width = 180
        '
        'ColShipDate
        '
        Me.ColShipDate.DataPropertyName = "ShipDate"
        Me.ColShipDate.HeaderText = "Shipped Date"
        Me.ColShipDate.Name = "ColShipDate"
        Me.ColShipDate.ReadOnly = True
        Me.ColShipDate.Visible = False
        '
        'colShipDateDisplay
        '
        Me.colShipDateDisplay.DataPropertyName = "ShipDateDisplay"
        Me.colShipDateDisplay.HeaderText = "Shipped Date"
        Me.colShipDateDisplay.Name = "colShipDateDisplay"
        Me.colShipDateDisplay.ReadOnly = True
        Me.colShipDateDisplay.Width = 120
        '
        'ColTotal
        '
        Me.ColTotal.DataPropertyName = "TotalBeforeDisc"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColTotal.DefaultCellStyle = DataGridViewCellStyle19
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.Name = "ColTotal"
        Me.ColTotal.ReadOnly = True
        Me.ColTotal.Visible = False
        '
        'ColDisc
        '
        Me.ColDisc.DataPropertyName = "Discount"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N2"
        DataGridViewCellStyle20.NullValue = Nothing
        Me.ColDisc.DefaultCellStyle = DataGridViewCellStyle20
        Me.ColDisc.HeaderText = "Discount"
        Me.ColDisc.Name = "ColDisc"
        Me.ColDisc.ReadOnly = True
        '
        'TotalCoupon
        '
        Me.TotalCoupon.DataPropertyName = "TotalCoupon"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N2"
        DataGridViewCellStyle21.NullValue = "0"
        Me.TotalCoupon.DefaultCellStyle = DataGridViewCellStyle21
        Me.TotalCoupon.HeaderText = "Total Coupon"
        Me.TotalCoupon.Name = "TotalCoupon"
        Me.TotalCoupon.ReadOnly = True
        Me.TotalCoupon.Width = 120
        '
        'ColAfterDisc
        '
        Me.ColAfterDisc.DataPropertyName = "TotalAfterDisc"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "###,##0.00"
        Me.ColAfterDisc.DefaultCellStyle = DataGridViewCellStyle22
        Me.ColAfterDisc.HeaderText = "Total"
        Me.ColAfterDisc.Name = "ColAfterDisc"
        Me.ColAfterDisc.ReadOnly = True
        '
        'ColVatTotal
        '
        Me.ColVatTotal.DataPropertyName = "VatTotal"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "###,##0.00"
        Me.ColVatTotal.DefaultCellStyle = DataGridViewCellStyle23
        Me.ColVatTotal.HeaderText = "VAT"
        Me.ColVatTotal.Name = "ColVatTotal"
        Me.ColVatTotal.ReadOnly = True
        '
        'ColNetTotal
        '
        Me.ColNetTotal.DataPropertyName = "NetTotal"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "###,##0.00"
        Me.ColNetTotal.DefaultCellStyle = DataGridViewCellStyle24
        Me.ColNetTotal.HeaderText = "Net Total"
        Me.ColNetTotal.Name = "ColNetTotal"
        Me.ColNetTotal.ReadOnly = True
        '
        'ColOneTime
        '
        Me.ColOneTime.DataPropertyName = "OneTime"
        Me.ColOneTime.HeaderText = "Casual Customer"
        Me.ColOneTime.Name = "ColOneTime"
        Me.ColOneTime.ReadOnly = True
        Me.ColOneTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColOneTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColOneTime.Width = 60
        '
        'ColSalesTransactionLatitude
        '
        Me.ColSalesTransactionLatitude.DataPropertyName = "Latitude"
        Me.ColSalesTransactionLatitude.HeaderText = "Latitude"
        Me.ColSalesTransactionLatitude.Name = "ColSalesTransactionLatitude"
        Me.ColSalesTransactionLatitude.ReadOnly = True
        Me.ColSalesTransactionLatitude.Width = 120
        '
        'ColSalesTransactionLongitude
        '
        Me.ColSalesTransactionLongitude.DataPropertyName = "Longtitude"
        Me.ColSalesTransactionLongitude.HeaderText = "Longitude"
        Me.ColSalesTransactionLongitude.Name = "ColSalesTransactionLongitude"
        Me.ColSalesTransactionLongitude.ReadOnly = True
        Me.ColSalesTransactionLongitude.Width = 120
        '
        'SatelliteTime
        '
        Me.SatelliteTime.DataPropertyName = "SatelliteTime"
        Me.SatelliteTime.HeaderText = "SatelliteTime"
        Me.SatelliteTime.Name = "SatelliteTime"
        Me.SatelliteTime.ReadOnly = True
        Me.SatelliteTime.Visible = False
        '
        'colTransferAmt
        '
        Me.colTransferAmt.DataPropertyName = "TransferAmt"
        Me.colTransferAmt.HeaderText = "Transfer Amount"
        Me.colTransferAmt.Name = "colTransferAmt"
        Me.colTransferAmt.ReadOnly = True
        Me.colTransferAmt.Width = 120
        '
        'colAccountNo
        '
        Me.colAccountNo.DataPropertyName = "AccountNo"
        Me.colAccountNo.HeaderText = "Account No."
        Me.colAccountNo.Name = "colAccountNo"
        Me.colAccountNo.ReadOnly = True
        '
        'colSalesNote
        '
        Me.colSalesNote.DataPropertyName = "Note"
        Me.colSalesNote.HeaderText = "Note"
        Me.colSalesNote.Name = "colSalesNote"
        Me.colSalesNote.ReadOnly = True
        Me.colSalesNote.Width = 300
        '
        'colShopTypeVS
        '
        Me.colShopTypeVS.DataPropertyName = "ShopTypeCode"
        Me.colShopTypeVS.HeaderText = "Shop Type"
        Me.colShopTypeVS.Name = "colShopTypeVS"
        Me.colShopTypeVS.ReadOnly = True
        '
        'ColVanNoVS
        '
        Me.ColVanNoVS.DataPropertyName = "VanNo"
        Me.ColVanNoVS.HeaderText = "Van No."
        Me.ColVanNoVS.Name = "ColVanNoVS"
        Me.ColVanNoVS.ReadOnly = True
        '
        'last_modified
        '
        Me.last_modified.DataPropertyName = "last_modified"
        Me.last_modified.HeaderText = "Last Modified"
        Me.last_modified.Name = "last_modified"
        Me.last_modified.ReadOnly = True
        Me.last_modified.Width = 150
        '
        'ColVatType
        '
        Me.ColVatType.DataPropertyName = "VatType"
        Me.ColVatType.HeaderText = "VatType"
        Me.ColVatType.Name = "ColVatType"
        Me.ColVatType.ReadOnly = True
        Me.ColVatType.Visible = False
        '
        'ColOrderType
        '
        Me.ColOrderType.DataPropertyName = "OrderType"
        Me.ColOrderType.HeaderText = "OrderType"
        Me.ColOrderType.Name = "ColOrderType"
        Me.ColOrderType.ReadOnly = True
        Me.ColOrderType.Visible = False
        '
        'CustOneTime
        '
        Me.CustOneTime.Controls.Add(Me.Panel_CustonetimeBody)
        Me.CustOneTime.Controls.Add(Me.Panel2)
        Me.CustOneTime.Location = New System.Drawing.Point(4, 73)
        Me.CustOneTime.Name = "CustOneTime"
        Me.CustOneTime.Size = New System.Drawing.Size(1110, 312)
        Me.CustOneTime.TabIndex = 7
        Me.CustOneTime.Text = "Casual Customer"
        Me.CustOneTime.UseVisualStyleBackColor = True
        '
        'Panel_CustonetimeBody
        '
        Me.Panel_CustonetimeBody.Controls.Add(Me.OneTimeGrid)
        Me.Panel_CustonetimeBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_CustonetimeBody.Location = New System.Drawing.Point(0, 0)
        Me.Panel_CustonetimeBody.Name = "Panel_CustonetimeBody"
        Me.Panel_CustonetimeBody.Size = New System.Drawing.Size(1110, 272)
        Me.Panel_CustonetimeBody.TabIndex = 4
        '
        'OneTimeGrid
        '
        Me.OneTimeGrid.AllowUserToAddRows = False
        Me.OneTimeGrid.AllowUserToDeleteRows = False
        Me.OneTimeGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OneTimeGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.OneTimeGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OneTimeGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo_OneTime, Me.ColInvNo_OneTime, Me.ColOneTimeRefCustomer, Me.ColCustName_OneTime, Me.ColAddr1_OneTime, Me.ColAddr2_OneTime, Me.ColOneTimeTumbol, Me.ColOneTimeAmphur, Me.ColOneTimeProvince, Me.ColTel, Me.colTaxID, Me.colTaxBranchID, Me.ColCustOneTimeLatitude, Me.ColCustOneTimeLongitude, Me.ColOneTimeShopType, Me.ColOneTimeTripGroup, Me.ColOneTimeToCustomer})
        Me.OneTimeGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OneTimeGrid.Location = New System.Drawing.Point(0, 0)
        Me.OneTimeGrid.MultiSelect = False
        Me.OneTimeGrid.Name = "OneTimeGrid"
        Me.OneTimeGrid.ReadOnly = True
        Me.OneTimeGrid.RowHeadersVisible = False
        Me.OneTimeGrid.RowTemplate.Height = 20
        Me.OneTimeGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OneTimeGrid.Size = New System.Drawing.Size(1110, 272)
        Me.OneTimeGrid.TabIndex = 2
        '
        'ColSalesNo_OneTime
        '
        Me.ColSalesNo_OneTime.DataPropertyName = "SalesNo"
        Me.ColSalesNo_OneTime.HeaderText = "Salesman Code"
        Me.ColSalesNo_OneTime.Name = "ColSalesNo_OneTime"
        Me.ColSalesNo_OneTime.ReadOnly = True
        '
        'ColInvNo_OneTime
        '
        Me.ColInvNo_OneTime.DataPropertyName = "DocNo"
        Me.ColInvNo_OneTime.HeaderText = "Invoice No."
        Me.ColInvNo_OneTime.Name = "ColInvNo_OneTime"
        Me.ColInvNo_OneTime.ReadOnly = True
        '
        'ColOneTimeRefCustomer
        '
        Me.ColOneTimeRefCustomer.DataPropertyName = "RefCustNo"
        Me.ColOneTimeRefCustomer.HeaderText = "Ref. Customer"
        Me.ColOneTimeRefCustomer.Name = "ColOneTimeRefCustomer"
        Me.ColOneTimeRefCustomer.ReadOnly = True
        Me.ColOneTimeRefCustomer.Width = 120
        '
        'ColCustName_OneTime
        '
        Me.ColCustName_OneTime.DataPropertyName = "CustName"
        Me.ColCustName_OneTime.HeaderText = "Customer Name"
        Me.ColCustName_OneTime.Name = "ColCustName_OneTime"
        Me.ColCustName_OneTime.ReadOnly = True
        Me.ColCustName_OneTime.Width = 200
        '
        'ColAddr1_OneTime
        '
        Me.ColAddr1_OneTime.DataPropertyName = "Addr1"
        Me.ColAddr1_OneTime.HeaderText = "Address 1"
        Me.ColAddr1_OneTime.Name = "ColAddr1_OneTime"
        Me.ColAddr1_OneTime.ReadOnly = True
        Me.ColAddr1_OneTime.Width = 145
        '
        'ColAddr2_OneTime
        '
        Me.ColAddr2_OneTime.DataPropertyName = "Addr2"
        Me.ColAddr2_OneTime.HeaderText = "Address 2"
        Me.ColAddr2_OneTime.Name = "ColAddr2_OneTime"
        Me.ColAddr2_OneTime.ReadOnly = True
        Me.ColAddr2_OneTime.Width = 145
        '
        'ColOneTimeTumbol
        '
        Me.ColOneTimeTumbol.DataPropertyName = "Tumbol"
        Me.ColOneTimeTumbol.HeaderText = "Tumbol"
        Me.ColOneTimeTumbol.Name = "ColOneTimeTumbol"
        Me.ColOneTimeTumbol.ReadOnly = True
        '
        'ColOneTimeAmphur
        '
        Me.ColOneTimeAmphur.DataPropertyName = "AmphurDesc"
        Me.ColOneTimeAmphur.HeaderText = "Amphur"
        Me.ColOneTimeAmphur.Name = "ColOneTimeAmphur"
        Me.ColOneTimeAmphur.ReadOnly = True
        '
        'ColOneTimeProvince
        '
        Me.ColOneTimeProvince.DataPropertyName = "ProvDesc"
        Me.ColOneTimeProvince.HeaderText = "Province"
        Me.ColOneTimeProvince.Name = "ColOneTimeProvince"
        Me.ColOneTimeProvince.ReadOnly = True
        '
        'ColTel
        '
        Me.ColTel.DataPropertyName = "Tel"
        Me.ColTel.HeaderText = "Telephone"
        Me.ColTel.Name = "ColTel"
        Me.ColTel.ReadOnly = True
        Me.ColTel.Width = 120
        '
        'colTaxID
        '
        Me.colTaxID.DataPropertyName = "TaxID"
        Me.colTaxID.HeaderText = "Tax ID"
        Me.colTaxID.Name = "colTaxID"
        Me.colTaxID.ReadOnly = True
        '
        'colTaxBranchID
        '
        Me.colTaxBranchID.DataPropertyName = "TaxBranchID"
        Me.colTaxBranchID.HeaderText = "(Tax) Branch ID"
        Me.colTaxBranchID.Name = "colTaxBranchID"
        Me.colTaxBranchID.ReadOnly = True
        '
        'ColCustOneTimeLatitude
        '
        Me.ColCustOneTimeLatitude.DataPropertyName = "Latitude"
        Me.ColCustOneTimeLatitude.HeaderText = "Latitude"
        Me.ColCustOneTimeLatitude.Name = "ColCustOneTimeLatitude"
        Me.ColCustOneTimeLatitude.ReadOnly = True
        '
        'ColCustOneTimeLongitude
        '
        Me.ColCustOneTimeLongitude.DataPropertyName = "Longitude"
        Me.ColCustOneTimeLongitude.HeaderText = "Longitude"
        Me.ColCustOneTimeLongitude.Name = "ColCustOneTimeLongitude"
        Me.ColCustOneTimeLongitude.ReadOnly = True
        '
        'ColOneTimeShopType
        '
        Me.ColOneTimeShopType.DataPropertyName = "ShopTypeName"
        Me.ColOneTimeShopType.HeaderText = "Shop Type"
        Me.ColOneTimeShopType.Name = "ColOneTimeShopType"
        Me.ColOneTimeShopType.ReadOnly = True
        '
        'ColOneTimeTripGroup
        '
        Me.ColOneTimeTripGroup.DataPropertyName = "TripGroupName"
        Me.ColOneTimeTripGroup.HeaderText = "Trip Group"
        Me.ColOneTimeTripGroup.Name = "ColOneTimeTripGroup"
        Me.ColOneTimeTripGroup.ReadOnly = True
        '
        'ColOneTimeToCustomer
        '
        Me.ColOneTimeToCustomer.DataPropertyName = "ToCustomer"
        Me.ColOneTimeToCustomer.HeaderText = "To Customer"
        Me.ColOneTimeToCustomer.Name = "ColOneTimeToCustomer"
        Me.ColOneTimeToCustomer.ReadOnly = True
        Me.ColOneTimeToCustomer.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColOneTimeToCustomer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnSaveAlltoCustomer)
        Me.Panel2.Controls.Add(Me.btnSavetoCustomer)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 272)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1110, 40)
        Me.Panel2.TabIndex = 3
        '
        'btnSaveAlltoCustomer
        '
        Me.btnSaveAlltoCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveAlltoCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveAlltoCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveAlltoCustomer.Location = New System.Drawing.Point(495, 5)
        Me.btnSaveAlltoCustomer.Name = "btnSaveAlltoCustomer"
        Me.btnSaveAlltoCustomer.Size = New System.Drawing.Size(150, 30)
        Me.btnSaveAlltoCustomer.TabIndex = 1
        Me.btnSaveAlltoCustomer.Text = "Save All Customer"
        Me.btnSaveAlltoCustomer.UseVisualStyleBackColor = False
        '
        'btnSavetoCustomer
        '
        Me.btnSavetoCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSavetoCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSavetoCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSavetoCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSavetoCustomer.Location = New System.Drawing.Point(987, 7)
        Me.btnSavetoCustomer.Name = "btnSavetoCustomer"
        Me.btnSavetoCustomer.Size = New System.Drawing.Size(120, 30)
        Me.btnSavetoCustomer.TabIndex = 0
        Me.btnSavetoCustomer.Text = "Save Customer"
        Me.btnSavetoCustomer.UseVisualStyleBackColor = False
        '
        'OBTab
        '
        Me.OBTab.Controls.Add(Me.pnlOrderDetail)
        Me.OBTab.Controls.Add(Me.Splitter10)
        Me.OBTab.Controls.Add(Me.OBHeaderGrid)
        Me.OBTab.Location = New System.Drawing.Point(4, 25)
        Me.OBTab.Name = "OBTab"
        Me.OBTab.Padding = New System.Windows.Forms.Padding(3)
        Me.OBTab.Size = New System.Drawing.Size(1110, 360)
        Me.OBTab.TabIndex = 12
        Me.OBTab.Text = "Order Booking"
        Me.OBTab.UseVisualStyleBackColor = True
        '
        'pnlOrderDetail
        '
        Me.pnlOrderDetail.Controls.Add(Me.btnCancel_OrderBooking)
        Me.pnlOrderDetail.Controls.Add(Me.OBDetailCouponGrid)
        Me.pnlOrderDetail.Controls.Add(Me.Splitter14)
        Me.pnlOrderDetail.Controls.Add(Me.OBDetailGrid)
        Me.pnlOrderDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOrderDetail.Location = New System.Drawing.Point(3, 148)
        Me.pnlOrderDetail.Name = "pnlOrderDetail"
        Me.pnlOrderDetail.Size = New System.Drawing.Size(1104, 209)
        Me.pnlOrderDetail.TabIndex = 4
        '
        'btnCancel_OrderBooking
        '
        Me.btnCancel_OrderBooking.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel_OrderBooking.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel_OrderBooking.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel_OrderBooking.ForeColor = System.Drawing.Color.White
        Me.btnCancel_OrderBooking.Location = New System.Drawing.Point(1026, 136)
        Me.btnCancel_OrderBooking.Name = "btnCancel_OrderBooking"
        Me.btnCancel_OrderBooking.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel_OrderBooking.TabIndex = 7
        Me.btnCancel_OrderBooking.Text = "Cancel"
        Me.btnCancel_OrderBooking.UseVisualStyleBackColor = False
        Me.btnCancel_OrderBooking.Visible = False
        '
        'OBDetailCouponGrid
        '
        Me.OBDetailCouponGrid.AllowUserToAddRows = False
        Me.OBDetailCouponGrid.AllowUserToDeleteRows = False
        Me.OBDetailCouponGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OBDetailCouponGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn78, Me.DataGridViewTextBoxColumn82, Me.DataGridViewTextBoxColumn98, Me.DataGridViewTextBoxColumn109, Me.DataGridViewTextBoxColumn110, Me.DataGridViewTextBoxColumn111})
        Me.OBDetailCouponGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OBDetailCouponGrid.Location = New System.Drawing.Point(0, 133)
        Me.OBDetailCouponGrid.MultiSelect = False
        Me.OBDetailCouponGrid.Name = "OBDetailCouponGrid"
        Me.OBDetailCouponGrid.ReadOnly = True
        Me.OBDetailCouponGrid.RowHeadersVisible = False
        Me.OBDetailCouponGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OBDetailCouponGrid.Size = New System.Drawing.Size(1104, 76)
        Me.OBDetailCouponGrid.TabIndex = 5
        '
        'DataGridViewTextBoxColumn78
        '
        Me.DataGridViewTextBoxColumn78.DataPropertyName = "Seq"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn78.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn78.HeaderText = "#"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        Me.DataGridViewTextBoxColumn78.ReadOnly = True
        Me.DataGridViewTextBoxColumn78.Width = 40
        '
        'DataGridViewTextBoxColumn82
        '
        Me.DataGridViewTextBoxColumn82.DataPropertyName = "CouponCode"
        Me.DataGridViewTextBoxColumn82.HeaderText = "Coupon Code"
        Me.DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        Me.DataGridViewTextBoxColumn82.ReadOnly = True
        '
        'DataGridViewTextBoxColumn98
        '
        Me.DataGridViewTextBoxColumn98.DataPropertyName = "CouponDesc"
        Me.DataGridViewTextBoxColumn98.HeaderText = "Coupon Description"
        Me.DataGridViewTextBoxColumn98.Name = "DataGridViewTextBoxColumn98"
        Me.DataGridViewTextBoxColumn98.ReadOnly = True
        Me.DataGridViewTextBoxColumn98.Width = 150
        '
        'DataGridViewTextBoxColumn109
        '
        Me.DataGridViewTextBoxColumn109.DataPropertyName = "CouponQty"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.NullValue = "0"
        Me.DataGridViewTextBoxColumn109.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn109.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        Me.DataGridViewTextBoxColumn109.ReadOnly = True
        Me.DataGridViewTextBoxColumn109.Width = 70
        '
        'DataGridViewTextBoxColumn110
        '
        Me.DataGridViewTextBoxColumn110.DataPropertyName = "Value"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "N2"
        DataGridViewCellStyle28.NullValue = "0"
        Me.DataGridViewTextBoxColumn110.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn110.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        Me.DataGridViewTextBoxColumn110.ReadOnly = True
        Me.DataGridViewTextBoxColumn110.Width = 70
        '
        'DataGridViewTextBoxColumn111
        '
        Me.DataGridViewTextBoxColumn111.DataPropertyName = "Amount"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "N2"
        DataGridViewCellStyle29.NullValue = "0"
        Me.DataGridViewTextBoxColumn111.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn111.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        Me.DataGridViewTextBoxColumn111.ReadOnly = True
        Me.DataGridViewTextBoxColumn111.Width = 80
        '
        'Splitter14
        '
        Me.Splitter14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter14.Location = New System.Drawing.Point(0, 130)
        Me.Splitter14.Name = "Splitter14"
        Me.Splitter14.Size = New System.Drawing.Size(1104, 3)
        Me.Splitter14.TabIndex = 6
        Me.Splitter14.TabStop = False
        '
        'OBDetailGrid
        '
        Me.OBDetailGrid.AllowUserToAddRows = False
        Me.OBDetailGrid.AllowUserToDeleteRows = False
        Me.OBDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OBDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.OBDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OBDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.colVatRate_OB, Me.colVat_OB, Me.DataGridViewTextBoxColumn27})
        Me.OBDetailGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.OBDetailGrid.Location = New System.Drawing.Point(0, 0)
        Me.OBDetailGrid.MultiSelect = False
        Me.OBDetailGrid.Name = "OBDetailGrid"
        Me.OBDetailGrid.ReadOnly = True
        Me.OBDetailGrid.RowHeadersVisible = False
        Me.OBDetailGrid.RowTemplate.Height = 20
        Me.OBDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OBDetailGrid.Size = New System.Drawing.Size(1104, 130)
        Me.OBDetailGrid.TabIndex = 3
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "OrderNo"
        Me.DataGridViewTextBoxColumn16.HeaderText = "OrderNo"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn17.HeaderText = "#"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.Width = 40
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.DataPropertyName = "IsFree"
        Me.DataGridViewCheckBoxColumn2.HeaderText = "Free"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.ReadOnly = True
        Me.DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn2.Width = 40
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn18.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn19.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Width = 180
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "OrderQty"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn20.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "OrderQtyDisplay"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "0"
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn21.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 60
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "UnitCode"
        Me.DataGridViewTextBoxColumn22.HeaderText = "UnitCode"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Visible = False
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn23.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "Price"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn24.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Width = 60
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "Amount"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn25.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Width = 80
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "Discount"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle35.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn26.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.Width = 60
        '
        'colVatRate_OB
        '
        Me.colVatRate_OB.DataPropertyName = "Cost"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "###,##0.00"
        Me.colVatRate_OB.DefaultCellStyle = DataGridViewCellStyle36
        Me.colVatRate_OB.HeaderText = "VAT Rate"
        Me.colVatRate_OB.Name = "colVatRate_OB"
        Me.colVatRate_OB.ReadOnly = True
        Me.colVatRate_OB.Visible = False
        '
        'colVat_OB
        '
        Me.colVat_OB.DataPropertyName = "VatAmount"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Format = "###,##0.00"
        Me.colVat_OB.DefaultCellStyle = DataGridViewCellStyle37
        Me.colVat_OB.HeaderText = "VAT"
        Me.colVat_OB.Name = "colVat_OB"
        Me.colVat_OB.ReadOnly = True
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "NetAmount"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle38.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn27.HeaderText = "Net Amount"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.Width = 90
        '
        'Splitter10
        '
        Me.Splitter10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter10.Location = New System.Drawing.Point(3, 145)
        Me.Splitter10.Name = "Splitter10"
        Me.Splitter10.Size = New System.Drawing.Size(1104, 3)
        Me.Splitter10.TabIndex = 2
        Me.Splitter10.TabStop = False
        '
        'OBHeaderGrid
        '
        Me.OBHeaderGrid.AllowUserToAddRows = False
        Me.OBHeaderGrid.AllowUserToDeleteRows = False
        Me.OBHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OBHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.OBHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OBHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColOrderStatus, Me.DataGridViewTextBoxColumn1, Me.ColOrderNo, Me.ColOrderDate, Me.DataGridViewTextBoxColumn5, Me.Column10, Me.colOHSlipNo, Me.colOHSlipDate, Me.colOHSlipDateDisplay, Me.DataGridViewTextBoxColumn6, Me.ColCustNo_OB, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.Column8, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.OrderOneTime, Me.ColOrderBookingLatitude, Me.ColOrderBookingLongitude, Me.OrderSatelliteTime, Me.colOHTransferAmt, Me.colOHAccountNo, Me.DataGridViewTextBoxColumn7, Me.colShipAddress, Me.colBookingNote, Me.colShopType_onetime})
        Me.OBHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.OBHeaderGrid.Location = New System.Drawing.Point(3, 3)
        Me.OBHeaderGrid.MultiSelect = False
        Me.OBHeaderGrid.Name = "OBHeaderGrid"
        Me.OBHeaderGrid.ReadOnly = True
        Me.OBHeaderGrid.RowHeadersVisible = False
        Me.OBHeaderGrid.RowTemplate.Height = 20
        Me.OBHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OBHeaderGrid.Size = New System.Drawing.Size(1104, 142)
        Me.OBHeaderGrid.TabIndex = 1
        '
        'ColOrderStatus
        '
        Me.ColOrderStatus.DataPropertyName = "OrderStatus"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColOrderStatus.DefaultCellStyle = DataGridViewCellStyle40
        Me.ColOrderStatus.HeaderText = "Status"
        Me.ColOrderStatus.Name = "ColOrderStatus"
        Me.ColOrderStatus.ReadOnly = True
        Me.ColOrderStatus.Width = 50
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'ColOrderNo
        '
        Me.ColOrderNo.DataPropertyName = "OrderNo"
        Me.ColOrderNo.HeaderText = "Order No."
        Me.ColOrderNo.Name = "ColOrderNo"
        Me.ColOrderNo.ReadOnly = True
        '
        'ColOrderDate
        '
        Me.ColOrderDate.DataPropertyName = "OrderDate"

    End Sub

End Class
