<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntrySuperSKU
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntrySuperSKU))
        Me.xcpName = New SteepValley.Windows.Forms.XPCaption()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSuperSKU = New System.Windows.Forms.Label()
        Me.btnLookupSuperSKU = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSuperSKUDesc = New System.Windows.Forms.Label()
        Me.dgProduct = New System.Windows.Forms.DataGridView()
        Me.ColChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddProduct = New System.Windows.Forms.Button()
        Me.btnRemoveProduct = New System.Windows.Forms.Button()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.Panel1.SuspendLayout()
        CType(Me.dgProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xcpName
        '
        Me.xcpName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xcpName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xcpName.Location = New System.Drawing.Point(0, 0)
        Me.xcpName.Name = "xcpName"
        Me.xcpName.Size = New System.Drawing.Size(544, 30)
        Me.xcpName.TabIndex = 38
        Me.xcpName.Text = " Super SKU"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(444, 452)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 30)
        Me.btnClose.TabIndex = 40
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(338, 452)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 39
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblSuperSKU)
        Me.Panel1.Controls.Add(Me.btnLookupSuperSKU)
        Me.Panel1.Controls.Add(Me.lblSuperSKUDesc)
        Me.Panel1.Location = New System.Drawing.Point(12, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(520, 70)
        Me.Panel1.TabIndex = 41
        '
        'lblSuperSKU
        '
        Me.lblSuperSKU.BackColor = System.Drawing.SystemColors.Control
        Me.lblSuperSKU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSuperSKU.Location = New System.Drawing.Point(80, 10)
        Me.lblSuperSKU.Name = "lblSuperSKU"
        Me.lblSuperSKU.Size = New System.Drawing.Size(120, 20)
        Me.lblSuperSKU.TabIndex = 62
        Me.lblSuperSKU.Text = "lblSuperSKU"
        Me.lblSuperSKU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupSuperSKU
        '
        Me.btnLookupSuperSKU.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSuperSKU.ImageIndex = 0
        Me.btnLookupSuperSKU.ImageList = Me.ImageList1
        Me.btnLookupSuperSKU.Location = New System.Drawing.Point(206, 9)
        Me.btnLookupSuperSKU.Name = "btnLookupSuperSKU"
        Me.btnLookupSuperSKU.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSuperSKU.TabIndex = 61
        Me.btnLookupSuperSKU.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'lblSuperSKUDesc
        '
        Me.lblSuperSKUDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSuperSKUDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSuperSKUDesc.Location = New System.Drawing.Point(80, 33)
        Me.lblSuperSKUDesc.Name = "lblSuperSKUDesc"
        Me.lblSuperSKUDesc.Size = New System.Drawing.Size(304, 20)
        Me.lblSuperSKUDesc.TabIndex = 60
        Me.lblSuperSKUDesc.Text = "lblSuperSKUDesc"
        Me.lblSuperSKUDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgProduct
        '
        Me.dgProduct.AllowUserToAddRows = False
        Me.dgProduct.AllowUserToDeleteRows = False
        Me.dgProduct.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgProduct.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgProduct.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChecked, Me.ColItemCode, Me.ColItemDesc})
        Me.dgProduct.Location = New System.Drawing.Point(12, 149)
        Me.dgProduct.Name = "dgProduct"
        Me.dgProduct.ReadOnly = True
        Me.dgProduct.RowHeadersVisible = False
        Me.dgProduct.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgProduct.Size = New System.Drawing.Size(520, 297)
        Me.dgProduct.TabIndex = 63
        '
        'ColChecked
        '
        Me.ColChecked.HeaderText = "#"
        Me.ColChecked.Name = "ColChecked"
        Me.ColChecked.ReadOnly = True
        Me.ColChecked.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColChecked.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColChecked.Width = 30
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        Me.ColItemCode.Width = 120
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "Description"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 300
        '
        'btnAddProduct
        '
        Me.btnAddProduct.Location = New System.Drawing.Point(326, 113)
        Me.btnAddProduct.Name = "btnAddProduct"
        Me.btnAddProduct.Size = New System.Drawing.Size(100, 30)
        Me.btnAddProduct.TabIndex = 65
        Me.btnAddProduct.Text = "Add Product"
        Me.btnAddProduct.UseVisualStyleBackColor = True
        '
        'btnRemoveProduct
        '
        Me.btnRemoveProduct.Location = New System.Drawing.Point(432, 113)
        Me.btnRemoveProduct.Name = "btnRemoveProduct"
        Me.btnRemoveProduct.Size = New System.Drawing.Size(100, 30)
        Me.btnRemoveProduct.TabIndex = 66
        Me.btnRemoveProduct.Text = "Romove Product"
        Me.btnRemoveProduct.UseVisualStyleBackColor = True
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 113)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(300, 30)
        Me.XpCaption1.TabIndex = 67
        Me.XpCaption1.Text = " Product List"
        '
        'frmEntrySuperSKU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnRemoveProduct)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnAddProduct)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.dgProduct)
        Me.Controls.Add(Me.xcpName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntrySuperSKU"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xcpName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblSuperSKUDesc As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnLookupSuperSKU As System.Windows.Forms.Button
    Friend WithEvents lblSuperSKU As System.Windows.Forms.Label
    Friend WithEvents dgProduct As System.Windows.Forms.DataGridView
    Friend WithEvents btnRemoveProduct As System.Windows.Forms.Button
    Friend WithEvents btnAddProduct As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ColChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
