<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupSales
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SalesGrid = New System.Windows.Forms.DataGridView()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.gbBranch = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColBranchCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCountSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.SalesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBranch.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(307, 354)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 28)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOK.Location = New System.Drawing.Point(227, 354)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 28)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        '
        'SalesGrid
        '
        Me.SalesGrid.AllowUserToAddRows = False
        Me.SalesGrid.AllowUserToDeleteRows = False
        Me.SalesGrid.AllowUserToResizeRows = False
        Me.SalesGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SalesGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo, Me.ColSalesName, Me.ColVanNo, Me.ColBranchCode, Me.ColCountSalesNo})
        Me.SalesGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SalesGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.SalesGrid.Location = New System.Drawing.Point(3, 59)
        Me.SalesGrid.MultiSelect = False
        Me.SalesGrid.Name = "SalesGrid"
        Me.SalesGrid.ReadOnly = True
        Me.SalesGrid.RowHeadersVisible = False
        Me.SalesGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SalesGrid.ShowEditingIcon = False
        Me.SalesGrid.Size = New System.Drawing.Size(388, 256)
        Me.SalesGrid.TabIndex = 11
        '
        'cboBranch
        '
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(80, 20)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(240, 21)
        Me.cboBranch.TabIndex = 30
        '
        'gbBranch
        '
        Me.gbBranch.Controls.Add(Me.cboBranch)
        Me.gbBranch.Controls.Add(Me.Label11)
        Me.gbBranch.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbBranch.Location = New System.Drawing.Point(3, 3)
        Me.gbBranch.Name = "gbBranch"
        Me.gbBranch.Size = New System.Drawing.Size(388, 50)
        Me.gbBranch.TabIndex = 32
        Me.gbBranch.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 20)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Branch :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(394, 30)
        Me.XpCaption1.TabIndex = 33
        Me.XpCaption1.Text = "Lookup Salesman"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.gbBranch, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SalesGrid, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(394, 318)
        Me.TableLayoutPanel1.TabIndex = 34
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman Code"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        Me.ColSalesNo.Width = 80
        '
        'ColSalesName
        '
        Me.ColSalesName.DataPropertyName = "SalesName"
        Me.ColSalesName.HeaderText = "Salesman Name"
        Me.ColSalesName.Name = "ColSalesName"
        Me.ColSalesName.ReadOnly = True
        Me.ColSalesName.Width = 200
        '
        'ColVanNo
        '
        Me.ColVanNo.DataPropertyName = "VanNo"
        Me.ColVanNo.HeaderText = "Van Code"
        Me.ColVanNo.Name = "ColVanNo"
        Me.ColVanNo.ReadOnly = True
        Me.ColVanNo.Width = 80
        '
        'ColBranchCode
        '
        Me.ColBranchCode.DataPropertyName = "BranchCode"
        Me.ColBranchCode.HeaderText = "BranchCode"
        Me.ColBranchCode.Name = "ColBranchCode"
        Me.ColBranchCode.ReadOnly = True
        Me.ColBranchCode.Visible = False
        '
        'ColCountSalesNo
        '
        Me.ColCountSalesNo.DataPropertyName = "CountSalesNo"
        Me.ColCountSalesNo.HeaderText = "CountSales"
        Me.ColCountSalesNo.Name = "ColCountSalesNo"
        Me.ColCountSalesNo.ReadOnly = True
        Me.ColCountSalesNo.Visible = False
        '
        'frmLookupSales
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(394, 394)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupSales"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.SalesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBranch.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents SalesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents gbBranch As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ColSalesNo As DataGridViewTextBoxColumn
    Friend WithEvents ColSalesName As DataGridViewTextBoxColumn
    Friend WithEvents ColVanNo As DataGridViewTextBoxColumn
    Friend WithEvents ColBranchCode As DataGridViewTextBoxColumn
    Friend WithEvents ColCountSalesNo As DataGridViewTextBoxColumn
End Class
