<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMoveTripGroup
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
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.dgFilter = New System.Windows.Forms.DataGridView
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColProvCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColProvince = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAmphurCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAmphur = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColTumbol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDelete = New System.Windows.Forms.DataGridViewButtonColumn
        Me.cboTumbol = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.txtGroupCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboProvince = New System.Windows.Forms.ComboBox
        Me.cboAmphur = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(381, 367)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(275, 367)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 4
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.dgFilter)
        Me.GroupBox1.Controls.Add(Me.cboTumbol)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtGroupName)
        Me.GroupBox1.Controls.Add(Me.txtGroupCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboProvince)
        Me.GroupBox1.Controls.Add(Me.cboAmphur)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 323)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(636, 105)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(100, 30)
        Me.btnAdd.TabIndex = 24
        Me.btnAdd.TabStop = False
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'dgFilter
        '
        Me.dgFilter.AllowUserToAddRows = False
        Me.dgFilter.AllowUserToDeleteRows = False
        Me.dgFilter.AllowUserToResizeRows = False
        Me.dgFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFilter.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.ColProvCode, Me.ColProvince, Me.ColAmphurCode, Me.colAmphur, Me.ColTumbol, Me.ColDelete})
        Me.dgFilter.Location = New System.Drawing.Point(9, 141)
        Me.dgFilter.MultiSelect = False
        Me.dgFilter.Name = "dgFilter"
        Me.dgFilter.ReadOnly = True
        Me.dgFilter.RowHeadersVisible = False
        Me.dgFilter.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgFilter.ShowEditingIcon = False
        Me.dgFilter.Size = New System.Drawing.Size(741, 176)
        Me.dgFilter.TabIndex = 10
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "SeqNo"
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 30
        '
        'ColProvCode
        '
        Me.ColProvCode.HeaderText = "ProvCode"
        Me.ColProvCode.Name = "ColProvCode"
        Me.ColProvCode.ReadOnly = True
        Me.ColProvCode.Visible = False
        Me.ColProvCode.Width = 80
        '
        'ColProvince
        '
        Me.ColProvince.HeaderText = "Province"
        Me.ColProvince.Name = "ColProvince"
        Me.ColProvince.ReadOnly = True
        Me.ColProvince.Width = 200
        '
        'ColAmphurCode
        '
        Me.ColAmphurCode.HeaderText = "AmphurCode"
        Me.ColAmphurCode.Name = "ColAmphurCode"
        Me.ColAmphurCode.ReadOnly = True
        Me.ColAmphurCode.Visible = False
        Me.ColAmphurCode.Width = 80
        '
        'colAmphur
        '
        Me.colAmphur.HeaderText = "Amphur"
        Me.colAmphur.Name = "colAmphur"
        Me.colAmphur.ReadOnly = True
        Me.colAmphur.Width = 200
        '
        'ColTumbol
        '
        Me.ColTumbol.HeaderText = "Tumbol"
        Me.ColTumbol.Name = "ColTumbol"
        Me.ColTumbol.ReadOnly = True
        Me.ColTumbol.Width = 200
        '
        'ColDelete
        '
        Me.ColDelete.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColDelete.HeaderText = "X"
        Me.ColDelete.Name = "ColDelete"
        Me.ColDelete.ReadOnly = True
        Me.ColDelete.Text = "Delete"
        Me.ColDelete.Width = 60
        '
        'cboTumbol
        '
        Me.cboTumbol.BackColor = System.Drawing.SystemColors.Window
        Me.cboTumbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTumbol.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboTumbol.Location = New System.Drawing.Point(421, 111)
        Me.cboTumbol.Name = "cboTumbol"
        Me.cboTumbol.Size = New System.Drawing.Size(200, 22)
        Me.cboTumbol.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(418, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 21)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Tumbol :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGroupName
        '
        Me.txtGroupName.BackColor = System.Drawing.SystemColors.Window
        Me.txtGroupName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGroupName.Location = New System.Drawing.Point(115, 41)
        Me.txtGroupName.MaxLength = 50
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.ReadOnly = True
        Me.txtGroupName.Size = New System.Drawing.Size(296, 21)
        Me.txtGroupName.TabIndex = 21
        Me.txtGroupName.Text = "txtGroupName"
        '
        'txtGroupCode
        '
        Me.txtGroupCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtGroupCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGroupCode.Location = New System.Drawing.Point(9, 41)
        Me.txtGroupCode.MaxLength = 10
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.ReadOnly = True
        Me.txtGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.txtGroupCode.TabIndex = 20
        Me.txtGroupCode.Text = "txtGroupCode"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 21)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Trip Group :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboProvince
        '
        Me.cboProvince.BackColor = System.Drawing.SystemColors.Window
        Me.cboProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvince.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboProvince.Location = New System.Drawing.Point(9, 111)
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(200, 22)
        Me.cboProvince.TabIndex = 16
        '
        'cboAmphur
        '
        Me.cboAmphur.BackColor = System.Drawing.SystemColors.Window
        Me.cboAmphur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAmphur.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboAmphur.Location = New System.Drawing.Point(215, 111)
        Me.cboAmphur.Name = "cboAmphur"
        Me.cboAmphur.Size = New System.Drawing.Size(200, 22)
        Me.cboAmphur.TabIndex = 15
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 87)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 21)
        Me.Label17.TabIndex = 17
        Me.Label17.Text = "Province :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(212, 85)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(62, 21)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Amphur :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.xpcFormName.Size = New System.Drawing.Size(784, 32)
        Me.xpcFormName.TabIndex = 9
        Me.xpcFormName.Text = "Trip Group - Select Customer"
        '
        'frmMoveTripGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 411)
        Me.Controls.Add(Me.xpcFormName)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMoveTripGroup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trip Group - Select Customer"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents cboAmphur As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTumbol As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents dgFilter As System.Windows.Forms.DataGridView
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColProvCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColProvince As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAmphurCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmphur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTumbol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDelete As System.Windows.Forms.DataGridViewButtonColumn
End Class
