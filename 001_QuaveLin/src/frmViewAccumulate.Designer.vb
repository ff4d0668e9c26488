<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewAccumulate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnLookupCust = New System.Windows.Forms.Button
        Me.lblCustName = New System.Windows.Forms.Label
        Me.txtCustNo = New System.Windows.Forms.TextBox
        Me.TabControlAccumulate = New System.Windows.Forms.TabControl
        Me.TabPageAccPurchase = New System.Windows.Forms.TabPage
        Me.dgvAccPurchase = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPageAccDiscount = New System.Windows.Forms.TabPage
        Me.dgvAccDiscount = New System.Windows.Forms.DataGridView
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column14 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPageAccFreeItem = New System.Windows.Forms.TabPage
        Me.dgvAccFreeItem = New System.Windows.Forms.DataGridView
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column27 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPageAccPoint = New System.Windows.Forms.TabPage
        Me.dgvAccPoint = New System.Windows.Forms.DataGridView
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column32 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column35 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column36 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1.SuspendLayout()
        Me.TabControlAccumulate.SuspendLayout()
        Me.TabPageAccPurchase.SuspendLayout()
        CType(Me.dgvAccPurchase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAccDiscount.SuspendLayout()
        CType(Me.dgvAccDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAccFreeItem.SuspendLayout()
        CType(Me.dgvAccFreeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAccPoint.SuspendLayout()
        CType(Me.dgvAccPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xpcFormName
        '
        Me.xpcFormName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(12, 12)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(770, 30)
        Me.xpcFormName.TabIndex = 1
        Me.xpcFormName.Text = " View Accumulate"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnLookupCust)
        Me.GroupBox1.Controls.Add(Me.lblCustName)
        Me.GroupBox1.Controls.Add(Me.txtCustNo)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(600, 90)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Customer :"
        '
        'btnLookupCust
        '
        Me.btnLookupCust.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupCust.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupCust.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupCust.Location = New System.Drawing.Point(202, 20)
        Me.btnLookupCust.Name = "btnLookupCust"
        Me.btnLookupCust.Size = New System.Drawing.Size(24, 24)
        Me.btnLookupCust.TabIndex = 4
        Me.btnLookupCust.TabStop = False
        Me.btnLookupCust.UseVisualStyleBackColor = False
        '
        'lblCustName
        '
        Me.lblCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCustName.Location = New System.Drawing.Point(233, 22)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(300, 21)
        Me.lblCustName.TabIndex = 1
        Me.lblCustName.Text = "lblCustName"
        Me.lblCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCustNo
        '
        Me.txtCustNo.Location = New System.Drawing.Point(96, 22)
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Size = New System.Drawing.Size(100, 21)
        Me.txtCustNo.TabIndex = 0
        '
        'TabControlAccumulate
        '
        Me.TabControlAccumulate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlAccumulate.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControlAccumulate.Controls.Add(Me.TabPageAccPurchase)
        Me.TabControlAccumulate.Controls.Add(Me.TabPageAccDiscount)
        Me.TabControlAccumulate.Controls.Add(Me.TabPageAccFreeItem)
        Me.TabControlAccumulate.Controls.Add(Me.TabPageAccPoint)
        Me.TabControlAccumulate.Location = New System.Drawing.Point(12, 144)
        Me.TabControlAccumulate.Name = "TabControlAccumulate"
        Me.TabControlAccumulate.SelectedIndex = 0
        Me.TabControlAccumulate.Size = New System.Drawing.Size(770, 316)
        Me.TabControlAccumulate.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControlAccumulate.TabIndex = 7
        '
        'TabPageAccPurchase
        '
        Me.TabPageAccPurchase.Controls.Add(Me.dgvAccPurchase)
        Me.TabPageAccPurchase.Location = New System.Drawing.Point(4, 25)
        Me.TabPageAccPurchase.Name = "TabPageAccPurchase"
        Me.TabPageAccPurchase.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAccPurchase.Size = New System.Drawing.Size(762, 287)
        Me.TabPageAccPurchase.TabIndex = 0
        Me.TabPageAccPurchase.Text = "Accumulate Purchase"
        Me.TabPageAccPurchase.UseVisualStyleBackColor = True
        '
        'dgvAccPurchase
        '
        Me.dgvAccPurchase.AllowUserToAddRows = False
        Me.dgvAccPurchase.AllowUserToDeleteRows = False
        Me.dgvAccPurchase.AllowUserToResizeRows = False
        Me.dgvAccPurchase.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAccPurchase.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.dgvAccPurchase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAccPurchase.Location = New System.Drawing.Point(3, 3)
        Me.dgvAccPurchase.MultiSelect = False
        Me.dgvAccPurchase.Name = "dgvAccPurchase"
        Me.dgvAccPurchase.ReadOnly = True
        Me.dgvAccPurchase.RowHeadersWidth = 30
        Me.dgvAccPurchase.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAccPurchase.ShowCellErrors = False
        Me.dgvAccPurchase.ShowCellToolTips = False
        Me.dgvAccPurchase.ShowEditingIcon = False
        Me.dgvAccPurchase.ShowRowErrors = False
        Me.dgvAccPurchase.Size = New System.Drawing.Size(756, 281)
        Me.dgvAccPurchase.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "PromType"
        Me.Column1.HeaderText = "Promotion Type"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 120
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "PromNo"
        Me.Column2.HeaderText = "Promotion No"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "ItemCode"
        Me.Column3.HeaderText = "ItemCode"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "ItemDesc"
        Me.Column4.HeaderText = "Description"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 250
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "DisplayQty"
        Me.Column5.HeaderText = "Qty"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 120
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "Amount"
        DataGridViewCellStyle1.Format = "#,##0.00"
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column6.HeaderText = "Amount"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "Qty"
        Me.Column7.HeaderText = "Qty"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Visible = False
        '
        'TabPageAccDiscount
        '
        Me.TabPageAccDiscount.Controls.Add(Me.dgvAccDiscount)
        Me.TabPageAccDiscount.Location = New System.Drawing.Point(4, 25)
        Me.TabPageAccDiscount.Name = "TabPageAccDiscount"
        Me.TabPageAccDiscount.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAccDiscount.Size = New System.Drawing.Size(762, 287)
        Me.TabPageAccDiscount.TabIndex = 1
        Me.TabPageAccDiscount.Text = "Accumulate Discount"
        Me.TabPageAccDiscount.UseVisualStyleBackColor = True
        '
        'dgvAccDiscount
        '
        Me.dgvAccDiscount.AllowUserToAddRows = False
        Me.dgvAccDiscount.AllowUserToDeleteRows = False
        Me.dgvAccDiscount.AllowUserToResizeRows = False
        Me.dgvAccDiscount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAccDiscount.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column14, Me.Column15, Me.Column16})
        Me.dgvAccDiscount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAccDiscount.Location = New System.Drawing.Point(3, 3)
        Me.dgvAccDiscount.MultiSelect = False
        Me.dgvAccDiscount.Name = "dgvAccDiscount"
        Me.dgvAccDiscount.ReadOnly = True
        Me.dgvAccDiscount.RowHeadersWidth = 30
        Me.dgvAccDiscount.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAccDiscount.ShowCellErrors = False
        Me.dgvAccDiscount.ShowCellToolTips = False
        Me.dgvAccDiscount.ShowEditingIcon = False
        Me.dgvAccDiscount.ShowRowErrors = False
        Me.dgvAccDiscount.Size = New System.Drawing.Size(756, 281)
        Me.dgvAccDiscount.TabIndex = 2
        '
        'Column8
        '
        Me.Column8.DataPropertyName = "PromType"
        Me.Column8.HeaderText = "Promotion Type"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 120
        '
        'Column9
        '
        Me.Column9.DataPropertyName = "PromNo"
        Me.Column9.HeaderText = "Promotion No"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 120
        '
        'Column10
        '
        Me.Column10.DataPropertyName = "TotalAmount"
        Me.Column10.HeaderText = "Total Amount"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        '
        'Column11
        '
        Me.Column11.DataPropertyName = "DiscAmt"
        Me.Column11.HeaderText = "Discount Amount"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        Me.Column11.Width = 120
        '
        'Column12
        '
        Me.Column12.DataPropertyName = "UseDiscAmt"
        Me.Column12.HeaderText = "Use Amount"
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        Me.Column12.Width = 120
        '
        'Column13
        '
        Me.Column13.DataPropertyName = "BalanceDiscAmt"
        Me.Column13.HeaderText = "Balance Amount"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.Width = 120
        '
        'Column14
        '
        Me.Column14.DataPropertyName = "Alway"
        Me.Column14.HeaderText = "Alway"
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        Me.Column14.Width = 80
        '
        'Column15
        '
        Me.Column15.DataPropertyName = "StartDate"
        Me.Column15.HeaderText = "StartDate"
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        '
        'Column16
        '
        Me.Column16.DataPropertyName = "EndDate"
        Me.Column16.HeaderText = "EndDate"
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        '
        'TabPageAccFreeItem
        '
        Me.TabPageAccFreeItem.Controls.Add(Me.dgvAccFreeItem)
        Me.TabPageAccFreeItem.Location = New System.Drawing.Point(4, 25)
        Me.TabPageAccFreeItem.Name = "TabPageAccFreeItem"
        Me.TabPageAccFreeItem.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAccFreeItem.Size = New System.Drawing.Size(762, 287)
        Me.TabPageAccFreeItem.TabIndex = 2
        Me.TabPageAccFreeItem.Text = "Accumulate FreeItem"
        Me.TabPageAccFreeItem.UseVisualStyleBackColor = True
        '
        'dgvAccFreeItem
        '
        Me.dgvAccFreeItem.AllowUserToAddRows = False
        Me.dgvAccFreeItem.AllowUserToDeleteRows = False
        Me.dgvAccFreeItem.AllowUserToResizeRows = False
        Me.dgvAccFreeItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAccFreeItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column17, Me.Column18, Me.Column19, Me.Column20, Me.Column21, Me.Column22, Me.Column23, Me.Column24, Me.Column25, Me.Column26, Me.Column27, Me.Column28, Me.Column29})
        Me.dgvAccFreeItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAccFreeItem.Location = New System.Drawing.Point(3, 3)
        Me.dgvAccFreeItem.MultiSelect = False
        Me.dgvAccFreeItem.Name = "dgvAccFreeItem"
        Me.dgvAccFreeItem.ReadOnly = True
        Me.dgvAccFreeItem.RowHeadersWidth = 30
        Me.dgvAccFreeItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAccFreeItem.ShowCellErrors = False
        Me.dgvAccFreeItem.ShowCellToolTips = False
        Me.dgvAccFreeItem.ShowEditingIcon = False
        Me.dgvAccFreeItem.ShowRowErrors = False
        Me.dgvAccFreeItem.Size = New System.Drawing.Size(756, 281)
        Me.dgvAccFreeItem.TabIndex = 1
        '
        'Column17
        '
        Me.Column17.DataPropertyName = "PromType"
        Me.Column17.HeaderText = "Promotion Type"
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        Me.Column17.Width = 120
        '
        'Column18
        '
        Me.Column18.DataPropertyName = "PromNo"
        Me.Column18.HeaderText = "Promotion No"
        Me.Column18.Name = "Column18"
        Me.Column18.ReadOnly = True
        Me.Column18.Width = 120
        '
        'Column19
        '
        Me.Column19.DataPropertyName = "ItemCode"
        Me.Column19.HeaderText = "ItemCode"
        Me.Column19.Name = "Column19"
        Me.Column19.ReadOnly = True
        '
        'Column20
        '
        Me.Column20.DataPropertyName = "ItemDesc"
        Me.Column20.HeaderText = "Description"
        Me.Column20.Name = "Column20"
        Me.Column20.ReadOnly = True
        Me.Column20.Width = 250
        '
        'Column21
        '
        Me.Column21.DataPropertyName = "DisplayQty"
        Me.Column21.HeaderText = "Qty"
        Me.Column21.Name = "Column21"
        Me.Column21.ReadOnly = True
        '
        'Column22
        '
        Me.Column22.DataPropertyName = "Qty"
        Me.Column22.HeaderText = "Qty"
        Me.Column22.Name = "Column22"
        Me.Column22.ReadOnly = True
        Me.Column22.Visible = False
        '
        'Column23
        '
        Me.Column23.DataPropertyName = "DisplayUseQty"
        Me.Column23.HeaderText = "Use Qty"
        Me.Column23.Name = "Column23"
        Me.Column23.ReadOnly = True
        '
        'Column24
        '
        Me.Column24.DataPropertyName = "UseQty"
        Me.Column24.HeaderText = "UseQty"
        Me.Column24.Name = "Column24"
        Me.Column24.ReadOnly = True
        Me.Column24.Visible = False
        '
        'Column25
        '
        Me.Column25.DataPropertyName = "DisplayBalanceQty"
        Me.Column25.HeaderText = "Balance Qty"
        Me.Column25.Name = "Column25"
        Me.Column25.ReadOnly = True
        '
        'Column26
        '
        Me.Column26.DataPropertyName = "BalanceQty"
        Me.Column26.HeaderText = "BalanceQty"
        Me.Column26.Name = "Column26"
        Me.Column26.ReadOnly = True
        Me.Column26.Visible = False
        '
        'Column27
        '
        Me.Column27.DataPropertyName = "Alway"
        Me.Column27.HeaderText = "Alway"
        Me.Column27.Name = "Column27"
        Me.Column27.ReadOnly = True
        Me.Column27.Width = 80
        '
        'Column28
        '
        Me.Column28.DataPropertyName = "StartDate"
        Me.Column28.HeaderText = "StartDate"
        Me.Column28.Name = "Column28"
        Me.Column28.ReadOnly = True
        '
        'Column29
        '
        Me.Column29.DataPropertyName = "EndDate"
        Me.Column29.HeaderText = "EndDate"
        Me.Column29.Name = "Column29"
        Me.Column29.ReadOnly = True
        '
        'TabPageAccPoint
        '
        Me.TabPageAccPoint.Controls.Add(Me.dgvAccPoint)
        Me.TabPageAccPoint.Location = New System.Drawing.Point(4, 25)
        Me.TabPageAccPoint.Name = "TabPageAccPoint"
        Me.TabPageAccPoint.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAccPoint.Size = New System.Drawing.Size(762, 287)
        Me.TabPageAccPoint.TabIndex = 3
        Me.TabPageAccPoint.Text = "Accumulate Point"
        Me.TabPageAccPoint.UseVisualStyleBackColor = True
        '
        'dgvAccPoint
        '
        Me.dgvAccPoint.AllowUserToAddRows = False
        Me.dgvAccPoint.AllowUserToDeleteRows = False
        Me.dgvAccPoint.AllowUserToResizeRows = False
        Me.dgvAccPoint.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAccPoint.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column30, Me.Column31, Me.Column32, Me.Column33, Me.Column34, Me.Column35, Me.Column36, Me.Column37})
        Me.dgvAccPoint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAccPoint.Location = New System.Drawing.Point(3, 3)
        Me.dgvAccPoint.MultiSelect = False
        Me.dgvAccPoint.Name = "dgvAccPoint"
        Me.dgvAccPoint.ReadOnly = True
        Me.dgvAccPoint.RowHeadersWidth = 30
        Me.dgvAccPoint.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAccPoint.ShowCellErrors = False
        Me.dgvAccPoint.ShowCellToolTips = False
        Me.dgvAccPoint.ShowEditingIcon = False
        Me.dgvAccPoint.ShowRowErrors = False
        Me.dgvAccPoint.Size = New System.Drawing.Size(756, 281)
        Me.dgvAccPoint.TabIndex = 1
        '
        'Column30
        '
        Me.Column30.DataPropertyName = "PromType"
        Me.Column30.HeaderText = "Promotion Type"
        Me.Column30.Name = "Column30"
        Me.Column30.ReadOnly = True
        Me.Column30.Width = 120
        '
        'Column31
        '
        Me.Column31.DataPropertyName = "PromNo"
        Me.Column31.HeaderText = "Promotion No"
        Me.Column31.Name = "Column31"
        Me.Column31.ReadOnly = True
        Me.Column31.Width = 120
        '
        'Column32
        '
        Me.Column32.DataPropertyName = "Point"
        Me.Column32.HeaderText = "Point"
        Me.Column32.Name = "Column32"
        Me.Column32.ReadOnly = True
        '
        'Column33
        '
        Me.Column33.DataPropertyName = "UsePoint"
        Me.Column33.HeaderText = "Use Point"
        Me.Column33.Name = "Column33"
        Me.Column33.ReadOnly = True
        '
        'Column34
        '
        Me.Column34.DataPropertyName = "BalancePoint"
        Me.Column34.HeaderText = "Balance Point"
        Me.Column34.Name = "Column34"
        Me.Column34.ReadOnly = True
        '
        'Column35
        '
        Me.Column35.DataPropertyName = "Alway"
        Me.Column35.HeaderText = "Alway"
        Me.Column35.Name = "Column35"
        Me.Column35.ReadOnly = True
        Me.Column35.Width = 80
        '
        'Column36
        '
        Me.Column36.DataPropertyName = "StartDate"
        Me.Column36.HeaderText = "StartDate"
        Me.Column36.Name = "Column36"
        Me.Column36.ReadOnly = True
        '
        'Column37
        '
        Me.Column37.DataPropertyName = "EndDate"
        Me.Column37.HeaderText = "EndDate"
        Me.Column37.Name = "Column37"
        Me.Column37.ReadOnly = True
        '
        'frmViewAccumulate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 472)
        Me.Controls.Add(Me.TabControlAccumulate)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewAccumulate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Accumulate"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlAccumulate.ResumeLayout(False)
        Me.TabPageAccPurchase.ResumeLayout(False)
        CType(Me.dgvAccPurchase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAccDiscount.ResumeLayout(False)
        CType(Me.dgvAccDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAccFreeItem.ResumeLayout(False)
        CType(Me.dgvAccFreeItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAccPoint.ResumeLayout(False)
        CType(Me.dgvAccPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents txtCustNo As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupCust As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControlAccumulate As System.Windows.Forms.TabControl
    Friend WithEvents TabPageAccPurchase As System.Windows.Forms.TabPage
    Friend WithEvents dgvAccPurchase As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPageAccDiscount As System.Windows.Forms.TabPage
    Friend WithEvents dgvAccDiscount As System.Windows.Forms.DataGridView
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPageAccFreeItem As System.Windows.Forms.TabPage
    Friend WithEvents dgvAccFreeItem As System.Windows.Forms.DataGridView
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPageAccPoint As System.Windows.Forms.TabPage
    Friend WithEvents dgvAccPoint As System.Windows.Forms.DataGridView
    Friend WithEvents Column30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column35 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column37 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
