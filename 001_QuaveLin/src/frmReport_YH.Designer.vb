<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport_YH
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
        Me.xpcReportName = New SteepValley.Windows.Forms.XPCaption
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtToDate = New System.Windows.Forms.DateTimePicker
        Me.dtFromDate = New System.Windows.Forms.DateTimePicker
        Me.GroupBoxBranch = New System.Windows.Forms.GroupBox
        Me.lblCompany = New System.Windows.Forms.Label
        Me.cboBranch = New System.Windows.Forms.ComboBox
        Me.lblWork = New System.Windows.Forms.Label
        Me.pgbWork = New System.Windows.Forms.ProgressBar
        Me.GroupBoxOutstanding = New System.Windows.Forms.GroupBox
        Me.nudDay = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBoxSupervisor = New System.Windows.Forms.GroupBox
        Me.cboSupervisor = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxDate.SuspendLayout()
        Me.GroupBoxBranch.SuspendLayout()
        Me.GroupBoxOutstanding.SuspendLayout()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSupervisor.SuspendLayout()
        Me.SuspendLayout()
        '
        'xpcReportName
        '
        Me.xpcReportName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcReportName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcReportName.InactiveGradientHighColor = System.Drawing.Color.Green
        Me.xpcReportName.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.xpcReportName.Location = New System.Drawing.Point(0, 0)
        Me.xpcReportName.Name = "xpcReportName"
        Me.xpcReportName.Size = New System.Drawing.Size(534, 36)
        Me.xpcReportName.TabIndex = 6
        Me.xpcReportName.Text = "Report By YH"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 357)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(534, 64)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(3, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(82, 58)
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
        Me.Cancel_Button.Location = New System.Drawing.Point(449, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(82, 58)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(91, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(82, 58)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxDate.Controls.Add(Me.Label2)
        Me.GroupBoxDate.Controls.Add(Me.Label1)
        Me.GroupBoxDate.Controls.Add(Me.dtToDate)
        Me.GroupBoxDate.Controls.Add(Me.dtFromDate)
        Me.GroupBoxDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxDate.Location = New System.Drawing.Point(3, 42)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(528, 56)
        Me.GroupBoxDate.TabIndex = 8
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(269, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 14)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "To :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(49, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 14)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "From :"
        '
        'dtToDate
        '
        Me.dtToDate.CustomFormat = "dd MMMM yyyy"
        Me.dtToDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtToDate.Location = New System.Drawing.Point(305, 21)
        Me.dtToDate.Name = "dtToDate"
        Me.dtToDate.Size = New System.Drawing.Size(150, 22)
        Me.dtToDate.TabIndex = 6
        '
        'dtFromDate
        '
        Me.dtFromDate.CustomFormat = "dd MMMM yyyy"
        Me.dtFromDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFromDate.Location = New System.Drawing.Point(100, 21)
        Me.dtFromDate.Name = "dtFromDate"
        Me.dtFromDate.Size = New System.Drawing.Size(150, 22)
        Me.dtFromDate.TabIndex = 5
        '
        'GroupBoxBranch
        '
        Me.GroupBoxBranch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxBranch.Controls.Add(Me.lblCompany)
        Me.GroupBoxBranch.Controls.Add(Me.cboBranch)
        Me.GroupBoxBranch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxBranch.Location = New System.Drawing.Point(3, 104)
        Me.GroupBoxBranch.Name = "GroupBoxBranch"
        Me.GroupBoxBranch.Size = New System.Drawing.Size(528, 60)
        Me.GroupBoxBranch.TabIndex = 9
        Me.GroupBoxBranch.TabStop = False
        Me.GroupBoxBranch.Text = "Branch"
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(461, 24)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(348, 22)
        Me.lblCompany.TabIndex = 48
        Me.lblCompany.Text = "Company"
        Me.lblCompany.Visible = False
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.SystemColors.Window
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(100, 21)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(355, 22)
        Me.cboBranch.TabIndex = 47
        '
        'lblWork
        '
        Me.lblWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWork.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWork.Location = New System.Drawing.Point(12, 308)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(510, 20)
        Me.lblWork.TabIndex = 31
        '
        'pgbWork
        '
        Me.pgbWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbWork.ForeColor = System.Drawing.Color.LimeGreen
        Me.pgbWork.Location = New System.Drawing.Point(12, 331)
        Me.pgbWork.Name = "pgbWork"
        Me.pgbWork.Size = New System.Drawing.Size(510, 20)
        Me.pgbWork.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pgbWork.TabIndex = 30
        '
        'GroupBoxOutstanding
        '
        Me.GroupBoxOutstanding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxOutstanding.Controls.Add(Me.nudDay)
        Me.GroupBoxOutstanding.Controls.Add(Me.Label3)
        Me.GroupBoxOutstanding.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxOutstanding.Location = New System.Drawing.Point(3, 170)
        Me.GroupBoxOutstanding.Name = "GroupBoxOutstanding"
        Me.GroupBoxOutstanding.Size = New System.Drawing.Size(528, 60)
        Me.GroupBoxOutstanding.TabIndex = 32
        Me.GroupBoxOutstanding.TabStop = False
        '
        'nudDay
        '
        Me.nudDay.Location = New System.Drawing.Point(235, 21)
        Me.nudDay.Name = "nudDay"
        Me.nudDay.Size = New System.Drawing.Size(60, 22)
        Me.nudDay.TabIndex = 50
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(97, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 22)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "จำนวนวันครบกำหนด :"
        '
        'GroupBoxSupervisor
        '
        Me.GroupBoxSupervisor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxSupervisor.Controls.Add(Me.cboSupervisor)
        Me.GroupBoxSupervisor.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxSupervisor.Location = New System.Drawing.Point(3, 236)
        Me.GroupBoxSupervisor.Name = "GroupBoxSupervisor"
        Me.GroupBoxSupervisor.Size = New System.Drawing.Size(528, 60)
        Me.GroupBoxSupervisor.TabIndex = 33
        Me.GroupBoxSupervisor.TabStop = False
        Me.GroupBoxSupervisor.Text = "Supervisor"
        '
        'cboSupervisor
        '
        Me.cboSupervisor.BackColor = System.Drawing.SystemColors.Window
        Me.cboSupervisor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupervisor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboSupervisor.FormattingEnabled = True
        Me.cboSupervisor.Location = New System.Drawing.Point(100, 21)
        Me.cboSupervisor.Name = "cboSupervisor"
        Me.cboSupervisor.Size = New System.Drawing.Size(355, 22)
        Me.cboSupervisor.TabIndex = 47
        '
        'frmReport_YH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 421)
        Me.Controls.Add(Me.GroupBoxSupervisor)
        Me.Controls.Add(Me.GroupBoxOutstanding)
        Me.Controls.Add(Me.lblWork)
        Me.Controls.Add(Me.pgbWork)
        Me.Controls.Add(Me.GroupBoxBranch)
        Me.Controls.Add(Me.GroupBoxDate)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.xpcReportName)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReport_YH"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxDate.ResumeLayout(False)
        Me.GroupBoxDate.PerformLayout()
        Me.GroupBoxBranch.ResumeLayout(False)
        Me.GroupBoxOutstanding.ResumeLayout(False)
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSupervisor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcReportName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBoxBranch As System.Windows.Forms.GroupBox
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents pgbWork As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBoxOutstanding As System.Windows.Forms.GroupBox
    Friend WithEvents nudDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSupervisor As System.Windows.Forms.GroupBox
    Friend WithEvents cboSupervisor As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
End Class
