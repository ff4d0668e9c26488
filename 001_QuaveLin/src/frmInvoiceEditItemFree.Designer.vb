<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvoiceEditItemFree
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
        Me.gbFreeItem = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblQty = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblItemDesc = New System.Windows.Forms.Label
        Me.cboFreeItem = New System.Windows.Forms.ComboBox
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption
        Me.gbFreeGroup = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblGroupQtyTotal = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblGroupDesc = New System.Windows.Forms.Label
        Me.lblGroupQty = New System.Windows.Forms.Label
        Me.dgFreeGroup = New System.Windows.Forms.DataGridView
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFreeQtyTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gbFreeItem.SuspendLayout()
        Me.gbFreeGroup.SuspendLayout()
        CType(Me.dgFreeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbFreeItem
        '
        Me.gbFreeItem.Controls.Add(Me.Label2)
        Me.gbFreeItem.Controls.Add(Me.lblQty)
        Me.gbFreeItem.Controls.Add(Me.Label1)
        Me.gbFreeItem.Controls.Add(Me.lblUnit)
        Me.gbFreeItem.Controls.Add(Me.txtQty)
        Me.gbFreeItem.Controls.Add(Me.Label12)
        Me.gbFreeItem.Controls.Add(Me.lblItemDesc)
        Me.gbFreeItem.Controls.Add(Me.cboFreeItem)
        Me.gbFreeItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbFreeItem.Location = New System.Drawing.Point(3, 3)
        Me.gbFreeItem.Name = "gbFreeItem"
        Me.gbFreeItem.Size = New System.Drawing.Size(578, 80)
        Me.gbFreeItem.TabIndex = 0
        Me.gbFreeItem.TabStop = False
        Me.gbFreeItem.Text = "Free Item"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(370, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Free"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQty.Location = New System.Drawing.Point(370, 40)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(60, 20)
        Me.lblQty.TabIndex = 76
        Me.lblQty.Text = "0"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(498, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 20)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "Unit"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUnit
        '
        Me.lblUnit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnit.Location = New System.Drawing.Point(498, 40)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(56, 20)
        Me.lblUnit.TabIndex = 74
        Me.lblUnit.Text = "Label1"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtQty.Location = New System.Drawing.Point(436, 40)
        Me.txtQty.MaxLength = 8
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(56, 20)
        Me.txtQty.TabIndex = 72
        Me.txtQty.Text = "0000.000"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(436, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 20)
        Me.Label12.TabIndex = 73
        Me.Label12.Text = "Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemDesc
        '
        Me.lblItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblItemDesc.Location = New System.Drawing.Point(152, 40)
        Me.lblItemDesc.Name = "lblItemDesc"
        Me.lblItemDesc.Size = New System.Drawing.Size(212, 20)
        Me.lblItemDesc.TabIndex = 71
        Me.lblItemDesc.Text = "lblItemDesc"
        Me.lblItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFreeItem
        '
        Me.cboFreeItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboFreeItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFreeItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboFreeItem.FormattingEnabled = True
        Me.cboFreeItem.Location = New System.Drawing.Point(6, 40)
        Me.cboFreeItem.Name = "cboFreeItem"
        Me.cboFreeItem.Size = New System.Drawing.Size(140, 21)
        Me.cboFreeItem.TabIndex = 69
        '
        'xpcFormName
        '
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(584, 30)
        Me.xpcFormName.TabIndex = 42
        Me.xpcFormName.Text = "Edit Free"
        '
        'gbFreeGroup
        '
        Me.gbFreeGroup.Controls.Add(Me.Label5)
        Me.gbFreeGroup.Controls.Add(Me.lblGroupQtyTotal)
        Me.gbFreeGroup.Controls.Add(Me.Label4)
        Me.gbFreeGroup.Controls.Add(Me.lblGroupDesc)
        Me.gbFreeGroup.Controls.Add(Me.lblGroupQty)
        Me.gbFreeGroup.Controls.Add(Me.dgFreeGroup)
        Me.gbFreeGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbFreeGroup.Location = New System.Drawing.Point(3, 89)
        Me.gbFreeGroup.Name = "gbFreeGroup"
        Me.gbFreeGroup.Size = New System.Drawing.Size(578, 231)
        Me.gbFreeGroup.TabIndex = 43
        Me.gbFreeGroup.TabStop = False
        Me.gbFreeGroup.Text = "Free Group"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(436, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 20)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "Quantity"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGroupQtyTotal
        '
        Me.lblGroupQtyTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGroupQtyTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGroupQtyTotal.Location = New System.Drawing.Point(436, 31)
        Me.lblGroupQtyTotal.Name = "lblGroupQtyTotal"
        Me.lblGroupQtyTotal.Size = New System.Drawing.Size(60, 20)
        Me.lblGroupQtyTotal.TabIndex = 80
        Me.lblGroupQtyTotal.Text = "0"
        Me.lblGroupQtyTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(370, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 20)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "Free"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGroupDesc
        '
        Me.lblGroupDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGroupDesc.Location = New System.Drawing.Point(6, 31)
        Me.lblGroupDesc.Name = "lblGroupDesc"
        Me.lblGroupDesc.Size = New System.Drawing.Size(358, 20)
        Me.lblGroupDesc.TabIndex = 72
        Me.lblGroupDesc.Text = "Label3"
        Me.lblGroupDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGroupQty
        '
        Me.lblGroupQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblGroupQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGroupQty.Location = New System.Drawing.Point(370, 31)
        Me.lblGroupQty.Name = "lblGroupQty"
        Me.lblGroupQty.Size = New System.Drawing.Size(60, 20)
        Me.lblGroupQty.TabIndex = 78
        Me.lblGroupQty.Text = "0"
        Me.lblGroupQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgFreeGroup
        '
        Me.dgFreeGroup.AllowUserToAddRows = False
        Me.dgFreeGroup.AllowUserToDeleteRows = False
        Me.dgFreeGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgFreeGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFreeGroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColItemCode, Me.ColItemDesc, Me.ColQty, Me.ColFreeQtyTotal})
        Me.dgFreeGroup.Location = New System.Drawing.Point(6, 54)
        Me.dgFreeGroup.Name = "dgFreeGroup"
        Me.dgFreeGroup.RowHeadersVisible = False
        Me.dgFreeGroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgFreeGroup.ShowCellErrors = False
        Me.dgFreeGroup.ShowCellToolTips = False
        Me.dgFreeGroup.ShowEditingIcon = False
        Me.dgFreeGroup.ShowRowErrors = False
        Me.dgFreeGroup.Size = New System.Drawing.Size(566, 171)
        Me.dgFreeGroup.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(492, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 30)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(386, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 4
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.gbFreeItem, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gbFreeGroup, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 36)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(584, 314)
        Me.TableLayoutPanel1.TabIndex = 44
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 356)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 45)
        Me.Panel1.TabIndex = 45
        '
        'ColItemCode
        '
        Me.ColItemCode.HeaderText = "Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        Me.ColItemCode.Width = 120
        '
        'ColItemDesc
        '
        Me.ColItemDesc.HeaderText = "Description"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 300
        '
        'ColQty
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColQty.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColQty.HeaderText = "Quantity"
        Me.ColQty.Name = "ColQty"
        '
        'ColFreeQtyTotal
        '
        Me.ColFreeQtyTotal.HeaderText = "FreeQtyTotal"
        Me.ColFreeQtyTotal.Name = "ColFreeQtyTotal"
        Me.ColFreeQtyTotal.ReadOnly = True
        Me.ColFreeQtyTotal.Visible = False
        '
        'frmInvoiceEditItemFree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 401)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.xpcFormName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvoiceEditItemFree"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbFreeItem.ResumeLayout(False)
        Me.gbFreeItem.PerformLayout()
        Me.gbFreeGroup.ResumeLayout(False)
        CType(Me.dgFreeGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbFreeItem As System.Windows.Forms.GroupBox
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbFreeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents cboFreeItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblItemDesc As System.Windows.Forms.Label
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents dgFreeGroup As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents lblGroupDesc As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblGroupQty As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblGroupQtyTotal As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeQtyTotal As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
