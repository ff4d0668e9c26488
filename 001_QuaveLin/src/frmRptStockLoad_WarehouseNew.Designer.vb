<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptStockLoad_WarehouseNew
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
        Me.lbWarehouse = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtranchNo = New System.Windows.Forms.TextBox()
        Me.lbBranchCode = New System.Windows.Forms.Label()
        Me.btnSearchBranch = New System.Windows.Forms.Button()
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker()
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox()
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtGMCode = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSearchWarehouse = New System.Windows.Forms.Button()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.lbDocNo = New System.Windows.Forms.Label()
        Me.btnDocNo = New System.Windows.Forms.Button()
        Me.GroupBox_Status = New System.Windows.Forms.GroupBox()
        Me.ch_AllStatus = New System.Windows.Forms.CheckBox()
        Me.Panel_Status = New System.Windows.Forms.Panel()
        Me.ch_Normal = New System.Windows.Forms.CheckBox()
        Me.ch_Completed = New System.Windows.Forms.CheckBox()
        Me.ch_Approved = New System.Windows.Forms.CheckBox()
        Me.ch_Pending = New System.Windows.Forms.CheckBox()
        Me.ch_Canceled = New System.Windows.Forms.CheckBox()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBoxDate.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox_Status.SuspendLayout()
        Me.Panel_Status.SuspendLayout()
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
        Me.GroupBox5.Location = New System.Drawing.Point(380, 36)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(362, 81)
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
        Me.lbBranchCode.Size = New System.Drawing.Size(303, 51)
        Me.lbBranchCode.TabIndex = 7
        Me.lbBranchCode.Text = "lbBranchCode"
        '
        'btnSearchBranch
        '
        Me.btnSearchBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchBranch.Image = Global.QuaveLin.My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchBranch.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchBranch.Name = "btnSearchBranch"
        Me.btnSearchBranch.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchBranch.TabIndex = 2
        Me.btnSearchBranch.TabStop = False
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPToDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(80, 46)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(177, 22)
        Me.DTPToDate.TabIndex = 4
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.DTPToDate)
        Me.GroupBoxDate.Controls.Add(Me.DTPFromDate)
        Me.GroupBoxDate.Controls.Add(Me.Label2)
        Me.GroupBoxDate.Controls.Add(Me.Label1)
        Me.GroupBoxDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxDate.Location = New System.Drawing.Point(12, 36)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(362, 80)
        Me.GroupBoxDate.TabIndex = 39
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Date"
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPFromDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(80, 18)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(177, 22)
        Me.DTPFromDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelButton
        '
        Me.PanelButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelButton.Controls.Add(Me.Cancel_Button)
        Me.PanelButton.Controls.Add(Me.btnPrint)
        Me.PanelButton.Controls.Add(Me.btnPreview)
        Me.PanelButton.Controls.Add(Me.Label8)
        Me.PanelButton.Location = New System.Drawing.Point(-2, 249)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(757, 64)
        Me.PanelButton.TabIndex = 42
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Image = Global.QuaveLin.My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(674, 3)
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
        Me.btnPrint.Image = Global.QuaveLin.My.Resources.Resources.print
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
        Me.btnPreview.Image = Global.QuaveLin.My.Resources.Resources.search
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
        Me.Label8.Location = New System.Drawing.Point(176, 40)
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 117)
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
        Me.btnSearchWarehouse.Image = Global.QuaveLin.My.Resources.Resources.Computer_System_48_16x16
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
        Me.XpCaption1.Size = New System.Drawing.Size(754, 30)
        Me.XpCaption1.TabIndex = 38
        Me.XpCaption1.Text = "Stock Load to Van"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.lbDocNo)
        Me.GroupBox2.Controls.Add(Me.btnDocNo)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(380, 117)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Document No."
        Me.GroupBox2.UseCompatibleTextRendering = True
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(53, 83)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(82, 23)
        Me.TextBox4.TabIndex = 8
        Me.TextBox4.Text = "TextBox4"
        Me.TextBox4.Visible = False
        '
        'lbDocNo
        '
        Me.lbDocNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbDocNo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbDocNo.Location = New System.Drawing.Point(53, 18)
        Me.lbDocNo.Name = "lbDocNo"
        Me.lbDocNo.Size = New System.Drawing.Size(303, 51)
        Me.lbDocNo.TabIndex = 7
        Me.lbDocNo.Text = "lbDocNo"
        '
        'btnDocNo
        '
        Me.btnDocNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDocNo.Image = Global.QuaveLin.My.Resources.Resources.Computer_System_48_16x16
        Me.btnDocNo.Location = New System.Drawing.Point(6, 32)
        Me.btnDocNo.Name = "btnDocNo"
        Me.btnDocNo.Size = New System.Drawing.Size(41, 37)
        Me.btnDocNo.TabIndex = 2
        Me.btnDocNo.TabStop = False
        '
        'GroupBox_Status
        '
        Me.GroupBox_Status.Controls.Add(Me.ch_AllStatus)
        Me.GroupBox_Status.Controls.Add(Me.Panel_Status)
        Me.GroupBox_Status.Location = New System.Drawing.Point(12, 201)
        Me.GroupBox_Status.Name = "GroupBox_Status"
        Me.GroupBox_Status.Size = New System.Drawing.Size(728, 37)
        Me.GroupBox_Status.TabIndex = 48
        Me.GroupBox_Status.TabStop = False
        Me.GroupBox_Status.Text = "Status"
        Me.GroupBox_Status.Visible = False
        '
        'ch_AllStatus
        '
        Me.ch_AllStatus.AutoSize = True
        Me.ch_AllStatus.Checked = True
        Me.ch_AllStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ch_AllStatus.Location = New System.Drawing.Point(65, 13)
        Me.ch_AllStatus.Name = "ch_AllStatus"
        Me.ch_AllStatus.Size = New System.Drawing.Size(71, 17)
        Me.ch_AllStatus.TabIndex = 7
        Me.ch_AllStatus.Text = "All Status"
        Me.ch_AllStatus.UseVisualStyleBackColor = True
        '
        'Panel_Status
        '
        Me.Panel_Status.BackColor = System.Drawing.SystemColors.Info
        Me.Panel_Status.Controls.Add(Me.ch_Normal)
        Me.Panel_Status.Controls.Add(Me.ch_Completed)
        Me.Panel_Status.Controls.Add(Me.ch_Approved)
        Me.Panel_Status.Controls.Add(Me.ch_Pending)
        Me.Panel_Status.Controls.Add(Me.ch_Canceled)
        Me.Panel_Status.Location = New System.Drawing.Point(145, 10)
        Me.Panel_Status.Name = "Panel_Status"
        Me.Panel_Status.Size = New System.Drawing.Size(358, 26)
        Me.Panel_Status.TabIndex = 6
        '
        'ch_Normal
        '
        Me.ch_Normal.AutoSize = True
        Me.ch_Normal.Location = New System.Drawing.Point(3, 3)
        Me.ch_Normal.Name = "ch_Normal"
        Me.ch_Normal.Size = New System.Drawing.Size(59, 17)
        Me.ch_Normal.TabIndex = 0
        Me.ch_Normal.Text = "Normal"
        Me.ch_Normal.UseVisualStyleBackColor = True
        '
        'ch_Completed
        '
        Me.ch_Completed.AutoSize = True
        Me.ch_Completed.Location = New System.Drawing.Point(273, 3)
        Me.ch_Completed.Name = "ch_Completed"
        Me.ch_Completed.Size = New System.Drawing.Size(77, 17)
        Me.ch_Completed.TabIndex = 5
        Me.ch_Completed.Text = "Completed"
        Me.ch_Completed.UseVisualStyleBackColor = True
        '
        'ch_Approved
        '
        Me.ch_Approved.AutoSize = True
        Me.ch_Approved.Location = New System.Drawing.Point(62, 3)
        Me.ch_Approved.Name = "ch_Approved"
        Me.ch_Approved.Size = New System.Drawing.Size(73, 17)
        Me.ch_Approved.TabIndex = 1
        Me.ch_Approved.Text = "Approved"
        Me.ch_Approved.UseVisualStyleBackColor = True
        '
        'ch_Pending
        '
        Me.ch_Pending.AutoSize = True
        Me.ch_Pending.Location = New System.Drawing.Point(135, 3)
        Me.ch_Pending.Name = "ch_Pending"
        Me.ch_Pending.Size = New System.Drawing.Size(64, 17)
        Me.ch_Pending.TabIndex = 2
        Me.ch_Pending.Text = "Pending"
        Me.ch_Pending.UseVisualStyleBackColor = True
        '
        'ch_Canceled
        '
        Me.ch_Canceled.AutoSize = True
        Me.ch_Canceled.Location = New System.Drawing.Point(199, 3)
        Me.ch_Canceled.Name = "ch_Canceled"
        Me.ch_Canceled.Size = New System.Drawing.Size(70, 17)
        Me.ch_Canceled.TabIndex = 3
        Me.ch_Canceled.Text = "Canceled"
        Me.ch_Canceled.UseVisualStyleBackColor = True
        '
        'frmRptStockLoad_WarehouseNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_Status)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBoxDate)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptStockLoad_WarehouseNew"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBoxDate.ResumeLayout(False)
        Me.PanelButton.ResumeLayout(False)
        Me.PanelButton.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox_Status.ResumeLayout(False)
        Me.GroupBox_Status.PerformLayout()
        Me.Panel_Status.ResumeLayout(False)
        Me.Panel_Status.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbWarehouse As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtranchNo As System.Windows.Forms.TextBox
    Friend WithEvents lbBranchCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchBranch As System.Windows.Forms.Button
    Friend WithEvents btnSearchWarehouse As System.Windows.Forms.Button
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtGMCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents lbDocNo As System.Windows.Forms.Label
    Friend WithEvents btnDocNo As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Status As System.Windows.Forms.GroupBox
    Friend WithEvents ch_Normal As System.Windows.Forms.CheckBox
    Friend WithEvents ch_Approved As System.Windows.Forms.CheckBox
    Friend WithEvents ch_Pending As System.Windows.Forms.CheckBox
    Friend WithEvents ch_Canceled As System.Windows.Forms.CheckBox
    Friend WithEvents ch_Completed As System.Windows.Forms.CheckBox
    Friend WithEvents Panel_Status As System.Windows.Forms.Panel
    Friend WithEvents ch_AllStatus As System.Windows.Forms.CheckBox
End Class
