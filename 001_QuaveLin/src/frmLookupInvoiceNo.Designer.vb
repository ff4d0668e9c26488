<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupInvoiceNo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Friend WithEvents btnSelect As System.Windows.Forms.Button
  
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookupInvoiceNo))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblUnitName2 = New System.Windows.Forms.Label
        Me.lblSelectedQty = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblUnitName1 = New System.Windows.Forms.Label
        Me.lbItemCode = New System.Windows.Forms.Label
        Me.lbItemDesc = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblPendingQty = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel2.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(640, 357)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 28)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(560, 357)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(75, 28)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = "Confirm"
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(727, 30)
        Me.XpCaption1.TabIndex = 36
        Me.XpCaption1.Text = "Lookup - Document"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblUnitName2)
        Me.Panel2.Controls.Add(Me.lblSelectedQty)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lblUnitName1)
        Me.Panel2.Controls.Add(Me.lbItemCode)
        Me.Panel2.Controls.Add(Me.lbItemDesc)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.lblPendingQty)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(3, 31)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(724, 27)
        Me.Panel2.TabIndex = 39
        '
        'lblUnitName2
        '
        Me.lblUnitName2.AutoSize = True
        Me.lblUnitName2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblUnitName2.Location = New System.Drawing.Point(671, 8)
        Me.lblUnitName2.Name = "lblUnitName2"
        Me.lblUnitName2.Size = New System.Drawing.Size(37, 13)
        Me.lblUnitName2.TabIndex = 53
        Me.lblUnitName2.Text = "Peice"
        Me.lblUnitName2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSelectedQty
        '
        Me.lblSelectedQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelectedQty.Location = New System.Drawing.Point(639, 4)
        Me.lblSelectedQty.Name = "lblSelectedQty"
        Me.lblSelectedQty.Size = New System.Drawing.Size(29, 20)
        Me.lblSelectedQty.TabIndex = 52
        Me.lblSelectedQty.Text = "Label2"
        Me.lblSelectedQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(568, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "/  Selected"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnitName1
        '
        Me.lblUnitName1.AutoSize = True
        Me.lblUnitName1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblUnitName1.Location = New System.Drawing.Point(531, 7)
        Me.lblUnitName1.Name = "lblUnitName1"
        Me.lblUnitName1.Size = New System.Drawing.Size(37, 13)
        Me.lblUnitName1.TabIndex = 50
        Me.lblUnitName1.Text = "Peice"
        Me.lblUnitName1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbItemCode
        '
        Me.lbItemCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemCode.Location = New System.Drawing.Point(74, 4)
        Me.lbItemCode.Name = "lbItemCode"
        Me.lbItemCode.Size = New System.Drawing.Size(103, 20)
        Me.lbItemCode.TabIndex = 49
        Me.lbItemCode.Text = "lbItemCode"
        Me.lbItemCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbItemDesc
        '
        Me.lbItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemDesc.Location = New System.Drawing.Point(182, 4)
        Me.lbItemDesc.Name = "lbItemDesc"
        Me.lbItemDesc.Size = New System.Drawing.Size(230, 20)
        Me.lbItemDesc.TabIndex = 48
        Me.lbItemDesc.Text = "lbItemDesc"
        Me.lbItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 47
        Me.Label9.Text = "Item Code"
        '
        'lblPendingQty
        '
        Me.lblPendingQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPendingQty.Location = New System.Drawing.Point(499, 4)
        Me.lblPendingQty.Name = "lblPendingQty"
        Me.lblPendingQty.Size = New System.Drawing.Size(29, 20)
        Me.lblPendingQty.TabIndex = 46
        Me.lblPendingQty.Text = "lblPendingQty"
        Me.lblPendingQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(415, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Total Pending"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(255, 356)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(100, 21)
        Me.txtValue.TabIndex = 40
        Me.txtValue.Visible = False
        '
        'DetailGrid
        '
        Me.DetailGrid.BackColor = System.Drawing.SystemColors.Info
        Me.DetailGrid.BorderStyle = CType(3, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.DetailGrid.ColumnInfo = resources.GetString("DetailGrid.ColumnInfo")
        Me.DetailGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.DetailGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DetailGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DetailGrid.Location = New System.Drawing.Point(4, 63)
        Me.DetailGrid.Name = "DetailGrid"
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.DetailGrid.Size = New System.Drawing.Size(711, 287)
        Me.DetailGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("DetailGrid.Styles"))
        Me.DetailGrid.TabIndex = 41
        '
        'frmLookupInvoiceNo
        '
        Me.AcceptButton = Me.btnSelect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(727, 394)
        Me.ControlBox = False
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupInvoiceNo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbItemCode As System.Windows.Forms.Label
    Friend WithEvents lbItemDesc As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblPendingQty As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblUnitName1 As System.Windows.Forms.Label
    Friend WithEvents lblUnitName2 As System.Windows.Forms.Label
    Friend WithEvents lblSelectedQty As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
End Class
