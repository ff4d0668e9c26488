<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportByDateBranchItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportByDateBranchItem))
        Me.xpcReportName = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBranch = New System.Windows.Forms.GroupBox()
        Me.chbAllBranch = New System.Windows.Forms.CheckBox()
        Me.lsvBranch = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlWork = New System.Windows.Forms.Panel()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.pgbWork = New System.Windows.Forms.ProgressBar()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.GroupDate = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkPDFRpt = New System.Windows.Forms.CheckBox()
        Me.chkExcelRpt = New System.Windows.Forms.CheckBox()
        Me.dtFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupItem = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblToItemDesc = New System.Windows.Forms.Label()
        Me.btnToItemLookup = New System.Windows.Forms.Button()
        Me.txtToItemCode = New System.Windows.Forms.TextBox()
        Me.lblFromItemDesc = New System.Windows.Forms.Label()
        Me.btnFromItemLookup = New System.Windows.Forms.Button()
        Me.txtFromItemCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBranch.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlWork.SuspendLayout()
        Me.GroupDate.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'xpcReportName
        '
        Me.xpcReportName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcReportName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcReportName.Location = New System.Drawing.Point(0, 0)
        Me.xpcReportName.Name = "xpcReportName"
        Me.xpcReportName.Size = New System.Drawing.Size(494, 30)
        Me.xpcReportName.TabIndex = 5
        Me.xpcReportName.Text = "Report - Inventory Coverage"
        '
        'GroupBranch
        '
        Me.GroupBranch.Controls.Add(Me.chbAllBranch)
        Me.GroupBranch.Controls.Add(Me.lsvBranch)
        Me.GroupBranch.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBranch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBranch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBranch.Location = New System.Drawing.Point(0, 80)
        Me.GroupBranch.Name = "GroupBranch"
        Me.GroupBranch.Size = New System.Drawing.Size(494, 200)
        Me.GroupBranch.TabIndex = 18
        Me.GroupBranch.TabStop = False
        Me.GroupBranch.Text = "Branch"
        Me.GroupBranch.UseCompatibleTextRendering = True
        '
        'chbAllBranch
        '
        Me.chbAllBranch.AutoSize = True
        Me.chbAllBranch.Checked = True
        Me.chbAllBranch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAllBranch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbAllBranch.Location = New System.Drawing.Point(12, 176)
        Me.chbAllBranch.Name = "chbAllBranch"
        Me.chbAllBranch.Size = New System.Drawing.Size(82, 17)
        Me.chbAllBranch.TabIndex = 10
        Me.chbAllBranch.Text = "All Branch"
        Me.chbAllBranch.UseVisualStyleBackColor = True
        '
        'lsvBranch
        '
        Me.lsvBranch.CheckBoxes = True
        Me.lsvBranch.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvBranch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lsvBranch.FullRowSelect = True
        Me.lsvBranch.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvBranch.Location = New System.Drawing.Point(12, 20)
        Me.lsvBranch.Name = "lsvBranch"
        Me.lsvBranch.Size = New System.Drawing.Size(470, 150)
        Me.lsvBranch.TabIndex = 9
        Me.lsvBranch.UseCompatibleStateImageBehavior = False
        Me.lsvBranch.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Branch Code"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Branch Name"
        Me.ColumnHeader2.Width = 250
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 366)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(494, 60)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'pnlWork
        '
        Me.pnlWork.Controls.Add(Me.lblWork)
        Me.pnlWork.Controls.Add(Me.pgbWork)
        Me.pnlWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWork.Location = New System.Drawing.Point(165, 3)
        Me.pnlWork.Name = "pnlWork"
        Me.pnlWork.Size = New System.Drawing.Size(250, 54)
        Me.pnlWork.TabIndex = 12
        '
        'lblWork
        '
        Me.lblWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWork.ForeColor = System.Drawing.Color.Red
        Me.lblWork.Location = New System.Drawing.Point(0, 14)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(250, 20)
        Me.lblWork.TabIndex = 13
        Me.lblWork.Text = "Please wait..."
        Me.lblWork.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgbWork
        '
        Me.pgbWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pgbWork.Location = New System.Drawing.Point(0, 34)
        Me.pgbWork.Name = "pgbWork"
        Me.pgbWork.Size = New System.Drawing.Size(250, 20)
        Me.pgbWork.TabIndex = 12
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(3, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 54)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Image = My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(421, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 54)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(89, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(70, 54)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'GroupDate
        '
        Me.GroupDate.Controls.Add(Me.Panel1)
        Me.GroupDate.Controls.Add(Me.dtFromDate)
        Me.GroupDate.Controls.Add(Me.Label1)
        Me.GroupDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupDate.Location = New System.Drawing.Point(0, 30)
        Me.GroupDate.Name = "GroupDate"
        Me.GroupDate.Size = New System.Drawing.Size(494, 50)
        Me.GroupDate.TabIndex = 16
        Me.GroupDate.TabStop = False
        Me.GroupDate.Text = "Date"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkPDFRpt)
        Me.Panel1.Controls.Add(Me.chkExcelRpt)
        Me.Panel1.Location = New System.Drawing.Point(234, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(254, 35)
        Me.Panel1.TabIndex = 23
        Me.Panel1.Visible = False
        '
        'chkPDFRpt
        '
        Me.chkPDFRpt.AutoSize = True
        Me.chkPDFRpt.Location = New System.Drawing.Point(133, 14)
        Me.chkPDFRpt.Name = "chkPDFRpt"
        Me.chkPDFRpt.Size = New System.Drawing.Size(89, 17)
        Me.chkPDFRpt.TabIndex = 1
        Me.chkPDFRpt.Text = "PDF Report"
        Me.chkPDFRpt.UseVisualStyleBackColor = True
        Me.chkPDFRpt.Visible = False
        '
        'chkExcelRpt
        '
        Me.chkExcelRpt.AutoSize = True
        Me.chkExcelRpt.Checked = True
        Me.chkExcelRpt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcelRpt.Location = New System.Drawing.Point(16, 14)
        Me.chkExcelRpt.Name = "chkExcelRpt"
        Me.chkExcelRpt.Size = New System.Drawing.Size(97, 17)
        Me.chkExcelRpt.TabIndex = 0
        Me.chkExcelRpt.Text = "Excel Report"
        Me.chkExcelRpt.UseVisualStyleBackColor = True
        Me.chkExcelRpt.Visible = False
        '
        'dtFromDate
        '
        Me.dtFromDate.CustomFormat = "dd MMMM yyyy"
        Me.dtFromDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFromDate.Location = New System.Drawing.Point(70, 20)
        Me.dtFromDate.Name = "dtFromDate"
        Me.dtFromDate.Size = New System.Drawing.Size(152, 21)
        Me.dtFromDate.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(19, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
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
        Me.GroupItem.Location = New System.Drawing.Point(0, 280)
        Me.GroupItem.Name = "GroupItem"
        Me.GroupItem.Size = New System.Drawing.Size(494, 80)
        Me.GroupItem.TabIndex = 19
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
        'frmReportByDateBranchItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 426)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupItem)
        Me.Controls.Add(Me.GroupBranch)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupDate)
        Me.Controls.Add(Me.xpcReportName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportByDateBranchItem"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBranch.ResumeLayout(False)
        Me.GroupBranch.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlWork.ResumeLayout(False)
        Me.GroupDate.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupItem.ResumeLayout(False)
        Me.GroupItem.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcReportName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBranch As System.Windows.Forms.GroupBox
    Friend WithEvents chbAllBranch As System.Windows.Forms.CheckBox
    Friend WithEvents lsvBranch As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupDate As System.Windows.Forms.GroupBox
    Friend WithEvents dtFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupItem As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblToItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnToItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtToItemCode As System.Windows.Forms.TextBox
    Friend WithEvents lblFromItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnFromItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromItemCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlWork As System.Windows.Forms.Panel
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents pgbWork As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkPDFRpt As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcelRpt As System.Windows.Forms.CheckBox
End Class
