<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptGoodsRecvFromSupplier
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptGoodsRecvFromSupplier))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbDate = New System.Windows.Forms.GroupBox
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBoxItem = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbToItemDesc = New System.Windows.Forms.Label
        Me.btnToItemLookup = New System.Windows.Forms.Button
        Me.txtToItemCode = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbFromItemDesc = New System.Windows.Forms.Label
        Me.btnFromItemLookup = New System.Windows.Forms.Button
        Me.txtFromItemCode = New System.Windows.Forms.TextBox
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.gbDate.SuspendLayout()
        Me.GroupBoxItem.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(464, 30)
        Me.XpCaption1.TabIndex = 2
        Me.XpCaption1.Text = "Goods Received From Supplier Report"
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.dtpToDate)
        Me.gbDate.Controls.Add(Me.Label1)
        Me.gbDate.Controls.Add(Me.dtpFromDate)
        Me.gbDate.Controls.Add(Me.Label5)
        Me.gbDate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbDate.Location = New System.Drawing.Point(12, 36)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(440, 60)
        Me.gbDate.TabIndex = 3
        Me.gbDate.TabStop = False
        Me.gbDate.Text = "Date"
        '
        'dtpToDate
        '
        Me.dtpToDate.CustomFormat = "dd MMMM yyyy"
        Me.dtpToDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(261, 22)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(136, 21)
        Me.dtpToDate.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(208, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 20)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "To :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "dd MMMM yyyy"
        Me.dtpFromDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(70, 22)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(136, 21)
        Me.dtpFromDate.TabIndex = 31
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 20)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "From :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.GroupBoxItem.Location = New System.Drawing.Point(12, 102)
        Me.GroupBoxItem.Name = "GroupBoxItem"
        Me.GroupBoxItem.Size = New System.Drawing.Size(440, 100)
        Me.GroupBoxItem.TabIndex = 60
        Me.GroupBoxItem.TabStop = False
        Me.GroupBoxItem.Text = "Item"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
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
        Me.lbToItemDesc.Size = New System.Drawing.Size(240, 20)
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
        Me.Label6.Location = New System.Drawing.Point(6, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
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
        Me.lbFromItemDesc.Size = New System.Drawing.Size(240, 20)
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
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.Cancel_Button)
        Me.PanelButton.Controls.Add(Me.btnPreview)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 234)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(464, 60)
        Me.PanelButton.TabIndex = 61
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Cancel_Button.Image = My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(372, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 54)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(12, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(100, 54)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmRptGoodsRecvFromSupplier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.GroupBoxItem)
        Me.Controls.Add(Me.gbDate)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptGoodsRecvFromSupplier"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbDate.ResumeLayout(False)
        Me.GroupBoxItem.ResumeLayout(False)
        Me.GroupBoxItem.PerformLayout()
        Me.PanelButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbDate As System.Windows.Forms.GroupBox
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxItem As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbToItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnToItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtToItemCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbFromItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnFromItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromItemCode As System.Windows.Forms.TextBox
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
End Class
