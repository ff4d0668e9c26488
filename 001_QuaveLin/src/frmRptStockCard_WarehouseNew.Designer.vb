<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptStockCard_WarehouseNew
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptStockCard_WarehouseNew))
        Me.lbWarehouse = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtranchNo = New System.Windows.Forms.TextBox
        Me.lbBranchCode = New System.Windows.Forms.Label
        Me.btnSearchBranch = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtGMCode = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSearchWarehouse = New System.Windows.Forms.Button
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.GroupBoxItem = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbToItemDesc = New System.Windows.Forms.Label
        Me.btnToItemLookup = New System.Windows.Forms.Button
        Me.txtToItemCode = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbFromItemDesc = New System.Windows.Forms.Label
        Me.btnFromItemLookup = New System.Windows.Forms.Button
        Me.txtFromItemCode = New System.Windows.Forms.TextBox
        Me.GroupBoxYear = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.NumFromMonth = New System.Windows.Forms.NumericUpDown
        Me.cmbFromYear = New System.Windows.Forms.ComboBox
        Me.LabelFromPeriod = New System.Windows.Forms.Label
        Me.lblWorking = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox5.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxItem.SuspendLayout()
        Me.GroupBoxYear.SuspendLayout()
        CType(Me.NumFromMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbWarehouse
        '
        Me.lbWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbWarehouse.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbWarehouse.Location = New System.Drawing.Point(53, 18)
        Me.lbWarehouse.Name = "lbWarehouse"
        Me.lbWarehouse.Size = New System.Drawing.Size(303, 51)
        Me.lbWarehouse.TabIndex = 7
        Me.lbWarehouse.Text = "lbWarehouse"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtranchNo)
        Me.GroupBox5.Controls.Add(Me.lbBranchCode)
        Me.GroupBox5.Controls.Add(Me.btnSearchBranch)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(8, 36)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(421, 81)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Branch"
        Me.GroupBox5.UseCompatibleTextRendering = True
        '
        'txtranchNo
        '
        Me.txtranchNo.Location = New System.Drawing.Point(53, 85)
        Me.txtranchNo.Name = "txtranchNo"
        Me.txtranchNo.Size = New System.Drawing.Size(82, 23)
        Me.txtranchNo.TabIndex = 8
        Me.txtranchNo.Text = "txtranchNo"
        Me.txtranchNo.Visible = False
        '
        'lbBranchCode
        '
        Me.lbBranchCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbBranchCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbBranchCode.Location = New System.Drawing.Point(53, 18)
        Me.lbBranchCode.Name = "lbBranchCode"
        Me.lbBranchCode.Size = New System.Drawing.Size(361, 51)
        Me.lbBranchCode.TabIndex = 7
        Me.lbBranchCode.Text = "lbBranchCode"
        '
        'btnSearchBranch
        '
        Me.btnSearchBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchBranch.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchBranch.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchBranch.Name = "btnSearchBranch"
        Me.btnSearchBranch.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchBranch.TabIndex = 2
        Me.btnSearchBranch.TabStop = False
        '
        'PanelButton
        '
        Me.PanelButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelButton.Controls.Add(Me.lblWorking)
        Me.PanelButton.Controls.Add(Me.Cancel_Button)
        Me.PanelButton.Controls.Add(Me.ProgressBar1)
        Me.PanelButton.Controls.Add(Me.btnPrint)
        Me.PanelButton.Controls.Add(Me.btnPreview)
        Me.PanelButton.Controls.Add(Me.Label8)
        Me.PanelButton.Location = New System.Drawing.Point(-2, 234)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(817, 77)
        Me.PanelButton.TabIndex = 42
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Image = My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(734, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 54)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPrint
        '
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(90, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(70, 54)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(14, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(70, 54)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(172, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "F2 : Lookup"
        Me.Label8.Visible = False
        '
        'txtGMCode
        '
        Me.txtGMCode.Location = New System.Drawing.Point(53, 83)
        Me.txtGMCode.Name = "txtGMCode"
        Me.txtGMCode.Size = New System.Drawing.Size(82, 23)
        Me.txtGMCode.TabIndex = 8
        Me.txtGMCode.Text = "txtGMCode"
        Me.txtGMCode.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtGMCode)
        Me.GroupBox1.Controls.Add(Me.lbWarehouse)
        Me.GroupBox1.Controls.Add(Me.btnSearchWarehouse)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(439, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Warehouse"
        Me.GroupBox1.UseCompatibleTextRendering = True
        '
        'btnSearchWarehouse
        '
        Me.btnSearchWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchWarehouse.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchWarehouse.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchWarehouse.Name = "btnSearchWarehouse"
        Me.btnSearchWarehouse.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchWarehouse.TabIndex = 2
        Me.btnSearchWarehouse.TabStop = False
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(814, 30)
        Me.XpCaption1.TabIndex = 38
        Me.XpCaption1.Text = "Stock Load to Van"
        '
        'GroupBoxItem
        '
        Me.GroupBoxItem.Controls.Add(Me.Label4)
        Me.GroupBoxItem.Controls.Add(Me.lbToItemDesc)
        Me.GroupBoxItem.Controls.Add(Me.btnToItemLookup)
        Me.GroupBoxItem.Controls.Add(Me.txtToItemCode)
        Me.GroupBoxItem.Controls.Add(Me.Label6)
        Me.GroupBoxItem.Controls.Add(Me.lbFromItemDesc)
        Me.GroupBoxItem.Controls.Add(Me.btnFromItemLookup)
        Me.GroupBoxItem.Controls.Add(Me.txtFromItemCode)
        Me.GroupBoxItem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxItem.Location = New System.Drawing.Point(7, 124)
        Me.GroupBoxItem.Name = "GroupBoxItem"
        Me.GroupBoxItem.Size = New System.Drawing.Size(421, 101)
        Me.GroupBoxItem.TabIndex = 59
        Me.GroupBoxItem.TabStop = False
        Me.GroupBoxItem.Text = "Item"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "To :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToItemDesc
        '
        Me.lbToItemDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbToItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbToItemDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbToItemDesc.Location = New System.Drawing.Point(194, 51)
        Me.lbToItemDesc.Name = "lbToItemDesc"
        Me.lbToItemDesc.Size = New System.Drawing.Size(221, 20)
        Me.lbToItemDesc.TabIndex = 7
        Me.lbToItemDesc.Text = "lbToItemDesc"
        Me.lbToItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToItemLookup
        '
        Me.btnToItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToItemLookup.Image = CType(resources.GetObject("btnToItemLookup.Image"), System.Drawing.Image)
        Me.btnToItemLookup.Location = New System.Drawing.Point(166, 50)
        Me.btnToItemLookup.Name = "btnToItemLookup"
        Me.btnToItemLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToItemLookup.TabIndex = 6
        Me.btnToItemLookup.TabStop = False
        '
        'txtToItemCode
        '
        Me.txtToItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToItemCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtToItemCode.Location = New System.Drawing.Point(54, 51)
        Me.txtToItemCode.MaxLength = 20
        Me.txtToItemCode.Name = "txtToItemCode"
        Me.txtToItemCode.Size = New System.Drawing.Size(108, 21)
        Me.txtToItemCode.TabIndex = 5
        Me.txtToItemCode.Text = "txtToItemCode"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "From :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFromItemDesc
        '
        Me.lbFromItemDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbFromItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbFromItemDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbFromItemDesc.Location = New System.Drawing.Point(194, 22)
        Me.lbFromItemDesc.Name = "lbFromItemDesc"
        Me.lbFromItemDesc.Size = New System.Drawing.Size(221, 20)
        Me.lbFromItemDesc.TabIndex = 3
        Me.lbFromItemDesc.Text = "lbFromItemDesc"
        Me.lbFromItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromItemLookup
        '
        Me.btnFromItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromItemLookup.Image = CType(resources.GetObject("btnFromItemLookup.Image"), System.Drawing.Image)
        Me.btnFromItemLookup.Location = New System.Drawing.Point(166, 21)
        Me.btnFromItemLookup.Name = "btnFromItemLookup"
        Me.btnFromItemLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromItemLookup.TabIndex = 2
        Me.btnFromItemLookup.TabStop = False
        '
        'txtFromItemCode
        '
        Me.txtFromItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFromItemCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFromItemCode.Location = New System.Drawing.Point(54, 22)
        Me.txtFromItemCode.MaxLength = 20
        Me.txtFromItemCode.Name = "txtFromItemCode"
        Me.txtFromItemCode.Size = New System.Drawing.Size(108, 21)
        Me.txtFromItemCode.TabIndex = 1
        Me.txtFromItemCode.Text = "txtFromItemCode"
        '
        'GroupBoxYear
        '
        Me.GroupBoxYear.Controls.Add(Me.Label7)
        Me.GroupBoxYear.Controls.Add(Me.Label9)
        Me.GroupBoxYear.Controls.Add(Me.NumFromMonth)
        Me.GroupBoxYear.Controls.Add(Me.cmbFromYear)
        Me.GroupBoxYear.Controls.Add(Me.LabelFromPeriod)
        Me.GroupBoxYear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxYear.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxYear.Location = New System.Drawing.Point(434, 124)
        Me.GroupBoxYear.Name = "GroupBoxYear"
        Me.GroupBoxYear.Size = New System.Drawing.Size(367, 101)
        Me.GroupBoxYear.TabIndex = 60
        Me.GroupBoxYear.TabStop = False
        Me.GroupBoxYear.Text = "Period"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(162, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Month"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(66, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Year"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumFromMonth
        '
        Me.NumFromMonth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.NumFromMonth.Location = New System.Drawing.Point(162, 32)
        Me.NumFromMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumFromMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumFromMonth.Name = "NumFromMonth"
        Me.NumFromMonth.Size = New System.Drawing.Size(64, 21)
        Me.NumFromMonth.TabIndex = 4
        Me.NumFromMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbFromYear
        '
        Me.cmbFromYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFromYear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbFromYear.Location = New System.Drawing.Point(66, 32)
        Me.cmbFromYear.Name = "cmbFromYear"
        Me.cmbFromYear.Size = New System.Drawing.Size(88, 21)
        Me.cmbFromYear.TabIndex = 3
        '
        'LabelFromPeriod
        '
        Me.LabelFromPeriod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LabelFromPeriod.Location = New System.Drawing.Point(6, 35)
        Me.LabelFromPeriod.Name = "LabelFromPeriod"
        Me.LabelFromPeriod.Size = New System.Drawing.Size(54, 13)
        Me.LabelFromPeriod.TabIndex = 2
        Me.LabelFromPeriod.Text = "From :"
        Me.LabelFromPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelFromPeriod.Visible = False
        '
        'lblWorking
        '
        Me.lblWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblWorking.AutoSize = True
        Me.lblWorking.Enabled = False
        Me.lblWorking.Location = New System.Drawing.Point(266, 19)
        Me.lblWorking.Name = "lblWorking"
        Me.lblWorking.Size = New System.Drawing.Size(46, 13)
        Me.lblWorking.TabIndex = 62
        Me.lblWorking.Text = "Working"
        Me.lblWorking.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Enabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(263, 37)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(362, 20)
        Me.ProgressBar1.TabIndex = 61
        Me.ProgressBar1.Visible = False
        '
        'frmRptStockCard_WarehouseNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(814, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBoxYear)
        Me.Controls.Add(Me.GroupBoxItem)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptStockCard_WarehouseNew"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.PanelButton.ResumeLayout(False)
        Me.PanelButton.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxItem.ResumeLayout(False)
        Me.GroupBoxItem.PerformLayout()
        Me.GroupBoxYear.ResumeLayout(False)
        CType(Me.NumFromMonth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbWarehouse As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtranchNo As System.Windows.Forms.TextBox
    Friend WithEvents lbBranchCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchBranch As System.Windows.Forms.Button
    Friend WithEvents btnSearchWarehouse As System.Windows.Forms.Button
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtGMCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBoxItem As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbToItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnToItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtToItemCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbFromItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnFromItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromItemCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxYear As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumFromMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbFromYear As System.Windows.Forms.ComboBox
    Friend WithEvents LabelFromPeriod As System.Windows.Forms.Label
    Friend WithEvents lblWorking As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
