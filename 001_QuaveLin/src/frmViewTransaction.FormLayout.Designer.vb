Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Partial Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim DataGridViewCellStyle139 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle140 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle141 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle142 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle143 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle144 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle145 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle146 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewCheckBoxColumn3})
        DataGridViewCellStyle139.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle139.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle139.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle139.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle139.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle139.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle139.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle139
        Me.DataGridView2.Location = New System.Drawing.Point(13, 16)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        DataGridViewCellStyle140.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle140.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle140.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle140.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle140.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle140.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle140.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle140
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(745, 179)
        Me.DataGridView2.TabIndex = 0
        'DataGridViewTextBoxColumn48
        Me.DataGridViewTextBoxColumn48.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn48.HeaderText = "Sales No"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.ReadOnly = True
        Me.DataGridViewTextBoxColumn48.Width = 80
        'DataGridViewTextBoxColumn49
        Me.DataGridViewTextBoxColumn49.DataPropertyName = "DocNo"
        Me.DataGridViewTextBoxColumn49.HeaderText = "Doc No."
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.ReadOnly = True
        'DataGridViewTextBoxColumn50
        Me.DataGridViewTextBoxColumn50.DataPropertyName = "DocDate"
        Me.DataGridViewTextBoxColumn50.HeaderText = "DocDate"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.ReadOnly = True
        Me.DataGridViewTextBoxColumn50.Visible = False
        'DataGridViewTextBoxColumn51
        Me.DataGridViewTextBoxColumn51.DataPropertyName = "DocDateDisplay"
        Me.DataGridViewTextBoxColumn51.HeaderText = "Document Date"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.ReadOnly = True
        'DataGridViewTextBoxColumn52
        Me.DataGridViewTextBoxColumn52.DataPropertyName = "ShipDate"
        Me.DataGridViewTextBoxColumn52.HeaderText = "ShipDate"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.ReadOnly = True
        'DataGridViewTextBoxColumn53
        Me.DataGridViewTextBoxColumn53.DataPropertyName = "ShipDateDisplay"
        Me.DataGridViewTextBoxColumn53.HeaderText = "Shipped Date"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.ReadOnly = True
        Me.DataGridViewTextBoxColumn53.Visible = False
        'DataGridViewTextBoxColumn54
        Me.DataGridViewTextBoxColumn54.DataPropertyName = "CustNo"
        Me.DataGridViewTextBoxColumn54.HeaderText = "Customer Code"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.ReadOnly = True
        'DataGridViewTextBoxColumn55
        Me.DataGridViewTextBoxColumn55.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn55.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.ReadOnly = True
        Me.DataGridViewTextBoxColumn55.Width = 200
        'DataGridViewTextBoxColumn56
        Me.DataGridViewTextBoxColumn56.DataPropertyName = "TotalBeforeDisc"
        DataGridViewCellStyle141.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle141
        Me.DataGridViewTextBoxColumn56.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.ReadOnly = True
        Me.DataGridViewTextBoxColumn56.Visible = False
        'DataGridViewTextBoxColumn57
        Me.DataGridViewTextBoxColumn57.DataPropertyName = "Discount"
        DataGridViewCellStyle142.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn57.DefaultCellStyle = DataGridViewCellStyle142
        Me.DataGridViewTextBoxColumn57.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.ReadOnly = True
        'DataGridViewTextBoxColumn58
        Me.DataGridViewTextBoxColumn58.DataPropertyName = "TotalAfterDisc"
        DataGridViewCellStyle143.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle143.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn58.DefaultCellStyle = DataGridViewCellStyle143
        Me.DataGridViewTextBoxColumn58.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.ReadOnly = True
        'DataGridViewTextBoxColumn59
        Me.DataGridViewTextBoxColumn59.DataPropertyName = "VatTotal"
        DataGridViewCellStyle144.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle144.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn59.DefaultCellStyle = DataGridViewCellStyle144
        Me.DataGridViewTextBoxColumn59.HeaderText = "VAT"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.ReadOnly = True
        'DataGridViewTextBoxColumn60
        Me.DataGridViewTextBoxColumn60.DataPropertyName = "NetTotal"
        DataGridViewCellStyle145.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle145.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn60.DefaultCellStyle = DataGridViewCellStyle145
        Me.DataGridViewTextBoxColumn60.HeaderText = "Net Total"
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.ReadOnly = True
        'DataGridViewTextBoxColumn61
        Me.DataGridViewTextBoxColumn61.DataPropertyName = "DocStatus"
        DataGridViewCellStyle146.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn61.DefaultCellStyle = DataGridViewCellStyle146
        Me.DataGridViewTextBoxColumn61.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.ReadOnly = True
        Me.DataGridViewTextBoxColumn61.Width = 50
        'DataGridViewCheckBoxColumn3
        Me.DataGridViewCheckBoxColumn3.DataPropertyName = "OneTime"
        Me.DataGridViewCheckBoxColumn3.HeaderText = "OneTime"
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.ReadOnly = True
        Me.DataGridViewCheckBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewCheckBoxColumn3.Width = 50
        'frmViewTransaction
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(1142, 571)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Controls.Add(Me.TabTransaction)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewTransaction"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View Transaction"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabTransaction.ResumeLayout(False)
        Me.SalesTab.ResumeLayout(False)
        Me.pnlTransacDetail.ResumeLayout(False)
        Me.Panel_DisplayTotal.ResumeLayout(False)
        Me.Panel_DisplayTotal.PerformLayout()
        CType(Me.OrderDetailCouponGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CustOneTime.ResumeLayout(False)
        Me.Panel_CustonetimeBody.ResumeLayout(False)
        CType(Me.OneTimeGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.OBTab.ResumeLayout(False)
        Me.pnlOrderDetail.ResumeLayout(False)
        CType(Me.OBDetailCouponGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OBDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OBHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PaymentTab.ResumeLayout(False)
        CType(Me.PaymentDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaymentHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SalesPlanTab.ResumeLayout(False)
        CType(Me.SalesPlanGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WorkingTab.ResumeLayout(False)
        CType(Me.WorkingGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CreditNoteTab.ResumeLayout(False)
        CType(Me.CNDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CNHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProductReqTab.ResumeLayout(False)
        CType(Me.ReqDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReqHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProductTransfer.ResumeLayout(False)
        CType(Me.TransferDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TransferHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CountStkOnVan.ResumeLayout(False)
        CType(Me.GridCountStkDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridCountStkHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CaseInsurance.ResumeLayout(False)
        CType(Me.CaseInsuranceDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaseInsuranceHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CaseRefund.ResumeLayout(False)
        CType(Me.CaseRefundDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaseRefundHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BuyBottle.ResumeLayout(False)
        CType(Me.BottleDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottleHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageTransferMoney.ResumeLayout(False)
        CType(Me.dgTransMoneyD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgTransMoneyH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageExchange.ResumeLayout(False)
        CType(Me.ExchangeDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExchangeHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageReward.ResumeLayout(False)
        CType(Me.RewardTransDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RewardTransHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPSTrackingTab.ResumeLayout(False)
        CType(Me.GPSTrackingGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CustGPSTab.ResumeLayout(False)
        CType(Me.GPSCustomerGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MustSellTab.ResumeLayout(False)
        CType(Me.MustSellDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MustSellHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CustomerIssueTab.ResumeLayout(False)
        CType(Me.CustomerIssueGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CallCardTab.ResumeLayout(False)
        CType(Me.CCDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CCHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabReturn.ResumeLayout(False)
        CType(Me.ReturnDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReturnHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
