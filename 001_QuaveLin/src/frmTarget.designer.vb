<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTarget
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTarget))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.lbPackSize = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnDelTarget = New System.Windows.Forms.Button
        Me.btnAddTarget = New System.Windows.Forms.Button
        Me.txtTarget = New System.Windows.Forms.TextBox
        Me.LabelTargetQty = New System.Windows.Forms.Label
        Me.lbDescription = New System.Windows.Forms.Label
        Me.btnCodeLookup = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtTargetCode = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelUnit = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioSales = New System.Windows.Forms.RadioButton
        Me.lbTotal = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.RadioSKU = New System.Windows.Forms.RadioButton
        Me.RadioCategory = New System.Windows.Forms.RadioButton
        Me.RadioClass = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnGenActualTarget = New System.Windows.Forms.Button
        Me.txtYear = New System.Windows.Forms.TextBox
        Me.ComboMonth = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbVanDesc = New System.Windows.Forms.Label
        Me.lbVanNo = New System.Windows.Forms.Label
        Me.lbSalesName = New System.Windows.Forms.Label
        Me.btnSalesLookup = New System.Windows.Forms.Button
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TargetGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TargetGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XpCaption1)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(873, 270)
        Me.Panel1.TabIndex = 0
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(873, 30)
        Me.XpCaption1.TabIndex = 5
        Me.XpCaption1.Text = "Sales Target"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.ComboUnit)
        Me.GroupBox3.Controls.Add(Me.lbPackSize)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.btnDelTarget)
        Me.GroupBox3.Controls.Add(Me.btnAddTarget)
        Me.GroupBox3.Controls.Add(Me.txtTarget)
        Me.GroupBox3.Controls.Add(Me.LabelTargetQty)
        Me.GroupBox3.Controls.Add(Me.lbDescription)
        Me.GroupBox3.Controls.Add(Me.btnCodeLookup)
        Me.GroupBox3.Controls.Add(Me.txtTargetCode)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.LabelUnit)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 196)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(857, 64)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Target Detail"
        '
        'ComboUnit
        '
        Me.ComboUnit.BackColor = System.Drawing.Color.Pink
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(536, 32)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(95, 21)
        Me.ComboUnit.TabIndex = 19
        '
        'lbPackSize
        '
        Me.lbPackSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbPackSize.Location = New System.Drawing.Point(335, 20)
        Me.lbPackSize.Name = "lbPackSize"
        Me.lbPackSize.Size = New System.Drawing.Size(64, 20)
        Me.lbPackSize.TabIndex = 6
        Me.lbPackSize.Text = "lbPackSize"
        Me.lbPackSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbPackSize.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(336, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "PackSize"
        Me.Label8.Visible = False
        '
        'btnDelTarget
        '
        Me.btnDelTarget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelTarget.Location = New System.Drawing.Point(745, 30)
        Me.btnDelTarget.Name = "btnDelTarget"
        Me.btnDelTarget.Size = New System.Drawing.Size(72, 22)
        Me.btnDelTarget.TabIndex = 15
        Me.btnDelTarget.Text = "Remove"
        '
        'btnAddTarget
        '
        Me.btnAddTarget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddTarget.Location = New System.Drawing.Point(659, 30)
        Me.btnAddTarget.Name = "btnAddTarget"
        Me.btnAddTarget.Size = New System.Drawing.Size(80, 22)
        Me.btnAddTarget.TabIndex = 14
        Me.btnAddTarget.Text = "Add Target"
        '
        'txtTarget
        '
        Me.txtTarget.BackColor = System.Drawing.Color.Pink
        Me.txtTarget.Location = New System.Drawing.Point(460, 33)
        Me.txtTarget.Name = "txtTarget"
        Me.txtTarget.Size = New System.Drawing.Size(70, 21)
        Me.txtTarget.TabIndex = 8
        Me.txtTarget.Text = "txtTarget"
        '
        'LabelTargetQty
        '
        Me.LabelTargetQty.Location = New System.Drawing.Point(458, 15)
        Me.LabelTargetQty.Name = "LabelTargetQty"
        Me.LabelTargetQty.Size = New System.Drawing.Size(72, 16)
        Me.LabelTargetQty.TabIndex = 7
        Me.LabelTargetQty.Text = "Target"
        Me.LabelTargetQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbDescription
        '
        Me.lbDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDescription.Location = New System.Drawing.Point(122, 33)
        Me.lbDescription.Name = "lbDescription"
        Me.lbDescription.Size = New System.Drawing.Size(332, 20)
        Me.lbDescription.TabIndex = 4
        Me.lbDescription.Text = "lbDescription"
        Me.lbDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCodeLookup
        '
        Me.btnCodeLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCodeLookup.ImageIndex = 0
        Me.btnCodeLookup.ImageList = Me.ImageList1
        Me.btnCodeLookup.Location = New System.Drawing.Point(99, 32)
        Me.btnCodeLookup.Name = "btnCodeLookup"
        Me.btnCodeLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnCodeLookup.TabIndex = 2
        Me.btnCodeLookup.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'txtTargetCode
        '
        Me.txtTargetCode.BackColor = System.Drawing.Color.Pink
        Me.txtTargetCode.Location = New System.Drawing.Point(18, 33)
        Me.txtTargetCode.Name = "txtTargetCode"
        Me.txtTargetCode.Size = New System.Drawing.Size(80, 21)
        Me.txtTargetCode.TabIndex = 1
        Me.txtTargetCode.Text = "txtTargetCode"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Description"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Target Code"
        '
        'LabelUnit
        '
        Me.LabelUnit.BackColor = System.Drawing.Color.Transparent
        Me.LabelUnit.Location = New System.Drawing.Point(536, 17)
        Me.LabelUnit.Name = "LabelUnit"
        Me.LabelUnit.Size = New System.Drawing.Size(95, 13)
        Me.LabelUnit.TabIndex = 18
        Me.LabelUnit.Text = "Unit"
        Me.LabelUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.RadioSales)
        Me.GroupBox2.Controls.Add(Me.lbTotal)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.RadioSKU)
        Me.GroupBox2.Controls.Add(Me.RadioCategory)
        Me.GroupBox2.Controls.Add(Me.RadioClass)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(454, 42)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(411, 148)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Target By"
        '
        'RadioSales
        '
        Me.RadioSales.Location = New System.Drawing.Point(42, 24)
        Me.RadioSales.Name = "RadioSales"
        Me.RadioSales.Size = New System.Drawing.Size(150, 24)
        Me.RadioSales.TabIndex = 5
        Me.RadioSales.Text = "Salesman"
        '
        'lbTotal
        '
        Me.lbTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotal.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTotal.Location = New System.Drawing.Point(202, 64)
        Me.lbTotal.Name = "lbTotal"
        Me.lbTotal.Size = New System.Drawing.Size(193, 24)
        Me.lbTotal.TabIndex = 4
        Me.lbTotal.Text = "Total"
        Me.lbTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbTotal.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(347, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Total"
        Me.Label4.Visible = False
        '
        'RadioSKU
        '
        Me.RadioSKU.Checked = True
        Me.RadioSKU.Location = New System.Drawing.Point(42, 96)
        Me.RadioSKU.Name = "RadioSKU"
        Me.RadioSKU.Size = New System.Drawing.Size(150, 24)
        Me.RadioSKU.TabIndex = 2
        Me.RadioSKU.TabStop = True
        Me.RadioSKU.Text = "Item"
        '
        'RadioCategory
        '
        Me.RadioCategory.BackColor = System.Drawing.SystemColors.Control
        Me.RadioCategory.Location = New System.Drawing.Point(42, 72)
        Me.RadioCategory.Name = "RadioCategory"
        Me.RadioCategory.Size = New System.Drawing.Size(150, 24)
        Me.RadioCategory.TabIndex = 1
        Me.RadioCategory.Text = "Category"
        Me.RadioCategory.UseVisualStyleBackColor = False
        '
        'RadioClass
        '
        Me.RadioClass.Location = New System.Drawing.Point(42, 48)
        Me.RadioClass.Name = "RadioClass"
        Me.RadioClass.Size = New System.Drawing.Size(150, 24)
        Me.RadioClass.TabIndex = 0
        Me.RadioClass.Text = "Class"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnGenActualTarget)
        Me.GroupBox1.Controls.Add(Me.txtYear)
        Me.GroupBox1.Controls.Add(Me.ComboMonth)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbVanDesc)
        Me.GroupBox1.Controls.Add(Me.lbVanNo)
        Me.GroupBox1.Controls.Add(Me.lbSalesName)
        Me.GroupBox1.Controls.Add(Me.btnSalesLookup)
        Me.GroupBox1.Controls.Add(Me.txtSalesNo)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 148)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sales Target"
        '
        'btnGenActualTarget
        '
        Me.btnGenActualTarget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGenActualTarget.ForeColor = System.Drawing.Color.Red
        Me.btnGenActualTarget.Location = New System.Drawing.Point(263, 96)
        Me.btnGenActualTarget.Name = "btnGenActualTarget"
        Me.btnGenActualTarget.Size = New System.Drawing.Size(153, 41)
        Me.btnGenActualTarget.TabIndex = 14
        Me.btnGenActualTarget.Text = "Generate Actual Sales"
        Me.btnGenActualTarget.UseVisualStyleBackColor = True
        '
        'txtYear
        '
        Me.txtYear.BackColor = System.Drawing.Color.Pink
        Me.txtYear.Location = New System.Drawing.Point(90, 107)
        Me.txtYear.MaxLength = 4
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(40, 21)
        Me.txtYear.TabIndex = 11
        Me.txtYear.Text = "txtYear"
        '
        'ComboMonth
        '
        Me.ComboMonth.BackColor = System.Drawing.Color.Pink
        Me.ComboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.ComboMonth.Location = New System.Drawing.Point(196, 107)
        Me.ComboMonth.MaxLength = 2
        Me.ComboMonth.Name = "ComboMonth"
        Me.ComboMonth.Size = New System.Drawing.Size(46, 21)
        Me.ComboMonth.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(45, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Year :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(136, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Month :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbVanDesc
        '
        Me.lbVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVanDesc.Location = New System.Drawing.Point(170, 48)
        Me.lbVanDesc.Name = "lbVanDesc"
        Me.lbVanDesc.Size = New System.Drawing.Size(246, 20)
        Me.lbVanDesc.TabIndex = 9
        Me.lbVanDesc.Text = "lbVanDesc"
        Me.lbVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbVanDesc.Visible = False
        '
        'lbVanNo
        '
        Me.lbVanNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVanNo.Location = New System.Drawing.Point(90, 48)
        Me.lbVanNo.Name = "lbVanNo"
        Me.lbVanNo.Size = New System.Drawing.Size(78, 20)
        Me.lbVanNo.TabIndex = 8
        Me.lbVanNo.Text = "lbVanNo"
        Me.lbVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbVanNo.Visible = False
        '
        'lbSalesName
        '
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbSalesName.Location = New System.Drawing.Point(170, 26)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(246, 20)
        Me.lbSalesName.TabIndex = 3
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSalesLookup
        '
        Me.btnSalesLookup.ImageIndex = 0
        Me.btnSalesLookup.ImageList = Me.ImageList1
        Me.btnSalesLookup.Location = New System.Drawing.Point(147, 25)
        Me.btnSalesLookup.Name = "btnSalesLookup"
        Me.btnSalesLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnSalesLookup.TabIndex = 2
        Me.btnSalesLookup.TabStop = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(90, 26)
        Me.txtSalesNo.MaxLength = 6
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(56, 21)
        Me.txtSalesNo.TabIndex = 1
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Salesman :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TargetGrid
        '
        Me.TargetGrid.AllowEditing = False
        Me.TargetGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.TargetGrid.BackColor = System.Drawing.SystemColors.Window
        Me.TargetGrid.ColumnInfo = resources.GetString("TargetGrid.ColumnInfo")
        Me.TargetGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.TargetGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TargetGrid.Location = New System.Drawing.Point(0, 270)
        Me.TargetGrid.Name = "TargetGrid"
        Me.TargetGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.TargetGrid.Size = New System.Drawing.Size(873, 239)
        Me.TargetGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("TargetGrid.Styles"))
        Me.TargetGrid.TabIndex = 1
        '
        'frmTarget
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(873, 509)
        Me.Controls.Add(Me.TargetGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTarget"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Target"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TargetGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents btnSalesLookup As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbDescription As System.Windows.Forms.Label
    Friend WithEvents txtTarget As System.Windows.Forms.TextBox
    Friend WithEvents btnAddTarget As System.Windows.Forms.Button
    Friend WithEvents btnDelTarget As System.Windows.Forms.Button
    Friend WithEvents RadioSKU As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCategory As System.Windows.Forms.RadioButton
    Friend WithEvents RadioClass As System.Windows.Forms.RadioButton
    Friend WithEvents btnCodeLookup As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents RadioSales As System.Windows.Forms.RadioButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lbVanDesc As System.Windows.Forms.Label
    Friend WithEvents lbVanNo As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents txtYear As System.Windows.Forms.TextBox
    Friend WithEvents TargetGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtTargetCode As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbPackSize As System.Windows.Forms.Label
    Friend WithEvents LabelTargetQty As System.Windows.Forms.Label
    Friend WithEvents ComboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents LabelUnit As System.Windows.Forms.Label
    Friend WithEvents btnGenActualTarget As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
End Class
