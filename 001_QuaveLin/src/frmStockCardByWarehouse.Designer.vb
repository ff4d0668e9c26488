<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockCardByWarehouse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockCardByWarehouse))
        Me.xpcReportName = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupWarehouse = New System.Windows.Forms.GroupBox()
        Me.chbAllWarehouse = New System.Windows.Forms.CheckBox()
        Me.lsvWarehouse = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupItem = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblToItemDesc = New System.Windows.Forms.Label()
        Me.btnToItemLookup = New System.Windows.Forms.Button()
        Me.txtToItemCode = New System.Windows.Forms.TextBox()
        Me.lblFromItemDesc = New System.Windows.Forms.Label()
        Me.btnFromItemLookup = New System.Windows.Forms.Button()
        Me.txtFromItemCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlWork = New System.Windows.Forms.Panel()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.pgbWork = New System.Windows.Forms.ProgressBar()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.GroupBoxYear = New System.Windows.Forms.GroupBox()
        Me.chkCurrPeriod = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumToMonth = New System.Windows.Forms.NumericUpDown()
        Me.NumFromMonth = New System.Windows.Forms.NumericUpDown()
        Me.cmbToYear = New System.Windows.Forms.ComboBox()
        Me.cmbFromYear = New System.Windows.Forms.ComboBox()
        Me.LabelToPeriod = New System.Windows.Forms.Label()
        Me.LabelFromPeriod = New System.Windows.Forms.Label()
        Me.GroupWarehouse.SuspendLayout()
        Me.GroupItem.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlWork.SuspendLayout()
        Me.GroupBoxYear.SuspendLayout()
        CType(Me.NumToMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumFromMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xpcReportName
        '
        Me.xpcReportName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcReportName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcReportName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcReportName.Location = New System.Drawing.Point(0, 0)
        Me.xpcReportName.Name = "xpcReportName"
        Me.xpcReportName.Size = New System.Drawing.Size(494, 30)
        Me.xpcReportName.TabIndex = 54
        Me.xpcReportName.Text = " Stock Card Report"
        '
        'GroupWarehouse
        '
        Me.GroupWarehouse.Controls.Add(Me.chbAllWarehouse)
        Me.GroupWarehouse.Controls.Add(Me.lsvWarehouse)
        Me.GroupWarehouse.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupWarehouse.Location = New System.Drawing.Point(0, 30)
        Me.GroupWarehouse.Name = "GroupWarehouse"
        Me.GroupWarehouse.Size = New System.Drawing.Size(494, 200)
        Me.GroupWarehouse.TabIndex = 55
        Me.GroupWarehouse.TabStop = False
        Me.GroupWarehouse.Text = "Warehouse"
        Me.GroupWarehouse.UseCompatibleTextRendering = True
        '
        'chbAllWarehouse
        '
        Me.chbAllWarehouse.AutoSize = True
        Me.chbAllWarehouse.Checked = True
        Me.chbAllWarehouse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAllWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbAllWarehouse.Location = New System.Drawing.Point(12, 176)
        Me.chbAllWarehouse.Name = "chbAllWarehouse"
        Me.chbAllWarehouse.Size = New System.Drawing.Size(107, 17)
        Me.chbAllWarehouse.TabIndex = 10
        Me.chbAllWarehouse.Text = "All Warehouse"
        Me.chbAllWarehouse.UseVisualStyleBackColor = True
        '
        'lsvWarehouse
        '
        Me.lsvWarehouse.CheckBoxes = True
        Me.lsvWarehouse.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lsvWarehouse.FullRowSelect = True
        Me.lsvWarehouse.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvWarehouse.Location = New System.Drawing.Point(12, 20)
        Me.lsvWarehouse.Name = "lsvWarehouse"
        Me.lsvWarehouse.Size = New System.Drawing.Size(470, 150)
        Me.lsvWarehouse.TabIndex = 9
        Me.lsvWarehouse.UseCompatibleStateImageBehavior = False
        Me.lsvWarehouse.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Code"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Warehouse Name"
        Me.ColumnHeader2.Width = 250
        '
        'GroupItem
        '
        Me.GroupItem.Controls.Add(Me.Label3)
        Me.GroupItem.Controls.Add(Me.lblToItemDesc)
        Me.GroupItem.Controls.Add(Me.btnToItemLookup)
        Me.GroupItem.Controls.Add(Me.txtToItemCode)
        Me.GroupItem.Controls.Add(Me.lblFromItemDesc)
        Me.GroupItem.Controls.Add(Me.btnFromItemLookup)
        Me.GroupItem.Controls.Add(Me.txtFromItemCode)
        Me.GroupItem.Controls.Add(Me.Label2)
        Me.GroupItem.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupItem.Location = New System.Drawing.Point(0, 230)
        Me.GroupItem.Name = "GroupItem"
        Me.GroupItem.Size = New System.Drawing.Size(494, 80)
        Me.GroupItem.TabIndex = 56
        Me.GroupItem.TabStop = False
        Me.GroupItem.Text = "Item"
        '
        'Label3
        '
        Me.Label3.Enabled = False
        Me.Label3.Location = New System.Drawing.Point(19, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 20)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "To :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'lblToItemDesc
        '
        Me.lblToItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblToItemDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblToItemDesc.Location = New System.Drawing.Point(234, 47)
        Me.lblToItemDesc.Name = "lblToItemDesc"
        Me.lblToItemDesc.Size = New System.Drawing.Size(248, 20)
        Me.lblToItemDesc.TabIndex = 13
        Me.lblToItemDesc.Text = "lbToItemDesc"
        Me.lblToItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToItemLookup
        '
        Me.btnToItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToItemLookup.Image = CType(resources.GetObject("btnToItemLookup.Image"), System.Drawing.Image)
        Me.btnToItemLookup.Location = New System.Drawing.Point(211, 46)
        Me.btnToItemLookup.Name = "btnToItemLookup"
        Me.btnToItemLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToItemLookup.TabIndex = 12
        Me.btnToItemLookup.TabStop = False
        '
        'txtToItemCode
        '
        Me.txtToItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToItemCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtToItemCode.Location = New System.Drawing.Point(70, 47)
        Me.txtToItemCode.MaxLength = 10
        Me.txtToItemCode.Name = "txtToItemCode"
        Me.txtToItemCode.Size = New System.Drawing.Size(140, 21)
        Me.txtToItemCode.TabIndex = 11
        Me.txtToItemCode.Text = "txtToItemCode"
        '
        'lblFromItemDesc
        '
        Me.lblFromItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFromItemDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblFromItemDesc.Location = New System.Drawing.Point(234, 20)
        Me.lblFromItemDesc.Name = "lblFromItemDesc"
        Me.lblFromItemDesc.Size = New System.Drawing.Size(248, 20)
        Me.lblFromItemDesc.TabIndex = 10
        Me.lblFromItemDesc.Text = "lbFromItemDesc"
        Me.lblFromItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromItemLookup
        '
        Me.btnFromItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromItemLookup.Image = CType(resources.GetObject("btnFromItemLookup.Image"), System.Drawing.Image)
        Me.btnFromItemLookup.Location = New System.Drawing.Point(211, 19)
        Me.btnFromItemLookup.Name = "btnFromItemLookup"
        Me.btnFromItemLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromItemLookup.TabIndex = 9
        Me.btnFromItemLookup.TabStop = False
        '
        'txtFromItemCode
        '
        Me.txtFromItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFromItemCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFromItemCode.Location = New System.Drawing.Point(70, 20)
        Me.txtFromItemCode.MaxLength = 10
        Me.txtFromItemCode.Name = "txtFromItemCode"
        Me.txtFromItemCode.Size = New System.Drawing.Size(140, 21)
        Me.txtFromItemCode.TabIndex = 8
        Me.txtFromItemCode.Text = "txtFromItemCode"
        '
        'Label2
        '
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(19, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "From :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.pnlWork, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 404)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(494, 60)
        Me.TableLayoutPanel1.TabIndex = 57
        '
        'pnlWork
        '
        Me.pnlWork.Controls.Add(Me.lblWork)
        Me.pnlWork.Controls.Add(Me.pgbWork)
        Me.pnlWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWork.Location = New System.Drawing.Point(155, 3)
        Me.pnlWork.Name = "pnlWork"
        Me.pnlWork.Size = New System.Drawing.Size(260, 54)
        Me.pnlWork.TabIndex = 12
        '
        'lblWork
        '
        Me.lblWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWork.ForeColor = System.Drawing.Color.Red
        Me.lblWork.Location = New System.Drawing.Point(0, 14)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(260, 20)
        Me.lblWork.TabIndex = 13
        Me.lblWork.Text = "Please wait..."
        Me.lblWork.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgbWork
        '
        Me.pgbWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pgbWork.Location = New System.Drawing.Point(0, 34)
        Me.pgbWork.Name = "pgbWork"
        Me.pgbWork.Size = New System.Drawing.Size(260, 20)
        Me.pgbWork.TabIndex = 12
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = Global.QuaveLin.My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(3, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(70, 54)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Image = Global.QuaveLin.My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(421, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 54)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = Global.QuaveLin.My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(79, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(70, 54)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'GroupBoxYear
        '
        Me.GroupBoxYear.Controls.Add(Me.chkCurrPeriod)
        Me.GroupBoxYear.Controls.Add(Me.Label7)
        Me.GroupBoxYear.Controls.Add(Me.Label9)
        Me.GroupBoxYear.Controls.Add(Me.NumToMonth)
        Me.GroupBoxYear.Controls.Add(Me.NumFromMonth)
        Me.GroupBoxYear.Controls.Add(Me.cmbToYear)
        Me.GroupBoxYear.Controls.Add(Me.cmbFromYear)
        Me.GroupBoxYear.Controls.Add(Me.LabelToPeriod)
        Me.GroupBoxYear.Controls.Add(Me.LabelFromPeriod)
        Me.GroupBoxYear.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBoxYear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxYear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxYear.Location = New System.Drawing.Point(0, 310)
        Me.GroupBoxYear.Name = "GroupBoxYear"
        Me.GroupBoxYear.Size = New System.Drawing.Size(494, 88)
        Me.GroupBoxYear.TabIndex = 60
        Me.GroupBoxYear.TabStop = False
        Me.GroupBoxYear.Text = "Period"
        '
        'chkCurrPeriod
        '
        Me.chkCurrPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCurrPeriod.Location = New System.Drawing.Point(246, 36)
        Me.chkCurrPeriod.Name = "chkCurrPeriod"
        Me.chkCurrPeriod.Size = New System.Drawing.Size(121, 24)
        Me.chkCurrPeriod.TabIndex = 8
        Me.chkCurrPeriod.Text = "Current Period"
        Me.chkCurrPeriod.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(164, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Month"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(70, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Year"
        '
        'NumToMonth
        '
        Me.NumToMonth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.NumToMonth.Location = New System.Drawing.Point(166, 60)
        Me.NumToMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumToMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumToMonth.Name = "NumToMonth"
        Me.NumToMonth.Size = New System.Drawing.Size(64, 21)
        Me.NumToMonth.TabIndex = 7
        Me.NumToMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumToMonth.Visible = False
        '
        'NumFromMonth
        '
        Me.NumFromMonth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.NumFromMonth.Location = New System.Drawing.Point(166, 36)
        Me.NumFromMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumFromMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumFromMonth.Name = "NumFromMonth"
        Me.NumFromMonth.Size = New System.Drawing.Size(64, 21)
        Me.NumFromMonth.TabIndex = 4
        Me.NumFromMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbToYear
        '
        Me.cmbToYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToYear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbToYear.Location = New System.Drawing.Point(70, 60)
        Me.cmbToYear.Name = "cmbToYear"
        Me.cmbToYear.Size = New System.Drawing.Size(88, 21)
        Me.cmbToYear.TabIndex = 6
        Me.cmbToYear.Visible = False
        '
        'cmbFromYear
        '
        Me.cmbFromYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFromYear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbFromYear.Location = New System.Drawing.Point(70, 36)
        Me.cmbFromYear.Name = "cmbFromYear"
        Me.cmbFromYear.Size = New System.Drawing.Size(88, 21)
        Me.cmbFromYear.TabIndex = 3
        '
        'LabelToPeriod
        '
        Me.LabelToPeriod.AutoSize = True
        Me.LabelToPeriod.Location = New System.Drawing.Point(33, 63)
        Me.LabelToPeriod.Name = "LabelToPeriod"
        Me.LabelToPeriod.Size = New System.Drawing.Size(27, 13)
        Me.LabelToPeriod.TabIndex = 5
        Me.LabelToPeriod.Text = "To :"
        Me.LabelToPeriod.Visible = False
        '
        'LabelFromPeriod
        '
        Me.LabelFromPeriod.AutoSize = True
        Me.LabelFromPeriod.Location = New System.Drawing.Point(18, 39)
        Me.LabelFromPeriod.Name = "LabelFromPeriod"
        Me.LabelFromPeriod.Size = New System.Drawing.Size(42, 13)
        Me.LabelFromPeriod.TabIndex = 2
        Me.LabelFromPeriod.Text = "From :"
        Me.LabelFromPeriod.Visible = False
        '
        'frmStockCardByWarehouse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 464)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBoxYear)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupItem)
        Me.Controls.Add(Me.GroupWarehouse)
        Me.Controls.Add(Me.xpcReportName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStockCardByWarehouse"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupWarehouse.ResumeLayout(False)
        Me.GroupWarehouse.PerformLayout()
        Me.GroupItem.ResumeLayout(False)
        Me.GroupItem.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlWork.ResumeLayout(False)
        Me.GroupBoxYear.ResumeLayout(False)
        Me.GroupBoxYear.PerformLayout()
        CType(Me.NumToMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumFromMonth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcReportName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupWarehouse As System.Windows.Forms.GroupBox
    Friend WithEvents chbAllWarehouse As System.Windows.Forms.CheckBox
    Friend WithEvents lsvWarehouse As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupItem As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblToItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnToItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtToItemCode As System.Windows.Forms.TextBox
    Friend WithEvents lblFromItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnFromItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromItemCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlWork As System.Windows.Forms.Panel
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents pgbWork As System.Windows.Forms.ProgressBar
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBoxYear As System.Windows.Forms.GroupBox
    Friend WithEvents chkCurrPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumToMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumFromMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbToYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFromYear As System.Windows.Forms.ComboBox
    Friend WithEvents LabelToPeriod As System.Windows.Forms.Label
    Friend WithEvents LabelFromPeriod As System.Windows.Forms.Label

End Class
