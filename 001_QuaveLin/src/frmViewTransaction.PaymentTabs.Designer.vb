Partial Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewTransaction))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        ColOrderDate.HeaderText = "OrderDate"
        ColOrderDate.Name = "ColOrderDate"
        ColOrderDate.ReadOnly = True
        ColOrderDate.Visible = False
        DataGridViewTextBoxColumn5.DataPropertyName = "OrderDateDisplay"
        DataGridViewTextBoxColumn5.HeaderText = "Date"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        Column10.DataPropertyName = "OrderTime"
        Column10.HeaderText = "Time"
        Column10.Name = "Column10"
        Column10.ReadOnly = True
        Column10.Width = 90
        colOHSlipNo.DataPropertyName = "SlipNo"
        colOHSlipNo.HeaderText = "Slip No."
        colOHSlipNo.Name = "colOHSlipNo"
        colOHSlipNo.ReadOnly = True
        colOHSlipDate.DataPropertyName = "SlipDate"
        colOHSlipDate.HeaderText = "Slip Date"
        colOHSlipDate.Name = "colOHSlipDate"
        colOHSlipDate.ReadOnly = True
        colOHSlipDate.Visible = False
        colOHSlipDateDisplay.DataPropertyName = "SlipDateDisplay"
        colOHSlipDateDisplay.HeaderText = "Slip Date"
        colOHSlipDateDisplay.Name = "colOHSlipDateDisplay"
        colOHSlipDateDisplay.ReadOnly = True
        DataGridViewTextBoxColumn6.DataPropertyName = "ShipDate"
        DataGridViewTextBoxColumn6.HeaderText = "Shipped Date"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.Visible = False
        ColCustNo_OB.DataPropertyName = "CustNo"
        ColCustNo_OB.HeaderText = "Customer Code"
        ColCustNo_OB.Name = "ColCustNo_OB"
        ColCustNo_OB.ReadOnly = True
        DataGridViewTextBoxColumn9.DataPropertyName = "CustName"
        DataGridViewTextBoxColumn9.HeaderText = "Customer Name"
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn9.ReadOnly = True
        DataGridViewTextBoxColumn9.Width = 180
        DataGridViewTextBoxColumn10.DataPropertyName = "TotalBeforeDisc"
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle1
        DataGridViewTextBoxColumn10.HeaderText = "Total"
        DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        DataGridViewTextBoxColumn10.ReadOnly = True
        DataGridViewTextBoxColumn10.Visible = False
        DataGridViewTextBoxColumn11.DataPropertyName = "Discount"
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle2
        DataGridViewTextBoxColumn11.HeaderText = "Discount"
        DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        DataGridViewTextBoxColumn11.ReadOnly = True
        Column8.DataPropertyName = "TotalCoupon"
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = "0"
        Column8.DefaultCellStyle = DataGridViewCellStyle3
        Column8.HeaderText = "Total Coupon"
        Column8.Name = "Column8"
        Column8.ReadOnly = True
        DataGridViewTextBoxColumn12.DataPropertyName = "TotalAfterDisc"
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "###,##0.00"
        DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle4
        DataGridViewTextBoxColumn12.HeaderText = "Total"
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn12.ReadOnly = True
        DataGridViewTextBoxColumn13.DataPropertyName = "VatTotal"
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "###,##0.00"
        DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle5
        DataGridViewTextBoxColumn13.HeaderText = "VAT"
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        DataGridViewTextBoxColumn13.ReadOnly = True
        DataGridViewTextBoxColumn14.DataPropertyName = "NetTotal"
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "###,##0.00"
        DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle6
        DataGridViewTextBoxColumn14.HeaderText = "Net Total"
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn14.ReadOnly = True
        OrderOneTime.DataPropertyName = "OneTime"
        OrderOneTime.HeaderText = "Casual Customer"
        OrderOneTime.Name = "OrderOneTime"
        OrderOneTime.ReadOnly = True
        OrderOneTime.Resizable = DataGridViewTriState.[True]
        OrderOneTime.SortMode = DataGridViewColumnSortMode.Automatic
        OrderOneTime.Width = 50
        ColOrderBookingLatitude.DataPropertyName = "Latitude"
        ColOrderBookingLatitude.HeaderText = "Latitude"
        ColOrderBookingLatitude.Name = "ColOrderBookingLatitude"
        ColOrderBookingLatitude.ReadOnly = True
        ColOrderBookingLatitude.Width = 120
        ColOrderBookingLongitude.DataPropertyName = "Longtitude"
        ColOrderBookingLongitude.HeaderText = "Longitude"
        ColOrderBookingLongitude.Name = "ColOrderBookingLongitude"
        ColOrderBookingLongitude.ReadOnly = True
        ColOrderBookingLongitude.Width = 120
        OrderSatelliteTime.DataPropertyName = "SatelliteTime"
        OrderSatelliteTime.HeaderText = "SattleliteTime"
        OrderSatelliteTime.Name = "OrderSatelliteTime"
        OrderSatelliteTime.ReadOnly = True
        OrderSatelliteTime.Visible = False
        colOHTransferAmt.DataPropertyName = "TransferAmt"
        colOHTransferAmt.HeaderText = "Transfer Amount"
        colOHTransferAmt.Name = "colOHTransferAmt"
        colOHTransferAmt.ReadOnly = True
        colOHTransferAmt.Width = 120
        colOHAccountNo.DataPropertyName = "AccountNo"
        colOHAccountNo.HeaderText = "Account No."
        colOHAccountNo.Name = "colOHAccountNo"
        colOHAccountNo.ReadOnly = True
        DataGridViewTextBoxColumn7.DataPropertyName = "ShipDateDisplay"
        DataGridViewTextBoxColumn7.HeaderText = "Shipped Date"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.ReadOnly = True
        colShipAddress.DataPropertyName = "ShipAddr"
        colShipAddress.HeaderText = "Shipping Address"
        colShipAddress.Name = "colShipAddress"
        colShipAddress.ReadOnly = True
        colShipAddress.Width = 150
        colBookingNote.DataPropertyName = "Note"
        colBookingNote.HeaderText = "Note"
        colBookingNote.Name = "colBookingNote"
        colBookingNote.ReadOnly = True
        colBookingNote.Width = 300
        colShopType_onetime.DataPropertyName = "ShopTypeCode"
        colShopType_onetime.HeaderText = "Shop Type"
        colShopType_onetime.Name = "colShopType_onetime"
        colShopType_onetime.ReadOnly = True
        '
        'PaymentTab
        '
        PaymentTab.Controls.Add(Me.PaymentDetailGrid)
        PaymentTab.Controls.Add(Me.Splitter6)
        PaymentTab.Controls.Add(Me.PaymentHeaderGrid)
        PaymentTab.Location = New System.Drawing.Point(4, 25)
        PaymentTab.Name = "PaymentTab"
        PaymentTab.Size = New System.Drawing.Size(1110, 360)
        PaymentTab.TabIndex = 1
        PaymentTab.Text = "Payment Transaction"
        PaymentTab.UseVisualStyleBackColor = True
        '
        'PaymentDetailGrid
        '
        Me.PaymentDetailGrid.AllowUserToAddRows = False
        Me.PaymentDetailGrid.AllowUserToDeleteRows = False
        Me.PaymentDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PaymentDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.PaymentDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PaymentDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColPaymentNo_PaymentDetail, Me.ColInvNo_PaymentDetail, Me.ColPaymentType, Me.ColPaymentAmt, Me.ColCheqNo, Me.ColCheqDate, Me.ColCheqDateDisplay, Me.ColBankCode, Me.ColPayInBank})
        Me.PaymentDetailGrid.Location = New System.Drawing.Point(3, 167)
        Me.PaymentDetailGrid.MultiSelect = False
        Me.PaymentDetailGrid.Name = "PaymentDetailGrid"
        Me.PaymentDetailGrid.ReadOnly = True
        Me.PaymentDetailGrid.RowHeadersVisible = False
        Me.PaymentDetailGrid.RowTemplate.Height = 20
        Me.PaymentDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PaymentDetailGrid.Size = New System.Drawing.Size(756, 84)
        Me.PaymentDetailGrid.TabIndex = 2
        '
        'ColPaymentNo_PaymentDetail
        '
        Me.ColPaymentNo_PaymentDetail.DataPropertyName = "PaymentNo"
        Me.ColPaymentNo_PaymentDetail.HeaderText = "PaymentNo"
        Me.ColPaymentNo_PaymentDetail.Name = "ColPaymentNo_PaymentDetail"
        Me.ColPaymentNo_PaymentDetail.ReadOnly = True
        Me.ColPaymentNo_PaymentDetail.Visible = False
        '
        'ColInvNo_PaymentDetail
        '
        Me.ColInvNo_PaymentDetail.DataPropertyName = "InvNo"
        Me.ColInvNo_PaymentDetail.HeaderText = "Invoice No."
        Me.ColInvNo_PaymentDetail.Name = "ColInvNo_PaymentDetail"
        Me.ColInvNo_PaymentDetail.ReadOnly = True
        '
        'ColPaymentType
        '
        Me.ColPaymentType.DataPropertyName = "PaymentType"
        Me.ColPaymentType.HeaderText = "Payment Type"
        Me.ColPaymentType.Name = "ColPaymentType"
        Me.ColPaymentType.ReadOnly = True
        '
        'ColPaymentAmt
        '
        Me.ColPaymentAmt.DataPropertyName = "PaymentAmt"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "###,##0.00"
        Me.ColPaymentAmt.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColPaymentAmt.HeaderText = "Paid Amount"
        Me.ColPaymentAmt.Name = "ColPaymentAmt"
        Me.ColPaymentAmt.ReadOnly = True
        '
        'ColCheqNo
        '
        Me.ColCheqNo.DataPropertyName = "CheqNo"
        Me.ColCheqNo.HeaderText = "Cheque No."
        Me.ColCheqNo.Name = "ColCheqNo"
        Me.ColCheqNo.ReadOnly = True
        '
        'ColCheqDate
        '
        Me.ColCheqDate.DataPropertyName = "CheqDate"
        Me.ColCheqDate.HeaderText = "CheqDate"
        Me.ColCheqDate.Name = "ColCheqDate"
        Me.ColCheqDate.ReadOnly = True
        Me.ColCheqDate.Visible = False
        '
        'ColCheqDateDisplay
        '
        Me.ColCheqDateDisplay.DataPropertyName = "CheqDateDisplay"
        Me.ColCheqDateDisplay.HeaderText = "Cheque Date"
        Me.ColCheqDateDisplay.Name = "ColCheqDateDisplay"
        Me.ColCheqDateDisplay.ReadOnly = True
        '
        'ColBankCode
        '
        Me.ColBankCode.DataPropertyName = "BankCode"
        Me.ColBankCode.HeaderText = "Bank"
        Me.ColBankCode.Name = "ColBankCode"
        Me.ColBankCode.ReadOnly = True
        '
        'ColPayInBank
        '
        Me.ColPayInBank.DataPropertyName = "PayInBank"
        Me.ColPayInBank.HeaderText = "Note"
        Me.ColPayInBank.MaxInputLength = 50
        Me.ColPayInBank.Name = "ColPayInBank"
        Me.ColPayInBank.ReadOnly = True
        Me.ColPayInBank.Width = 200
        '
        'Splitter6
        '
        Me.Splitter6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter6.Location = New System.Drawing.Point(0, 161)
        Me.Splitter6.Name = "Splitter6"
        Me.Splitter6.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter6.TabIndex = 1
        Me.Splitter6.TabStop = False
        '
        'PaymentHeaderGrid
        '
        Me.PaymentHeaderGrid.AllowUserToAddRows = False
        Me.PaymentHeaderGrid.AllowUserToDeleteRows = False
        Me.PaymentHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PaymentHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.PaymentHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PaymentHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStatusPayment, Me.ColSalesNo_PaymentHeader, Me.ColPaymentNo, Me.ColPaymentDate, Me.ColPaymentDateDisplay, Me.ColCustNo_PaymentHeader, Me.ColCustName_PaymentHeader, Me.ColTotalCash, Me.ColTotalCheq, Me.ColTotalDraff, Me.ColTotalTransfer, Me.ColTotalCoupon, Me.ColTotalDiscNote, Me.ColTotalOther, Me.ColTotalDisc, Me.ColPaymentLatitude, Me.ColPaymentLongitude})
        Me.PaymentHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.PaymentHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.PaymentHeaderGrid.MultiSelect = False
        Me.PaymentHeaderGrid.Name = "PaymentHeaderGrid"
        Me.PaymentHeaderGrid.ReadOnly = True
        Me.PaymentHeaderGrid.RowHeadersVisible = False
        Me.PaymentHeaderGrid.RowTemplate.Height = 20
        Me.PaymentHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PaymentHeaderGrid.Size = New System.Drawing.Size(1110, 161)
        Me.PaymentHeaderGrid.TabIndex = 0
        '
        'colStatusPayment
        '
        Me.colStatusPayment.DataPropertyName = "PaymentStatus"
        Me.colStatusPayment.HeaderText = "Status"
        Me.colStatusPayment.Name = "colStatusPayment"
        Me.colStatusPayment.ReadOnly = True
        Me.colStatusPayment.Width = 40
        '
        'ColSalesNo_PaymentHeader
        '
        Me.ColSalesNo_PaymentHeader.DataPropertyName = "SalesNo"
        Me.ColSalesNo_PaymentHeader.HeaderText = "Salesman Code"
        Me.ColSalesNo_PaymentHeader.Name = "ColSalesNo_PaymentHeader"
        Me.ColSalesNo_PaymentHeader.ReadOnly = True
        '
        'ColPaymentNo
        '
        Me.ColPaymentNo.DataPropertyName = "PaymentNo"
        Me.ColPaymentNo.HeaderText = "Payment No."
        Me.ColPaymentNo.Name = "ColPaymentNo"
        Me.ColPaymentNo.ReadOnly = True
        '
        'ColPaymentDate
        '
        Me.ColPaymentDate.DataPropertyName = "PaymentDate"
        Me.ColPaymentDate.HeaderText = "PaymentDate"
        Me.ColPaymentDate.Name = "ColPaymentDate"
        Me.ColPaymentDate.ReadOnly = True
        Me.ColPaymentDate.Visible = False
        '
        'ColPaymentDateDisplay
        '
        Me.ColPaymentDateDisplay.DataPropertyName = "PaymentDateDisplay"
        Me.ColPaymentDateDisplay.HeaderText = "Payment Date"
        Me.ColPaymentDateDisplay.Name = "ColPaymentDateDisplay"
        Me.ColPaymentDateDisplay.ReadOnly = True
        '
        'ColCustNo_PaymentHeader
        '
        Me.ColCustNo_PaymentHeader.DataPropertyName = "CustNo"
        Me.ColCustNo_PaymentHeader.HeaderText = "Customer Code"
        Me.ColCustNo_PaymentHeader.Name = "ColCustNo_PaymentHeader"
        Me.ColCustNo_PaymentHeader.ReadOnly = True
        '
        'ColCustName_PaymentHeader
        '
        Me.ColCustName_PaymentHeader.DataPropertyName = "CustName"
        Me.ColCustName_PaymentHeader.HeaderText = "Customer Name"
        Me.ColCustName_PaymentHeader.Name = "ColCustName_PaymentHeader"
        Me.ColCustName_PaymentHeader.ReadOnly = True
        Me.ColCustName_PaymentHeader.Width = 180
        '
        'ColTotalCash
        '
        Me.ColTotalCash.DataPropertyName = "TotalCash"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "###,##0.00"
        Me.ColTotalCash.DefaultCellStyle = DataGridViewCellStyle10
        Me.ColTotalCash.HeaderText = "Cash"
        Me.ColTotalCash.Name = "ColTotalCash"
        Me.ColTotalCash.ReadOnly = True
        '
        'ColTotalCheq
        '
        Me.ColTotalCheq.DataPropertyName = "TotalCheq"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "###,##0.00"
        Me.ColTotalCheq.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColTotalCheq.HeaderText = "Cheque"
        Me.ColTotalCheq.Name = "ColTotalCheq"
        Me.ColTotalCheq.ReadOnly = True
        '
        'ColTotalDraff
        '
        Me.ColTotalDraff.DataPropertyName = "TotalDraff"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "###,##0.00"
        Me.ColTotalDraff.DefaultCellStyle = DataGridViewCellStyle12
        Me.ColTotalDraff.HeaderText = "Draft"
        Me.ColTotalDraff.Name = "ColTotalDraff"
        Me.ColTotalDraff.ReadOnly = True
        '
        'ColTotalTransfer
        '
        Me.ColTotalTransfer.DataPropertyName = "TotalTransfer"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "###,##0.00"
        Me.ColTotalTransfer.DefaultCellStyle = DataGridViewCellStyle13
        Me.ColTotalTransfer.HeaderText = "Transfer"
        Me.ColTotalTransfer.Name = "ColTotalTransfer"
        Me.ColTotalTransfer.ReadOnly = True
        '
        'ColTotalCoupon
        '
        Me.ColTotalCoupon.DataPropertyName = "TotalCoupon"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "###,##0.00"
        Me.ColTotalCoupon.DefaultCellStyle = DataGridViewCellStyle14
        Me.ColTotalCoupon.HeaderText = "Coupon"
        Me.ColTotalCoupon.Name = "ColTotalCoupon"
        Me.ColTotalCoupon.ReadOnly = True
        Me.ColTotalCoupon.Visible = False
        '
        'ColTotalDiscNote
        '
        Me.ColTotalDiscNote.DataPropertyName = "TotalDiscNote"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "###,##0.00"
        Me.ColTotalDiscNote.DefaultCellStyle = DataGridViewCellStyle15
        Me.ColTotalDiscNote.HeaderText = "Discount Note"
        Me.ColTotalDiscNote.Name = "ColTotalDiscNote"
        Me.ColTotalDiscNote.ReadOnly = True
        '
        'ColTotalOther
        '
        Me.ColTotalOther.DataPropertyName = "TotalOther"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "###,##0.00"
        Me.ColTotalOther.DefaultCellStyle = DataGridViewCellStyle16
        Me.ColTotalOther.HeaderText = "Others"
        Me.ColTotalOther.Name = "ColTotalOther"
        Me.ColTotalOther.ReadOnly = True
        '
        'ColTotalDisc
        '
        Me.ColTotalDisc.DataPropertyName = "TotalDisc"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "###,##0.00"
        Me.ColTotalDisc.DefaultCellStyle = DataGridViewCellStyle17
        Me.ColTotalDisc.HeaderText = "Discount"
        Me.ColTotalDisc.Name = "ColTotalDisc"
        Me.ColTotalDisc.ReadOnly = True
        '
        'ColPaymentLatitude
        '
        Me.ColPaymentLatitude.DataPropertyName = "Latitude"
        Me.ColPaymentLatitude.HeaderText = "Latitude"
        Me.ColPaymentLatitude.Name = "ColPaymentLatitude"
        Me.ColPaymentLatitude.ReadOnly = True
        '
        'ColPaymentLongitude
        '
        Me.ColPaymentLongitude.DataPropertyName = "Longitude"
        Me.ColPaymentLongitude.HeaderText = "Longitude"
        Me.ColPaymentLongitude.Name = "ColPaymentLongitude"
        Me.ColPaymentLongitude.ReadOnly = True
        '
        'SalesPlanTab
        '
        SalesPlanTab.Controls.Add(Me.SalesPlanGrid)
        SalesPlanTab.Location = New System.Drawing.Point(4, 25)
        SalesPlanTab.Name = "SalesPlanTab"
        SalesPlanTab.Size = New System.Drawing.Size(1110, 360)
        SalesPlanTab.TabIndex = 5
        SalesPlanTab.Text = "Visit Transaction"
        SalesPlanTab.UseVisualStyleBackColor = True
        '
        'SalesPlanGrid
        '
        Me.SalesPlanGrid.AllowEditing = False
        Me.SalesPlanGrid.BackColor = System.Drawing.SystemColors.Window
        Me.SalesPlanGrid.ColumnInfo = resources.GetString("SalesPlanGrid.ColumnInfo")
        Me.SalesPlanGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SalesPlanGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.SalesPlanGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SalesPlanGrid.Location = New System.Drawing.Point(0, 0)
        Me.SalesPlanGrid.Name = "SalesPlanGrid"
        Me.SalesPlanGrid.Rows.Count = 2
        Me.SalesPlanGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.SalesPlanGrid.Size = New System.Drawing.Size(1110, 360)
        Me.SalesPlanGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("SalesPlanGrid.Styles"))
        Me.SalesPlanGrid.TabIndex = 0
        '
        'WorkingTab
        '
        WorkingTab.Controls.Add(Me.WorkingGrid)
        WorkingTab.Location = New System.Drawing.Point(4, 25)
        WorkingTab.Name = "WorkingTab"
        WorkingTab.Padding = New System.Windows.Forms.Padding(3)
        WorkingTab.Size = New System.Drawing.Size(1110, 360)
        WorkingTab.TabIndex = 21
        WorkingTab.Text = "Audit Working Time"
        WorkingTab.UseVisualStyleBackColor = True
        '
        'WorkingGrid
        '
        Me.WorkingGrid.AllowEditing = False
        Me.WorkingGrid.BackColor = System.Drawing.SystemColors.Window
        Me.WorkingGrid.ColumnInfo = resources.GetString("WorkingGrid.ColumnInfo")
        Me.WorkingGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorkingGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.WorkingGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.WorkingGrid.Location = New System.Drawing.Point(3, 3)
        Me.WorkingGrid.Name = "WorkingGrid"
        Me.WorkingGrid.Rows.Count = 2
        Me.WorkingGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.WorkingGrid.Size = New System.Drawing.Size(1104, 354)
        Me.WorkingGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("WorkingGrid.Styles"))
        Me.WorkingGrid.TabIndex = 2
        '
        'CreditNoteTab
        '
        CreditNoteTab.Controls.Add(Me.CNDetailGrid)
        CreditNoteTab.Controls.Add(Me.Splitter12)
        CreditNoteTab.Controls.Add(Me.CNHeaderGrid)
        CreditNoteTab.Location = New System.Drawing.Point(4, 25)
        CreditNoteTab.Name = "CreditNoteTab"
        CreditNoteTab.Size = New System.Drawing.Size(1110, 360)
        CreditNoteTab.TabIndex = 2
        CreditNoteTab.Text = "Credit Note Transaction"
        CreditNoteTab.UseVisualStyleBackColor = True
        '
        'CNDetailGrid
        '
        Me.CNDetailGrid.AllowUserToAddRows = False
        Me.CNDetailGrid.AllowUserToDeleteRows = False
        Me.CNDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CNDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.CNDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CNDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64, Me.DataGridViewTextBoxColumn65, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67, Me.DataGridViewTextBoxColumn68, Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn70, Me.DataGridViewTextBoxColumn71, Me.colBillDisc_RT, Me.colVatRate_RT, Me.colVat_RT, Me.colNetAmount_RT, Me.DataGridViewTextBoxColumn72})
        Me.CNDetailGrid.Location = New System.Drawing.Point(3, 194)
        Me.CNDetailGrid.MultiSelect = False
        Me.CNDetailGrid.Name = "CNDetailGrid"
        Me.CNDetailGrid.RowHeadersVisible = False
        Me.CNDetailGrid.RowTemplate.Height = 20
        Me.CNDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CNDetailGrid.Size = New System.Drawing.Size(746, 89)
        Me.CNDetailGrid.TabIndex = 3
        '
        'DataGridViewTextBoxColumn62
        '
        Me.DataGridViewTextBoxColumn62.DataPropertyName = "DocNo"
        Me.DataGridViewTextBoxColumn62.HeaderText = "DocNo"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.Visible = False
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn63.HeaderText = "#"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.Width = 40
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn64.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn65.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.Width = 180
        '
        'DataGridViewTextBoxColumn66
        '
        Me.DataGridViewTextBoxColumn66.DataPropertyName = "Qty"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn66.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn66.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.Visible = False
        '
        'DataGridViewTextBoxColumn67
        '
        Me.DataGridViewTextBoxColumn67.DataPropertyName = "QtyDisplay"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "0"
        Me.DataGridViewTextBoxColumn67.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn67.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        Me.DataGridViewTextBoxColumn67.Width = 60
        '
        'DataGridViewTextBoxColumn68
        '
        Me.DataGridViewTextBoxColumn68.DataPropertyName = "UnitCode"
        Me.DataGridViewTextBoxColumn68.HeaderText = "UnitCode"
        Me.DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        Me.DataGridViewTextBoxColumn68.Visible = False
        '
        'DataGridViewTextBoxColumn69
        '
        Me.DataGridViewTextBoxColumn69.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn69.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        '
        'DataGridViewTextBoxColumn70
        '
        Me.DataGridViewTextBoxColumn70.DataPropertyName = "Price"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn70.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn70.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        Me.DataGridViewTextBoxColumn70.Width = 60
        '
        'DataGridViewTextBoxColumn71
        '
        Me.DataGridViewTextBoxColumn71.DataPropertyName = "Amount"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn71.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn71.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        Me.DataGridViewTextBoxColumn71.Width = 80
        '
        'colBillDisc_RT
        '
        Me.colBillDisc_RT.DataPropertyName = "myBillDisc"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N2"
        Me.colBillDisc_RT.DefaultCellStyle = DataGridViewCellStyle23
        Me.colBillDisc_RT.HeaderText = "Bill Discount"
        Me.colBillDisc_RT.Name = "colBillDisc_RT"
        '
        'colVatRate_RT
        '
        Me.colVatRate_RT.DataPropertyName = "Cost"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "###,##0.00"
        Me.colVatRate_RT.DefaultCellStyle = DataGridViewCellStyle24
        Me.colVatRate_RT.HeaderText = "VAT Rate"
        Me.colVatRate_RT.Name = "colVatRate_RT"
        '
        'colVat_RT
        '
        Me.colVat_RT.DataPropertyName = "VatAmount"
        Me.colVat_RT.HeaderText = "VAT"
        Me.colVat_RT.Name = "colVat_RT"
        '
        'colNetAmount_RT
        '
        Me.colNetAmount_RT.DataPropertyName = "myNetAmount"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N2"
        DataGridViewCellStyle25.NullValue = Nothing
        Me.colNetAmount_RT.DefaultCellStyle = DataGridViewCellStyle25
        Me.colNetAmount_RT.HeaderText = "Net Amount"
        Me.colNetAmount_RT.Name = "colNetAmount_RT"
        '
        'DataGridViewTextBoxColumn72
        '
        Me.DataGridViewTextBoxColumn72.DataPropertyName = "RTypeDesc"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn72.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn72.HeaderText = "Return Types"
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        Me.DataGridViewTextBoxColumn72.Width = 120
        '
        'Splitter12
        '
        Me.Splitter12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter12.Location = New System.Drawing.Point(0, 159)
        Me.Splitter12.Name = "Splitter12"
        Me.Splitter12.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter12.TabIndex = 2
        Me.Splitter12.TabStop = False
        '
        'CNHeaderGrid
        '
        Me.CNHeaderGrid.AllowUserToAddRows = False
        Me.CNHeaderGrid.AllowUserToDeleteRows = False
        Me.CNHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CNHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.CNHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CNHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.ColRefundNo, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn28, Me.ColCustNo_CN, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.ColCNLatitude, Me.ColCNLongitude, Me.colShopTypeCN, Me.colVanNo_CN})
        Me.CNHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.CNHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.CNHeaderGrid.MultiSelect = False
        Me.CNHeaderGrid.Name = "CNHeaderGrid"
        Me.CNHeaderGrid.ReadOnly = True
        Me.CNHeaderGrid.RowHeadersVisible = False
        Me.CNHeaderGrid.RowTemplate.Height = 20
        Me.CNHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CNHeaderGrid.Size = New System.Drawing.Size(1110, 159)
        Me.CNHeaderGrid.TabIndex = 1
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'ColRefundNo
        '
        Me.ColRefundNo.DataPropertyName = "DocNo"
        Me.ColRefundNo.HeaderText = "Return No."
        Me.ColRefundNo.Name = "ColRefundNo"
        Me.ColRefundNo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "DocDate"
        Me.DataGridViewTextBoxColumn15.HeaderText = "ReturnDate"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "DocDateDisplay"
        Me.DataGridViewTextBoxColumn28.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        '
        'ColCustNo_CN
        '
        Me.ColCustNo_CN.DataPropertyName = "CustNo"
        Me.ColCustNo_CN.HeaderText = "Customer Code"
        Me.ColCustNo_CN.Name = "ColCustNo_CN"
        Me.ColCustNo_CN.ReadOnly = True
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn32.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        Me.DataGridViewTextBoxColumn32.Width = 200
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "RefNo"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn33.HeaderText = "Ref. Invoice No."
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        Me.DataGridViewTextBoxColumn33.Width = 120
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "TotalAfterDisc"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn35.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "VatTotal"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn36.HeaderText = "VAT"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.DataPropertyName = "NetTotal"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn37.HeaderText = "Net Total"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.ReadOnly = True
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "DocStatus"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn38.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.ReadOnly = True
        Me.DataGridViewTextBoxColumn38.Width = 50
        '
        'ColCNLatitude
        '
        Me.ColCNLatitude.DataPropertyName = "Latitude"
        Me.ColCNLatitude.HeaderText = "Latitude"
        Me.ColCNLatitude.Name = "ColCNLatitude"
        Me.ColCNLatitude.ReadOnly = True
        '
        'ColCNLongitude
        '
        Me.ColCNLongitude.DataPropertyName = "Longtitude"
        Me.ColCNLongitude.HeaderText = "Longitude"
        Me.ColCNLongitude.Name = "ColCNLongitude"
        Me.ColCNLongitude.ReadOnly = True
        '
        'colShopTypeCN
        '
        Me.colShopTypeCN.DataPropertyName = "ShopTypeCode"
        Me.colShopTypeCN.HeaderText = "Shop Type"
        Me.colShopTypeCN.Name = "colShopTypeCN"
        Me.colShopTypeCN.ReadOnly = True
        '
        'colVanNo_CN
        '
        Me.colVanNo_CN.DataPropertyName = "VanNo"
        Me.colVanNo_CN.HeaderText = "Van No."
        Me.colVanNo_CN.Name = "colVanNo_CN"
        Me.colVanNo_CN.ReadOnly = True
        '
        'ProductReqTab
        '
        ProductReqTab.Controls.Add(Me.ReqDetailGrid)
        ProductReqTab.Controls.Add(Me.Splitter4)
        ProductReqTab.Controls.Add(Me.ReqHeaderGrid)
        ProductReqTab.Location = New System.Drawing.Point(4, 25)
        ProductReqTab.Name = "ProductReqTab"
        ProductReqTab.Size = New System.Drawing.Size(1110, 360)
        ProductReqTab.TabIndex = 6
        ProductReqTab.Text = "Product Request"
        ProductReqTab.UseVisualStyleBackColor = True
        '
        'ReqDetailGrid
        '
        Me.ReqDetailGrid.AllowUserToAddRows = False
        Me.ReqDetailGrid.AllowUserToDeleteRows = False
        Me.ReqDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ReqDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.ReqDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ReqDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn86, Me.DataGridViewTextBoxColumn87, Me.DataGridViewTextBoxColumn88, Me.DataGridViewTextBoxColumn89, Me.DataGridViewTextBoxColumn90, Me.DataGridViewTextBoxColumn91, Me.DataGridViewTextBoxColumn92, Me.DataGridViewTextBoxColumn93})
        Me.ReqDetailGrid.Location = New System.Drawing.Point(0, 157)
        Me.ReqDetailGrid.MultiSelect = False
        Me.ReqDetailGrid.Name = "ReqDetailGrid"
        Me.ReqDetailGrid.RowHeadersVisible = False
        Me.ReqDetailGrid.RowTemplate.Height = 20
        Me.ReqDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ReqDetailGrid.Size = New System.Drawing.Size(717, 138)
        Me.ReqDetailGrid.TabIndex = 3
        '
        'DataGridViewTextBoxColumn86
        '
        Me.DataGridViewTextBoxColumn86.DataPropertyName = "DocNo"
        Me.DataGridViewTextBoxColumn86.HeaderText = "DocNo"
        Me.DataGridViewTextBoxColumn86.Name = "DataGridViewTextBoxColumn86"
        Me.DataGridViewTextBoxColumn86.Visible = False
        '
        'DataGridViewTextBoxColumn87
        '
        Me.DataGridViewTextBoxColumn87.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn87.HeaderText = "#"
        Me.DataGridViewTextBoxColumn87.Name = "DataGridViewTextBoxColumn87"
        Me.DataGridViewTextBoxColumn87.Width = 40
        '
        'DataGridViewTextBoxColumn88
        '
        Me.DataGridViewTextBoxColumn88.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn88.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn88.Name = "DataGridViewTextBoxColumn88"
        '
        'DataGridViewTextBoxColumn89
        '
        Me.DataGridViewTextBoxColumn89.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn89.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn89.Name = "DataGridViewTextBoxColumn89"
        Me.DataGridViewTextBoxColumn89.Width = 180
        '
        'DataGridViewTextBoxColumn90
        '
        Me.DataGridViewTextBoxColumn90.DataPropertyName = "RequestQty"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn90.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn90.HeaderText = "RequestQty"
        Me.DataGridViewTextBoxColumn90.Name = "DataGridViewTextBoxColumn90"
        Me.DataGridViewTextBoxColumn90.Visible = False
        '
        'DataGridViewTextBoxColumn91
        '
        Me.DataGridViewTextBoxColumn91.DataPropertyName = "RequestQtyDisplay"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle35.Format = "0"
        Me.DataGridViewTextBoxColumn91.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn91.HeaderText = "Request Quantity"
        Me.DataGridViewTextBoxColumn91.Name = "DataGridViewTextBoxColumn91"
        Me.DataGridViewTextBoxColumn91.Width = 120
        '
        'DataGridViewTextBoxColumn92
        '
        Me.DataGridViewTextBoxColumn92.DataPropertyName = "RequestUnitCode"
        Me.DataGridViewTextBoxColumn92.HeaderText = "RequestUnitCode"
        Me.DataGridViewTextBoxColumn92.Name = "DataGridViewTextBoxColumn92"
        Me.DataGridViewTextBoxColumn92.Visible = False
        '
        'DataGridViewTextBoxColumn93
        '
        Me.DataGridViewTextBoxColumn93.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn93.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn93.Name = "DataGridViewTextBoxColumn93"
        '
        'Splitter4
        '
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter4.Location = New System.Drawing.Point(0, 139)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter4.TabIndex = 2
        Me.Splitter4.TabStop = False
        '
        'ReqHeaderGrid
        '
        Me.ReqHeaderGrid.AllowUserToAddRows = False
        Me.ReqHeaderGrid.AllowUserToDeleteRows = False
        Me.ReqHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ReqHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle36
        Me.ReqHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ReqHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.ColReqNo, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.DataGridViewTextBoxColumn76, Me.DataGridViewTextBoxColumn77, Me.DataGridViewTextBoxColumn83, Me.DataGridViewTextBoxColumn85})
        Me.ReqHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ReqHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.ReqHeaderGrid.MultiSelect = False
        Me.ReqHeaderGrid.Name = "ReqHeaderGrid"
        Me.ReqHeaderGrid.ReadOnly = True
        Me.ReqHeaderGrid.RowHeadersVisible = False
        Me.ReqHeaderGrid.RowTemplate.Height = 20
        Me.ReqHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ReqHeaderGrid.Size = New System.Drawing.Size(1110, 139)
        Me.ReqHeaderGrid.TabIndex = 1
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'ColReqNo
        '
        Me.ColReqNo.DataPropertyName = "ReqNo"
        Me.ColReqNo.HeaderText = "Request No."
        Me.ColReqNo.Name = "ColReqNo"
        Me.ColReqNo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn74
        '
        Me.DataGridViewTextBoxColumn74.DataPropertyName = "ReqDate"
        Me.DataGridViewTextBoxColumn74.HeaderText = "ReqDate"
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        Me.DataGridViewTextBoxColumn74.ReadOnly = True
        Me.DataGridViewTextBoxColumn74.Visible = False
        '
        'DataGridViewTextBoxColumn75
        '
        Me.DataGridViewTextBoxColumn75.DataPropertyName = "ReqDateDisplay"
        Me.DataGridViewTextBoxColumn75.HeaderText = "Request Date"
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        Me.DataGridViewTextBoxColumn75.ReadOnly = True
        '
        'DataGridViewTextBoxColumn76
        '
        Me.DataGridViewTextBoxColumn76.DataPropertyName = "ShipDate"
        Me.DataGridViewTextBoxColumn76.HeaderText = "ShipDate"
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        Me.DataGridViewTextBoxColumn76.ReadOnly = True
        Me.DataGridViewTextBoxColumn76.Visible = False
        '
        'DataGridViewTextBoxColumn77
        '
        Me.DataGridViewTextBoxColumn77.DataPropertyName = "ShipDateDisplay"
        Me.DataGridViewTextBoxColumn77.HeaderText = "Shipped Date"
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        Me.DataGridViewTextBoxColumn77.ReadOnly = True
        '
        'DataGridViewTextBoxColumn83
        '
        Me.DataGridViewTextBoxColumn83.DataPropertyName = "ShipTo"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn83.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn83.HeaderText = "Ship To"
        Me.DataGridViewTextBoxColumn83.Name = "DataGridViewTextBoxColumn83"
        Me.DataGridViewTextBoxColumn83.ReadOnly = True
        Me.DataGridViewTextBoxColumn83.Width = 200
        '
        'DataGridViewTextBoxColumn85
        '
        Me.DataGridViewTextBoxColumn85.DataPropertyName = "ReqStatus"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn85.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn85.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn85.Name = "DataGridViewTextBoxColumn85"
        Me.DataGridViewTextBoxColumn85.ReadOnly = True
        Me.DataGridViewTextBoxColumn85.Width = 50
        '
        'ProductTransfer
        '
        ProductTransfer.Controls.Add(Me.TransferDetailGrid)
        ProductTransfer.Controls.Add(Me.Splitter3)
        ProductTransfer.Controls.Add(Me.TransferHeaderGrid)
        ProductTransfer.Location = New System.Drawing.Point(4, 25)
        ProductTransfer.Name = "ProductTransfer"
        ProductTransfer.Size = New System.Drawing.Size(1110, 360)
        ProductTransfer.TabIndex = 3
        ProductTransfer.Text = "Product Transfer"
        ProductTransfer.UseVisualStyleBackColor = True
        '
        'TransferDetailGrid
        '
        Me.TransferDetailGrid.AllowUserToAddRows = False
        Me.TransferDetailGrid.AllowUserToDeleteRows = False
        Me.TransferDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TransferDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.TransferDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TransferDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn101, Me.DataGridViewTextBoxColumn102, Me.DataGridViewTextBoxColumn103, Me.DataGridViewTextBoxColumn104, Me.DataGridViewTextBoxColumn105, Me.DataGridViewTextBoxColumn106, Me.DataGridViewTextBoxColumn107, Me.DataGridViewTextBoxColumn108, Me.DataGridViewTextBoxColumn112})
        Me.TransferDetailGrid.Location = New System.Drawing.Point(3, 188)
        Me.TransferDetailGrid.MultiSelect = False
        Me.TransferDetailGrid.Name = "TransferDetailGrid"
        Me.TransferDetailGrid.RowHeadersVisible = False
        Me.TransferDetailGrid.RowTemplate.Height = 20
        Me.TransferDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TransferDetailGrid.Size = New System.Drawing.Size(745, 95)
        Me.TransferDetailGrid.TabIndex = 3
        '
        'DataGridViewTextBoxColumn101
        '
        Me.DataGridViewTextBoxColumn101.DataPropertyName = "DocNo"
        Me.DataGridViewTextBoxColumn101.HeaderText = "DocNo"
        Me.DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        Me.DataGridViewTextBoxColumn101.Visible = False
        '
        'DataGridViewTextBoxColumn102
        '
        Me.DataGridViewTextBoxColumn102.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn102.HeaderText = "#"
        Me.DataGridViewTextBoxColumn102.Name = "DataGridViewTextBoxColumn102"
        Me.DataGridViewTextBoxColumn102.Width = 40
        '
        'DataGridViewTextBoxColumn103
        '
        Me.DataGridViewTextBoxColumn103.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn103.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn103.Name = "DataGridViewTextBoxColumn103"
        '
        'DataGridViewTextBoxColumn104
        '
        Me.DataGridViewTextBoxColumn104.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn104.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn104.Name = "DataGridViewTextBoxColumn104"
        Me.DataGridViewTextBoxColumn104.Width = 180
        '
        'DataGridViewTextBoxColumn105
        '
        Me.DataGridViewTextBoxColumn105.DataPropertyName = "Qty"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn105.DefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridViewTextBoxColumn105.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn105.Name = "DataGridViewTextBoxColumn105"
        Me.DataGridViewTextBoxColumn105.Visible = False
        '
        'DataGridViewTextBoxColumn106
        '
        Me.DataGridViewTextBoxColumn106.DataPropertyName = "QtyDisplay"
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle41.Format = "0"
        Me.DataGridViewTextBoxColumn106.DefaultCellStyle = DataGridViewCellStyle41
        Me.DataGridViewTextBoxColumn106.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn106.Name = "DataGridViewTextBoxColumn106"
        Me.DataGridViewTextBoxColumn106.Width = 60
        '
        'DataGridViewTextBoxColumn107
        '
        Me.DataGridViewTextBoxColumn107.DataPropertyName = "UnitCode"
        Me.DataGridViewTextBoxColumn107.HeaderText = "UnitCode"
        Me.DataGridViewTextBoxColumn107.Name = "DataGridViewTextBoxColumn107"
        Me.DataGridViewTextBoxColumn107.Visible = False
        '
        'DataGridViewTextBoxColumn108
        '
        Me.DataGridViewTextBoxColumn108.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn108.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn108.Name = "DataGridViewTextBoxColumn108"
        '
        'DataGridViewTextBoxColumn112
        '
        Me.DataGridViewTextBoxColumn112.DataPropertyName = "TranNote"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle42.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn112.DefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridViewTextBoxColumn112.HeaderText = "Note"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        Me.DataGridViewTextBoxColumn112.Width = 200
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 164)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(1110, 3)
        Me.Splitter3.TabIndex = 2
        Me.Splitter3.TabStop = False
        '
        'TransferHeaderGrid
        '
        Me.TransferHeaderGrid.AllowUserToAddRows = False
        Me.TransferHeaderGrid.AllowUserToDeleteRows = False
        Me.TransferHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle43.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle43.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TransferHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle43
        Me.TransferHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TransferHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn73, Me.ColTranNo, Me.DataGridViewTextBoxColumn79, Me.DataGridViewTextBoxColumn80, Me.DataGridViewTextBoxColumn99, Me.DataGridViewTextBoxColumn100})
        Me.TransferHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.TransferHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.TransferHeaderGrid.MultiSelect = False
        Me.TransferHeaderGrid.Name = "TransferHeaderGrid"
        Me.TransferHeaderGrid.ReadOnly = True
        Me.TransferHeaderGrid.RowHeadersVisible = False
        Me.TransferHeaderGrid.RowTemplate.Height = 20
        Me.TransferHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TransferHeaderGrid.Size = New System.Drawing.Size(1110, 164)
        Me.TransferHeaderGrid.TabIndex = 1
        '
        'DataGridViewTextBoxColumn73
        '
        Me.DataGridViewTextBoxColumn73.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn73.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        Me.DataGridViewTextBoxColumn73.ReadOnly = True
        '
        'ColTranNo
        '
        Me.ColTranNo.DataPropertyName = "DocNo"
        Me.ColTranNo.HeaderText = "Transfer No."
        Me.ColTranNo.Name = "ColTranNo"
        Me.ColTranNo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn79
        '
        Me.DataGridViewTextBoxColumn79.DataPropertyName = "DocDate"
        Me.DataGridViewTextBoxColumn79.HeaderText = "DocDate"
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        Me.DataGridViewTextBoxColumn79.ReadOnly = True
        Me.DataGridViewTextBoxColumn79.Visible = False
        '
        'DataGridViewTextBoxColumn80
        '
        Me.DataGridViewTextBoxColumn80.DataPropertyName = "DocDateDisplay"
        Me.DataGridViewTextBoxColumn80.HeaderText = "Transfer Date"
        Me.DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
    End Sub

End Class
