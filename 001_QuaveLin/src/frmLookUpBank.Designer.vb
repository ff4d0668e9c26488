<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookUpBank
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookUpBank))
        Me.dgvLookUp = New System.Windows.Forms.DataGridView
        Me.ColSeq = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColBankCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColBankName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkbAll = New System.Windows.Forms.CheckBox
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        CType(Me.dgvLookUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvLookUp
        '
        Me.dgvLookUp.AllowUserToAddRows = False
        Me.dgvLookUp.AllowUserToDeleteRows = False
        Me.dgvLookUp.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvLookUp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvLookUp.BackgroundColor = System.Drawing.Color.Linen
        Me.dgvLookUp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLookUp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.ColBankCode, Me.ColBankName})
        Me.dgvLookUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvLookUp.Location = New System.Drawing.Point(0, 36)
        Me.dgvLookUp.MultiSelect = False
        Me.dgvLookUp.Name = "dgvLookUp"
        Me.dgvLookUp.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvLookUp.RowHeadersVisible = False
        Me.dgvLookUp.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvLookUp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLookUp.Size = New System.Drawing.Size(334, 335)
        Me.dgvLookUp.TabIndex = 59
        Me.dgvLookUp.TabStop = False
        '
        'ColSeq
        '
        Me.ColSeq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.TrueValue = ""
        Me.ColSeq.Visible = False
        Me.ColSeq.Width = 30
        '
        'ColBankCode
        '
        Me.ColBankCode.DataPropertyName = "BankCode"
        Me.ColBankCode.HeaderText = "Bank Code"
        Me.ColBankCode.Name = "ColBankCode"
        Me.ColBankCode.ReadOnly = True
        Me.ColBankCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ColBankName
        '
        Me.ColBankName.DataPropertyName = "BankName"
        Me.ColBankName.HeaderText = "Description"
        Me.ColBankName.Name = "ColBankName"
        Me.ColBankName.ReadOnly = True
        Me.ColBankName.Width = 200
        '
        'btnSelect
        '
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Image = CType(resources.GetObject("btnSelect.Image"), System.Drawing.Image)
        Me.btnSelect.Location = New System.Drawing.Point(123, 5)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(100, 40)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "OK"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(229, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 40)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkbAll)
        Me.Panel1.Controls.Add(Me.btnSelect)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 321)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(334, 50)
        Me.Panel1.TabIndex = 60
        '
        'chkbAll
        '
        Me.chkbAll.AutoSize = True
        Me.chkbAll.Checked = True
        Me.chkbAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbAll.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkbAll.Location = New System.Drawing.Point(3, 5)
        Me.chkbAll.Name = "chkbAll"
        Me.chkbAll.Size = New System.Drawing.Size(41, 18)
        Me.chkbAll.TabIndex = 60
        Me.chkbAll.Text = "ALL"
        Me.chkbAll.UseVisualStyleBackColor = True
        Me.chkbAll.Visible = False
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(334, 30)
        Me.XpCaption1.TabIndex = 61
        Me.XpCaption1.Text = "Lookup - Bank"
        '
        'frmLookUpBank
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(334, 371)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgvLookUp)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookUpBank"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.dgvLookUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvLookUp As System.Windows.Forms.DataGridView
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkbAll As System.Windows.Forms.CheckBox
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColBankCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBankName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
End Class
