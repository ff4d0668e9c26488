<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewFreeSPSalesActual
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption
        Me.gboxSales = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblSalesName = New System.Windows.Forms.Label
        Me.lblSalesNo = New System.Windows.Forms.Label
        Me.lblTargetDesc = New System.Windows.Forms.Label
        Me.lblTargetCode = New System.Windows.Forms.Label
        Me.dgSalesActual = New System.Windows.Forms.DataGridView
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColTargetAmt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColActualAmt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColTargetQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColActualQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColActualQtyDisplay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnClose = New System.Windows.Forms.Button
        Me.gboxSales.SuspendLayout()
        CType(Me.dgSalesActual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(794, 30)
        Me.xpcFormName.TabIndex = 1
        Me.xpcFormName.Text = "  View Promotion Target Sales Actual"
        '
        'gboxSales
        '
        Me.gboxSales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gboxSales.Controls.Add(Me.Label6)
        Me.gboxSales.Controls.Add(Me.Label5)
        Me.gboxSales.Controls.Add(Me.lblSalesName)
        Me.gboxSales.Controls.Add(Me.lblSalesNo)
        Me.gboxSales.Controls.Add(Me.lblTargetDesc)
        Me.gboxSales.Controls.Add(Me.lblTargetCode)
        Me.gboxSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gboxSales.Location = New System.Drawing.Point(12, 37)
        Me.gboxSales.Name = "gboxSales"
        Me.gboxSales.Size = New System.Drawing.Size(770, 100)
        Me.gboxSales.TabIndex = 2
        Me.gboxSales.TabStop = False
        Me.gboxSales.Text = "Sales Info"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Sales :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Target :"
        '
        'lblSalesName
        '
        Me.lblSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesName.Location = New System.Drawing.Point(166, 50)
        Me.lblSalesName.Name = "lblSalesName"
        Me.lblSalesName.Size = New System.Drawing.Size(300, 21)
        Me.lblSalesName.TabIndex = 3
        Me.lblSalesName.Text = "lblSalesName"
        Me.lblSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSalesNo
        '
        Me.lblSalesNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesNo.Location = New System.Drawing.Point(60, 50)
        Me.lblSalesNo.Name = "lblSalesNo"
        Me.lblSalesNo.Size = New System.Drawing.Size(100, 21)
        Me.lblSalesNo.TabIndex = 2
        Me.lblSalesNo.Text = "lblSalesNo"
        Me.lblSalesNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTargetDesc
        '
        Me.lblTargetDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTargetDesc.Location = New System.Drawing.Point(166, 17)
        Me.lblTargetDesc.Name = "lblTargetDesc"
        Me.lblTargetDesc.Size = New System.Drawing.Size(300, 21)
        Me.lblTargetDesc.TabIndex = 1
        Me.lblTargetDesc.Text = "lblTargetDesc"
        Me.lblTargetDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTargetCode
        '
        Me.lblTargetCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTargetCode.Location = New System.Drawing.Point(60, 17)
        Me.lblTargetCode.Name = "lblTargetCode"
        Me.lblTargetCode.Size = New System.Drawing.Size(100, 21)
        Me.lblTargetCode.TabIndex = 0
        Me.lblTargetCode.Text = "lblTargetCode"
        Me.lblTargetCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgSalesActual
        '
        Me.dgSalesActual.AllowUserToAddRows = False
        Me.dgSalesActual.AllowUserToDeleteRows = False
        Me.dgSalesActual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgSalesActual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSalesActual.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.ColItemCode, Me.ColItemDesc, Me.ColTargetAmt, Me.ColActualAmt, Me.ColTargetQty, Me.ColActualQty, Me.ColActualQtyDisplay})
        Me.dgSalesActual.Location = New System.Drawing.Point(12, 143)
        Me.dgSalesActual.Name = "dgSalesActual"
        Me.dgSalesActual.ReadOnly = True
        Me.dgSalesActual.RowHeadersVisible = False
        Me.dgSalesActual.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSalesActual.ShowCellErrors = False
        Me.dgSalesActual.ShowCellToolTips = False
        Me.dgSalesActual.ShowEditingIcon = False
        Me.dgSalesActual.ShowRowErrors = False
        Me.dgSalesActual.Size = New System.Drawing.Size(770, 381)
        Me.dgSalesActual.TabIndex = 3
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "SeqNo"
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 40
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "ItemCode"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "ItemDesc"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 300
        '
        'ColTargetAmt
        '
        Me.ColTargetAmt.DataPropertyName = "TargetAmt"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "#,##0.00"
        Me.ColTargetAmt.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColTargetAmt.HeaderText = "Target Amount"
        Me.ColTargetAmt.Name = "ColTargetAmt"
        Me.ColTargetAmt.ReadOnly = True
        Me.ColTargetAmt.Visible = False
        '
        'ColActualAmt
        '
        Me.ColActualAmt.DataPropertyName = "ActualAmt"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "#,##0.00"
        Me.ColActualAmt.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColActualAmt.HeaderText = "Actual Amount"
        Me.ColActualAmt.Name = "ColActualAmt"
        Me.ColActualAmt.ReadOnly = True
        Me.ColActualAmt.Width = 120
        '
        'ColTargetQty
        '
        Me.ColTargetQty.DataPropertyName = "TargetQty"
        Me.ColTargetQty.HeaderText = "Target Quantity"
        Me.ColTargetQty.Name = "ColTargetQty"
        Me.ColTargetQty.ReadOnly = True
        Me.ColTargetQty.Visible = False
        '
        'ColActualQty
        '
        Me.ColActualQty.DataPropertyName = "ActualQty"
        Me.ColActualQty.HeaderText = "Actual Quantity"
        Me.ColActualQty.Name = "ColActualQty"
        Me.ColActualQty.ReadOnly = True
        Me.ColActualQty.Visible = False
        Me.ColActualQty.Width = 200
        '
        'ColActualQtyDisplay
        '
        Me.ColActualQtyDisplay.DataPropertyName = "QtyDisplay"
        Me.ColActualQtyDisplay.HeaderText = "Actual Quantity"
        Me.ColActualQtyDisplay.Name = "ColActualQtyDisplay"
        Me.ColActualQtyDisplay.ReadOnly = True
        Me.ColActualQtyDisplay.Width = 200
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(682, 530)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 42
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmViewFreeSPSalesActual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.dgSalesActual)
        Me.Controls.Add(Me.gboxSales)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewFreeSPSalesActual"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gboxSales.ResumeLayout(False)
        Me.gboxSales.PerformLayout()
        CType(Me.dgSalesActual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gboxSales As System.Windows.Forms.GroupBox
    Friend WithEvents dgSalesActual As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblSalesName As System.Windows.Forms.Label
    Friend WithEvents lblSalesNo As System.Windows.Forms.Label
    Friend WithEvents lblTargetDesc As System.Windows.Forms.Label
    Friend WithEvents lblTargetCode As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTargetAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColActualAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTargetQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColActualQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColActualQtyDisplay As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
