<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransferSuggest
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.DTPRequisitionDate = New System.Windows.Forms.DateTimePicker
        Me.LabelDate2 = New System.Windows.Forms.Label
        Me.RadioSeveralDay = New System.Windows.Forms.RadioButton
        Me.RadioOneDay = New System.Windows.Forms.RadioButton
        Me.DTPLastRequisitionDate = New System.Windows.Forms.DateTimePicker
        Me.LabelDate1 = New System.Windows.Forms.Label
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(314, 30)
        Me.XpCaption1.TabIndex = 3
        Me.XpCaption1.Text = "Transfer Suggestion"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOK.Location = New System.Drawing.Point(146, 154)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 30)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(227, 154)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.DTPRequisitionDate)
        Me.GroupBox4.Controls.Add(Me.LabelDate2)
        Me.GroupBox4.Controls.Add(Me.RadioSeveralDay)
        Me.GroupBox4.Controls.Add(Me.RadioOneDay)
        Me.GroupBox4.Controls.Add(Me.DTPLastRequisitionDate)
        Me.GroupBox4.Controls.Add(Me.LabelDate1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(290, 100)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Criteria"
        '
        'DTPRequisitionDate
        '
        Me.DTPRequisitionDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPRequisitionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPRequisitionDate.Location = New System.Drawing.Point(125, 66)
        Me.DTPRequisitionDate.Name = "DTPRequisitionDate"
        Me.DTPRequisitionDate.Size = New System.Drawing.Size(149, 21)
        Me.DTPRequisitionDate.TabIndex = 5
        '
        'LabelDate2
        '
        Me.LabelDate2.AutoSize = True
        Me.LabelDate2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelDate2.Location = New System.Drawing.Point(11, 70)
        Me.LabelDate2.Name = "LabelDate2"
        Me.LabelDate2.Size = New System.Drawing.Size(85, 13)
        Me.LabelDate2.TabIndex = 4
        Me.LabelDate2.Text = "Requisition Date"
        '
        'RadioSeveralDay
        '
        Me.RadioSeveralDay.AutoSize = True
        Me.RadioSeveralDay.Location = New System.Drawing.Point(186, 16)
        Me.RadioSeveralDay.Name = "RadioSeveralDay"
        Me.RadioSeveralDay.Size = New System.Drawing.Size(88, 17)
        Me.RadioSeveralDay.TabIndex = 1
        Me.RadioSeveralDay.Text = "Several Days"
        Me.RadioSeveralDay.UseVisualStyleBackColor = True
        '
        'RadioOneDay
        '
        Me.RadioOneDay.AutoSize = True
        Me.RadioOneDay.Checked = True
        Me.RadioOneDay.Location = New System.Drawing.Point(125, 16)
        Me.RadioOneDay.Name = "RadioOneDay"
        Me.RadioOneDay.Size = New System.Drawing.Size(53, 17)
        Me.RadioOneDay.TabIndex = 0
        Me.RadioOneDay.TabStop = True
        Me.RadioOneDay.Text = "1 Day"
        Me.RadioOneDay.UseVisualStyleBackColor = True
        '
        'DTPLastRequisitionDate
        '
        Me.DTPLastRequisitionDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPLastRequisitionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPLastRequisitionDate.Location = New System.Drawing.Point(125, 39)
        Me.DTPLastRequisitionDate.Name = "DTPLastRequisitionDate"
        Me.DTPLastRequisitionDate.Size = New System.Drawing.Size(149, 21)
        Me.DTPLastRequisitionDate.TabIndex = 3
        '
        'LabelDate1
        '
        Me.LabelDate1.AutoSize = True
        Me.LabelDate1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelDate1.Location = New System.Drawing.Point(11, 43)
        Me.LabelDate1.Name = "LabelDate1"
        Me.LabelDate1.Size = New System.Drawing.Size(108, 13)
        Me.LabelDate1.TabIndex = 2
        Me.LabelDate1.Text = "Last Requisition Date"
        '
        'frmTransferSuggest
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(314, 196)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransferSuggest"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents DTPRequisitionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelDate2 As System.Windows.Forms.Label
    Friend WithEvents RadioSeveralDay As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOneDay As System.Windows.Forms.RadioButton
    Friend WithEvents DTPLastRequisitionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelDate1 As System.Windows.Forms.Label
End Class
