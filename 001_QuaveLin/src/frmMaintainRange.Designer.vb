<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainRange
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintainRange))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnGroupLookup = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtRangeName = New System.Windows.Forms.TextBox
        Me.txtRangeCode = New System.Windows.Forms.TextBox
        Me.pnlRangeDetail = New System.Windows.Forms.Panel
        Me.lblSeq = New System.Windows.Forms.Label
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDeleteRange = New System.Windows.Forms.Button
        Me.btnAddRange = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtRangeEnd = New System.Windows.Forms.TextBox
        Me.txtRangeStart = New System.Windows.Forms.TextBox
        Me.dgRange = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColRangeSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.GroupBox1.SuspendLayout()
        Me.pnlRangeDetail.SuspendLayout()
        CType(Me.dgRange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnGroupLookup)
        Me.GroupBox1.Controls.Add(Me.txtRangeName)
        Me.GroupBox1.Controls.Add(Me.txtRangeCode)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(570, 60)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Range"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Name :"
        '
        'btnGroupLookup
        '
        Me.btnGroupLookup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGroupLookup.Enabled = False
        Me.btnGroupLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGroupLookup.ImageIndex = 0
        Me.btnGroupLookup.ImageList = Me.ImageList1
        Me.btnGroupLookup.Location = New System.Drawing.Point(529, 22)
        Me.btnGroupLookup.Name = "btnGroupLookup"
        Me.btnGroupLookup.Size = New System.Drawing.Size(24, 24)
        Me.btnGroupLookup.TabIndex = 3
        Me.btnGroupLookup.TabStop = False
        Me.btnGroupLookup.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'txtRangeName
        '
        Me.txtRangeName.Location = New System.Drawing.Point(71, 24)
        Me.txtRangeName.MaxLength = 30
        Me.txtRangeName.Name = "txtRangeName"
        Me.txtRangeName.Size = New System.Drawing.Size(300, 21)
        Me.txtRangeName.TabIndex = 12
        '
        'txtRangeCode
        '
        Me.txtRangeCode.Enabled = False
        Me.txtRangeCode.Location = New System.Drawing.Point(423, 24)
        Me.txtRangeCode.MaxLength = 10
        Me.txtRangeCode.Name = "txtRangeCode"
        Me.txtRangeCode.ReadOnly = True
        Me.txtRangeCode.Size = New System.Drawing.Size(100, 21)
        Me.txtRangeCode.TabIndex = 10
        Me.txtRangeCode.Visible = False
        '
        'pnlRangeDetail
        '
        Me.pnlRangeDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRangeDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRangeDetail.Controls.Add(Me.lblSeq)
        Me.pnlRangeDetail.Controls.Add(Me.btnEdit)
        Me.pnlRangeDetail.Controls.Add(Me.btnDeleteRange)
        Me.pnlRangeDetail.Controls.Add(Me.btnAddRange)
        Me.pnlRangeDetail.Controls.Add(Me.Label16)
        Me.pnlRangeDetail.Controls.Add(Me.txtRangeEnd)
        Me.pnlRangeDetail.Controls.Add(Me.txtRangeStart)
        Me.pnlRangeDetail.Controls.Add(Me.dgRange)
        Me.pnlRangeDetail.Location = New System.Drawing.Point(12, 102)
        Me.pnlRangeDetail.Name = "pnlRangeDetail"
        Me.pnlRangeDetail.Size = New System.Drawing.Size(570, 348)
        Me.pnlRangeDetail.TabIndex = 3
        '
        'lblSeq
        '
        Me.lblSeq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSeq.Location = New System.Drawing.Point(34, 20)
        Me.lblSeq.Name = "lblSeq"
        Me.lblSeq.Size = New System.Drawing.Size(30, 21)
        Me.lblSeq.TabIndex = 18
        Me.lblSeq.Text = "1"
        Me.lblSeq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSeq.Visible = False
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Location = New System.Drawing.Point(3, 320)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(100, 23)
        Me.btnEdit.TabIndex = 17
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDeleteRange
        '
        Me.btnDeleteRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRange.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteRange.Location = New System.Drawing.Point(109, 320)
        Me.btnDeleteRange.Name = "btnDeleteRange"
        Me.btnDeleteRange.Size = New System.Drawing.Size(100, 23)
        Me.btnDeleteRange.TabIndex = 16
        Me.btnDeleteRange.Text = "Delete"
        Me.btnDeleteRange.UseVisualStyleBackColor = True
        '
        'btnAddRange
        '
        Me.btnAddRange.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddRange.Location = New System.Drawing.Point(299, 18)
        Me.btnAddRange.Name = "btnAddRange"
        Me.btnAddRange.Size = New System.Drawing.Size(100, 23)
        Me.btnAddRange.TabIndex = 15
        Me.btnAddRange.Text = "Add"
        Me.btnAddRange.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(176, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(11, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "-"
        '
        'txtRangeEnd
        '
        Me.txtRangeEnd.Location = New System.Drawing.Point(193, 20)
        Me.txtRangeEnd.MaxLength = 10
        Me.txtRangeEnd.Name = "txtRangeEnd"
        Me.txtRangeEnd.Size = New System.Drawing.Size(100, 21)
        Me.txtRangeEnd.TabIndex = 12
        '
        'txtRangeStart
        '
        Me.txtRangeStart.Location = New System.Drawing.Point(70, 20)
        Me.txtRangeStart.MaxLength = 10
        Me.txtRangeStart.Name = "txtRangeStart"
        Me.txtRangeStart.Size = New System.Drawing.Size(100, 21)
        Me.txtRangeStart.TabIndex = 11
        '
        'dgRange
        '
        Me.dgRange.AllowUserToAddRows = False
        Me.dgRange.AllowUserToDeleteRows = False
        Me.dgRange.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgRange.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRange.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.ColRangeSeq, Me.Column4, Me.Column5})
        Me.dgRange.Location = New System.Drawing.Point(3, 59)
        Me.dgRange.Name = "dgRange"
        Me.dgRange.ReadOnly = True
        Me.dgRange.RowHeadersVisible = False
        Me.dgRange.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgRange.ShowEditingIcon = False
        Me.dgRange.Size = New System.Drawing.Size(562, 255)
        Me.dgRange.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "RangeCode"
        Me.Column1.HeaderText = "RangeCode"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "RangeName"
        Me.Column2.HeaderText = "RangeName"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Visible = False
        '
        'ColRangeSeq
        '
        Me.ColRangeSeq.DataPropertyName = "RangeSeq"
        Me.ColRangeSeq.HeaderText = "#"
        Me.ColRangeSeq.Name = "ColRangeSeq"
        Me.ColRangeSeq.ReadOnly = True
        Me.ColRangeSeq.Width = 40
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "RangeStart"
        Me.Column4.HeaderText = "Start"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "RangeEnd"
        Me.Column5.HeaderText = "End"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(594, 30)
        Me.XpCaption1.TabIndex = 4
        Me.XpCaption1.Text = " Maintain Range"
        '
        'frmMaintainRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 462)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.pnlRangeDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintainRange"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlRangeDetail.ResumeLayout(False)
        Me.pnlRangeDetail.PerformLayout()
        CType(Me.dgRange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRangeCode As System.Windows.Forms.TextBox
    Friend WithEvents txtRangeName As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnGroupLookup As System.Windows.Forms.Button
    Friend WithEvents pnlRangeDetail As System.Windows.Forms.Panel
    Friend WithEvents dgRange As System.Windows.Forms.DataGridView
    Friend WithEvents txtRangeEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtRangeStart As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnAddRange As System.Windows.Forms.Button
    Friend WithEvents btnDeleteRange As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents lblSeq As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRangeSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
