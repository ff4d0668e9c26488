<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptGISCustShopType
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptGISCustShopType))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.gbRegion = New System.Windows.Forms.GroupBox()
        Me.chbAllReqion = New System.Windows.Forms.CheckBox()
        Me.dgvRegion = New System.Windows.Forms.DataGridView()
        Me.colRegionSeq = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colRegionCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRegionDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkAllShopType = New System.Windows.Forms.CheckBox()
        Me.dgvShopType = New System.Windows.Forms.DataGridView()
        Me.colShopTypeSeq = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colShopTypeCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colShowTypeName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvCompany = New System.Windows.Forms.DataGridView()
        Me.colSeqComp = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colCompID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCompanyName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDBName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkbAll = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gbRegion.SuspendLayout()
        CType(Me.dgvRegion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvShopType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(481, 36)
        Me.XpCaption1.TabIndex = 5
        Me.XpCaption1.Text = "GIS Customer Location"
        '
        'gbRegion
        '
        Me.gbRegion.Controls.Add(Me.chbAllReqion)
        Me.gbRegion.Controls.Add(Me.dgvRegion)
        Me.gbRegion.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbRegion.Location = New System.Drawing.Point(12, 192)
        Me.gbRegion.Name = "gbRegion"
        Me.gbRegion.Size = New System.Drawing.Size(454, 169)
        Me.gbRegion.TabIndex = 6
        Me.gbRegion.TabStop = False
        Me.gbRegion.Text = "Region"
        '
        'chbAllReqion
        '
        Me.chbAllReqion.AutoSize = True
        Me.chbAllReqion.Checked = True
        Me.chbAllReqion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAllReqion.Location = New System.Drawing.Point(401, 140)
        Me.chbAllReqion.Name = "chbAllReqion"
        Me.chbAllReqion.Size = New System.Drawing.Size(42, 18)
        Me.chbAllReqion.TabIndex = 62
        Me.chbAllReqion.Text = "All "
        Me.chbAllReqion.UseVisualStyleBackColor = True
        '
        'dgvRegion
        '
        Me.dgvRegion.AllowUserToAddRows = False
        Me.dgvRegion.AllowUserToDeleteRows = False
        Me.dgvRegion.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvRegion.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvRegion.BackgroundColor = System.Drawing.Color.Linen
        Me.dgvRegion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRegion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRegionSeq, Me.colRegionCode, Me.colRegionDesc})
        Me.dgvRegion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvRegion.Location = New System.Drawing.Point(11, 22)
        Me.dgvRegion.MultiSelect = False
        Me.dgvRegion.Name = "dgvRegion"
        Me.dgvRegion.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvRegion.RowHeadersVisible = False
        Me.dgvRegion.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvRegion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRegion.Size = New System.Drawing.Size(384, 136)
        Me.dgvRegion.TabIndex = 61
        Me.dgvRegion.TabStop = False
        '
        'colRegionSeq
        '
        Me.colRegionSeq.HeaderText = "#"
        Me.colRegionSeq.Name = "colRegionSeq"
        Me.colRegionSeq.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colRegionSeq.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colRegionSeq.Width = 30
        '
        'colRegionCode
        '
        Me.colRegionCode.DataPropertyName = "RegionCode"
        Me.colRegionCode.HeaderText = "RegionCode"
        Me.colRegionCode.Name = "colRegionCode"
        Me.colRegionCode.ReadOnly = True
        Me.colRegionCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colRegionDesc
        '
        Me.colRegionDesc.DataPropertyName = "RegionDesc"
        Me.colRegionDesc.HeaderText = "RegionDesc"
        Me.colRegionDesc.Name = "colRegionDesc"
        Me.colRegionDesc.ReadOnly = True
        Me.colRegionDesc.Width = 200
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAllShopType)
        Me.GroupBox1.Controls.Add(Me.dgvShopType)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 367)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(454, 169)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ShopType"
        '
        'chkAllShopType
        '
        Me.chkAllShopType.AutoSize = True
        Me.chkAllShopType.Checked = True
        Me.chkAllShopType.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllShopType.Location = New System.Drawing.Point(399, 140)
        Me.chkAllShopType.Name = "chkAllShopType"
        Me.chkAllShopType.Size = New System.Drawing.Size(42, 18)
        Me.chkAllShopType.TabIndex = 63
        Me.chkAllShopType.Text = "All "
        Me.chkAllShopType.UseVisualStyleBackColor = True
        '
        'dgvShopType
        '
        Me.dgvShopType.AllowUserToAddRows = False
        Me.dgvShopType.AllowUserToDeleteRows = False
        Me.dgvShopType.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvShopType.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvShopType.BackgroundColor = System.Drawing.Color.Linen
        Me.dgvShopType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvShopType.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colShopTypeSeq, Me.colShopTypeCode, Me.colShowTypeName})
        Me.dgvShopType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvShopType.Location = New System.Drawing.Point(9, 21)
        Me.dgvShopType.MultiSelect = False
        Me.dgvShopType.Name = "dgvShopType"
        Me.dgvShopType.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvShopType.RowHeadersVisible = False
        Me.dgvShopType.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvShopType.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvShopType.Size = New System.Drawing.Size(384, 137)
        Me.dgvShopType.TabIndex = 62
        Me.dgvShopType.TabStop = False
        '
        'colShopTypeSeq
        '
        Me.colShopTypeSeq.HeaderText = "#"
        Me.colShopTypeSeq.Name = "colShopTypeSeq"
        Me.colShopTypeSeq.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colShopTypeSeq.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colShopTypeSeq.Width = 30
        '
        'colShopTypeCode
        '
        Me.colShopTypeCode.DataPropertyName = "ShopTypeCode"
        Me.colShopTypeCode.HeaderText = "ShopTypeCode"
        Me.colShopTypeCode.Name = "colShopTypeCode"
        Me.colShopTypeCode.ReadOnly = True
        Me.colShopTypeCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colShowTypeName
        '
        Me.colShowTypeName.DataPropertyName = "ShopTypeName"
        Me.colShowTypeName.HeaderText = "ShopTypeName"
        Me.colShowTypeName.Name = "colShowTypeName"
        Me.colShowTypeName.ReadOnly = True
        Me.colShowTypeName.Width = 200
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(357, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 55)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Image = My.Resources.Resources.Green_True01
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(261, 2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 56)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvCompany)
        Me.GroupBox2.Controls.Add(Me.chkbAll)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(454, 143)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Company"
        '
        'dgvCompany
        '
        Me.dgvCompany.AllowUserToAddRows = False
        Me.dgvCompany.AllowUserToDeleteRows = False
        Me.dgvCompany.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvCompany.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvCompany.BackgroundColor = System.Drawing.Color.Linen
        Me.dgvCompany.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompany.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeqComp, Me.colCompID, Me.colCompanyName, Me.colDBName})
        Me.dgvCompany.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvCompany.Location = New System.Drawing.Point(11, 21)
        Me.dgvCompany.MultiSelect = False
        Me.dgvCompany.Name = "dgvCompany"
        Me.dgvCompany.ReadOnly = True
        Me.dgvCompany.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvCompany.RowHeadersVisible = False
        Me.dgvCompany.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCompany.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCompany.Size = New System.Drawing.Size(361, 116)
        Me.dgvCompany.TabIndex = 62
        Me.dgvCompany.TabStop = False
        '
        'colSeqComp
        '
        Me.colSeqComp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colSeqComp.HeaderText = "#"
        Me.colSeqComp.Name = "colSeqComp"
        Me.colSeqComp.ReadOnly = True
        Me.colSeqComp.TrueValue = ""
        Me.colSeqComp.Width = 30
        '
        'colCompID
        '
        Me.colCompID.DataPropertyName = "CompanyID"
        Me.colCompID.HeaderText = "ID"
        Me.colCompID.Name = "colCompID"
        Me.colCompID.ReadOnly = True
        Me.colCompID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCompID.Visible = False
        Me.colCompID.Width = 60
        '
        'colCompanyName
        '
        Me.colCompanyName.DataPropertyName = "CompanyName"
        Me.colCompanyName.HeaderText = "Name"
        Me.colCompanyName.Name = "colCompanyName"
        Me.colCompanyName.ReadOnly = True
        Me.colCompanyName.Width = 300
        '
        'colDBName
        '
        Me.colDBName.DataPropertyName = "DBName"
        Me.colDBName.HeaderText = "DBName"
        Me.colDBName.Name = "colDBName"
        Me.colDBName.ReadOnly = True
        Me.colDBName.Visible = False
        '
        'chkbAll
        '
        Me.chkbAll.AutoSize = True
        Me.chkbAll.Checked = True
        Me.chkbAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbAll.Location = New System.Drawing.Point(399, 119)
        Me.chkbAll.Name = "chkbAll"
        Me.chkbAll.Size = New System.Drawing.Size(46, 18)
        Me.chkbAll.TabIndex = 61
        Me.chkbAll.Text = "ALL"
        Me.chkbAll.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Location = New System.Drawing.Point(12, 553)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(457, 60)
        Me.Panel1.TabIndex = 12
        '
        'frmRptGISCustShopType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 625)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbRegion)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmRptGISCustShopType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRptGISCustShopType"
        Me.gbRegion.ResumeLayout(False)
        Me.gbRegion.PerformLayout()
        CType(Me.dgvRegion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvShopType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbRegion As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvRegion As System.Windows.Forms.DataGridView
    Friend WithEvents dgvShopType As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chbAllReqion As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllShopType As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents colRegionSeq As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colRegionCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRegionDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colShopTypeSeq As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colShopTypeCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colShowTypeName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkbAll As System.Windows.Forms.CheckBox
    Friend WithEvents dgvCompany As System.Windows.Forms.DataGridView
    Friend WithEvents colSeqComp As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCompID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCompanyName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDBName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
