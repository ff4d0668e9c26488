<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerateData_New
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pnlPeriod = New System.Windows.Forms.Panel
        Me.dtYearMonth = New System.Windows.Forms.DateTimePicker
        Me.lblWorking = New System.Windows.Forms.Label
        Me.chbEndStock = New System.Windows.Forms.CheckBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.chkSpecialFreeItem = New System.Windows.Forms.CheckBox
        Me.chkSalesTarget = New System.Windows.Forms.CheckBox
        Me.chkAccumulatePurchase = New System.Windows.Forms.CheckBox
        Me.chkCalledCard = New System.Windows.Forms.CheckBox
        Me.Button_Ok = New System.Windows.Forms.Button
        Me.Button_Close = New System.Windows.Forms.Button
        Me.chbEndPeriodManual = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.pnlPeriod.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.ForestGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(433, 30)
        Me.XpCaption1.TabIndex = 21
        Me.XpCaption1.Text = "Generate Data"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.pnlPeriod)
        Me.Panel1.Controls.Add(Me.lblWorking)
        Me.Panel1.Controls.Add(Me.chbEndStock)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.chkSpecialFreeItem)
        Me.Panel1.Controls.Add(Me.chkSalesTarget)
        Me.Panel1.Controls.Add(Me.chkAccumulatePurchase)
        Me.Panel1.Controls.Add(Me.chkCalledCard)
        Me.Panel1.Location = New System.Drawing.Point(12, 39)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(421, 288)
        Me.Panel1.TabIndex = 22
        '
        'pnlPeriod
        '
        Me.pnlPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPeriod.Controls.Add(Me.chbEndPeriodManual)
        Me.pnlPeriod.Controls.Add(Me.dtYearMonth)
        Me.pnlPeriod.Enabled = False
        Me.pnlPeriod.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.pnlPeriod.Location = New System.Drawing.Point(93, 37)
        Me.pnlPeriod.Name = "pnlPeriod"
        Me.pnlPeriod.Size = New System.Drawing.Size(300, 40)
        Me.pnlPeriod.TabIndex = 29
        '
        'dtYearMonth
        '
        Me.dtYearMonth.CustomFormat = "MMMM yyyy"
        Me.dtYearMonth.Enabled = False
        Me.dtYearMonth.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtYearMonth.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtYearMonth.Location = New System.Drawing.Point(69, 3)
        Me.dtYearMonth.Name = "dtYearMonth"
        Me.dtYearMonth.Size = New System.Drawing.Size(150, 22)
        Me.dtYearMonth.TabIndex = 29
        '
        'lblWorking
        '
        Me.lblWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblWorking.AutoSize = True
        Me.lblWorking.Location = New System.Drawing.Point(135, 239)
        Me.lblWorking.Name = "lblWorking"
        Me.lblWorking.Size = New System.Drawing.Size(47, 13)
        Me.lblWorking.TabIndex = 27
        Me.lblWorking.Text = "Working"
        '
        'chbEndStock
        '
        Me.chbEndStock.AutoSize = True
        Me.chbEndStock.Location = New System.Drawing.Point(93, 14)
        Me.chbEndStock.Name = "chbEndStock"
        Me.chbEndStock.Size = New System.Drawing.Size(153, 17)
        Me.chbEndStock.TabIndex = 26
        Me.chbEndStock.Text = "Stock Card and Movement"
        Me.chbEndStock.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(6, 239)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.TabIndex = 25
        Me.lblStatus.Text = "Status"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 260)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(413, 23)
        Me.ProgressBar1.TabIndex = 24
        '
        'chkSpecialFreeItem
        '
        Me.chkSpecialFreeItem.AutoSize = True
        Me.chkSpecialFreeItem.Location = New System.Drawing.Point(93, 161)
        Me.chkSpecialFreeItem.Name = "chkSpecialFreeItem"
        Me.chkSpecialFreeItem.Size = New System.Drawing.Size(111, 17)
        Me.chkSpecialFreeItem.TabIndex = 3
        Me.chkSpecialFreeItem.Text = "Special Free Item "
        Me.chkSpecialFreeItem.UseVisualStyleBackColor = True
        '
        'chkSalesTarget
        '
        Me.chkSalesTarget.AutoSize = True
        Me.chkSalesTarget.Location = New System.Drawing.Point(93, 131)
        Me.chkSalesTarget.Name = "chkSalesTarget"
        Me.chkSalesTarget.Size = New System.Drawing.Size(119, 17)
        Me.chkSalesTarget.TabIndex = 2
        Me.chkSalesTarget.Text = "Actual Sales Target"
        Me.chkSalesTarget.UseVisualStyleBackColor = True
        '
        'chkAccumulatePurchase
        '
        Me.chkAccumulatePurchase.AutoSize = True
        Me.chkAccumulatePurchase.Enabled = False
        Me.chkAccumulatePurchase.Location = New System.Drawing.Point(93, 191)
        Me.chkAccumulatePurchase.Name = "chkAccumulatePurchase"
        Me.chkAccumulatePurchase.Size = New System.Drawing.Size(130, 17)
        Me.chkAccumulatePurchase.TabIndex = 1
        Me.chkAccumulatePurchase.Text = "Accumulate Purchase"
        Me.chkAccumulatePurchase.UseVisualStyleBackColor = True
        '
        'chkCalledCard
        '
        Me.chkCalledCard.AutoSize = True
        Me.chkCalledCard.Location = New System.Drawing.Point(93, 101)
        Me.chkCalledCard.Name = "chkCalledCard"
        Me.chkCalledCard.Size = New System.Drawing.Size(68, 17)
        Me.chkCalledCard.TabIndex = 0
        Me.chkCalledCard.Text = "Call Card"
        Me.chkCalledCard.UseVisualStyleBackColor = True
        '
        'Button_Ok
        '
        Me.Button_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Ok.BackColor = System.Drawing.Color.Green
        Me.Button_Ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button_Ok.ForeColor = System.Drawing.Color.White
        Me.Button_Ok.Location = New System.Drawing.Point(12, 333)
        Me.Button_Ok.Name = "Button_Ok"
        Me.Button_Ok.Size = New System.Drawing.Size(96, 30)
        Me.Button_Ok.TabIndex = 23
        Me.Button_Ok.Text = "Generate"
        Me.Button_Ok.UseVisualStyleBackColor = False
        '
        'Button_Close
        '
        Me.Button_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Close.Location = New System.Drawing.Point(325, 333)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(96, 30)
        Me.Button_Close.TabIndex = 24
        Me.Button_Close.Text = "Close"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'chbEndPeriodManual
        '
        Me.chbEndPeriodManual.AutoSize = True
        Me.chbEndPeriodManual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbEndPeriodManual.Location = New System.Drawing.Point(3, 6)
        Me.chbEndPeriodManual.Name = "chbEndPeriodManual"
        Me.chbEndPeriodManual.Size = New System.Drawing.Size(60, 17)
        Me.chbEndPeriodManual.TabIndex = 30
        Me.chbEndPeriodManual.Text = "Manual"
        Me.chbEndPeriodManual.UseVisualStyleBackColor = True
        '
        'frmGenerateData_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(433, 367)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Button_Ok)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(338, 263)
        Me.Name = "frmGenerateData_New"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlPeriod.ResumeLayout(False)
        Me.pnlPeriod.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button_Ok As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents chkSalesTarget As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccumulatePurchase As System.Windows.Forms.CheckBox
    Friend WithEvents chkCalledCard As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpecialFreeItem As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chbEndStock As System.Windows.Forms.CheckBox
    Friend WithEvents lblWorking As System.Windows.Forms.Label
    Friend WithEvents dtYearMonth As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlPeriod As System.Windows.Forms.Panel
    Friend WithEvents chbEndPeriodManual As System.Windows.Forms.CheckBox
End Class
