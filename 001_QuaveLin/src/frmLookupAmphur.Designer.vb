<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupAmphur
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
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.xpcTotalRecord = New SteepValley.Windows.Forms.XPCaption()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.dgData = New System.Windows.Forms.DataGridView()
        Me.ColChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAmphur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProvince = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption()
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFilter
        '
        Me.lblFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilter.Location = New System.Drawing.Point(12, 35)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(520, 40)
        Me.lblFilter.TabIndex = 47
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'xpcTotalRecord
        '
        Me.xpcTotalRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xpcTotalRecord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcTotalRecord.InactiveGradientHighColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveGradientLowColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveTextColor = System.Drawing.Color.Red
        Me.xpcTotalRecord.Location = New System.Drawing.Point(152, 505)
        Me.xpcTotalRecord.Name = "xpcTotalRecord"
        Me.xpcTotalRecord.Size = New System.Drawing.Size(188, 20)
        Me.xpcTotalRecord.TabIndex = 46
        Me.xpcTotalRecord.Text = "Total    0  Record"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(452, 502)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 45
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(346, 502)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(100, 30)
        Me.btnSelect.TabIndex = 44
        Me.btnSelect.Text = "Select"
        '
        'dgData
        '
        Me.dgData.AllowUserToAddRows = False
        Me.dgData.AllowUserToDeleteRows = False
        Me.dgData.AllowUserToResizeRows = False
        Me.dgData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChecked, Me.ColCode, Me.ColAmphur, Me.ColProvince})
        Me.dgData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.dgData.Location = New System.Drawing.Point(0, 78)
        Me.dgData.MultiSelect = False
        Me.dgData.Name = "dgData"
        Me.dgData.ReadOnly = True
        Me.dgData.RowHeadersVisible = False
        Me.dgData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgData.ShowEditingIcon = False
        Me.dgData.Size = New System.Drawing.Size(544, 418)
        Me.dgData.TabIndex = 43
        '
        'ColChecked
        '
        Me.ColChecked.DataPropertyName = "UseChecked"
        Me.ColChecked.HeaderText = "#"
        Me.ColChecked.Name = "ColChecked"
        Me.ColChecked.ReadOnly = True
        Me.ColChecked.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColChecked.Width = 30
        '
        'ColCode
        '
        Me.ColCode.DataPropertyName = "AmphurCode"
        Me.ColCode.HeaderText = "Amphur Code"
        Me.ColCode.Name = "ColCode"
        Me.ColCode.ReadOnly = True
        Me.ColCode.Width = 150
        '
        'ColAmphur
        '
        Me.ColAmphur.DataPropertyName = "AmphurDesc"
        Me.ColAmphur.HeaderText = "Amphur"
        Me.ColAmphur.Name = "ColAmphur"
        Me.ColAmphur.ReadOnly = True
        Me.ColAmphur.Width = 150
        '
        'ColProvince
        '
        Me.ColProvince.DataPropertyName = "ProvDesc"
        Me.ColProvince.HeaderText = "Province"
        Me.ColProvince.Name = "ColProvince"
        Me.ColProvince.ReadOnly = True
        Me.ColProvince.Width = 150
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.xpcFormName.InactiveGradientLowColor = System.Drawing.Color.Green
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(544, 32)
        Me.xpcFormName.TabIndex = 42
        Me.xpcFormName.Text = "Lookup Amphur"
        '
        'frmLookupAmphur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 544)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.xpcTotalRecord)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.dgData)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmLookupAmphur"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents xpcTotalRecord As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents dgData As System.Windows.Forms.DataGridView
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ColChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAmphur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColProvince As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
