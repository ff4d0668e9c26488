<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookUp_IRDocument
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button_Refresh = New System.Windows.Forms.Button()
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker()
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.colDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDocDateDPS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSalesName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDucumentType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(618, 30)
        Me.XpCaption1.TabIndex = 34
        Me.XpCaption1.Text = "Lookup - Document"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Button_Refresh)
        Me.GroupBox1.Controls.Add(Me.DTPFromDate)
        Me.GroupBox1.Controls.Add(Me.DTPToDate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(594, 50)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Date"
        '
        'Button_Refresh
        '
        Me.Button_Refresh.BackColor = System.Drawing.Color.Green
        Me.Button_Refresh.ForeColor = System.Drawing.Color.White
        Me.Button_Refresh.Location = New System.Drawing.Point(432, 19)
        Me.Button_Refresh.Name = "Button_Refresh"
        Me.Button_Refresh.Size = New System.Drawing.Size(75, 23)
        Me.Button_Refresh.TabIndex = 26
        Me.Button_Refresh.Text = "Load Data"
        Me.Button_Refresh.UseVisualStyleBackColor = False
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyyy"
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(70, 20)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(153, 20)
        Me.DTPFromDate.TabIndex = 22
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyyy"
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(270, 20)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(152, 20)
        Me.DTPToDate.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(229, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgDocument
        '
        Me.dgDocument.AllowUserToAddRows = False
        Me.dgDocument.AllowUserToDeleteRows = False
        Me.dgDocument.AllowUserToOrderColumns = True
        Me.dgDocument.AllowUserToResizeColumns = False
        Me.dgDocument.AllowUserToResizeRows = False
        Me.dgDocument.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDocument.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.dgDocument.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgDocument.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDocNo, Me.colDocDateDPS, Me.colSalesNo, Me.colSalesName, Me.colDucumentType, Me.colStatus})
        Me.dgDocument.Location = New System.Drawing.Point(12, 101)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.ReadOnly = True
        Me.dgDocument.RowHeadersVisible = False
        Me.dgDocument.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDocument.Size = New System.Drawing.Size(594, 218)
        Me.dgDocument.TabIndex = 36
        '
        'colDocNo
        '
        Me.colDocNo.DataPropertyName = "IRNo"
        Me.colDocNo.HeaderText = "IR No."
        Me.colDocNo.Name = "colDocNo"
        Me.colDocNo.ReadOnly = True
        Me.colDocNo.Width = 90
        '
        'colDocDateDPS
        '
        Me.colDocDateDPS.DataPropertyName = "DateDisplay"
        Me.colDocDateDPS.HeaderText = "IR Date"
        Me.colDocDateDPS.Name = "colDocDateDPS"
        Me.colDocDateDPS.ReadOnly = True
        Me.colDocDateDPS.Width = 90
        '
        'colSalesNo
        '
        Me.colSalesNo.DataPropertyName = "SalesNo"
        Me.colSalesNo.HeaderText = "Salesman No."
        Me.colSalesNo.Name = "colSalesNo"
        Me.colSalesNo.ReadOnly = True
        Me.colSalesNo.Width = 80
        '
        'colSalesName
        '
        Me.colSalesName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colSalesName.DataPropertyName = "SalesName"
        Me.colSalesName.HeaderText = "Salesman Name"
        Me.colSalesName.Name = "colSalesName"
        Me.colSalesName.ReadOnly = True
        '
        'colDucumentType
        '
        Me.colDucumentType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colDucumentType.DataPropertyName = "Flag2"
        Me.colDucumentType.HeaderText = "Document Type"
        Me.colDucumentType.Name = "colDucumentType"
        Me.colDucumentType.ReadOnly = True
        Me.colDucumentType.Width = 108
        '
        'colStatus
        '
        Me.colStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colStatus.DataPropertyName = "IRStatus"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colStatus.DefaultCellStyle = DataGridViewCellStyle1
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Width = 62
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(531, 325)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 28)
        Me.btnCancel.TabIndex = 38
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(450, 325)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(75, 28)
        Me.btnSelect.TabIndex = 37
        Me.btnSelect.Text = "Select"
        '
        'frmLookUp_IRDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 359)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.dgDocument)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.XpCaption1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLookUp_IRDocument"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgDocument As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Button_Refresh As System.Windows.Forms.Button
    Friend WithEvents colDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDocDateDPS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSalesName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDucumentType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
