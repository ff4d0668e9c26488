<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupSalesChecked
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.gbBranch = New System.Windows.Forms.GroupBox
        Me.cboBranch = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.SalesGrid = New System.Windows.Forms.DataGridView
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.ColChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSalesName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColBranchCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbBranch.SuspendLayout()
        CType(Me.SalesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(434, 30)
        Me.XpCaption1.TabIndex = 34
        Me.XpCaption1.Text = "Lookup - Salesman"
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
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(434, 316)
        Me.TableLayoutPanel1.TabIndex = 35
        '
        'gbBranch
        '
        Me.gbBranch.Controls.Add(Me.cboBranch)
        Me.gbBranch.Controls.Add(Me.Label11)
        Me.gbBranch.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbBranch.Location = New System.Drawing.Point(3, 3)
        Me.gbBranch.Name = "gbBranch"
        Me.gbBranch.Size = New System.Drawing.Size(428, 50)
        Me.gbBranch.TabIndex = 32
        Me.gbBranch.TabStop = False
        '
        'cboBranch
        '
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(70, 20)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(240, 21)
        Me.cboBranch.TabIndex = 30
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 20)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Branch :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SalesGrid
        '
        Me.SalesGrid.AllowUserToAddRows = False
        Me.SalesGrid.AllowUserToDeleteRows = False
        Me.SalesGrid.AllowUserToResizeRows = False
        Me.SalesGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SalesGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChecked, Me.ColSalesNo, Me.ColSalesName, Me.ColVanNo, Me.ColBranchCode})
        Me.SalesGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SalesGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.SalesGrid.Location = New System.Drawing.Point(3, 59)
        Me.SalesGrid.MultiSelect = False
        Me.SalesGrid.Name = "SalesGrid"
        Me.SalesGrid.RowHeadersVisible = False
        Me.SalesGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SalesGrid.ShowEditingIcon = False
        Me.SalesGrid.Size = New System.Drawing.Size(428, 254)
        Me.SalesGrid.TabIndex = 11
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(342, 352)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Location = New System.Drawing.Point(256, 352)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(80, 30)
        Me.btnSelect.TabIndex = 36
        Me.btnSelect.Text = "Select"
        '
        'ColChecked
        '
        Me.ColChecked.DataPropertyName = "CountSalesNo"
        Me.ColChecked.HeaderText = "#"
        Me.ColChecked.Name = "ColChecked"
        Me.ColChecked.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColChecked.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColChecked.Width = 30
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman Code"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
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
        Me.ColBranchCode.HeaderText = "Branch Code"
        Me.ColBranchCode.Name = "ColBranchCode"
        Me.ColBranchCode.ReadOnly = True
        Me.ColBranchCode.Visible = False
        '
        'frmLookupSalesChecked
        '
        Me.AcceptButton = Me.btnSelect
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 394)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupSalesChecked"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbBranch.ResumeLayout(False)
        CType(Me.SalesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbBranch As System.Windows.Forms.GroupBox
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents SalesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents ColChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVanNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBranchCode As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
